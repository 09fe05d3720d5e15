Public Class frmGravIsoErreur

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        ' Hiding instead of closing leaves the form undisposed, so it can be shown again.
        Me.Hide()
    End Sub
End Class
