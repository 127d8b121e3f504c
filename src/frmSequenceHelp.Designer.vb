<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSequenceHelp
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
        Me.RichSeqHelp = New System.Windows.Forms.RichTextBox()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'RichSeqHelp
        '
        Me.RichSeqHelp.Location = New System.Drawing.Point(5, 1)
        Me.RichSeqHelp.Name = "RichSeqHelp"
        Me.RichSeqHelp.Size = New System.Drawing.Size(878, 497)
        Me.RichSeqHelp.TabIndex = 0
        Me.RichSeqHelp.Text = ""
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(386, 504)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(93, 35)
        Me.btnClose.TabIndex = 1
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'frmSequenceHelp
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CausesValidation = False
        Me.ClientSize = New System.Drawing.Size(881, 546)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.RichSeqHelp)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSequenceHelp"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "Sequence File Help"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents RichSeqHelp As System.Windows.Forms.RichTextBox
    Friend WithEvents btnClose As System.Windows.Forms.Button
End Class
