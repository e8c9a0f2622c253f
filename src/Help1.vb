''' <summary>
''' How to play at this table; the Help menu shows it.
''' </summary>
Public Class Help1

    Private Sub BtnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnOK.Click
        Me.Close()
    End Sub
End Class
