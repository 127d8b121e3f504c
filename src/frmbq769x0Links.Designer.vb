<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmbq769x0Links
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblLinks = New System.Windows.Forms.Label()
        Me.lnkbq76920 = New System.Windows.Forms.LinkLabel()
        Me.lnkbq76930 = New System.Windows.Forms.LinkLabel()
        Me.lnkbq76940 = New System.Windows.Forms.LinkLabel()
        Me.lnkDataSheet = New System.Windows.Forms.LinkLabel()
        Me.lnkEVMGuide = New System.Windows.Forms.LinkLabel()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblLinks
        '
        Me.lblLinks.AutoSize = True
        Me.lblLinks.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLinks.Location = New System.Drawing.Point(25, 15)
        Me.lblLinks.Name = "lblLinks"
        Me.lblLinks.Text = "bq76920, bq76930 and bq76940 information at devices.example"
        '
        'lnkbq76920
        '
        Me.lnkbq76920.AutoSize = True
        Me.lnkbq76920.Location = New System.Drawing.Point(30, 55)
        Me.lnkbq76920.Name = "lnkbq76920"
        Me.lnkbq76920.Tag = "http://devices.example/product/bq76920"
        Me.lnkbq76920.Text = "bq76920 product page"
        '
        'lnkbq76930
        '
        Me.lnkbq76930.AutoSize = True
        Me.lnkbq76930.Location = New System.Drawing.Point(30, 85)
        Me.lnkbq76930.Name = "lnkbq76930"
        Me.lnkbq76930.Tag = "http://devices.example/product/bq76930"
        Me.lnkbq76930.Text = "bq76930 product page"
        '
        'lnkbq76940
        '
        Me.lnkbq76940.AutoSize = True
        Me.lnkbq76940.Location = New System.Drawing.Point(30, 115)
        Me.lnkbq76940.Name = "lnkbq76940"
        Me.lnkbq76940.Tag = "http://devices.example/product/bq76940"
        Me.lnkbq76940.Text = "bq76940 product page"
        '
        'lnkDataSheet
        '
        Me.lnkDataSheet.AutoSize = True
        Me.lnkDataSheet.Location = New System.Drawing.Point(30, 145)
        Me.lnkDataSheet.Name = "lnkDataSheet"
        Me.lnkDataSheet.Tag = "http://devices.example/lit/ds/bq76940"
        Me.lnkDataSheet.Text = "bq76920/30/40 data sheet"
        '
        'lnkEVMGuide
        '
        Me.lnkEVMGuide.AutoSize = True
        Me.lnkEVMGuide.Location = New System.Drawing.Point(30, 175)
        Me.lnkEVMGuide.Name = "lnkEVMGuide"
        Me.lnkEVMGuide.Tag = "http://devices.example/lit/ug/bq76940evm"
        Me.lnkEVMGuide.Text = "bq76940 EVM user's guide"
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(200, 215)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(89, 35)
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'frmbq769x0Links
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(500, 270)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.lnkEVMGuide)
        Me.Controls.Add(Me.lnkDataSheet)
        Me.Controls.Add(Me.lnkbq76940)
        Me.Controls.Add(Me.lnkbq76930)
        Me.Controls.Add(Me.lnkbq76920)
        Me.Controls.Add(Me.lblLinks)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmbq769x0Links"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "BQ769X0 Web Links"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblLinks As System.Windows.Forms.Label
    Friend WithEvents lnkbq76920 As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkbq76930 As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkbq76940 As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkDataSheet As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkEVMGuide As System.Windows.Forms.LinkLabel
    Friend WithEvents btnClose As System.Windows.Forms.Button
End Class
