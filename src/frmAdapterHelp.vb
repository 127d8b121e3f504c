Public Class frmAdapterHelp

    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        ' The system opens the address in the default browser.
        OpenWebLink("http://devices.example/tool/ev2400")
    End Sub

    Private Sub Close_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        ' Closing a form shown with ShowDialog leaves it undisposed, so it can be shown again. Hide
        ' would end the dialog but leave the main window disabled under Mono.
        Me.Close()
    End Sub
End Class
