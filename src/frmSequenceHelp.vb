Public Class frmSequenceHelp

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Hiding keeps this instance and its help text for showing again.
        Me.Hide()
    End Sub
End Class
