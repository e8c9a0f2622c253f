<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Help1
    Inherits System.Windows.Forms.Form

    Friend WithEvents TxtHelp As System.Windows.Forms.TextBox
    Friend WithEvents BtnOK As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.TxtHelp = New System.Windows.Forms.TextBox()
        Me.BtnOK = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'TxtHelp
        '
        Me.TxtHelp.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TxtHelp.Multiline = True
        Me.TxtHelp.Name = "TxtHelp"
        Me.TxtHelp.ReadOnly = True
        Me.TxtHelp.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TxtHelp.TabStop = False
        Me.TxtHelp.Text = "You play South against North. Press F2 (Play > New Game) to deal 15 cards each." & vbCrLf & vbCrLf & _
            "On your turn click the stock to draw two cards, or click the discard pile to take it: you need the " & _
            "minimum meld (shown in the status strip) and two naturals of the upcard's rank when the pile is frozen." & vbCrLf & vbCrLf & _
            "Meld by clicking three or more hand cards of one rank, or two and a wild card. To add a wild, click it " & _
            "in your hand to raise it, then click the label of that meld; wilds may not outnumber naturals." & vbCrLf & vbCrLf & _
            "Take Back returns melds that are short (all of them before the minimum meld is met). Click Discard, " & _
            "then the card to throw away." & vbCrLf & vbCrLf & _
            "Seven cards make a canasta: 500 pure, 300 mixed. Red threes are laid out and replaced, 100 each " & _
            "(800 for all four), minus if you have not melded. Black threes block the pile and can only be " & _
            "melded as your last cards. You may go out (100 points) only with a canasta."
        '
        'BtnOK
        '
        Me.BtnOK.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.BtnOK.Name = "BtnOK"
        Me.BtnOK.Size = New System.Drawing.Size(440, 28)
        Me.BtnOK.Text = "OK"
        '
        'Help1
        '
        Me.AcceptButton = Me.BtnOK
        Me.ClientSize = New System.Drawing.Size(440, 300)
        Me.Controls.Add(Me.TxtHelp)
        Me.Controls.Add(Me.BtnOK)
        Me.Name = "Help1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Help"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
