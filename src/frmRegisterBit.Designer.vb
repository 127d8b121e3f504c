<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRegisterBit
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
        Me.components = New System.ComponentModel.Container()
        Me.btnbitCancel = New System.Windows.Forms.Button()
        Me.btnCommit = New System.Windows.Forms.Button()
        Me.ToolTipbitChange = New System.Windows.Forms.ToolTip(Me.components)
        Me.lblRegisterName = New System.Windows.Forms.Label()
        Me.lblBitName = New System.Windows.Forms.Label()
        Me.lblDescription = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.rbClearBit = New System.Windows.Forms.RadioButton()
        Me.rbSetBit = New System.Windows.Forms.RadioButton()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.txtParamHelp = New System.Windows.Forms.TextBox()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnbitCancel
        '
        Me.btnbitCancel.Location = New System.Drawing.Point(168, 205)
        Me.btnbitCancel.Name = "btnbitCancel"
        Me.btnbitCancel.Size = New System.Drawing.Size(79, 45)
        Me.btnbitCancel.TabIndex = 1
        Me.btnbitCancel.Text = "Cancel"
        Me.ToolTipbitChange.SetToolTip(Me.btnbitCancel, "Cancel change")
        Me.btnbitCancel.UseVisualStyleBackColor = True
        '
        'btnCommit
        '
        Me.btnCommit.Location = New System.Drawing.Point(33, 205)
        Me.btnCommit.Name = "btnCommit"
        Me.btnCommit.Size = New System.Drawing.Size(79, 45)
        Me.btnCommit.TabIndex = 2
        Me.btnCommit.Text = "Commit"
        Me.ToolTipbitChange.SetToolTip(Me.btnCommit, "Commit change to device")
        Me.btnCommit.UseVisualStyleBackColor = True
        '
        'lblRegisterName
        '
        Me.lblRegisterName.AutoSize = True
        Me.lblRegisterName.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRegisterName.Location = New System.Drawing.Point(-3, 0)
        Me.lblRegisterName.Name = "lblRegisterName"
        Me.lblRegisterName.Size = New System.Drawing.Size(61, 17)
        Me.lblRegisterName.TabIndex = 3
        Me.lblRegisterName.Text = "Register"
        '
        'lblBitName
        '
        Me.lblBitName.AutoSize = True
        Me.lblBitName.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBitName.Location = New System.Drawing.Point(-3, 17)
        Me.lblBitName.Name = "lblBitName"
        Me.lblBitName.Size = New System.Drawing.Size(74, 17)
        Me.lblBitName.TabIndex = 4
        Me.lblBitName.Text = "Parameter"
        '
        'lblDescription
        '
        Me.lblDescription.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDescription.Location = New System.Drawing.Point(-3, 34)
        Me.lblDescription.Name = "lblDescription"
        Me.lblDescription.Size = New System.Drawing.Size(276, 37)
        Me.lblDescription.TabIndex = 5
        Me.lblDescription.Text = "Description"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.rbClearBit)
        Me.Panel1.Controls.Add(Me.rbSetBit)
        Me.Panel1.Location = New System.Drawing.Point(33, 150)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(214, 49)
        Me.Panel1.TabIndex = 6
        '
        'rbClearBit
        '
        Me.rbClearBit.AutoSize = True
        Me.rbClearBit.Location = New System.Drawing.Point(18, 26)
        Me.rbClearBit.Name = "rbClearBit"
        Me.rbClearBit.Size = New System.Drawing.Size(74, 17)
        Me.rbClearBit.TabIndex = 1
        Me.rbClearBit.TabStop = True
        Me.rbClearBit.Text = "Set bit low"
        Me.rbClearBit.UseVisualStyleBackColor = True
        '
        'rbSetBit
        '
        Me.rbSetBit.AutoSize = True
        Me.rbSetBit.Checked = True
        Me.rbSetBit.Location = New System.Drawing.Point(18, 3)
        Me.rbSetBit.Name = "rbSetBit"
        Me.rbSetBit.Size = New System.Drawing.Size(78, 17)
        Me.rbSetBit.TabIndex = 0
        Me.rbSetBit.TabStop = True
        Me.rbSetBit.Text = "Set bit high"
        Me.rbSetBit.UseVisualStyleBackColor = True
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.txtParamHelp)
        Me.Panel2.Controls.Add(Me.lblRegisterName)
        Me.Panel2.Controls.Add(Me.lblBitName)
        Me.Panel2.Controls.Add(Me.lblDescription)
        Me.Panel2.Location = New System.Drawing.Point(5, 8)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(276, 136)
        Me.Panel2.TabIndex = 7
        '
        'txtParamHelp
        '
        Me.txtParamHelp.Location = New System.Drawing.Point(7, 79)
        Me.txtParamHelp.Multiline = True
        Me.txtParamHelp.Name = "txtParamHelp"
        Me.txtParamHelp.Size = New System.Drawing.Size(265, 56)
        Me.txtParamHelp.TabIndex = 6
        '
        'frmRegisterBit
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(284, 262)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.btnCommit)
        Me.Controls.Add(Me.btnbitCancel)
        Me.Location = New System.Drawing.Point(1000, 1000)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmRegisterBit"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Change value"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnbitCancel As System.Windows.Forms.Button
    Friend WithEvents btnCommit As System.Windows.Forms.Button
    Friend WithEvents ToolTipbitChange As System.Windows.Forms.ToolTip
    Friend WithEvents lblRegisterName As System.Windows.Forms.Label
    Friend WithEvents lblBitName As System.Windows.Forms.Label
    Friend WithEvents lblDescription As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents rbClearBit As System.Windows.Forms.RadioButton
    Friend WithEvents rbSetBit As System.Windows.Forms.RadioButton
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents txtParamHelp As System.Windows.Forms.TextBox
End Class
