Imports System.Windows.Forms
Imports System.Runtime.Remoting.Lifetime

''' <summary>
''' Asks on a modal dialog whether to renew the lease
''' </summary>
Public Class MyOwnSponsor
    Inherits MarshalByRefObject
    Implements ISponsor
    ''' <summary>
    ''' The returned TimeSpan is the renewal time, so Yes extends the lease by 30 seconds.
    ''' </summary>
    Public Function Renewal(ByVal Lease As ILease) As TimeSpan _
        Implements ISponsor.Renewal
        Dim Answer As DialogResult
        ' The dialog is modal, so the lease waits here until the user answers. Leases that run
        ' out together ask on pool threads at once; Mono's drawing library is not thread-safe, so
        ' their dialogs are shown one after the other.
        SyncLock GetType(MyOwnSponsor)
            Answer = MessageBox.Show("Renew lease for another 30 seconds?", _
               "Sponsor", _
               MessageBoxButtons.YesNo)
        End SyncLock
        ' Only Yes renews; No and any other result return a zero span.
        Select Case Answer
            Case DialogResult.Yes
                Return TimeSpan.FromSeconds(30)
            Case Else
                Return TimeSpan.Zero    'don’t renew the lease
        End Select
    End Function
End Class
