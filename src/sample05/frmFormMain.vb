''' <summary>
''' Menu form whose three buttons each call Show on the default instance of frmForm1, frmForm2 or
''' frmForm3, so a second click reuses that same instance.
''' </summary>
Public Class frmFormMain

    Private Sub btnForm1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnForm1.Click
        frmForm1.Show()
    End Sub

    Private Sub btnForm2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnForm2.Click
        frmForm2.Show()
    End Sub

    Private Sub btnForm3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnForm3.Click
        frmForm3.Show()
    End Sub

End Class
