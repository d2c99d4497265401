Imports System
Imports System.Runtime.Remoting.Lifetime

''' <summary>
''' Example of singleton object
''' </summary>
Public Class Singleton
    Inherits MarshalByRefObject
    ''' <summary>
    ''' The constructor traces its own call, which makes it visible when an instance is created
    ''' rather than reused.
    ''' </summary>
    Sub New()
        Trace.WriteLine(Me.ToString() & ":New")
    End Sub
    Private MyInternalString As String = "Initial state of singleton object"

    ''' <summary>
    ''' Reads and writes go through Object, while the backing field holds a String, so
    ''' assignment converts the value.
    ''' </summary>
    Public Property MyString() As Object
        Get
            Trace.WriteLine(Me.ToString() & ":GetMyString")
            Return MyInternalString
        End Get
        Set(ByVal Value As Object)
            Trace.WriteLine(Me.ToString() & ":SetMyString")
            MyInternalString = Value
        End Set
    End Property

    Public Sub MyOwnAddSponsor()
        Dim MyILease As ILease     'Interface for accessing the lease
        ' GetLifetimeService returns this object's lease as Object, so it must be cast to
        ' ILease before a sponsor can register.
        MyILease = CType(GetLifetimeService(), ILease)
        MyILease.Register(New MyOwnSponsor)
    End Sub
End Class
