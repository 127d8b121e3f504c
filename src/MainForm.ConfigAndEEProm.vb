Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Change handler for register(s) in the rw register group.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub registerValue_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles registerValue.KeyUp

        Dim registerValue As Windows.Forms.TextBox

        Dim StatusI2c As Integer
        Dim StatusI2c2 As Integer
        Dim newRegValue As Byte
        Dim holdRegVal As Byte

        ' SuspendScan and ResumeScan stay balanced on every path: the write branch suspends and
        ' resumes once more inside, and every path ends at ExitPoint.
        SuspendScan()

        registerValue = CType(sender, System.Windows.Forms.TextBox)
        registerValue.BackColor = Color.White

        If Len(registerValue.Text) = 1 Then
            ' only need to validate for hex
            If Not HexValidate(registerValue.Text) Then
                MessageBox.Show("Character entered is not a hexadecimal character.  Please correct entry and retry.", "Correct entry", MessageBoxButtons.OK, MessageBoxIcon.Error)
                GoTo ExitPoint
            End If
        ElseIf Len(registerValue.Text) = 2 And registerValue.SelectionStart > 1 Then
            If HexValidate(registerValue.Text) Then
                ' write byte to tab 0
                SuspendScan()
                ' Two hex digits always fit a Byte: "3F" becomes "&h3F", which converts to 63, and
                ' "FF" gives 255.
                newRegValue = CType("&h" & registerValue.Text, Byte)
                ' newRegValue is reused as the read-back buffer below, so the value the user typed
                ' is kept here for the mismatch check.
                holdRegVal = newRegValue

                ' write byte, then re-verify written value.
                ' If mismatch occurs re-write message and exit.

                StatusI2c = WriteI2CByte(commAdp.dataPipeName, rwRegisters(CType(registerValue.Tag, Integer)).regAddress, newRegValue, gTargetAddress)

                ' The cached value changes only when the write reports status 0, so a failed write
                ' leaves the previous cached value in place and marks the box red.
                If StatusI2c = 0 Then
                    ' Write was succesfull, now update reg value in array.

                    rwRegisters(CType(registerValue.Tag, Integer)).regValue = newRegValue

                Else
                    UpdateCommMessage(StatusI2c)
                    registerValue.BackColor = Color.Red
                End If
                ' Without verify enabled the device is not read back and the text box keeps what
                ' was typed.
                If (VerifyWritesToolStripMenuItem.Checked) Then

                    newRegValue = 0
                    StatusI2c2 = ReadI2CByte(commAdp.dataPipeName, rwRegisters(CType(registerValue.Tag, Integer)).regAddress, newRegValue, gTargetAddress)
                    If StatusI2c2 <> 0 Then
                        'Problem in read of I2C register, exit with error
                        UpdateCommMessage(StatusI2c2)
                        registerValue.BackColor = Color.Red
                        registerValue.Text = ""
                        rwRegisters(CType(registerValue.Tag, Integer)).regValue = Nothing
                        GoTo ExitPoint
                    End If
                    registerValue.Text = newRegValue.ToString("X2")
                    ' A read-back that differs from the typed value marks the box red, e.g. typing
                    ' "3F" but reading back 0x1F.
                    If newRegValue <> holdRegVal Then
                        registerValue.BackColor = System.Drawing.Color.Red
                    End If
                    UpdateOnerwRegister(CType(registerValue.Tag, Integer), newRegValue)

                    ReadDeviceConfigandUpdateDisplay()
                End If

                ResumeScan()
            Else

                Dim tempChar As Char
                Dim i As Integer

                For i = 0 To 1
                    ' Validate character
                    tempChar = registerValue.Text(i)
                    If Not IsCharHexType(tempChar) Then
                        ' Invalid char, display message with offending char
                        registerValue.SelectionStart = i
                        registerValue.SelectionLength = i + 1
                        MsgBox("Character entered in register value is not a hexadecimal character.")
                    End If
                Next
            End If
        End If

ExitPoint:
        ResumeScan()
        Exit Sub

    End Sub


    Private Sub eeregisterValue_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles eeregisterValue.KeyUp

        Dim eeregisterValue As Windows.Forms.TextBox

        eeregisterValue = CType(sender, System.Windows.Forms.TextBox)

        If Len(eeregisterValue.Text) = 1 Then
            ' only need to validate for hex
            If Not HexValidate(eeregisterValue.Text) Then
                eeregisterValue.SelectionStart = 0
                eeregisterValue.SelectionLength = 1
                MessageBox.Show(Me, "Character entered is not a hexadecimal character.  Please correct entry and retry.", _
                "Correct entry.", _
                MessageBoxButtons.OK, MessageBoxIcon.Error)
                GoTo ExitPoint
            End If
        ElseIf Len(eeregisterValue.Text) = 2 And eeregisterValue.SelectionStart > 1 Then
            If HexValidate(eeregisterValue.Text) Then
                ' write byte to tab 0

                Dim newRegValue As Byte
                newRegValue = CType("&h" & eeregisterValue.Text, Byte)
                ' Only the in-memory EEPROM image and its bit labels change here; nothing reaches
                ' the device until btnWriteAllEE_Click, which takes its bytes from the text boxes.
                ' The Tag holds the index set in EERegDisplay.
                eeRegisters(CType(eeregisterValue.Tag, Short)).regValue = newRegValue
                UpdateEEPromDisplayBits(CType(eeregisterValue.Tag, Integer))
            Else
                Dim tempChar As Char
                Dim i As Integer
                For i = 0 To 1
                    ' Validate character
                    tempChar = eeregisterValue.Text(i)
                    If Not IsCharHexType(tempChar) Then
                        ' Invalid char, display message with offending char
                        eeregisterValue.SelectionStart = i
                        eeregisterValue.SelectionLength = i + 1
                        MsgBox("Character entered in register value is not a hexadecimal character.")
                    End If
                Next
            End If
        End If
        Exit Sub
ExitPoint:
        Exit Sub

    End Sub

    ''' <summary>
    ''' Handles button click to start or stop logging.  Pops up the form to set the file name and then
    ''' turns on logging.  Disables the other buttons whilst the logging is on to avoid conflicts.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnLogging_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLogging.Click

        ' The button caption doubles as the logging state, so this string must match the caption
        ' exactly, including the "&" mnemonic marker.
        If btnLogging.Text = "Start &Logging" Then
            frmLogging.ShowDialog()
        Else
            ' Stop the logging timer.
            chkboxScan.Checked = frmLogging.scanningState
            btnLogging.Text = "Start &Logging"
            frmLogging.loggingActive = False
            EnableDisableUIControls(True)
            btnLogging.BackColor = System.Drawing.SystemColors.Control
        End If
    End Sub

    Private Sub writeAllRWRegisters()
        Dim regAddress As Integer
        ' Values are placed by each register's device address, and the block write sends only
        ' bytes 0 to 11 starting at address 0, so register addresses must lie in 0 to 11 to be
        ' sent.
        Dim holdRegisters(128) As Byte
        Dim retStatus As Integer

        ' Write values from dsiplay control to registers to write
        For regAddress = 0 To 11
            ' A blank box aborts before the block write, so the device never receives only some of
            ' the registers.
            If rwRegisters(regAddress).textBoxObject.Text = "" Then
                MessageBox.Show(Me, "Value of register " & rwRegisters(regAddress).regName & " is blank. Please enter a hex value and retry.", "Correct Entry", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            Else
                holdRegisters(rwRegisters(regAddress).regAddress) = CType("&H" & rwRegisters(regAddress).textBoxObject.Text, Byte)
            End If
        Next
        ' Now write new register values to device.
        retStatus = WriteI2CBlock(commAdp.dataPipeName, 0, holdRegisters, 12, gTargetAddress)
        If retStatus <> 0 Then
            MessageBox.Show("Unable to write new values to device. Please ensure device is connected and target address is correct. Please retry after device is connected and communicating.", "Write to device failed.", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        ' Reads back so the display reflects the device after the write, not the typed values.
        ReadAllRegisters()
        ReadDeviceConfigandUpdateDisplay()

    End Sub


    Private Sub btnLoadConfig_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLoadConfig.Click
        Dim retVal As DialogResult
        Dim writingMessage As DialogResult

        Dim OpenFileDialog1 As New OpenFileDialog
        OpenFileDialog1.Filter = "AFE Config Files (*.afecfg)|*.afecfg |All Files (*.*)|*.*"
        OpenFileDialog1.FilterIndex = 1
        OpenFileDialog1.InitialDirectory = GetUserAppDir() & "\CalteZa\bq76940"
        OpenFileDialog1.Multiselect = False
        OpenFileDialog1.FileName = "*.afecfg"
        OpenFileDialog1.CheckFileExists = True
        retVal = OpenFileDialog1.ShowDialog()
        If retVal = Windows.Forms.DialogResult.OK Then
            SuspendScan()

            LoadRWRegisterConfigFile(OpenFileDialog1.FileName)

            writingMessage = MessageBox.Show("Do you want to write the values in the registers below to the device?  " & _
            "You may use the update display buttton to refresh the display if you select ""NO"".", _
            "Load values", _
            MessageBoxButtons.YesNo)

        End If

        ' If the dialog was cancelled, writingMessage keeps its default DialogResult.None and
        ' nothing is written.
        If writingMessage = System.Windows.Forms.DialogResult.Yes Then
            'if yes, write the assigned values to the chip
            writeAllRWRegisters()
        End If

        ResumeScan()

    End Sub

    Private Sub AppStartup()
        Dim tempStatus As Integer
        Dim tmpVal As Byte
        Dim tstval As Integer

        Dim errorMessage As String = ""

        ' Each startup step has its own Try, so a failure is reported and the remaining steps
        ' still run.
        Try
            ' Init function for data and communications functionality initalized here.
            ' First check the main directory in usedapplicationdata
            ' Check our installation directory and create it if it's not there.
            tstval = CheckUserDir(errorMessage)
            If tstval <> 0 Then
                MsgBox("Error checking or creating user application directory.  Error was: " & errorMessage)
            End If
        Catch excep As Exception
            MessageBox.Show("Exception checking user installation directory. Return messages is " & excep.Message, "User directory error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        ' Remove tabs from display here.
        Dim nsize As Size
        ' A 1 x 1 item size hides the tab headers; pages are switched by the buttons that call
        ' SelectTab.
        nsize.Height = 1
        nsize.Width = 1
        TabControl1.ItemSize = nsize

        Try
            ReadInitIniFile()
        Catch excep As Exception
            MessageBox.Show("Exception checking main .ini file. Error was: " & excep.Message, "Error reading master .ini file", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        RBShipMode.Visible = False

        Try
            tempStatus = OpenAdapter()
        Catch excep As Exception
            MessageBox.Show("Exception opening communication adapter. Error was: " & excep.Message, "Exception opening communication adapter", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Try
            ' Initialise CRC flag. We read the value for the CRC check by explicitly turning off CRC
            ' and reading the device. We delay before this read a short time. CRC enabled determines
            ' the mode we read and write in.
            gCRCEnabled = False
            Sleep(50)
            ' If the adapter failed to open, the read is skipped, gCRCEnabled stays False and
            ' lblCRCMode keeps its designer text.
            If tempStatus = 0 Then
                ' we have an open adapter, now read config ram.
                tempStatus = ReadI2CByte(commAdp.dataPipeName, &H50, tmpVal, gTargetAddress)
                If tempStatus = 0 Then
                    If (tmpVal And 128) = 128 Then
                        gCRCEnabled = True
                        lblCRCMode.Text = "Connected 769X0 has CRC Mode Enabled"
                    Else
                        gCRCEnabled = False
                        lblCRCMode.Text = "Connected 769X0 has CRC Mode Disabled"
                    End If
                End If
            End If
        Catch excep As Exception
            MessageBox.Show("Exception attempting to read CRC identifier.  Error message is: '" & excep.Message)
        End Try
        ' Set the CRC Enabled flag before reading ADC gain and ADC offset.
        ' If this is not done, we attempt to read the ADC Gain without CRC on (default Ic setup)

        tempStatus = GetADCGainOffset(commAdp.dataPipeName, gTargetAddress)

        If tempStatus <> 0 Then
            MessageBox.Show("Unable to read ADC Gain and Offset from connected device.  Please ensure a powered bq769X0 is connected to the I2C communications lines on the communication adapter and slave address is correct.  Restart this tool when resolved. You may continue but default values for ADC gain and ADC offset will be used. ", _
                            " Unable to detect a connected device", _
                         MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If

        ChangeRegister(commAdp.dataPipeName, &HB, &H19, &H3F)

        Try
            ReadAllRegisters()
        Catch excep As Exception
            MessageBox.Show("Exception after opening communication adapter during first read of all registers. Error message is: '" & excep.Message)
        End Try
        Try
            ReadDeviceConfigandUpdateDisplay()
        Catch excep As Exception
            MessageBox.Show("Exception after Reading Device and Configuring the display. Error message is: " & excep.Message)
        End Try
        lblVersion.Text = System.Windows.Forms.Application.ProductName & ":" & System.Windows.Forms.Application.ProductVersion
        Try
            SetupSequenceDisplay()
        Catch excep As Exception
            MessageBox.Show("Exception during setup of sequence display. Error message is: " & excep.Message)
        End Try

        lblScanInterval.Text = "Interval " & Scan_Timer.Interval & " msec"

        ' Start Scan Timer
        Scan_Timer.Start()

    End Sub

    Private Sub btnSaveConfig_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveConfig.Click
        Dim strmyfilename As String

        Dim SaveFileDialog1 As New SaveFileDialog
        SaveFileDialog1.Filter = "AFE Config Files (*.afecfg)|*.afecfg |All Files (*.*)|*.*"
        SaveFileDialog1.FilterIndex = 1
        SaveFileDialog1.RestoreDirectory = False
        SaveFileDialog1.InitialDirectory = GetUserAppDir() & "\CalteZa\bq76940"
        SaveFileDialog1.FileName = "*.afecfg"
        SuspendScan()
        If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            strmyfilename = SaveFileDialog1.FileName
            WriteRWConfigFile(strmyfilename)
        End If

        ResumeScan()

    End Sub

    ''' <summary>
    ''' Procedure to set up and display the controls for formatting and display of eeprom register
    ''' values.  Read register values are displayed as the data written to the eeprom, not what
    ''' may then be loaded into device cfgram.
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Friend Function InitEEPromDisplay() As Integer
        ' Procedure assumes that data is stored in array eeRegisters
        Dim ind As Integer
        Dim retVal As Integer
        Dim rowHeight As Integer
        Dim rowPitch As Integer
        Dim rowWidth As Integer
        Dim pageStartTop, pageStartLeft As Integer
        pageStartTop = 30
        rowPitch = 45
        rowWidth = 650
        pageStartLeft = 10
        rowHeight = 21
        ' These later assignments replace the earlier ones: rows use top 10, step 35 and left 5,
        ' so row n starts at 10 + 35 × n, e.g. row 10 at 360.
        pageStartTop = 10
        rowPitch = 35
        pageStartLeft = 5
        Try

            ' The rows cover eeRegisters indices 0 to 10; the loop below refreshes every entry up
            ' to UBound.
            EERegDisplay(gbEEPromRegs, pageStartTop, pageStartLeft, rowWidth, 0, 40)
            EERegDisplay(gbEEPromRegs, pageStartTop + (rowPitch), pageStartLeft, rowWidth, 1, rowHeight)
            EERegDisplay(gbEEPromRegs, pageStartTop + (rowPitch * 2), pageStartLeft, rowWidth, 2, 40)
            EERegDisplay(gbEEPromRegs, pageStartTop + (rowPitch * 3), pageStartLeft, rowWidth, 3, 40)
            EERegDisplay(gbEEPromRegs, pageStartTop + (rowPitch * 4), pageStartLeft, rowWidth, 4, 40)
            EERegDisplay(gbEEPromRegs, pageStartTop + (rowPitch * 5), pageStartLeft, rowWidth, 5, 40)
            EERegDisplay(gbEEPromRegs, pageStartTop + (rowPitch * 6), pageStartLeft, rowWidth, 6, 40)
            EERegDisplay(gbEEPromRegs, pageStartTop + (rowPitch * 7), pageStartLeft, rowWidth, 7, 40)
            EERegDisplay(gbEEPromRegs, pageStartTop + (rowPitch * 8), pageStartLeft, rowWidth, 8, 40)
            EERegDisplay(gbEEPromRegs, pageStartTop + (rowPitch * 9), pageStartLeft, rowWidth, 9, 40)
            EERegDisplay(gbEEPromRegs, pageStartTop + (rowPitch * 10), pageStartLeft, rowWidth, 10, 40)
            For ind = 0 To UBound(eeRegisters)
                UpdateEEPromDisplayBits(ind)
            Next
        Catch excep As Exception
            MsgBox("Error during initalization of EEProm Display. Error message was: " & excep.Message)
            retVal = 1
            GoTo ExitPoint
        End Try
        Return 0
ExitPoint:
        Return retVal

    End Function

    ''' <summary>
    ''' Let user know there is an EEProm register present
    ''' </summary>
    ''' <param name="parentContainer"></param>
    ''' <param name="top"></param>
    ''' <param name="left"></param>
    ''' <param name="width"></param>
    ''' <param name="dataElement"></param>
    ''' <remarks></remarks>
    Friend Sub EERegDisplay(ByVal parentContainer As Control, ByVal top As Integer, ByVal left As Integer, ByVal width As Integer, ByVal dataElement As Integer, ByVal height As Integer)
        Dim bitTexts(7) As String
        Dim cellWidth As Integer
        Dim ind As Integer
        Dim registerTB As Windows.Forms.TextBox

        Dim bitLabel As Windows.Forms.Label
        Dim bitToolTips(7) As String
        Dim registerName As New Windows.Forms.Label

        Try

            ' Nine equal cells leave room for eight bits plus the end label; with width 650 each
            ' cell is 72 pixels.
            cellWidth = width \ 9
            Dim bitfields As New FlowLayoutPanel

            ' Right-to-left flow puts bit 0, added first, at the right edge and bit 7 on the left,
            ' with the end label added last to the left of bit 7.
            bitfields.FlowDirection = FlowDirection.RightToLeft
            bitfields.Top = top + 16
            bitfields.Width = width
            bitfields.Height = 16
            bitfields.Left = left
            bitfields.Visible = True
            bitfields.Parent = parentContainer

            'Make register name label
            registerName.Top = top + 16
            ' The name label sits 15 pixels right of the bit row, e.g. 650 + 5 + 15 = 670, and the
            ' text box 110 pixels further at 780.
            registerName.Left = width + left + 15
            registerName.Width = 110

            registerName.Text = eeRegisters(dataElement).regName & " (0x" & eeRegisters(dataElement).regAddress.ToString("X2") & ")"

            ' indicate membership in parent container.
            registerName.Parent = parentContainer

            registerTB = New Windows.Forms.TextBox
            ' Adding to the form and then setting Parent moves the control into the group box,
            ' which becomes its final owner.
            Me.Controls.Add(registerTB)

            registerTB.Top = registerName.Top
            ' MaxLength 2 matches the key handler, which acts once two characters are present.
            registerTB.MaxLength = 2
            registerTB.Left = registerName.Left + 110
            registerTB.Width = 23
            registerTB.BackColor = System.Drawing.Color.AliceBlue

            registerTB.Text = eeRegisters(dataElement).regValue.ToString("X2")

            registerTB.Parent = parentContainer
            ' eeregisterValue_KeyUp turns this Tag back into the eeRegisters index.
            registerTB.Tag = dataElement.ToString

            ' change key handler to reflect editing in ram for rw registers
            AddHandler registerTB.KeyUp, AddressOf eeregisterValue_KeyUp
            AddHandler registerTB.KeyDown, AddressOf eeregisterValue_KeyDown

            ToolTip1.SetToolTip(registerTB, "Get/Set Value of register " & EEIndextoRegister(dataElement) & ". Enter two hexadecimal characters to change.")
            eeRegisters(dataElement).textBoxObject = registerTB

            ' Update bit controls for register with the register bit descriptors.
            bitTexts(0) = eeRegisters(dataElement).bit0
            bitTexts(1) = eeRegisters(dataElement).bit1
            bitTexts(2) = eeRegisters(dataElement).bit2
            bitTexts(3) = eeRegisters(dataElement).bit3
            bitTexts(4) = eeRegisters(dataElement).bit4
            bitTexts(5) = eeRegisters(dataElement).bit5
            bitTexts(6) = eeRegisters(dataElement).bit6
            bitTexts(7) = eeRegisters(dataElement).bit7

            'Updates the bit tooltip array with descriptors from each register.
            bitToolTips(0) = eeRegisters(dataElement).bit0TT
            bitToolTips(1) = eeRegisters(dataElement).bit1TT
            bitToolTips(2) = eeRegisters(dataElement).bit2TT
            bitToolTips(3) = eeRegisters(dataElement).bit3TT
            bitToolTips(4) = eeRegisters(dataElement).bit4TT
            bitToolTips(5) = eeRegisters(dataElement).bit5TT
            bitToolTips(6) = eeRegisters(dataElement).bit6TT
            bitToolTips(7) = eeRegisters(dataElement).bit7TT

            For ind = 0 To 7
                'the bit labels are being created here.

                bitLabel = New Windows.Forms.Label
                Me.Controls.Add(bitLabel)
                bitLabel.Font = New Drawing.Font("Microsoft Sans Serif", 8)
                bitLabel.Text = bitTexts(ind)
                AddHandler bitLabel.Click, AddressOf eebitClickHandler
                bitLabel.Parent = bitfields
                bitLabel.Margin = New Padding(0, 0, 0, 0)
                bitLabel.BackColor = BITLOWCOLOR
                bitLabel.Visible = True
                If ind Mod 2 = 0 Then
                    bitLabel.BackColor = BITHIGHCOLOR
                End If
                ' The RSVD colour is applied after the alternating colours so it wins; even bit
                ' positions get BITHIGHCOLOR, odd ones BITLOWCOLOR.
                If bitLabel.Text = "RSVD" Then
                    bitLabel.BackColor = System.Drawing.Color.Beige
                End If
                bitLabel.Width = cellWidth
                bitLabel.Height = 16
                bitLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter

                ' The "element,bit" Tag, e.g. "3,5" for bit 5 of eeRegisters(3), identifies the
                ' clicked bit in eebitClickHandler.
                bitLabel.Tag = dataElement.ToString & "," & ind.ToString
                'assign the labels to regsiterbit label array
                eeRegisters(dataElement).lblControls(eeRegisters(dataElement).instancesOfregister * 8 + ind) = bitLabel
                'Make tooltip for individual bit labels by register
                ToolTip1.SetToolTip(bitLabel, bitToolTips(ind))

                ' Hidden labels still keep their slot in lblControls, so slot numbers stay aligned
                ' with bit numbers.
                If bitTexts(ind) = "DONOTDISPLAY" Then
                    bitLabel.Visible = False
                End If
            Next ind

            Dim BitLabelEnd As New Windows.Forms.Label
            Me.Controls.Add(BitLabelEnd)
            If eeRegisters(dataElement).dispBit7 Then
                BitLabelEnd.Text = "Bit7"
            Else
                ' leftBitLabel is shown only when longer than two characters; otherwise the end
                ' label stays blank.
                If Len(eeRegisters(dataElement).leftBitLabel) > 2 Then
                    BitLabelEnd.Text = eeRegisters(dataElement).leftBitLabel
                End If
            End If
            BitLabelEnd.Parent = bitfields
            BitLabelEnd.Top = top
            BitLabelEnd.Left = left
            BitLabelEnd.AutoSize = True
            BitLabelEnd.Visible = True


            'increament the current instance counter for the register
            eeRegisters(dataElement).instancesOfregister += 1
        Catch excep As Exception
            MsgBox("Exception " & excep.Message)
        End Try

    End Sub

    Private Sub btnReadAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReadAll.Click
        Dim retVal As Integer
        retVal = ReadandUpdateEEPromRegisters()
        If retVal <> 0 Then
            MsgBox("Error reading EEProm registers. Error was : " & TranslateError(retVal))
            Exit Sub
        End If
    End Sub

    Private Sub btnI2CPro_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnI2CPro.Click
        ' The tab indices used by these buttons must follow the page order in TabControl1.
        TabControl1.SelectTab(1)
        VIEWI2CProMenu.Checked = True
        ViewRegisterMenu.Checked = False
    End Sub

    Private Sub btnMainWindow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMainWindow.Click
        TabControl1.SelectTab(0)
        VIEWI2CProMenu.Checked = False
        ViewRegisterMenu.Checked = True
    End Sub

    Private Sub btnEEProm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEEProm.Click
        TabControl1.SelectTab(3)
        VIEWI2CProMenu.Checked = False
        ViewRegisterMenu.Checked = False
    End Sub


    Private Sub btnWriteEEPromtoFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnWriteEEPromtoFile.Click
        Dim strmyfilename As String

        Dim SaveFileDialog1 As New SaveFileDialog
        SaveFileDialog1.Filter = "EEProm Config Files (*.eecfg)|*.eecfg |All Files (*.*)|*.*"
        SaveFileDialog1.FilterIndex = 1
        SaveFileDialog1.RestoreDirectory = False
        SaveFileDialog1.InitialDirectory = GetUserAppDir() & "\CalteZa\bq76940"
        SaveFileDialog1.FileName = "*.eecfg"
        If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            strmyfilename = SaveFileDialog1.FileName
            WriteEEPromConfigFile(strmyfilename)
        End If

    End Sub

    Private Sub btnWriteAllEE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnWriteAllEE.Click


        Dim tempVal As Byte
        Dim newEEProm(128) As Byte
        Dim retryCounter As Integer = 0
        Dim tempWord As Short
        Dim regAddress, maxRetries As Integer
        maxRetries = 5

        'load only the eerpom values on the screen
        For regAddress = 0 To eeRWregMax
            If eeRegisters(regAddress).textBoxObject.Text = "" Then
                'Error--- eeprom register not set
                MsgBox("EEProm hex address " & eeRegisters(regAddress).regAddress.ToString("X2") & " is not set to a value. " & _
                       "Please enter a value in the text box for this register and retry.")
                Exit Sub  '<---------Exiting without updating register.
            Else
                newEEProm(regAddress) = CType("&H" & eeRegisters(regAddress).textBoxObject.Text, Byte)
            End If
        Next


        ' Disable forms  before disable so that button 
        Try
            ' With test mode
            EnableDisableEEPromUIControls(False)

            ' Enter and check test mode:
            While tempVal <> &H7E And retryCounter <= maxRetries
                ' While we haven't entered test mode and retry counter is less than max allowed retries.
                ' write test code, wait 10 ms to let I2C process do its thing, then increment the counter and read until either we enter test mode or exceed the max retries.

                WriteI2CByte(commAdp.dataPipeName, &H64, &H7E, gTargetAddress)
                ' Let device enter test mode by delaying 10 ms
                Sleep(10)
                retryCounter = retryCounter + 1
                ReadI2CByte(commAdp.dataPipeName, &H64, tempVal, gTargetAddress)
                ' delay 100 ms to let I2C process clear
                Sleep(100)
            End While


            If tempVal <> &H7E Then
                MessageBox.Show("Unable to enter test mode. Maximum number of tries exceeded for first byte.", "Test Mode")
                EnableDisableEEPromUIControls(True)
                GoTo ExitPoint
            End If

            ' Unlock eeprom writing by writing to address $40 the value $A5 then the value $02
            tempVal = 0
            ' The unlock writes, the data writes and the writes to address 0x44 run in a fixed order
            ' with pauses between them; keep both the order and the delays when changing this
            ' sequence.
            WriteI2CByte(commAdp.dataPipeName, &H40, &HA5, gTargetAddress)
            ReadI2CByte(commAdp.dataPipeName, &H40, tempVal, gTargetAddress)

            ' delay 100 ms to let I2C process clear

            Sleep(100)
            WriteI2CByte(commAdp.dataPipeName, &H44, &H2, gTargetAddress)
            ' delay 100 ms to let I2C process clear

            Sleep(10)

            'Write Register values into device individually.  We're writing a bit more than a whole page to make
            ' sure we write everything to eeprom, including the CRC bytes. BLOCK address is low, write addr regs
            ' from 10#-128#. If tempWord = 128, intercept and stop write.
            tempWord = 0

            For regAddress = 0 To eeRWregMax
                ' Each EEPROM byte goes to address 0x17 plus twice its index, so index 0 lands at
                ' 0x17, index 1 at 0x19 and index 10 at 0x2B; only odd addresses in this range are
                ' written.
                WriteI2CByte(commAdp.dataPipeName, &H17 + tempWord, newEEProm(regAddress), gTargetAddress)
                tempWord = tempWord + 2
            Next
            WriteI2CByte(commAdp.dataPipeName, &H2F, newEEProm(regAddress), gTargetAddress)
            WriteI2CByte(commAdp.dataPipeName, &H44, &H6, gTargetAddress)

            Sleep(200)

            WriteI2CByte(commAdp.dataPipeName, &H44, &H2, gTargetAddress)
            WriteI2CByte(commAdp.dataPipeName, &H44, &H0, gTargetAddress)
            WriteI2CByte(commAdp.dataPipeName, &H44, &H1, gTargetAddress)
            WriteI2CByte(commAdp.dataPipeName, &H44, &H0, gTargetAddress)
            Sleep(20)

            ' re-enable controls
            EnableDisableEEPromUIControls(True)
            ' Reading back after programming makes the text boxes show what the device stored
            ' rather than what was typed.
            ReadandUpdateEEPromRegisters()

        Catch excep As Exception
            MsgBox("An unhandled exception occured writing EEProm.  The messsage returned is : " & excep.Message & _
                   "  Please contact the BMS tools team if this continues. ")
        End Try

ExitPoint:
        Exit Sub

    End Sub

    Private Sub btnLoadEEPromFromFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLoadEEPromFromFile.Click
        Dim retVal As DialogResult

        Dim OpenFileDialog1 As New OpenFileDialog
        OpenFileDialog1.Filter = "EEProm Config Files (*.eecfg)|*.eecfg |All Files (*.*)|*.*"
        OpenFileDialog1.FilterIndex = 1
        OpenFileDialog1.InitialDirectory = GetUserAppDir() & "\CalteZa\bq76940"
        OpenFileDialog1.Multiselect = False
        OpenFileDialog1.FileName = "*.eecfg"
        OpenFileDialog1.CheckFileExists = True
        retVal = OpenFileDialog1.ShowDialog()
        If retVal = Windows.Forms.DialogResult.OK Then
            LoadEEPromRegisterConfigFile(OpenFileDialog1.FileName)
        End If

    End Sub

    Private Sub chkRawstackValues_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkRawstackValues.CheckedChanged

        Dim rr As Integer
        Dim convertedValue As String
        Dim rawValue As Integer
        ' Row rr of DataGridView1 must correspond to roRegisters(rr), so the grid needs at least
        ' as many rows as the array.
        For rr = 0 To UBound(roRegisters)
            'update the datagrid to show
            If roRegisters(rr).regValueInactive = True Then
                DataGridView1.Rows(rr).Cells(1).Value = ""
            Else
                If chkRawstackValues.Checked = True Then
                    ' Raw mode shows the value as four hex digits, e.g. 4660 as "0x1234".
                    convertedValue = "0x" & roRegisters(rr).regValue.ToString("X4")
                    DataGridView1.Rows(rr).Cells(1).Value = convertedValue
                ElseIf chkRawstackValues.Checked = False Then
                    rawValue = roRegisters(rr).regValue
                    DataGridView1.Rows(rr).Cells(1).Value = ConvertMeasurement(rawValue, roRegisters(rr).regDataType)
                End If
            End If
        Next

    End Sub

    ''' <summary>
    ''' Changes display when I2C Command Register is changed
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub txtI2CCmd_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtI2CCmd.TextChanged


        ' Runs on every text change, so the message appears as soon as a non-hex character is
        ' typed.
        If HexValidate(txtI2CCmd.Text) Then
        Else
            MessageBox.Show("Character entered is not a hexadecimal character.  Please correct entry and retry.")

            Exit Sub
        End If
    End Sub


End Class
