''' <summary>
''' Runs a form whose first button builds two bounce holders on Panel1, at different starting
''' points, and starts each holder's thread. The other three buttons then push one request into
''' every holder: a 3000 ms sleep, the die-nicely flag, or the checkbox's CallResetAbort choice
''' followed by an abort.
''' </summary>
Public Class Form1

    ''' <summary>
    ''' Windows Forms needs its UI thread in a single-threaded apartment.
    ''' </summary>
    <STAThread()> _
    Public Shared Sub Main()
        Application.Run(New Form1)
    End Sub

    Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ' Two bouncing dots, created by Start at different places on the panel.
    Private Holders() As BounceThreadHolder

    Private Sub Button1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button1.Click
        Holders = New BounceThreadHolder() { _
            New BounceThreadHolder("Red", Panel1, 20, 40), _
            New BounceThreadHolder("Blue", Panel1, 150, 10)}
        For Each Holder As BounceThreadHolder In Holders
            Holder.Thread.Start()
        Next
        ' Start runs once; Sleep, Die Nicely and Abort need the holders it creates.
        Button1.Enabled = False
        Button2.Enabled = True
        Button3.Enabled = True
        Button4.Enabled = True
    End Sub

    Private Sub Button2_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button2.Click
        For Each Holder As BounceThreadHolder In Holders
            Holder.SleepInterval = 3000
        Next
    End Sub

    Private Sub Button3_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button3.Click
        For Each Holder As BounceThreadHolder In Holders
            Holder.DieNicely = True
        Next
    End Sub

    Private Sub Button4_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button4.Click
        For Each Holder As BounceThreadHolder In Holders
            ' Set before Abort so the value is already in place when the abort reaches that
            ' thread.
            Holder.CallResetAbort = CheckBox1.Checked
            Holder.Thread.Abort()
        Next
    End Sub

End Class
