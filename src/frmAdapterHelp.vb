Public Class frmAdapterHelp

    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        ' The system opens the address in the default browser.
        System.Diagnostics.Process.Start("http://devices.example/tool/ev2400")
    End Sub

    Private Sub Close_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        ' Hide leaves this instance undisposed, so it can be shown again.
        Me.Hide()
    End Sub
End Class
