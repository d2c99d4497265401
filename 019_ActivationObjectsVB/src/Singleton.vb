Imports System
Imports System.Runtime.Remoting
Imports System.Runtime.Remoting.Channels
Imports System.Runtime.Remoting.Channels.Tcp
Imports System.Diagnostics

''' <summary>
''' Because the class derives from MarshalByRefObject, a caller in another application domain
''' works through a proxy, so each MyString read or write runs on this instance and sees its
''' current field.
''' </summary>
Public Class Singleton
    Inherits MarshalByRefObject

    Private MyInternalString As String
    Public Sub New()
        ' Me.ToString is not overridden, so each trace line is the type's full name plus a
        ' tag, for example "ActivationObjectsVB.Singleton:New".
        Trace.WriteLine(Me.ToString + ":New")
        MyInternalString = "Initial state of singleton object"
    End Sub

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
