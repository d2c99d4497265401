Imports System
Imports System.Runtime.Remoting
Imports System.Runtime.Remoting.Channels
Imports System.Runtime.Remoting.Channels.Tcp
Imports System.Diagnostics

Public Class Published
    Inherits MarshalByRefObject

    ''' <summary>
    ''' This is the only state: the getter returns it as stored, and the setter overwrites it
    ''' without any checks, so the last write wins.
    ''' </summary>
    Private MyInternalString As String
    Public Sub New()
        Trace.WriteLine(Me.ToString + ":New")
        MyInternalString = "Initial state of published object"
    End Sub

    Public Property MyString()
        Get
            ' The trace line is written before the value is returned, so every read is logged,
            ' even if the caller discards the result.
            Trace.WriteLine(Me.ToString + ":GetMyString")
            Return MyInternalString
        End Get
        Set(ByVal Value)
            Trace.WriteLine(Me.ToString + ":SetMyString")
            MyInternalString = Value
        End Set
    End Property

End Class
