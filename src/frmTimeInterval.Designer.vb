<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTimeInterval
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
        Me.lblInterval = New System.Windows.Forms.Label()
        Me.txtTimeInterval = New System.Windows.Forms.TextBox()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.lbltimeIntervalLabel = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'lblInterval
        '
        Me.lblInterval.Location = New System.Drawing.Point(12, 9)
        Me.lblInterval.Name = "lblInterval"
        Me.lblInterval.Size = New System.Drawing.Size(175, 40)
        Me.lblInterval.TabIndex = 0
        Me.lblInterval.Text = "Enter interval in milliseconds.   Minimum time is 250 msec." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'txtTimeInterval
        '
        Me.txtTimeInterval.Location = New System.Drawing.Point(43, 62)
        Me.txtTimeInterval.MaxLength = 6
        Me.txtTimeInterval.Name = "txtTimeInterval"
        Me.txtTimeInterval.Size = New System.Drawing.Size(52, 20)
        Me.txtTimeInterval.TabIndex = 1
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(43, 114)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 29)
        Me.btnOK.TabIndex = 2
        Me.btnOK.Text = "&OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(166, 114)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 29)
        Me.btnCancel.TabIndex = 3
        Me.btnCancel.Text = "&Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'lbltimeIntervalLabel
        '
        Me.lbltimeIntervalLabel.AutoSize = True
        Me.lbltimeIntervalLabel.Location = New System.Drawing.Point(112, 66)
        Me.lbltimeIntervalLabel.Name = "lbltimeIntervalLabel"
        Me.lbltimeIntervalLabel.Size = New System.Drawing.Size(32, 13)
        Me.lbltimeIntervalLabel.TabIndex = 4
        Me.lbltimeIntervalLabel.Text = "msec"
        '
        'frmTimeInterval
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(299, 155)
        Me.Controls.Add(Me.lbltimeIntervalLabel)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.txtTimeInterval)
        Me.Controls.Add(Me.lblInterval)
        Me.Name = "frmTimeInterval"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Time Interval"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lblInterval As System.Windows.Forms.Label
    Friend WithEvents txtTimeInterval As System.Windows.Forms.TextBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents lbltimeIntervalLabel As System.Windows.Forms.Label
End Class
