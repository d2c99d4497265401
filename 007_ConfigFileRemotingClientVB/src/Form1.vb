Imports System.Runtime.Remoting
Imports ConfigFileRemotingObjectVB

Partial Public Class Form1 : Inherits System.Windows.Forms.Form

    Public Shared Sub Main()
        Application.Run(New Form1())
    End Sub

    Public Sub New()
        MyBase.New
        InitializeComponent
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim nOpenDialog As OpenFileDialog = New OpenFileDialog()
        If nOpenDialog.ShowDialog() = DialogResult.OK Then
        ' Must run before Button2_Click, because the New RemotingTimeProvider there reaches the
        ' remote object only for types this configuration file registers.
        RemotingConfiguration.Configure(nOpenDialog.FileName)
        ' Disabling Register and enabling GetTime makes the user follow that order.
        Button1.Enabled = False
        Button2.Enabled = True    
        End If
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Dim MyNewObjectHandle As RemotingTimeProvider = New RemotingTimeProvider
        ' The checkbox is read at each click, so every call uses the current choice.
        Label1.Text = MyNewObjectHandle.GetTime(CheckBox1.Checked)
    End Sub
End Class
