Public Class frmbq769x0Links

    Private Sub Link_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) _
    Handles lnkbq76920.LinkClicked, lnkbq76930.LinkClicked, lnkbq76940.LinkClicked, lnkDataSheet.LinkClicked, lnkEVMGuide.LinkClicked
        ' Each link holds its address in its Tag; the system opens it in the default browser.
        OpenWebLink(CType(sender, LinkLabel).Tag.ToString)
    End Sub

    Private Sub Close_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
End Class
