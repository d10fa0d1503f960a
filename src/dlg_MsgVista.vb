Public Class dlg_MsgVista
    Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        Dim vista As New frm_Vista
        vista.ShowDialog()
    End Sub
End Class
