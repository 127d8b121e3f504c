Public Class frmSequenceHelp

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        ' Closing a form shown with ShowDialog keeps this instance and its help text for showing
        ' again; Hide would leave the main window disabled under Mono.
        Me.Close()
    End Sub
End Class
