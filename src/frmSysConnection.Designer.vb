<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSysConnection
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
        Me.PictureBoxSysConn = New System.Windows.Forms.PictureBox()
        Me.lblSystemConnections = New System.Windows.Forms.Label()
        CType(Me.PictureBoxSysConn, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PictureBoxSysConn
        '
        Me.PictureBoxSysConn.Image = Global.bq76940.My.Resources.Resources.bq769x0comm
        Me.PictureBoxSysConn.Location = New System.Drawing.Point(-1, 44)
        Me.PictureBoxSysConn.Name = "PictureBoxSysConn"
        Me.PictureBoxSysConn.Size = New System.Drawing.Size(919, 555)
        Me.PictureBoxSysConn.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBoxSysConn.TabIndex = 0
        Me.PictureBoxSysConn.TabStop = False
        '
        'lblSystemConnections
        '
        Me.lblSystemConnections.AutoSize = True
        Me.lblSystemConnections.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSystemConnections.Location = New System.Drawing.Point(291, 9)
        Me.lblSystemConnections.Name = "lblSystemConnections"
        Me.lblSystemConnections.Size = New System.Drawing.Size(336, 24)
        Me.lblSystemConnections.TabIndex = 1
        Me.lblSystemConnections.Text = "bq769x0 AFEs use I2C communication"
        '
        'frmSysConnection
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ClientSize = New System.Drawing.Size(916, 600)
        Me.Controls.Add(Me.lblSystemConnections)
        Me.Controls.Add(Me.PictureBoxSysConn)
        Me.Name = "frmSysConnection"
        Me.Text = "frmSysConnection"
        CType(Me.PictureBoxSysConn, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PictureBoxSysConn As System.Windows.Forms.PictureBox
    Friend WithEvents lblSystemConnections As System.Windows.Forms.Label
End Class
