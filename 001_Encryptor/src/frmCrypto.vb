Public Class frmCrypto

    Private Sub btnOptions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOptions.Click
        dlgOptions.ShowDialog()
    End Sub

    Private Sub btnChPass_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChPass.Click
        'dlgChPass shows this window again when it closes.
        Me.Hide()
        dlgChPass.Show()
    End Sub
End Class
