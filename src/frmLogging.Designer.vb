<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLogging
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
        Me.gbDataToLog = New System.Windows.Forms.GroupBox()
        Me.cbRawFormat = New System.Windows.Forms.CheckBox()
        Me.cbVC1VC15 = New System.Windows.Forms.CheckBox()
        Me.cbVC1VC10 = New System.Windows.Forms.CheckBox()
        Me.cbVC1VC5 = New System.Windows.Forms.CheckBox()
        Me.cbRWRegisters = New System.Windows.Forms.CheckBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.lblLogComment = New System.Windows.Forms.Label()
        Me.txtLogComment = New System.Windows.Forms.TextBox()
        Me.FlowLogTime = New System.Windows.Forms.FlowLayoutPanel()
        Me.lblLogInterval = New System.Windows.Forms.Label()
        Me.btnChangeInterval = New System.Windows.Forms.Button()
        Me.lblLogFileHelp = New System.Windows.Forms.Label()
        Me.btnLogBrowse = New System.Windows.Forms.Button()
        Me.lblLogFileName = New System.Windows.Forms.TextBox()
        Me.logOpenDialog = New System.Windows.Forms.OpenFileDialog()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnLogStart = New System.Windows.Forms.Button()
        Me.logToolTips = New System.Windows.Forms.ToolTip(Me.components)
        Me.gbDataToLog.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.FlowLogTime.SuspendLayout()
        Me.SuspendLayout()
        '
        'gbDataToLog
        '
        Me.gbDataToLog.Controls.Add(Me.cbRawFormat)
        Me.gbDataToLog.Controls.Add(Me.cbVC1VC15)
        Me.gbDataToLog.Controls.Add(Me.cbVC1VC10)
        Me.gbDataToLog.Controls.Add(Me.cbVC1VC5)
        Me.gbDataToLog.Controls.Add(Me.cbRWRegisters)
        Me.gbDataToLog.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbDataToLog.Location = New System.Drawing.Point(27, 235)
        Me.gbDataToLog.Name = "gbDataToLog"
        Me.gbDataToLog.Size = New System.Drawing.Size(403, 139)
        Me.gbDataToLog.TabIndex = 0
        Me.gbDataToLog.TabStop = False
        Me.gbDataToLog.Text = "Data to Log"
        '
        'cbRawFormat
        '
        Me.cbRawFormat.AutoSize = True
        Me.cbRawFormat.Checked = True
        Me.cbRawFormat.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cbRawFormat.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbRawFormat.Location = New System.Drawing.Point(204, 65)
        Me.cbRawFormat.Name = "cbRawFormat"
        Me.cbRawFormat.Size = New System.Drawing.Size(131, 17)
        Me.cbRawFormat.TabIndex = 4
        Me.cbRawFormat.Text = "Log Converted Format"
        Me.cbRawFormat.UseVisualStyleBackColor = True
        '
        'cbVC1VC15
        '
        Me.cbVC1VC15.AutoSize = True
        Me.cbVC1VC15.Checked = True
        Me.cbVC1VC15.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cbVC1VC15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbVC1VC15.Location = New System.Drawing.Point(16, 105)
        Me.cbVC1VC15.Name = "cbVC1VC15"
        Me.cbVC1VC15.Size = New System.Drawing.Size(142, 17)
        Me.cbVC1VC15.TabIndex = 3
        Me.cbVC1VC15.Text = "VC1-VC15 and TS1-TS3"
        Me.cbVC1VC15.UseVisualStyleBackColor = True
        '
        'cbVC1VC10
        '
        Me.cbVC1VC10.AutoSize = True
        Me.cbVC1VC10.Checked = True
        Me.cbVC1VC10.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cbVC1VC10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbVC1VC10.Location = New System.Drawing.Point(16, 65)
        Me.cbVC1VC10.Name = "cbVC1VC10"
        Me.cbVC1VC10.Size = New System.Drawing.Size(163, 17)
        Me.cbVC1VC10.TabIndex = 2
        Me.cbVC1VC10.Text = "VC1-VC10 and TS1 and TS2"
        Me.cbVC1VC10.UseVisualStyleBackColor = True
        '
        'cbVC1VC5
        '
        Me.cbVC1VC5.AutoSize = True
        Me.cbVC1VC5.Checked = True
        Me.cbVC1VC5.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cbVC1VC5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbVC1VC5.Location = New System.Drawing.Point(16, 29)
        Me.cbVC1VC5.Name = "cbVC1VC5"
        Me.cbVC1VC5.Size = New System.Drawing.Size(113, 17)
        Me.cbVC1VC5.TabIndex = 1
        Me.cbVC1VC5.Text = "VC1-VC5 and TS1"
        Me.cbVC1VC5.UseVisualStyleBackColor = True
        '
        'cbRWRegisters
        '
        Me.cbRWRegisters.AutoSize = True
        Me.cbRWRegisters.Checked = True
        Me.cbRWRegisters.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cbRWRegisters.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbRWRegisters.Location = New System.Drawing.Point(204, 29)
        Me.cbRWRegisters.Name = "cbRWRegisters"
        Me.cbRWRegisters.Size = New System.Drawing.Size(129, 17)
        Me.cbRWRegisters.TabIndex = 0
        Me.cbRWRegisters.Text = "Read/Write Registers"
        Me.cbRWRegisters.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.FlowLayoutPanel1)
        Me.Panel1.Controls.Add(Me.FlowLogTime)
        Me.Panel1.Controls.Add(Me.lblLogFileHelp)
        Me.Panel1.Controls.Add(Me.btnLogBrowse)
        Me.Panel1.Controls.Add(Me.lblLogFileName)
        Me.Panel1.Location = New System.Drawing.Point(27, 12)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(403, 217)
        Me.Panel1.TabIndex = 1
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.Controls.Add(Me.lblLogComment)
        Me.FlowLayoutPanel1.Controls.Add(Me.txtLogComment)
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(16, 83)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(368, 67)
        Me.FlowLayoutPanel1.TabIndex = 6
        '
        'lblLogComment
        '
        Me.lblLogComment.AutoSize = True
        Me.lblLogComment.Location = New System.Drawing.Point(3, 0)
        Me.lblLogComment.Name = "lblLogComment"
        Me.lblLogComment.Size = New System.Drawing.Size(349, 13)
        Me.lblLogComment.TabIndex = 0
        Me.lblLogComment.Text = "Enter an optional comment that will be saved in the header of the log file."
        '
        'txtLogComment
        '
        Me.txtLogComment.Location = New System.Drawing.Point(3, 16)
        Me.txtLogComment.Multiline = True
        Me.txtLogComment.Name = "txtLogComment"
        Me.txtLogComment.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtLogComment.Size = New System.Drawing.Size(368, 40)
        Me.txtLogComment.TabIndex = 1
        Me.logToolTips.SetToolTip(Me.txtLogComment, "Text entered in this field will be copied to the header of the  specified log fil" & _
        "e.")
        '
        'FlowLogTime
        '
        Me.FlowLogTime.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.FlowLogTime.Controls.Add(Me.lblLogInterval)
        Me.FlowLogTime.Controls.Add(Me.btnChangeInterval)
        Me.FlowLogTime.Location = New System.Drawing.Point(16, 156)
        Me.FlowLogTime.Name = "FlowLogTime"
        Me.FlowLogTime.Size = New System.Drawing.Size(292, 50)
        Me.FlowLogTime.TabIndex = 5
        '
        'lblLogInterval
        '
        Me.lblLogInterval.AutoSize = True
        Me.lblLogInterval.Location = New System.Drawing.Point(3, 0)
        Me.lblLogInterval.Name = "lblLogInterval"
        Me.lblLogInterval.Size = New System.Drawing.Size(63, 13)
        Me.lblLogInterval.TabIndex = 3
        Me.lblLogInterval.Text = "Log Interval"
        '
        'btnChangeInterval
        '
        Me.btnChangeInterval.Location = New System.Drawing.Point(72, 3)
        Me.btnChangeInterval.Name = "btnChangeInterval"
        Me.btnChangeInterval.Size = New System.Drawing.Size(82, 47)
        Me.btnChangeInterval.TabIndex = 6
        Me.btnChangeInterval.Text = "Change &Interval"
        Me.btnChangeInterval.UseVisualStyleBackColor = True
        '
        'lblLogFileHelp
        '
        Me.lblLogFileHelp.AutoSize = True
        Me.lblLogFileHelp.Location = New System.Drawing.Point(19, 28)
        Me.lblLogFileHelp.Name = "lblLogFileHelp"
        Me.lblLogFileHelp.Size = New System.Drawing.Size(188, 13)
        Me.lblLogFileHelp.TabIndex = 2
        Me.lblLogFileHelp.Text = "Type log file name or browse to select."
        '
        'btnLogBrowse
        '
        Me.btnLogBrowse.Location = New System.Drawing.Point(320, 44)
        Me.btnLogBrowse.Name = "btnLogBrowse"
        Me.btnLogBrowse.Size = New System.Drawing.Size(64, 23)
        Me.btnLogBrowse.TabIndex = 1
        Me.btnLogBrowse.Text = "Browse"
        Me.btnLogBrowse.UseVisualStyleBackColor = True
        '
        'lblLogFileName
        '
        Me.lblLogFileName.Location = New System.Drawing.Point(22, 44)
        Me.lblLogFileName.Name = "lblLogFileName"
        Me.lblLogFileName.Size = New System.Drawing.Size(292, 20)
        Me.lblLogFileName.TabIndex = 0
        Me.logToolTips.SetToolTip(Me.lblLogFileName, "Enter full or relative path or use the browse button.  Example name is c:\tmp\myl" & _
        "og.csv")
        '
        'logOpenDialog
        '
        Me.logOpenDialog.DefaultExt = "csv"
        Me.logOpenDialog.ShowHelp = True
        Me.logOpenDialog.SupportMultiDottedExtensions = True
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(253, 400)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(82, 47)
        Me.btnCancel.TabIndex = 7
        Me.btnCancel.Text = "&Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnLogStart
        '
        Me.btnLogStart.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnLogStart.Location = New System.Drawing.Point(90, 400)
        Me.btnLogStart.Name = "btnLogStart"
        Me.btnLogStart.Size = New System.Drawing.Size(82, 47)
        Me.btnLogStart.TabIndex = 8
        Me.btnLogStart.Text = "&Start Logging"
        Me.btnLogStart.UseVisualStyleBackColor = True
        '
        'logToolTips
        '
        Me.logToolTips.IsBalloon = True
        '
        'frmLogging
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(463, 486)
        Me.Controls.Add(Me.btnLogStart)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.gbDataToLog)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmLogging"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "bq76940 Logging"
        Me.gbDataToLog.ResumeLayout(False)
        Me.gbDataToLog.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.FlowLayoutPanel1.PerformLayout()
        Me.FlowLogTime.ResumeLayout(False)
        Me.FlowLogTime.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents gbDataToLog As System.Windows.Forms.GroupBox
    Friend WithEvents cbRWRegisters As System.Windows.Forms.CheckBox
    Friend WithEvents cbVC1VC15 As System.Windows.Forms.CheckBox
    Friend WithEvents cbVC1VC10 As System.Windows.Forms.CheckBox
    Friend WithEvents cbVC1VC5 As System.Windows.Forms.CheckBox
    Friend WithEvents cbRawFormat As System.Windows.Forms.CheckBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents lblLogFileHelp As System.Windows.Forms.Label
    Friend WithEvents btnLogBrowse As System.Windows.Forms.Button
    Friend WithEvents lblLogFileName As System.Windows.Forms.TextBox
    Friend WithEvents lblLogInterval As System.Windows.Forms.Label
    Friend WithEvents logOpenDialog As System.Windows.Forms.OpenFileDialog
    Friend WithEvents FlowLogTime As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents lblLogComment As System.Windows.Forms.Label
    Friend WithEvents txtLogComment As System.Windows.Forms.TextBox
    Friend WithEvents btnChangeInterval As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnLogStart As System.Windows.Forms.Button
    Friend WithEvents logToolTips As System.Windows.Forms.ToolTip
End Class
