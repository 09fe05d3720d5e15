Public Class frmGravIsoErreur

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        ' Setting DialogResult ends ShowDialog and leaves the form undisposed, so it can be shown
        ' again. Hide alone, under Mono, leaves GravISO disabled.
        Me.DialogResult = DialogResult.OK
    End Sub
End Class
