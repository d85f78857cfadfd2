<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmMain
    Inherits Form

    Private Sub InitializeComponent()
        Me.Button1 = New Button()
        Me.Label12 = New Label()
        Me.SuspendLayout()
        '
        'Button1
        '
        Me.Button1.BackColor = Color.Black
        Me.Button1.Location = New Point(12, 12)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New Size(100, 30)
        Me.Button1.Text = "online "
        Me.Button1.UseVisualStyleBackColor = False
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New Point(130, 20)
        Me.Label12.Name = "Label12"
        '
        'FrmMain
        '
        Me.ClientSize = New Size(300, 60)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Label12)
        Me.Name = "FrmMain"
        Me.Text = "PON功率计配置助手"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    Friend WithEvents Button1 As Button
    Friend WithEvents Label12 As Label
End Class
