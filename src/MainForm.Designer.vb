Partial Class MainForm
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim Name_label As System.Windows.Forms.GroupBox
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MainForm))
        Me.Label2 = New System.Windows.Forms.Label
        Me.textBoxTgtAddress = New System.Windows.Forms.TextBox
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.FileMenu = New System.Windows.Forms.ToolStripMenuItem
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ViewMenu = New System.Windows.Forms.ToolStripMenuItem
        Me.ViewRegisterMenu = New System.Windows.Forms.ToolStripMenuItem
        Me.VIEWI2CProMenu = New System.Windows.Forms.ToolStripMenuItem
        Me.SequenceToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.Options = New System.Windows.Forms.ToolStripMenuItem
        Me.VerifyWritesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.HelpMenu = New System.Windows.Forms.ToolStripMenuItem
        Me.EV2400ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStrip769x0Links = New System.Windows.Forms.ToolStripMenuItem
        Me.SystemConnectionsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.AboutToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnLogging = New System.Windows.Forms.Button
        Me.gbInternalSensor = New System.Windows.Forms.GroupBox
        Me.rbtempExternal = New System.Windows.Forms.RadioButton
        Me.rbTempInternal = New System.Windows.Forms.RadioButton
        Me.gbADC = New System.Windows.Forms.GroupBox
        Me.rbADCOff = New System.Windows.Forms.RadioButton
        Me.rbADCon = New System.Windows.Forms.RadioButton
        Me.RBNormalPower = New System.Windows.Forms.RadioButton
        Me.RBULP = New System.Windows.Forms.RadioButton
        Me.RBShipMode = New System.Windows.Forms.RadioButton
        Me.gbRWRegisters = New System.Windows.Forms.GroupBox
        Me.btnSaveConfig = New System.Windows.Forms.Button
        Me.btnUpdDisplay = New System.Windows.Forms.Button
        Me.btnLoadConfig = New System.Windows.Forms.Button
        Me.btnClearFaults = New System.Windows.Forms.Button
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.tabEE = New System.Windows.Forms.TabPage
        Me.PanelConfiguration = New System.Windows.Forms.Panel
        Me.gbRestart = New System.Windows.Forms.GroupBox
        Me.lblRestart = New System.Windows.Forms.Label
        Me.Restart = New System.Windows.Forms.Button
        Me.GBVTI = New System.Windows.Forms.GroupBox
        Me.DataGridView1 = New System.Windows.Forms.DataGridView
        Me.Column7 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column8 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column9 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.PanelLVCellCalc = New System.Windows.Forms.Panel
        Me.lblCorrections = New System.Windows.Forms.Label
        Me.txtADCOffset = New System.Windows.Forms.TextBox
        Me.mTxtADCGain = New System.Windows.Forms.MaskedTextBox
        Me.lblADCOffsetUnits = New System.Windows.Forms.Label
        Me.lblADCOffset = New System.Windows.Forms.Label
        Me.lblADCGainUnits = New System.Windows.Forms.Label
        Me.lblADCGain = New System.Windows.Forms.Label
        Me.chkRawstackValues = New System.Windows.Forms.CheckBox
        Me.gbConfig = New System.Windows.Forms.GroupBox
        Me.FlowLayoutPanelConfig = New System.Windows.Forms.FlowLayoutPanel
        Me.GBPowerConfig = New System.Windows.Forms.GroupBox
        Me.gbccConfig = New System.Windows.Forms.GroupBox
        Me.rbccOff = New System.Windows.Forms.RadioButton
        Me.rbccOneShot = New System.Windows.Forms.RadioButton
        Me.rbCCON = New System.Windows.Forms.RadioButton
        Me.GBDataScanning = New System.Windows.Forms.GroupBox
        Me.lblAcquire = New System.Windows.Forms.Label
        Me.btnScanInterval = New System.Windows.Forms.Button
        Me.lblScanInterval = New System.Windows.Forms.Label
        Me.chkboxScan = New System.Windows.Forms.CheckBox
        Me.gbLogging = New System.Windows.Forms.GroupBox
        Me.lblLogging = New System.Windows.Forms.Label
        Me.tabI2CPro = New System.Windows.Forms.TabPage
        Me.gbWriteI2CBlock = New System.Windows.Forms.GroupBox
        Me.btnWriteI2CData = New System.Windows.Forms.Button
        Me.txtI2CWriteData = New System.Windows.Forms.TextBox
        Me.lblWriteI2CBlock = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtI2CWriteCmd = New System.Windows.Forms.TextBox
        Me.lblI2CData = New System.Windows.Forms.Label
        Me.gbReadI2CBlock = New System.Windows.Forms.GroupBox
        Me.lblReadI2CBlock = New System.Windows.Forms.Label
        Me.btnReadI2CData = New System.Windows.Forms.Button
        Me.txtI2CReadData = New System.Windows.Forms.TextBox
        Me.txtNumBytetoRead = New System.Windows.Forms.TextBox
        Me.lblBytestoRead = New System.Windows.Forms.Label
        Me.lblI2CCmd = New System.Windows.Forms.Label
        Me.txtI2CCmd = New System.Windows.Forms.TextBox
        Me.tabSequence = New System.Windows.Forms.TabPage
        Me.btnSequenceHelp = New System.Windows.Forms.Button
        Me.lblSeqLog = New System.Windows.Forms.Label
        Me.seqStatusRich = New System.Windows.Forms.RichTextBox
        Me.tabEEProm = New System.Windows.Forms.TabPage
        Me.panelEEPromTop = New System.Windows.Forms.Panel
        Me.btnEEtoanalog = New System.Windows.Forms.Button
        Me.lblEEtab = New System.Windows.Forms.Label
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.gbEEWriteEEProm = New System.Windows.Forms.GroupBox
        Me.lblWriteVoltage = New System.Windows.Forms.Label
        Me.btnClrEEProm = New System.Windows.Forms.Button
        Me.btnWriteAllEE = New System.Windows.Forms.Button
        Me.btnTestMode = New System.Windows.Forms.Button
        Me.btnLoadEEPromFromFile = New System.Windows.Forms.Button
        Me.btnWriteEEPromtoFile = New System.Windows.Forms.Button
        Me.btnReadAll = New System.Windows.Forms.Button
        Me.gbEEPromRegs = New System.Windows.Forms.GroupBox
        Me.lblAddress = New System.Windows.Forms.Label
        Me.gbRWByte = New System.Windows.Forms.GroupBox
        Me.txtRByteResult = New System.Windows.Forms.TextBox
        Me.btnWriteByte = New System.Windows.Forms.Button
        Me.txtRBWriteData = New System.Windows.Forms.TextBox
        Me.btnRByte = New System.Windows.Forms.Button
        Me.txtRWByteAddress = New System.Windows.Forms.TextBox
        Me.btnEEProm = New System.Windows.Forms.Button
        Me.btnI2CPro = New System.Windows.Forms.Button
        Me.btnMainWindow = New System.Windows.Forms.Button
        Me.btnSequence = New System.Windows.Forms.Button
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.lblTool = New System.Windows.Forms.Label
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.lblCRCMode = New System.Windows.Forms.Label
        Me.lblCommStatus = New System.Windows.Forms.Label
        Me.lblVersion = New System.Windows.Forms.Label
        Me.Scan_Timer = New System.Windows.Forms.Timer(Me.components)
        Me.ShapeContainer1 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer
        Me.LineShape1 = New Microsoft.VisualBasic.PowerPacks.LineShape
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
        Me.ErrProvider = New System.Windows.Forms.ErrorProvider(Me.components)
        Name_label = New System.Windows.Forms.GroupBox
        Name_label.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        Me.gbInternalSensor.SuspendLayout()
        Me.gbADC.SuspendLayout()
        Me.gbRWRegisters.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.tabEE.SuspendLayout()
        Me.PanelConfiguration.SuspendLayout()
        Me.gbRestart.SuspendLayout()
        Me.GBVTI.SuspendLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelLVCellCalc.SuspendLayout()
        Me.gbConfig.SuspendLayout()
        Me.FlowLayoutPanelConfig.SuspendLayout()
        Me.GBPowerConfig.SuspendLayout()
        Me.gbccConfig.SuspendLayout()
        Me.GBDataScanning.SuspendLayout()
        Me.gbLogging.SuspendLayout()
        Me.tabI2CPro.SuspendLayout()
        Me.gbWriteI2CBlock.SuspendLayout()
        Me.gbReadI2CBlock.SuspendLayout()
        Me.tabSequence.SuspendLayout()
        Me.tabEEProm.SuspendLayout()
        Me.panelEEPromTop.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.gbEEWriteEEProm.SuspendLayout()
        Me.gbRWByte.SuspendLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ErrProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Name_label
        '
        Name_label.Controls.Add(Me.Label2)
        Name_label.Controls.Add(Me.textBoxTgtAddress)
        Name_label.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Name_label.Location = New System.Drawing.Point(876, 17)
        Name_label.Margin = New System.Windows.Forms.Padding(0)
        Name_label.Name = "GroupBox1"
        Name_label.Padding = New System.Windows.Forms.Padding(0)
        Name_label.Size = New System.Drawing.Size(180, 60)
        Name_label.TabIndex = 8
        Name_label.TabStop = False
        Name_label.Text = "I2C Target Device Address "
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(13, 23)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(129, 13)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "I2C Device Address (Hex)"
        Me.ToolTip1.SetToolTip(Me.Label2, resources.GetString("Label2.ToolTip"))
        '
        'textBoxTgtAddress
        '
        Me.textBoxTgtAddress.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.textBoxTgtAddress.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.textBoxTgtAddress.Location = New System.Drawing.Point(145, 20)
        Me.textBoxTgtAddress.Margin = New System.Windows.Forms.Padding(0)
        Me.textBoxTgtAddress.MaxLength = 2
        Me.textBoxTgtAddress.Name = "textBoxTgtAddress"
        Me.textBoxTgtAddress.Size = New System.Drawing.Size(29, 20)
        Me.textBoxTgtAddress.TabIndex = 0
        Me.textBoxTgtAddress.Text = "08"
        Me.ToolTip1.SetToolTip(Me.textBoxTgtAddress, resources.GetString("textBoxTgtAddress.ToolTip"))
        Me.textBoxTgtAddress.WordWrap = False
        '
        'MenuStrip1
        '
        Me.MenuStrip1.BackColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileMenu, Me.ViewMenu, Me.Options, Me.HelpMenu})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(1209, 24)
        Me.MenuStrip1.TabIndex = 1
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'FileMenu
        '
        Me.FileMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ExitToolStripMenuItem})
        Me.FileMenu.Name = "FileMenu"
        Me.FileMenu.Size = New System.Drawing.Size(37, 20)
        Me.FileMenu.Text = "File"
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(92, 22)
        Me.ExitToolStripMenuItem.Text = "Exit"
        '
        'ViewMenu
        '
        Me.ViewMenu.Checked = True
        Me.ViewMenu.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ViewMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ViewRegisterMenu, Me.VIEWI2CProMenu, Me.SequenceToolStripMenuItem})
        Me.ViewMenu.Name = "ViewMenu"
        Me.ViewMenu.Size = New System.Drawing.Size(44, 20)
        Me.ViewMenu.Text = "View"
        '
        'ViewRegisterMenu
        '
        Me.ViewRegisterMenu.Checked = True
        Me.ViewRegisterMenu.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ViewRegisterMenu.Name = "ViewRegisterMenu"
        Me.ViewRegisterMenu.ShortcutKeys = System.Windows.Forms.Keys.F2
        Me.ViewRegisterMenu.Size = New System.Drawing.Size(144, 22)
        Me.ViewRegisterMenu.Text = "Registers"
        '
        'VIEWI2CProMenu
        '
        Me.VIEWI2CProMenu.Name = "VIEWI2CProMenu"
        Me.VIEWI2CProMenu.ShortcutKeys = System.Windows.Forms.Keys.F3
        Me.VIEWI2CProMenu.Size = New System.Drawing.Size(144, 22)
        Me.VIEWI2CProMenu.Text = "I2C Pro"
        '
        'SequenceToolStripMenuItem
        '
        Me.SequenceToolStripMenuItem.CheckOnClick = True
        Me.SequenceToolStripMenuItem.Name = "SequenceToolStripMenuItem"
        Me.SequenceToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F4
        Me.SequenceToolStripMenuItem.Size = New System.Drawing.Size(144, 22)
        Me.SequenceToolStripMenuItem.Text = "Sequence"
        '
        'Options
        '
        Me.Options.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.VerifyWritesToolStripMenuItem})
        Me.Options.Name = "Options"
        Me.Options.Size = New System.Drawing.Size(61, 20)
        Me.Options.Text = "Options"
        '
        'VerifyWritesToolStripMenuItem
        '
        Me.VerifyWritesToolStripMenuItem.Checked = True
        Me.VerifyWritesToolStripMenuItem.CheckOnClick = True
        Me.VerifyWritesToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.VerifyWritesToolStripMenuItem.Name = "VerifyWritesToolStripMenuItem"
        Me.VerifyWritesToolStripMenuItem.Size = New System.Drawing.Size(137, 22)
        Me.VerifyWritesToolStripMenuItem.Text = "VerifyWrites"
        '
        'HelpMenu
        '
        Me.HelpMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.EV2400ToolStripMenuItem, Me.ToolStrip769x0Links, Me.SystemConnectionsToolStripMenuItem, Me.ToolStripSeparator1, Me.AboutToolStripMenuItem1})
        Me.HelpMenu.Name = "HelpMenu"
        Me.HelpMenu.ShowShortcutKeys = False
        Me.HelpMenu.Size = New System.Drawing.Size(44, 20)
        Me.HelpMenu.Text = "Help"
        '
        'EV2400ToolStripMenuItem
        '
        Me.EV2400ToolStripMenuItem.Name = "EV2400ToolStripMenuItem"
        Me.EV2400ToolStripMenuItem.Size = New System.Drawing.Size(178, 22)
        Me.EV2400ToolStripMenuItem.Text = "EV2400 Adapter"
        '
        'ToolStrip769x0Links
        '
        Me.ToolStrip769x0Links.Name = "ToolStrip769x0Links"
        Me.ToolStrip769x0Links.Size = New System.Drawing.Size(178, 22)
        Me.ToolStrip769x0Links.Text = "BQ769X0 Web Links"
        '
        'SystemConnectionsToolStripMenuItem
        '
        Me.SystemConnectionsToolStripMenuItem.Name = "SystemConnectionsToolStripMenuItem"
        Me.SystemConnectionsToolStripMenuItem.Size = New System.Drawing.Size(178, 22)
        Me.SystemConnectionsToolStripMenuItem.Text = "System Connections"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(175, 6)
        '
        'AboutToolStripMenuItem1
        '
        Me.AboutToolStripMenuItem1.Name = "AboutToolStripMenuItem1"
        Me.AboutToolStripMenuItem1.Size = New System.Drawing.Size(178, 22)
        Me.AboutToolStripMenuItem1.Text = "About"
        '
        'btnLogging
        '
        Me.btnLogging.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnLogging.Location = New System.Drawing.Point(6, 23)
        Me.btnLogging.Name = "btnLogging"
        Me.btnLogging.Size = New System.Drawing.Size(72, 40)
        Me.btnLogging.TabIndex = 10
        Me.btnLogging.Text = "Start &Logging"
        Me.ToolTip1.SetToolTip(Me.btnLogging, "Logging stores results in a file written at a periodic interval.")
        Me.btnLogging.UseVisualStyleBackColor = True
        '
        'gbInternalSensor
        '
        Me.gbInternalSensor.Controls.Add(Me.rbtempExternal)
        Me.gbInternalSensor.Controls.Add(Me.rbTempInternal)
        Me.gbInternalSensor.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbInternalSensor.Location = New System.Drawing.Point(407, 3)
        Me.gbInternalSensor.Name = "gbInternalSensor"
        Me.gbInternalSensor.Size = New System.Drawing.Size(142, 60)
        Me.gbInternalSensor.TabIndex = 4
        Me.gbInternalSensor.TabStop = False
        Me.gbInternalSensor.Text = "Temperature Sensor"
        Me.ToolTip1.SetToolTip(Me.gbInternalSensor, "Source of temperature sensor readings.")
        '
        'rbtempExternal
        '
        Me.rbtempExternal.AutoSize = True
        Me.rbtempExternal.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbtempExternal.Location = New System.Drawing.Point(12, 37)
        Me.rbtempExternal.Name = "rbtempExternal"
        Me.rbtempExternal.Size = New System.Drawing.Size(63, 17)
        Me.rbtempExternal.TabIndex = 1
        Me.rbtempExternal.Text = "External"
        Me.ToolTip1.SetToolTip(Me.rbtempExternal, "Temperature source is external thermistors.")
        Me.rbtempExternal.UseVisualStyleBackColor = True
        '
        'rbTempInternal
        '
        Me.rbTempInternal.AutoSize = True
        Me.rbTempInternal.Checked = True
        Me.rbTempInternal.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbTempInternal.Location = New System.Drawing.Point(12, 17)
        Me.rbTempInternal.Name = "rbTempInternal"
        Me.rbTempInternal.Size = New System.Drawing.Size(60, 17)
        Me.rbTempInternal.TabIndex = 0
        Me.rbTempInternal.TabStop = True
        Me.rbTempInternal.Text = "Internal"
        Me.ToolTip1.SetToolTip(Me.rbTempInternal, "Temperature sensor is internal junction.")
        Me.rbTempInternal.UseVisualStyleBackColor = True
        '
        'gbADC
        '
        Me.gbADC.Controls.Add(Me.rbADCOff)
        Me.gbADC.Controls.Add(Me.rbADCon)
        Me.gbADC.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbADC.Location = New System.Drawing.Point(298, 3)
        Me.gbADC.Margin = New System.Windows.Forms.Padding(50, 3, 50, 3)
        Me.gbADC.Name = "gbADC"
        Me.gbADC.Size = New System.Drawing.Size(56, 60)
        Me.gbADC.TabIndex = 3
        Me.gbADC.TabStop = False
        Me.gbADC.Text = "ADC"
        Me.ToolTip1.SetToolTip(Me.gbADC, "ADC State")
        '
        'rbADCOff
        '
        Me.rbADCOff.AutoSize = True
        Me.rbADCOff.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbADCOff.Location = New System.Drawing.Point(14, 37)
        Me.rbADCOff.Name = "rbADCOff"
        Me.rbADCOff.Size = New System.Drawing.Size(39, 17)
        Me.rbADCOff.TabIndex = 1
        Me.rbADCOff.Text = "Off"
        Me.ToolTip1.SetToolTip(Me.rbADCOff, "ADC Off ")
        Me.rbADCOff.UseVisualStyleBackColor = True
        '
        'rbADCon
        '
        Me.rbADCon.AutoSize = True
        Me.rbADCon.Checked = True
        Me.rbADCon.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbADCon.Location = New System.Drawing.Point(14, 17)
        Me.rbADCon.Name = "rbADCon"
        Me.rbADCon.Size = New System.Drawing.Size(39, 17)
        Me.rbADCon.TabIndex = 0
        Me.rbADCon.TabStop = True
        Me.rbADCon.Text = "On"
        Me.ToolTip1.SetToolTip(Me.rbADCon, "ADC On")
        Me.rbADCon.UseVisualStyleBackColor = True
        '
        'RBNormalPower
        '
        Me.RBNormalPower.AutoSize = True
        Me.RBNormalPower.Checked = True
        Me.RBNormalPower.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RBNormalPower.Location = New System.Drawing.Point(6, 19)
        Me.RBNormalPower.Name = "RBNormalPower"
        Me.RBNormalPower.Size = New System.Drawing.Size(58, 17)
        Me.RBNormalPower.TabIndex = 0
        Me.RBNormalPower.TabStop = True
        Me.RBNormalPower.Text = "Normal"
        Me.ToolTip1.SetToolTip(Me.RBNormalPower, "Full Operation State")
        Me.RBNormalPower.UseVisualStyleBackColor = True
        '
        'RBULP
        '
        Me.RBULP.AutoSize = True
        Me.RBULP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RBULP.Location = New System.Drawing.Point(6, 42)
        Me.RBULP.Name = "RBULP"
        Me.RBULP.Size = New System.Drawing.Size(103, 17)
        Me.RBULP.TabIndex = 1
        Me.RBULP.Text = "Ultra Low Power"
        Me.ToolTip1.SetToolTip(Me.RBULP, "Protections, ADC, and CC disabled")
        Me.RBULP.UseVisualStyleBackColor = True
        Me.RBULP.Visible = False
        '
        'RBShipMode
        '
        Me.RBShipMode.AutoSize = True
        Me.RBShipMode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RBShipMode.Location = New System.Drawing.Point(6, 65)
        Me.RBShipMode.Name = "RBShipMode"
        Me.RBShipMode.Size = New System.Drawing.Size(46, 17)
        Me.RBShipMode.TabIndex = 2
        Me.RBShipMode.Text = "Ship"
        Me.ToolTip1.SetToolTip(Me.RBShipMode, "Extremely low power mode for shipping.")
        Me.RBShipMode.UseVisualStyleBackColor = True
        '
        'gbRWRegisters
        '
        Me.gbRWRegisters.BackColor = System.Drawing.SystemColors.Control
        Me.gbRWRegisters.Controls.Add(Me.btnSaveConfig)
        Me.gbRWRegisters.Controls.Add(Me.btnUpdDisplay)
        Me.gbRWRegisters.Controls.Add(Me.btnLoadConfig)
        Me.gbRWRegisters.Controls.Add(Me.btnClearFaults)
        Me.gbRWRegisters.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbRWRegisters.Location = New System.Drawing.Point(3, 147)
        Me.gbRWRegisters.Name = "gbRWRegisters"
        Me.gbRWRegisters.Size = New System.Drawing.Size(783, 475)
        Me.gbRWRegisters.TabIndex = 2
        Me.gbRWRegisters.TabStop = False
        Me.gbRWRegisters.Text = "All Read/Write Registers   Green bits low. Red bits high. Click on a bit to chan" & _
            "ge value.   "
        Me.ToolTip1.SetToolTip(Me.gbRWRegisters, "Click on any bit to change.")
        '
        'btnSaveConfig
        '
        Me.btnSaveConfig.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSaveConfig.Location = New System.Drawing.Point(691, 270)
        Me.btnSaveConfig.Name = "btnSaveConfig"
        Me.btnSaveConfig.Size = New System.Drawing.Size(79, 38)
        Me.btnSaveConfig.TabIndex = 6
        Me.btnSaveConfig.Text = "Save Configuration"
        Me.ToolTip1.SetToolTip(Me.btnSaveConfig, "Save device configuation to file.")
        Me.btnSaveConfig.UseVisualStyleBackColor = True
        '
        'btnUpdDisplay
        '
        Me.btnUpdDisplay.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnUpdDisplay.Location = New System.Drawing.Point(691, 61)
        Me.btnUpdDisplay.Name = "btnUpdDisplay"
        Me.btnUpdDisplay.Size = New System.Drawing.Size(79, 37)
        Me.btnUpdDisplay.TabIndex = 1
        Me.btnUpdDisplay.Text = "&Update Display"
        Me.ToolTip1.SetToolTip(Me.btnUpdDisplay, "Read all register from connected device and update display.")
        Me.btnUpdDisplay.UseVisualStyleBackColor = True
        '
        'btnLoadConfig
        '
        Me.btnLoadConfig.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnLoadConfig.Location = New System.Drawing.Point(691, 341)
        Me.btnLoadConfig.Name = "btnLoadConfig"
        Me.btnLoadConfig.Size = New System.Drawing.Size(79, 38)
        Me.btnLoadConfig.TabIndex = 5
        Me.btnLoadConfig.Text = "&Load Configuration"
        Me.ToolTip1.SetToolTip(Me.btnLoadConfig, "Load device configuration from file.")
        Me.btnLoadConfig.UseVisualStyleBackColor = True
        '
        'btnClearFaults
        '
        Me.btnClearFaults.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnClearFaults.Location = New System.Drawing.Point(691, 131)
        Me.btnClearFaults.Name = "btnClearFaults"
        Me.btnClearFaults.Size = New System.Drawing.Size(79, 37)
        Me.btnClearFaults.TabIndex = 0
        Me.btnClearFaults.Text = "&Clear Faults"
        Me.ToolTip1.SetToolTip(Me.btnClearFaults, "Clear set fault bits in System Status")
        Me.btnClearFaults.UseVisualStyleBackColor = True
        '
        'TabControl1
        '
        Me.TabControl1.AllowDrop = True
        Me.TabControl1.Controls.Add(Me.tabEE)
        Me.TabControl1.Controls.Add(Me.tabI2CPro)
        Me.TabControl1.Controls.Add(Me.tabSequence)
        Me.TabControl1.Controls.Add(Me.tabEEProm)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TabControl1.HotTrack = True
        Me.TabControl1.ItemSize = New System.Drawing.Size(100, 10)
        Me.TabControl1.Location = New System.Drawing.Point(0, 0)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.ShowToolTips = True
        Me.TabControl1.Size = New System.Drawing.Size(1080, 643)
        Me.TabControl1.SizeMode = System.Windows.Forms.TabSizeMode.Fixed
        Me.TabControl1.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.TabControl1, "Click to select current view")
        '
        'tabEE
        '
        Me.tabEE.BackColor = System.Drawing.SystemColors.Control
        Me.tabEE.Controls.Add(Me.PanelConfiguration)
        Me.tabEE.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tabEE.Location = New System.Drawing.Point(4, 14)
        Me.tabEE.Name = "tabEE"
        Me.tabEE.Size = New System.Drawing.Size(1072, 625)
        Me.tabEE.TabIndex = 5
        Me.tabEE.Text = "Registers"
        '
        'PanelConfiguration
        '
        Me.PanelConfiguration.BackColor = System.Drawing.SystemColors.Control
        Me.PanelConfiguration.Controls.Add(Me.gbRestart)
        Me.PanelConfiguration.Controls.Add(Me.GBVTI)
        Me.PanelConfiguration.Controls.Add(Me.gbConfig)
        Me.PanelConfiguration.Controls.Add(Me.GBDataScanning)
        Me.PanelConfiguration.Controls.Add(Me.gbLogging)
        Me.PanelConfiguration.Controls.Add(Me.gbRWRegisters)
        Me.PanelConfiguration.Dock = System.Windows.Forms.DockStyle.Left
        Me.PanelConfiguration.Location = New System.Drawing.Point(0, 0)
        Me.PanelConfiguration.Name = "PanelConfiguration"
        Me.PanelConfiguration.Size = New System.Drawing.Size(1080, 625)
        Me.PanelConfiguration.TabIndex = 0
        '
        'gbRestart
        '
        Me.gbRestart.Controls.Add(Me.lblRestart)
        Me.gbRestart.Controls.Add(Me.Restart)
        Me.gbRestart.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbRestart.Location = New System.Drawing.Point(520, 5)
        Me.gbRestart.Name = "gbRestart"
        Me.gbRestart.Size = New System.Drawing.Size(95, 135)
        Me.gbRestart.TabIndex = 16
        Me.gbRestart.TabStop = False
        Me.gbRestart.Text = "Read Dev"
        Me.ToolTip1.SetToolTip(Me.gbRestart, "Read Device ADC corrections and communication mode")
        '
        'lblRestart
        '
        Me.lblRestart.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRestart.Location = New System.Drawing.Point(20, 75)
        Me.lblRestart.Name = "lblRestart"
        Me.lblRestart.Size = New System.Drawing.Size(69, 52)
        Me.lblRestart.TabIndex = 17
        Me.lblRestart.Text = "Detect CRC mode read corrections"
        '
        'Restart
        '
        Me.Restart.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Restart.Location = New System.Drawing.Point(20, 23)
        Me.Restart.Name = "Restart"
        Me.Restart.Size = New System.Drawing.Size(59, 40)
        Me.Restart.TabIndex = 16
        Me.Restart.Text = "&Read Device"
        Me.Restart.UseVisualStyleBackColor = True
        '
        'GBVTI
        '
        Me.GBVTI.Controls.Add(Me.DataGridView1)
        Me.GBVTI.Controls.Add(Me.PanelLVCellCalc)
        Me.GBVTI.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GBVTI.Location = New System.Drawing.Point(789, 81)
        Me.GBVTI.Name = "GBVTI"
        Me.GBVTI.Size = New System.Drawing.Size(263, 541)
        Me.GBVTI.TabIndex = 15
        Me.GBVTI.TabStop = False
        Me.GBVTI.Text = "Stack V/T/I"
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.AllowUserToResizeColumns = False
        Me.DataGridView1.AllowUserToResizeRows = False
        Me.DataGridView1.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.DataGridView1.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.DataGridView1.BackgroundColor = System.Drawing.SystemColors.Control
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column7, Me.Column8, Me.Column9})
        Me.DataGridView1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.DataGridView1.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.DataGridView1.Enabled = False
        Me.DataGridView1.Location = New System.Drawing.Point(3, 149)
        Me.DataGridView1.MultiSelect = False
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.ReadOnly = True
        Me.DataGridView1.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.AutoSizeToAllHeaders
        Me.DataGridView1.RowTemplate.Height = 24
        Me.DataGridView1.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.DataGridView1.ShowCellErrors = False
        Me.DataGridView1.ShowCellToolTips = False
        Me.DataGridView1.ShowEditingIcon = False
        Me.DataGridView1.ShowRowErrors = False
        Me.DataGridView1.Size = New System.Drawing.Size(257, 389)
        Me.DataGridView1.TabIndex = 1
        '
        'Column7
        '
        Me.Column7.HeaderText = "Parameter"
        Me.Column7.Name = "Column7"
        Me.Column7.ReadOnly = True
        Me.Column7.Width = 89
        '
        'Column8
        '
        Me.Column8.HeaderText = "Value"
        Me.Column8.Name = "Column8"
        Me.Column8.ReadOnly = True
        Me.Column8.Width = 64
        '
        'Column9
        '
        Me.Column9.HeaderText = "Units"
        Me.Column9.Name = "Column9"
        Me.Column9.ReadOnly = True
        Me.Column9.Width = 61
        '
        'PanelLVCellCalc
        '
        Me.PanelLVCellCalc.Controls.Add(Me.lblCorrections)
        Me.PanelLVCellCalc.Controls.Add(Me.txtADCOffset)
        Me.PanelLVCellCalc.Controls.Add(Me.mTxtADCGain)
        Me.PanelLVCellCalc.Controls.Add(Me.lblADCOffsetUnits)
        Me.PanelLVCellCalc.Controls.Add(Me.lblADCOffset)
        Me.PanelLVCellCalc.Controls.Add(Me.lblADCGainUnits)
        Me.PanelLVCellCalc.Controls.Add(Me.lblADCGain)
        Me.PanelLVCellCalc.Controls.Add(Me.chkRawstackValues)
        Me.PanelLVCellCalc.Location = New System.Drawing.Point(16, 19)
        Me.PanelLVCellCalc.Name = "PanelLVCellCalc"
        Me.PanelLVCellCalc.Size = New System.Drawing.Size(241, 121)
        Me.PanelLVCellCalc.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.PanelLVCellCalc, "ADC Gain and Offset read from registers and used in calculations below")
        '
        'lblCorrections
        '
        Me.lblCorrections.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCorrections.Location = New System.Drawing.Point(12, 9)
        Me.lblCorrections.Name = "lblCorrections"
        Me.lblCorrections.Size = New System.Drawing.Size(185, 26)
        Me.lblCorrections.TabIndex = 10
        Me.lblCorrections.Text = "ADC Corrections read from registers"
        '
        'txtADCOffset
        '
        Me.txtADCOffset.AcceptsReturn = True
        Me.txtADCOffset.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtADCOffset.Location = New System.Drawing.Point(78, 67)
        Me.txtADCOffset.MaxLength = 4
        Me.txtADCOffset.Name = "txtADCOffset"
        Me.txtADCOffset.ReadOnly = True
        Me.txtADCOffset.Size = New System.Drawing.Size(30, 20)
        Me.txtADCOffset.TabIndex = 9
        Me.txtADCOffset.Text = "37"
        Me.ToolTip1.SetToolTip(Me.txtADCOffset, "ADC Offset read from device.")
        '
        'mTxtADCGain
        '
        Me.mTxtADCGain.BeepOnError = True
        Me.mTxtADCGain.Culture = New System.Globalization.CultureInfo("")
        Me.mTxtADCGain.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mTxtADCGain.Location = New System.Drawing.Point(78, 36)
        Me.mTxtADCGain.Mask = "000"
        Me.mTxtADCGain.Name = "mTxtADCGain"
        Me.mTxtADCGain.ReadOnly = True
        Me.mTxtADCGain.Size = New System.Drawing.Size(26, 20)
        Me.mTxtADCGain.TabIndex = 8
        Me.mTxtADCGain.Text = "378"
        Me.ToolTip1.SetToolTip(Me.mTxtADCGain, "ADC Gain read from device.  Valid range is 365 to 396 uVolts per LSB")
        '
        'lblADCOffsetUnits
        '
        Me.lblADCOffsetUnits.AutoSize = True
        Me.lblADCOffsetUnits.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblADCOffsetUnits.Location = New System.Drawing.Point(121, 70)
        Me.lblADCOffsetUnits.Name = "lblADCOffsetUnits"
        Me.lblADCOffsetUnits.Size = New System.Drawing.Size(22, 13)
        Me.lblADCOffsetUnits.TabIndex = 7
        Me.lblADCOffsetUnits.Text = "mV"
        '
        'lblADCOffset
        '
        Me.lblADCOffset.AutoSize = True
        Me.lblADCOffset.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblADCOffset.Location = New System.Drawing.Point(12, 70)
        Me.lblADCOffset.Name = "lblADCOffset"
        Me.lblADCOffset.Size = New System.Drawing.Size(60, 13)
        Me.lblADCOffset.TabIndex = 5
        Me.lblADCOffset.Text = "ADC Offset"
        '
        'lblADCGainUnits
        '
        Me.lblADCGainUnits.AutoSize = True
        Me.lblADCGainUnits.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblADCGainUnits.Location = New System.Drawing.Point(121, 39)
        Me.lblADCGainUnits.Name = "lblADCGainUnits"
        Me.lblADCGainUnits.Size = New System.Drawing.Size(45, 13)
        Me.lblADCGainUnits.TabIndex = 4
        Me.lblADCGainUnits.Text = "uV/LSB"
        '
        'lblADCGain
        '
        Me.lblADCGain.AutoSize = True
        Me.lblADCGain.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblADCGain.Location = New System.Drawing.Point(18, 41)
        Me.lblADCGain.Name = "lblADCGain"
        Me.lblADCGain.Size = New System.Drawing.Size(54, 13)
        Me.lblADCGain.TabIndex = 3
        Me.lblADCGain.Text = "ADC Gain"
        '
        'chkRawstackValues
        '
        Me.chkRawstackValues.AutoSize = True
        Me.chkRawstackValues.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkRawstackValues.Location = New System.Drawing.Point(7, 101)
        Me.chkRawstackValues.Name = "chkRawstackValues"
        Me.chkRawstackValues.Size = New System.Drawing.Size(217, 17)
        Me.chkRawstackValues.TabIndex = 1
        Me.chkRawstackValues.Text = "Display raw data read from device below"
        Me.ToolTip1.SetToolTip(Me.chkRawstackValues, "Check to display raw value in hexadecimal read from the connected device.")
        Me.chkRawstackValues.UseVisualStyleBackColor = True
        '
        'gbConfig
        '
        Me.gbConfig.Controls.Add(Me.FlowLayoutPanelConfig)
        Me.gbConfig.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbConfig.Location = New System.Drawing.Point(0, 5)
        Me.gbConfig.Name = "gbConfig"
        Me.gbConfig.Size = New System.Drawing.Size(498, 136)
        Me.gbConfig.TabIndex = 14
        Me.gbConfig.TabStop = False
        Me.gbConfig.Text = "Base Configuration"
        '
        'FlowLayoutPanelConfig
        '
        Me.FlowLayoutPanelConfig.Controls.Add(Me.GBPowerConfig)
        Me.FlowLayoutPanelConfig.Controls.Add(Me.gbccConfig)
        Me.FlowLayoutPanelConfig.Controls.Add(Me.gbADC)
        Me.FlowLayoutPanelConfig.Controls.Add(Me.gbInternalSensor)
        Me.FlowLayoutPanelConfig.Location = New System.Drawing.Point(14, 12)
        Me.FlowLayoutPanelConfig.Name = "FlowLayoutPanelConfig"
        Me.FlowLayoutPanelConfig.Size = New System.Drawing.Size(478, 118)
        Me.FlowLayoutPanelConfig.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.FlowLayoutPanelConfig, "Operating Mode")
        Me.FlowLayoutPanelConfig.WrapContents = False
        '
        'GBPowerConfig
        '
        Me.GBPowerConfig.Controls.Add(Me.RBShipMode)
        Me.GBPowerConfig.Controls.Add(Me.RBULP)
        Me.GBPowerConfig.Controls.Add(Me.RBNormalPower)
        Me.GBPowerConfig.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GBPowerConfig.Location = New System.Drawing.Point(3, 3)
        Me.GBPowerConfig.Name = "GBPowerConfig"
        Me.GBPowerConfig.Size = New System.Drawing.Size(111, 85)
        Me.GBPowerConfig.TabIndex = 1
        Me.GBPowerConfig.TabStop = False
        Me.GBPowerConfig.Text = "Power Mode"
        Me.GBPowerConfig.Visible = False
        '
        'gbccConfig
        '
        Me.gbccConfig.Controls.Add(Me.rbccOff)
        Me.gbccConfig.Controls.Add(Me.rbccOneShot)
        Me.gbccConfig.Controls.Add(Me.rbCCON)
        Me.gbccConfig.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbccConfig.Location = New System.Drawing.Point(120, 3)
        Me.gbccConfig.Name = "gbccConfig"
        Me.gbccConfig.Size = New System.Drawing.Size(125, 96)
        Me.gbccConfig.TabIndex = 5
        Me.gbccConfig.TabStop = False
        Me.gbccConfig.Text = "Coulomb Counter"
        '
        'rbccOff
        '
        Me.rbccOff.AutoSize = True
        Me.rbccOff.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbccOff.Location = New System.Drawing.Point(6, 66)
        Me.rbccOff.Name = "rbccOff"
        Me.rbccOff.Size = New System.Drawing.Size(39, 17)
        Me.rbccOff.TabIndex = 6
        Me.rbccOff.TabStop = True
        Me.rbccOff.Text = "Off"
        Me.rbccOff.UseVisualStyleBackColor = True
        '
        'rbccOneShot
        '
        Me.rbccOneShot.AutoSize = True
        Me.rbccOneShot.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbccOneShot.Location = New System.Drawing.Point(6, 43)
        Me.rbccOneShot.Name = "rbccOneShot"
        Me.rbccOneShot.Size = New System.Drawing.Size(70, 17)
        Me.rbccOneShot.TabIndex = 5
        Me.rbccOneShot.TabStop = True
        Me.rbccOneShot.Text = "One Shot"
        Me.rbccOneShot.UseVisualStyleBackColor = True
        '
        'rbCCON
        '
        Me.rbCCON.AutoSize = True
        Me.rbCCON.Checked = True
        Me.rbCCON.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbCCON.Location = New System.Drawing.Point(6, 19)
        Me.rbCCON.Name = "rbCCON"
        Me.rbCCON.Size = New System.Drawing.Size(78, 17)
        Me.rbCCON.TabIndex = 4
        Me.rbCCON.TabStop = True
        Me.rbCCON.Text = "Continuous"
        Me.rbCCON.UseVisualStyleBackColor = True
        '
        'GBDataScanning
        '
        Me.GBDataScanning.Controls.Add(Me.lblAcquire)
        Me.GBDataScanning.Controls.Add(Me.btnScanInterval)
        Me.GBDataScanning.Controls.Add(Me.lblScanInterval)
        Me.GBDataScanning.Controls.Add(Me.chkboxScan)
        Me.GBDataScanning.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GBDataScanning.Location = New System.Drawing.Point(742, 3)
        Me.GBDataScanning.Name = "GBDataScanning"
        Me.GBDataScanning.Size = New System.Drawing.Size(272, 72)
        Me.GBDataScanning.TabIndex = 13
        Me.GBDataScanning.TabStop = False
        Me.GBDataScanning.Text = "Data Scanning"
        '
        'lblAcquire
        '
        Me.lblAcquire.AutoSize = True
        Me.lblAcquire.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAcquire.Location = New System.Drawing.Point(118, 48)
        Me.lblAcquire.Name = "lblAcquire"
        Me.lblAcquire.Size = New System.Drawing.Size(77, 13)
        Me.lblAcquire.TabIndex = 5
        Me.lblAcquire.Text = "Acquiring Data"
        Me.lblAcquire.Visible = False
        '
        'btnScanInterval
        '
        Me.btnScanInterval.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnScanInterval.Location = New System.Drawing.Point(16, 21)
        Me.btnScanInterval.Name = "btnScanInterval"
        Me.btnScanInterval.Size = New System.Drawing.Size(61, 40)
        Me.btnScanInterval.TabIndex = 3
        Me.btnScanInterval.Text = "Change Interval"
        Me.ToolTip1.SetToolTip(Me.btnScanInterval, "Change scanning interval")
        Me.btnScanInterval.UseVisualStyleBackColor = True
        '
        'lblScanInterval
        '
        Me.lblScanInterval.AutoSize = True
        Me.lblScanInterval.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblScanInterval.Location = New System.Drawing.Point(163, 22)
        Me.lblScanInterval.Name = "lblScanInterval"
        Me.lblScanInterval.Size = New System.Drawing.Size(42, 13)
        Me.lblScanInterval.TabIndex = 4
        Me.lblScanInterval.Text = "Interval"
        Me.ToolTip1.SetToolTip(Me.lblScanInterval, "Scan Interval in seconds")
        '
        'chkboxScan
        '
        Me.chkboxScan.AutoSize = True
        Me.chkboxScan.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkboxScan.Location = New System.Drawing.Point(106, 21)
        Me.chkboxScan.Name = "chkboxScan"
        Me.chkboxScan.Size = New System.Drawing.Size(51, 17)
        Me.chkboxScan.TabIndex = 1
        Me.chkboxScan.Text = "&Scan"
        Me.ToolTip1.SetToolTip(Me.chkboxScan, "Check to scan.  The will read the device and update the display.  Click Change In" & _
                "terval to change update rate." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10))
        Me.chkboxScan.UseVisualStyleBackColor = True
        '
        'gbLogging
        '
        Me.gbLogging.Controls.Add(Me.lblLogging)
        Me.gbLogging.Controls.Add(Me.btnLogging)
        Me.gbLogging.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbLogging.Location = New System.Drawing.Point(634, 3)
        Me.gbLogging.Name = "gbLogging"
        Me.gbLogging.Size = New System.Drawing.Size(89, 137)
        Me.gbLogging.TabIndex = 12
        Me.gbLogging.TabStop = False
        Me.gbLogging.Text = "Logging"
        '
        'lblLogging
        '
        Me.lblLogging.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLogging.Location = New System.Drawing.Point(9, 77)
        Me.lblLogging.Name = "lblLogging"
        Me.lblLogging.Size = New System.Drawing.Size(74, 52)
        Me.lblLogging.TabIndex = 11
        Me.lblLogging.Text = "UI is disabled during logging"
        '
        'tabI2CPro
        '
        Me.tabI2CPro.BackColor = System.Drawing.SystemColors.Control
        Me.tabI2CPro.Controls.Add(Me.gbWriteI2CBlock)
        Me.tabI2CPro.Controls.Add(Me.lblI2CData)
        Me.tabI2CPro.Controls.Add(Me.gbReadI2CBlock)
        Me.tabI2CPro.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tabI2CPro.Location = New System.Drawing.Point(4, 14)
        Me.tabI2CPro.Name = "tabI2CPro"
        Me.tabI2CPro.Padding = New System.Windows.Forms.Padding(3)
        Me.tabI2CPro.Size = New System.Drawing.Size(1072, 625)
        Me.tabI2CPro.TabIndex = 1
        Me.tabI2CPro.Text = "I2C Pro"
        '
        'gbWriteI2CBlock
        '
        Me.gbWriteI2CBlock.Controls.Add(Me.btnWriteI2CData)
        Me.gbWriteI2CBlock.Controls.Add(Me.txtI2CWriteData)
        Me.gbWriteI2CBlock.Controls.Add(Me.lblWriteI2CBlock)
        Me.gbWriteI2CBlock.Controls.Add(Me.Label4)
        Me.gbWriteI2CBlock.Controls.Add(Me.txtI2CWriteCmd)
        Me.gbWriteI2CBlock.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbWriteI2CBlock.Location = New System.Drawing.Point(30, 217)
        Me.gbWriteI2CBlock.Name = "gbWriteI2CBlock"
        Me.gbWriteI2CBlock.Size = New System.Drawing.Size(448, 151)
        Me.gbWriteI2CBlock.TabIndex = 2
        Me.gbWriteI2CBlock.TabStop = False
        Me.gbWriteI2CBlock.Text = "I2C Write Data Block"
        Me.ToolTip1.SetToolTip(Me.gbWriteI2CBlock, "Write a block of data over I2C")
        '
        'btnWriteI2CData
        '
        Me.btnWriteI2CData.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnWriteI2CData.Location = New System.Drawing.Point(23, 69)
        Me.btnWriteI2CData.Name = "btnWriteI2CData"
        Me.btnWriteI2CData.Size = New System.Drawing.Size(89, 37)
        Me.btnWriteI2CData.TabIndex = 5
        Me.btnWriteI2CData.Text = "&Write Data"
        Me.ToolTip1.SetToolTip(Me.btnWriteI2CData, "Click to write data to device.")
        Me.btnWriteI2CData.UseVisualStyleBackColor = True
        '
        'txtI2CWriteData
        '
        Me.txtI2CWriteData.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtI2CWriteData.Location = New System.Drawing.Point(207, 42)
        Me.txtI2CWriteData.Multiline = True
        Me.txtI2CWriteData.Name = "txtI2CWriteData"
        Me.txtI2CWriteData.Size = New System.Drawing.Size(136, 79)
        Me.txtI2CWriteData.TabIndex = 4
        Me.ToolTip1.SetToolTip(Me.txtI2CWriteData, "Enter series of hexadecimal characters without a separator")
        '
        'lblWriteI2CBlock
        '
        Me.lblWriteI2CBlock.AutoSize = True
        Me.lblWriteI2CBlock.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWriteI2CBlock.Location = New System.Drawing.Point(165, 16)
        Me.lblWriteI2CBlock.Name = "lblWriteI2CBlock"
        Me.lblWriteI2CBlock.Size = New System.Drawing.Size(260, 13)
        Me.lblWriteI2CBlock.TabIndex = 2
        Me.lblWriteI2CBlock.Text = "Enter Data to Write in hexadecimal without separators" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(6, 29)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(73, 13)
        Me.Label4.TabIndex = 1
        Me.Label4.Text = "I2C Command"
        '
        'txtI2CWriteCmd
        '
        Me.txtI2CWriteCmd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtI2CWriteCmd.Location = New System.Drawing.Point(84, 26)
        Me.txtI2CWriteCmd.MaxLength = 2
        Me.txtI2CWriteCmd.Name = "txtI2CWriteCmd"
        Me.txtI2CWriteCmd.Size = New System.Drawing.Size(28, 20)
        Me.txtI2CWriteCmd.TabIndex = 3
        Me.txtI2CWriteCmd.Text = "00"
        '
        'lblI2CData
        '
        Me.lblI2CData.AutoSize = True
        Me.lblI2CData.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblI2CData.Location = New System.Drawing.Point(47, 20)
        Me.lblI2CData.Name = "lblI2CData"
        Me.lblI2CData.Size = New System.Drawing.Size(240, 13)
        Me.lblI2CData.TabIndex = 1
        Me.lblI2CData.Text = "Add data is hexadecimal without a prefix."
        '
        'gbReadI2CBlock
        '
        Me.gbReadI2CBlock.Controls.Add(Me.lblReadI2CBlock)
        Me.gbReadI2CBlock.Controls.Add(Me.btnReadI2CData)
        Me.gbReadI2CBlock.Controls.Add(Me.txtI2CReadData)
        Me.gbReadI2CBlock.Controls.Add(Me.txtNumBytetoRead)
        Me.gbReadI2CBlock.Controls.Add(Me.lblBytestoRead)
        Me.gbReadI2CBlock.Controls.Add(Me.lblI2CCmd)
        Me.gbReadI2CBlock.Controls.Add(Me.txtI2CCmd)
        Me.gbReadI2CBlock.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbReadI2CBlock.Location = New System.Drawing.Point(30, 50)
        Me.gbReadI2CBlock.Name = "gbReadI2CBlock"
        Me.gbReadI2CBlock.Size = New System.Drawing.Size(448, 140)
        Me.gbReadI2CBlock.TabIndex = 0
        Me.gbReadI2CBlock.TabStop = False
        Me.gbReadI2CBlock.Text = "I2C Read Data Block"
        Me.ToolTip1.SetToolTip(Me.gbReadI2CBlock, "Read a block of data over I2C")
        '
        'lblReadI2CBlock
        '
        Me.lblReadI2CBlock.AutoSize = True
        Me.lblReadI2CBlock.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblReadI2CBlock.Location = New System.Drawing.Point(204, 17)
        Me.lblReadI2CBlock.Name = "lblReadI2CBlock"
        Me.lblReadI2CBlock.Size = New System.Drawing.Size(127, 13)
        Me.lblReadI2CBlock.TabIndex = 5
        Me.lblReadI2CBlock.Text = "Data read in hexadecimal"
        '
        'btnReadI2CData
        '
        Me.btnReadI2CData.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnReadI2CData.Location = New System.Drawing.Point(23, 97)
        Me.btnReadI2CData.Name = "btnReadI2CData"
        Me.btnReadI2CData.Size = New System.Drawing.Size(89, 37)
        Me.btnReadI2CData.TabIndex = 2
        Me.btnReadI2CData.Text = "&Read Data"
        Me.ToolTip1.SetToolTip(Me.btnReadI2CData, "Click to read data from device.")
        Me.btnReadI2CData.UseVisualStyleBackColor = True
        '
        'txtI2CReadData
        '
        Me.txtI2CReadData.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtI2CReadData.Location = New System.Drawing.Point(209, 42)
        Me.txtI2CReadData.Multiline = True
        Me.txtI2CReadData.Name = "txtI2CReadData"
        Me.txtI2CReadData.ScrollBars = System.Windows.Forms.ScrollBars.Horizontal
        Me.txtI2CReadData.Size = New System.Drawing.Size(134, 72)
        Me.txtI2CReadData.TabIndex = 4
        '
        'txtNumBytetoRead
        '
        Me.txtNumBytetoRead.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNumBytetoRead.Location = New System.Drawing.Point(148, 63)
        Me.txtNumBytetoRead.MaxLength = 2
        Me.txtNumBytetoRead.Name = "txtNumBytetoRead"
        Me.txtNumBytetoRead.Size = New System.Drawing.Size(25, 20)
        Me.txtNumBytetoRead.TabIndex = 1
        Me.txtNumBytetoRead.Text = "01"
        Me.ToolTip1.SetToolTip(Me.txtNumBytetoRead, "Decimal Number of bytes to read")
        '
        'lblBytestoRead
        '
        Me.lblBytestoRead.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBytestoRead.Location = New System.Drawing.Point(12, 63)
        Me.lblBytestoRead.Name = "lblBytestoRead"
        Me.lblBytestoRead.Size = New System.Drawing.Size(125, 31)
        Me.lblBytestoRead.TabIndex = 2
        Me.lblBytestoRead.Text = "Number of bytes to Read (Decimal)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'lblI2CCmd
        '
        Me.lblI2CCmd.AutoSize = True
        Me.lblI2CCmd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblI2CCmd.Location = New System.Drawing.Point(20, 32)
        Me.lblI2CCmd.Name = "lblI2CCmd"
        Me.lblI2CCmd.Size = New System.Drawing.Size(73, 13)
        Me.lblI2CCmd.TabIndex = 1
        Me.lblI2CCmd.Text = "I2C Command"
        '
        'txtI2CCmd
        '
        Me.txtI2CCmd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtI2CCmd.Location = New System.Drawing.Point(109, 29)
        Me.txtI2CCmd.MaxLength = 2
        Me.txtI2CCmd.Name = "txtI2CCmd"
        Me.txtI2CCmd.Size = New System.Drawing.Size(28, 20)
        Me.txtI2CCmd.TabIndex = 0
        Me.txtI2CCmd.Text = "00"
        '
        'tabSequence
        '
        Me.tabSequence.BackColor = System.Drawing.SystemColors.Control
        Me.tabSequence.Controls.Add(Me.btnSequenceHelp)
        Me.tabSequence.Controls.Add(Me.lblSeqLog)
        Me.tabSequence.Controls.Add(Me.seqStatusRich)
        Me.tabSequence.Location = New System.Drawing.Point(4, 14)
        Me.tabSequence.Name = "tabSequence"
        Me.tabSequence.Size = New System.Drawing.Size(1072, 625)
        Me.tabSequence.TabIndex = 6
        Me.tabSequence.Text = "Sequence"
        '
        'btnSequenceHelp
        '
        Me.btnSequenceHelp.Image = My.Resources.Resources.Help_32
        Me.btnSequenceHelp.Location = New System.Drawing.Point(880, 91)
        Me.btnSequenceHelp.Name = "btnSequenceHelp"
        Me.btnSequenceHelp.Size = New System.Drawing.Size(85, 36)
        Me.btnSequenceHelp.TabIndex = 4
        Me.btnSequenceHelp.UseVisualStyleBackColor = True
        '
        'lblSeqLog
        '
        Me.lblSeqLog.AutoSize = True
        Me.lblSeqLog.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSeqLog.Location = New System.Drawing.Point(654, 110)
        Me.lblSeqLog.Name = "lblSeqLog"
        Me.lblSeqLog.Size = New System.Drawing.Size(146, 20)
        Me.lblSeqLog.TabIndex = 3
        Me.lblSeqLog.Text = "Sequence Dialog"
        '
        'seqStatusRich
        '
        Me.seqStatusRich.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.seqStatusRich.ForeColor = System.Drawing.SystemColors.WindowText
        Me.seqStatusRich.Location = New System.Drawing.Point(496, 133)
        Me.seqStatusRich.Name = "seqStatusRich"
        Me.seqStatusRich.Size = New System.Drawing.Size(469, 385)
        Me.seqStatusRich.TabIndex = 2
        Me.seqStatusRich.Text = ""
        '
        'tabEEProm
        '
        Me.tabEEProm.BackColor = System.Drawing.SystemColors.Control
        Me.tabEEProm.Controls.Add(Me.panelEEPromTop)
        Me.tabEEProm.Controls.Add(Me.Panel3)
        Me.tabEEProm.Controls.Add(Me.gbEEPromRegs)
        Me.tabEEProm.Location = New System.Drawing.Point(4, 14)
        Me.tabEEProm.Name = "tabEEProm"
        Me.tabEEProm.Padding = New System.Windows.Forms.Padding(3)
        Me.tabEEProm.Size = New System.Drawing.Size(1072, 625)
        Me.tabEEProm.TabIndex = 0
        Me.tabEEProm.Text = "EEProm"
        '
        'panelEEPromTop
        '
        Me.panelEEPromTop.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.panelEEPromTop.Controls.Add(Me.btnEEtoanalog)
        Me.panelEEPromTop.Controls.Add(Me.lblEEtab)
        Me.panelEEPromTop.Location = New System.Drawing.Point(-1, 1)
        Me.panelEEPromTop.Name = "panelEEPromTop"
        Me.panelEEPromTop.Size = New System.Drawing.Size(842, 57)
        Me.panelEEPromTop.TabIndex = 3
        '
        'btnEEtoanalog
        '
        Me.btnEEtoanalog.Location = New System.Drawing.Point(394, 7)
        Me.btnEEtoanalog.Name = "btnEEtoanalog"
        Me.btnEEtoanalog.Size = New System.Drawing.Size(92, 41)
        Me.btnEEtoanalog.TabIndex = 11
        Me.btnEEtoanalog.Text = "EEProm to Analog Reg"
        Me.ToolTip1.SetToolTip(Me.btnEEtoanalog, "Update analog registers from EEProm")
        Me.btnEEtoanalog.UseVisualStyleBackColor = True
        Me.btnEEtoanalog.Visible = False
        '
        'lblEEtab
        '
        Me.lblEEtab.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblEEtab.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEEtab.ForeColor = System.Drawing.Color.Red
        Me.lblEEtab.Location = New System.Drawing.Point(7, 7)
        Me.lblEEtab.Name = "lblEEtab"
        Me.lblEEtab.Size = New System.Drawing.Size(329, 42)
        Me.lblEEtab.TabIndex = 1
        Me.lblEEtab.Text = "bq76940 EEProm Registers.  Internal Use Only and Strictly Confidential"
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.gbEEWriteEEProm)
        Me.Panel3.Controls.Add(Me.btnTestMode)
        Me.Panel3.Controls.Add(Me.btnLoadEEPromFromFile)
        Me.Panel3.Controls.Add(Me.btnWriteEEPromtoFile)
        Me.Panel3.Controls.Add(Me.btnReadAll)
        Me.Panel3.Location = New System.Drawing.Point(842, 5)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(132, 486)
        Me.Panel3.TabIndex = 2
        '
        'gbEEWriteEEProm
        '
        Me.gbEEWriteEEProm.Controls.Add(Me.lblWriteVoltage)
        Me.gbEEWriteEEProm.Controls.Add(Me.btnClrEEProm)
        Me.gbEEWriteEEProm.Controls.Add(Me.btnWriteAllEE)
        Me.gbEEWriteEEProm.Location = New System.Drawing.Point(7, 132)
        Me.gbEEWriteEEProm.Name = "gbEEWriteEEProm"
        Me.gbEEWriteEEProm.Size = New System.Drawing.Size(124, 184)
        Me.gbEEWriteEEProm.TabIndex = 11
        Me.gbEEWriteEEProm.TabStop = False
        Me.gbEEWriteEEProm.Text = "Write EEProm"
        '
        'lblWriteVoltage
        '
        Me.lblWriteVoltage.BackColor = System.Drawing.SystemColors.Window
        Me.lblWriteVoltage.ForeColor = System.Drawing.Color.Black
        Me.lblWriteVoltage.Location = New System.Drawing.Point(16, 19)
        Me.lblWriteVoltage.Name = "lblWriteVoltage"
        Me.lblWriteVoltage.Size = New System.Drawing.Size(92, 38)
        Me.lblWriteVoltage.TabIndex = 9
        Me.lblWriteVoltage.Text = "VBAT <= 16V for EEProm  write"
        '
        'btnClrEEProm
        '
        Me.btnClrEEProm.Location = New System.Drawing.Point(17, 142)
        Me.btnClrEEProm.Name = "btnClrEEProm"
        Me.btnClrEEProm.Size = New System.Drawing.Size(92, 36)
        Me.btnClrEEProm.TabIndex = 8
        Me.btnClrEEProm.Text = "Clear EEProm"
        Me.ToolTip1.SetToolTip(Me.btnClrEEProm, "Write a 0 to all EEProm registers.")
        Me.btnClrEEProm.UseVisualStyleBackColor = True
        '
        'btnWriteAllEE
        '
        Me.btnWriteAllEE.Location = New System.Drawing.Point(16, 60)
        Me.btnWriteAllEE.Name = "btnWriteAllEE"
        Me.btnWriteAllEE.Size = New System.Drawing.Size(92, 50)
        Me.btnWriteAllEE.TabIndex = 7
        Me.btnWriteAllEE.Text = "&Write All data " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & " to EEPROM"
        Me.ToolTip1.SetToolTip(Me.btnWriteAllEE, "Write All values to device EEProm.  This will write  and read back all registers." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10))
        Me.btnWriteAllEE.UseVisualStyleBackColor = True
        '
        'btnTestMode
        '
        Me.btnTestMode.Location = New System.Drawing.Point(23, 4)
        Me.btnTestMode.Name = "btnTestMode"
        Me.btnTestMode.Size = New System.Drawing.Size(92, 41)
        Me.btnTestMode.TabIndex = 10
        Me.btnTestMode.Text = "Enter Test Mode"
        Me.ToolTip1.SetToolTip(Me.btnTestMode, "Writes 0x7EA5 to address 0x40")
        Me.btnTestMode.UseVisualStyleBackColor = True
        '
        'btnLoadEEPromFromFile
        '
        Me.btnLoadEEPromFromFile.Location = New System.Drawing.Point(23, 411)
        Me.btnLoadEEPromFromFile.Name = "btnLoadEEPromFromFile"
        Me.btnLoadEEPromFromFile.Size = New System.Drawing.Size(92, 50)
        Me.btnLoadEEPromFromFile.TabIndex = 9
        Me.btnLoadEEPromFromFile.Text = "&Load EEProm Registers from File"
        Me.ToolTip1.SetToolTip(Me.btnLoadEEPromFromFile, "Load EEProm Registers from file.  Use Write All to Device to commit new values." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10))
        Me.btnLoadEEPromFromFile.UseVisualStyleBackColor = True
        '
        'btnWriteEEPromtoFile
        '
        Me.btnWriteEEPromtoFile.Location = New System.Drawing.Point(23, 333)
        Me.btnWriteEEPromtoFile.Name = "btnWriteEEPromtoFile"
        Me.btnWriteEEPromtoFile.Size = New System.Drawing.Size(92, 53)
        Me.btnWriteEEPromtoFile.TabIndex = 8
        Me.btnWriteEEPromtoFile.Text = "&Save EEProm Registers to File"
        Me.ToolTip1.SetToolTip(Me.btnWriteEEPromtoFile, "Save EEProm Registers to File")
        Me.btnWriteEEPromtoFile.UseVisualStyleBackColor = True
        '
        'btnReadAll
        '
        Me.btnReadAll.Location = New System.Drawing.Point(24, 73)
        Me.btnReadAll.Name = "btnReadAll"
        Me.btnReadAll.Size = New System.Drawing.Size(92, 38)
        Me.btnReadAll.TabIndex = 6
        Me.btnReadAll.Text = "&Read All Registers"
        Me.ToolTip1.SetToolTip(Me.btnReadAll, "Read All EEProm Registers and Update the Display" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10))
        Me.btnReadAll.UseVisualStyleBackColor = True
        '
        'gbEEPromRegs
        '
        Me.gbEEPromRegs.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.gbEEPromRegs.Location = New System.Drawing.Point(0, 53)
        Me.gbEEPromRegs.Name = "gbEEPromRegs"
        Me.gbEEPromRegs.Size = New System.Drawing.Size(836, 438)
        Me.gbEEPromRegs.TabIndex = 0
        Me.gbEEPromRegs.TabStop = False
        Me.gbEEPromRegs.Text = "EEProm Registers    Green color is low and Red color is high"
        '
        'lblAddress
        '
        Me.lblAddress.AutoSize = True
        Me.lblAddress.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAddress.Location = New System.Drawing.Point(21, 23)
        Me.lblAddress.Name = "lblAddress"
        Me.lblAddress.Size = New System.Drawing.Size(73, 13)
        Me.lblAddress.TabIndex = 0
        Me.lblAddress.Text = "Address (Hex)"
        Me.ToolTip1.SetToolTip(Me.lblAddress, "Enter hexadecimal address")
        '
        'gbRWByte
        '
        Me.gbRWByte.Controls.Add(Me.txtRByteResult)
        Me.gbRWByte.Controls.Add(Me.btnWriteByte)
        Me.gbRWByte.Controls.Add(Me.txtRBWriteData)
        Me.gbRWByte.Controls.Add(Me.btnRByte)
        Me.gbRWByte.Controls.Add(Me.txtRWByteAddress)
        Me.gbRWByte.Controls.Add(Me.lblAddress)
        Me.gbRWByte.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbRWByte.Location = New System.Drawing.Point(338, 17)
        Me.gbRWByte.Margin = New System.Windows.Forms.Padding(0)
        Me.gbRWByte.Name = "gbRWByte"
        Me.gbRWByte.Size = New System.Drawing.Size(428, 60)
        Me.gbRWByte.TabIndex = 12
        Me.gbRWByte.TabStop = False
        Me.gbRWByte.Text = "Read or Write one hex byte to a register"
        Me.ToolTip1.SetToolTip(Me.gbRWByte, "Write Hex Byte Entered on right")
        '
        'txtRByteResult
        '
        Me.txtRByteResult.BackColor = System.Drawing.SystemColors.Window
        Me.txtRByteResult.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRByteResult.Location = New System.Drawing.Point(362, 20)
        Me.txtRByteResult.MaxLength = 2
        Me.txtRByteResult.Name = "txtRByteResult"
        Me.txtRByteResult.ReadOnly = True
        Me.txtRByteResult.Size = New System.Drawing.Size(23, 20)
        Me.txtRByteResult.TabIndex = 5
        Me.ToolTip1.SetToolTip(Me.txtRByteResult, "Byte Read in hex")
        '
        'btnWriteByte
        '
        Me.btnWriteByte.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnWriteByte.Location = New System.Drawing.Point(139, 14)
        Me.btnWriteByte.Name = "btnWriteByte"
        Me.btnWriteByte.Size = New System.Drawing.Size(65, 31)
        Me.btnWriteByte.TabIndex = 4
        Me.btnWriteByte.Text = "Write Byte"
        Me.ToolTip1.SetToolTip(Me.btnWriteByte, "Write Byte entered.")
        Me.btnWriteByte.UseVisualStyleBackColor = True
        '
        'txtRBWriteData
        '
        Me.txtRBWriteData.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRBWriteData.Location = New System.Drawing.Point(219, 19)
        Me.txtRBWriteData.MaxLength = 2
        Me.txtRBWriteData.Name = "txtRBWriteData"
        Me.txtRBWriteData.Size = New System.Drawing.Size(23, 20)
        Me.txtRBWriteData.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.txtRBWriteData, "Enter byte to write in hex")
        '
        'btnRByte
        '
        Me.btnRByte.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRByte.Location = New System.Drawing.Point(274, 14)
        Me.btnRByte.Name = "btnRByte"
        Me.btnRByte.Size = New System.Drawing.Size(65, 31)
        Me.btnRByte.TabIndex = 2
        Me.btnRByte.Text = "Read Byte"
        Me.ToolTip1.SetToolTip(Me.btnRByte, "Read one byte. Result placed in textbox on right.")
        Me.btnRByte.UseVisualStyleBackColor = True
        '
        'txtRWByteAddress
        '
        Me.txtRWByteAddress.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRWByteAddress.Location = New System.Drawing.Point(100, 19)
        Me.txtRWByteAddress.MaxLength = 2
        Me.txtRWByteAddress.Name = "txtRWByteAddress"
        Me.txtRWByteAddress.Size = New System.Drawing.Size(24, 20)
        Me.txtRWByteAddress.TabIndex = 1
        Me.txtRWByteAddress.Text = "00"
        Me.ToolTip1.SetToolTip(Me.txtRWByteAddress, "Enter address in hex")
        '
        'btnEEProm
        '
        Me.btnEEProm.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEEProm.Location = New System.Drawing.Point(11, 321)
        Me.btnEEProm.Name = "btnEEProm"
        Me.btnEEProm.Size = New System.Drawing.Size(90, 56)
        Me.btnEEProm.TabIndex = 2
        Me.btnEEProm.Text = "EEProm"
        Me.ToolTip1.SetToolTip(Me.btnEEProm, "Select EEProm Screen")
        Me.btnEEProm.UseVisualStyleBackColor = True
        Me.btnEEProm.Visible = False
        '
        'btnI2CPro
        '
        Me.btnI2CPro.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnI2CPro.Location = New System.Drawing.Point(11, 141)
        Me.btnI2CPro.Name = "btnI2CPro"
        Me.btnI2CPro.Size = New System.Drawing.Size(90, 56)
        Me.btnI2CPro.TabIndex = 1
        Me.btnI2CPro.Text = "I2C Pro"
        Me.ToolTip1.SetToolTip(Me.btnI2CPro, "Select I2C Pro Screen")
        Me.btnI2CPro.UseVisualStyleBackColor = True
        '
        'btnMainWindow
        '
        Me.btnMainWindow.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnMainWindow.Location = New System.Drawing.Point(11, 51)
        Me.btnMainWindow.Name = "btnMainWindow"
        Me.btnMainWindow.Size = New System.Drawing.Size(90, 56)
        Me.btnMainWindow.TabIndex = 0
        Me.btnMainWindow.Text = "Registers"
        Me.ToolTip1.SetToolTip(Me.btnMainWindow, "Select Register Screen")
        Me.btnMainWindow.UseVisualStyleBackColor = True
        '
        'btnSequence
        '
        Me.btnSequence.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSequence.Location = New System.Drawing.Point(11, 236)
        Me.btnSequence.Name = "btnSequence"
        Me.btnSequence.Size = New System.Drawing.Size(90, 56)
        Me.btnSequence.TabIndex = 3
        Me.btnSequence.Text = "Sequence"
        Me.ToolTip1.SetToolTip(Me.btnSequence, "Open sequence screen" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10))
        Me.btnSequence.UseVisualStyleBackColor = True
        '
        'SplitContainer1
        '
        Me.SplitContainer1.IsSplitterFixed = True
        Me.SplitContainer1.Location = New System.Drawing.Point(1, 110)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.BackColor = System.Drawing.Color.Silver
        Me.SplitContainer1.Panel1.Controls.Add(Me.btnSequence)
        Me.SplitContainer1.Panel1.Controls.Add(Me.btnEEProm)
        Me.SplitContainer1.Panel1.Controls.Add(Me.btnI2CPro)
        Me.SplitContainer1.Panel1.Controls.Add(Me.btnMainWindow)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.TabControl1)
        Me.SplitContainer1.Size = New System.Drawing.Size(1189, 643)
        Me.SplitContainer1.SplitterDistance = 105
        Me.SplitContainer1.TabIndex = 5
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.SystemColors.ControlLight
        Me.Panel1.Controls.Add(Me.lblTool)
        Me.Panel1.Controls.Add(Me.PictureBox1)
        Me.Panel1.Controls.Add(Me.lblCRCMode)
        Me.Panel1.Controls.Add(Me.lblCommStatus)
        Me.Panel1.Controls.Add(Me.lblVersion)
        Me.Panel1.Controls.Add(Me.gbRWByte)
        Me.Panel1.Controls.Add(Name_label)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 24)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(1)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1209, 781)
        Me.Panel1.TabIndex = 6
        '
        'lblTool
        '
        Me.lblTool.AutoSize = True
        Me.lblTool.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTool.Location = New System.Drawing.Point(3, 37)
        Me.lblTool.Margin = New System.Windows.Forms.Padding(0)
        Me.lblTool.Name = "lblTool"
        Me.lblTool.Size = New System.Drawing.Size(236, 13)
        Me.lblTool.TabIndex = 8
        Me.lblTool.Text = "CalteZa bq76940 Evaluation Software"
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.SystemColors.Window
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(238, 34)
        Me.PictureBox1.TabIndex = 3
        Me.PictureBox1.TabStop = False
        '
        'lblCRCMode
        '
        Me.lblCRCMode.AutoSize = True
        Me.lblCRCMode.Location = New System.Drawing.Point(359, 745)
        Me.lblCRCMode.Name = "lblCRCMode"
        Me.lblCRCMode.Size = New System.Drawing.Size(212, 13)
        Me.lblCRCMode.TabIndex = 13
        Me.lblCRCMode.Text = "Connected 769X0 has CRC Mode Disabled"
        '
        'lblCommStatus
        '
        Me.lblCommStatus.AutoSize = True
        Me.lblCommStatus.Location = New System.Drawing.Point(734, 745)
        Me.lblCommStatus.Name = "lblCommStatus"
        Me.lblCommStatus.Size = New System.Drawing.Size(76, 13)
        Me.lblCommStatus.TabIndex = 11
        Me.lblCommStatus.Text = "lblCommStatus"
        '
        'lblVersion
        '
        Me.lblVersion.AutoSize = True
        Me.lblVersion.Location = New System.Drawing.Point(37, 745)
        Me.lblVersion.Name = "lblVersion"
        Me.lblVersion.Size = New System.Drawing.Size(68, 13)
        Me.lblVersion.TabIndex = 10
        Me.lblVersion.Text = "VersionLabel"
        '
        'Scan_Timer
        '
        Me.Scan_Timer.Interval = 500
        '
        'ShapeContainer1
        '
        Me.ShapeContainer1.Location = New System.Drawing.Point(0, 0)
        Me.ShapeContainer1.Margin = New System.Windows.Forms.Padding(0)
        Me.ShapeContainer1.Name = "ShapeContainer1"
        Me.ShapeContainer1.Shapes.AddRange(New Microsoft.VisualBasic.PowerPacks.Shape() {Me.LineShape1})
        Me.ShapeContainer1.Size = New System.Drawing.Size(1209, 805)
        Me.ShapeContainer1.TabIndex = 7
        Me.ShapeContainer1.TabStop = False
        '
        'LineShape1
        '
        Me.LineShape1.Name = "LineShape1"
        Me.LineShape1.X1 = 1
        Me.LineShape1.X2 = 1171
        Me.LineShape1.Y1 = 100
        Me.LineShape1.Y2 = 100
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'SaveFileDialog1
        '
        Me.SaveFileDialog1.DefaultExt = "afecfg"
        Me.SaveFileDialog1.FileName = "test"
        '
        'ErrProvider
        '
        Me.ErrProvider.ContainerControl = Me
        '
        'MainForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.AutoScrollMargin = New System.Drawing.Size(0, 50)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(1209, 805)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me.ShapeContainer1)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "MainForm"
        Me.Text = "bq76940"
        Name_label.ResumeLayout(False)
        Name_label.PerformLayout()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.gbInternalSensor.ResumeLayout(False)
        Me.gbInternalSensor.PerformLayout()
        Me.gbADC.ResumeLayout(False)
        Me.gbADC.PerformLayout()
        Me.gbRWRegisters.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.tabEE.ResumeLayout(False)
        Me.PanelConfiguration.ResumeLayout(False)
        Me.gbRestart.ResumeLayout(False)
        Me.GBVTI.ResumeLayout(False)
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelLVCellCalc.ResumeLayout(False)
        Me.PanelLVCellCalc.PerformLayout()
        Me.gbConfig.ResumeLayout(False)
        Me.FlowLayoutPanelConfig.ResumeLayout(False)
        Me.GBPowerConfig.ResumeLayout(False)
        Me.GBPowerConfig.PerformLayout()
        Me.gbccConfig.ResumeLayout(False)
        Me.gbccConfig.PerformLayout()
        Me.GBDataScanning.ResumeLayout(False)
        Me.GBDataScanning.PerformLayout()
        Me.gbLogging.ResumeLayout(False)
        Me.tabI2CPro.ResumeLayout(False)
        Me.tabI2CPro.PerformLayout()
        Me.gbWriteI2CBlock.ResumeLayout(False)
        Me.gbWriteI2CBlock.PerformLayout()
        Me.gbReadI2CBlock.ResumeLayout(False)
        Me.gbReadI2CBlock.PerformLayout()
        Me.tabSequence.ResumeLayout(False)
        Me.tabSequence.PerformLayout()
        Me.tabEEProm.ResumeLayout(False)
        Me.panelEEPromTop.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.gbEEWriteEEProm.ResumeLayout(False)
        Me.gbRWByte.ResumeLayout(False)
        Me.gbRWByte.PerformLayout()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ErrProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
