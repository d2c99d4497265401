Imports System
Imports System.Runtime.Remoting.Lifetime

''' <summary>
''' Example of client-activated object
''' </summary>
Public Class ClientActivated
    Inherits MarshalByRefObject
    ''' <summary>
    ''' Each construction writes a trace line, so every new instance shows up in the trace when
    ''' it is activated.
    ''' </summary>
    Sub New()
        Trace.WriteLine(Me.ToString() & ":New")
    End Sub
    Private MyInternalString As String = "Initial state of client-activated object"

    ''' <summary>
    ''' The value is exposed as Object but kept in a String field, so a set value is converted
    ''' to String when stored.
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
        MyILease = CType(GetLifetimeService(), ILease)
        ' Each call registers one more sponsor with this instance's lease, which consults its
        ' sponsors when it runs out.
        MyILease.Register(New MyOwnSponsor)
    End Sub
End Class
