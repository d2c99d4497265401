Imports SimplestEventComponentVB

Public Class Form1

    <STAThread()> _
    Public Shared Sub Main()
        ' Application.Run blocks until this form closes.
        Application.Run(New Form1)
    End Sub

    Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Runs each time the component raises SomethingHappened, because the Handles clause binds it
    ''' to the WithEvents field Class1EventVB1.
    ''' </summary>
    Private Sub Class1EventVB1_SomethingHappened(ByVal WhenItHappened As Date) Handles Class1EventVB1.SomethingHappened
        MessageBox.Show("SomethingHappened event received at " & WhenItHappened.ToLongTimeString)
    End Sub

End Class
