Imports System
Imports System.Runtime.Remoting
Imports System.Runtime.Remoting.Channels
Imports System.Runtime.Remoting.Channels.Tcp
Imports System.Diagnostics

Public Class ClientActivated
    Inherits MarshalByRefObject

    ''' <summary>
    ''' Starts with the fixed text from New and changes only through the MyString setter;
    ''' nothing else in the class reads or writes it.
    ''' </summary>
    Private MyInternalString As String
    Public Sub New()
        Trace.WriteLine(Me.ToString + ":New")
        MyInternalString = "Initial state of client-activated object"
    End Sub

    Public Property MyString()
        Get
            Trace.WriteLine(Me.ToString + ":GetMyString")
            Return MyInternalString
        End Get
        Set(ByVal Value)
            ' The trace line is written before the assignment and without comparing values, so
            ' every set logs once, even when the new value equals the current one.
            Trace.WriteLine(Me.ToString + ":SetMyString")
            MyInternalString = Value
        End Set
    End Property

End Class
