''' <summary>
''' The registration notice that Table_Load shows while My.Settings.Registered is False.
''' </summary>
Public Class Register

    Private Sub BtnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnOK.Click
        Me.Close()
    End Sub
End Class
