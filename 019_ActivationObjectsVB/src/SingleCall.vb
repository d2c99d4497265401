Imports System
Imports System.Runtime.Remoting
Imports System.Runtime.Remoting.Channels
Imports System.Runtime.Remoting.Channels.Tcp
Imports System.Diagnostics

Public Class SingleCall
    Inherits MarshalByRefObject

    Private MyInternalString As String
    Public Sub New()
        Trace.WriteLine(Me.ToString + ":New")
        ' Each new instance starts from this text, and a reader sees it until a setter call on
        ' that same instance replaces it.
        MyInternalString = "Initial state of single-call object"
    End Sub

    ''' <summary>
    ''' With no As clause the property is typed Object, so a caller can pass any value and the
    ''' setter converts it to String on assignment; Nothing stays Nothing.
    ''' </summary>
    Public Property MyString()
        Get
            Trace.WriteLine(Me.ToString + ":GetMyString")
            Return MyInternalString
        End Get
        Set(ByVal Value)
            Trace.WriteLine(Me.ToString + ":SetMyString")
            MyInternalString = Value
        End Set
    End Property

End Class
