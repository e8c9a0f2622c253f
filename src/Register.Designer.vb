<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Register
    Inherits System.Windows.Forms.Form

    Friend WithEvents LblNotice As System.Windows.Forms.Label
    Friend WithEvents BtnOK As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.LblNotice = New System.Windows.Forms.Label()
        Me.BtnOK = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'LblNotice
        '
        Me.LblNotice.Location = New System.Drawing.Point(12, 12)
        Me.LblNotice.Name = "LblNotice"
        Me.LblNotice.Size = New System.Drawing.Size(316, 60)
        Me.LblNotice.Text = "This copy of Canasta is not registered. Please register it to support its development."
        '
        'BtnOK
        '
        Me.BtnOK.Location = New System.Drawing.Point(126, 80)
        Me.BtnOK.Name = "BtnOK"
        Me.BtnOK.Size = New System.Drawing.Size(88, 28)
        Me.BtnOK.Text = "OK"
        '
        'Register
        '
        Me.AcceptButton = Me.BtnOK
        Me.ClientSize = New System.Drawing.Size(340, 120)
        Me.Controls.Add(Me.LblNotice)
        Me.Controls.Add(Me.BtnOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "Register"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Register"
        Me.ResumeLayout(False)

    End Sub
End Class
