Partial Public Class Form1 : Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button

    Protected Overloads Overrides Sub Dispose(disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private Sub InitializeComponent()
        Me.Label1 = New Label
        Me.CheckBox1 = New CheckBox
        Me.Button1 = New Button
        Me.Button2 = New Button
        Me.SuspendLayout
        '
        'Label1
        '
        Me.Label1.Location = New Point(16, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New Size(256, 23)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Time will be shown here"
        '
        'CheckBox1
        '
        Me.CheckBox1.Location = New Point(16, 48)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New Size(176, 24)
        Me.CheckBox1.TabIndex = 1
        Me.CheckBox1.Text = "Show seconds ? "
        '
        'Button1
        '
        Me.Button1.Location = New Point(16, 88)
        Me.Button1.Name = "Button1"
        Me.Button1.TabIndex = 2
        Me.Button1.Text = "Register"
        '
        'Button2
        '
        Me.Button2.Enabled = false
        Me.Button2.Location = New Point(16, 128)
        Me.Button2.Name = "Button2"
        Me.Button2.TabIndex = 3
        Me.Button2.Text = "GetTime"
        '
        'Form1
        '
        Me.AutoScaleBaseSize = New Size(5, 13)
        Me.ClientSize = New Size(296, 197)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.CheckBox1)
        Me.Controls.Add(Me.Label1)
        Me.Name = "Form1"
        Me.Text = "Config File Remoting Client VB"
        Me.ResumeLayout(false)

    End Sub
End Class
