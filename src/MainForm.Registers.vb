' Builds and refreshes the register views of the main form and reacts to the controls placed in
' them. RegDisplay creates, for one rwRegisters entry, a row of eight clickable bit labels, a name
' label and a hex text box, and stores those controls back in the entry so that
' UpdateOnerwRegister can later recolor the bits and rewrite the text from the register value.
' Clicking a bit label either opens frmRegisterBit after setting dataIndex and bitIndex, or, for
' eeRegisters entries, toggles that bit directly in the text box value. Scan_Timer_Tick drives
' periodic reads while scanning is checked and then syncs the control-tab radio buttons from
' registers 4 and 5, whose CheckedChanged handlers write bit changes back through ChangeRegister.
Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

    '***********************************************************************************************************
    '*  DESCRIPTION:    This subroutine is used to create and display a register on the I2C control tab. It
    '*                  depends upon the rwRegisters array which holds the names, tool tips and
    '*                  initial values of the register and its bits.
    '*
    '*  Parameters:     parentContainer - the control where the register should be displayed
    '*                  Top             - the top coordinate of the hw Register
    '*                  left            - the left coordinate of the hw register
    '*                  width           - total width of the bit display. Each bit is width \ 9 wide
    '*                  dataElement     - used to identify one particular element in the array rwRegisters(n)
    '***********************************************************************************************************
    '
    '
    Friend Sub RegDisplay(ByVal parentContainer As Control, ByVal top As Integer, ByVal left As Integer, ByVal width As Integer, ByVal dataElement As Integer, ByVal height As Integer)
        ' Index n of these two arrays holds the caption and tool tip of bit n, copied from the
        ' fixed bit0..bit7 fields so the label loop below can index them.
        Dim registerBits(7) As String
        Dim dispBitToolTips(7) As String

        Dim bitWidth As Integer
        Dim leftMostLabel As Label
        Dim bitLabel As Label

        Dim WithBits As FlowLayoutPanel
        Dim i As Integer
        Dim regLBL As New Label

        Dim registerTB As TextBox

        'Set up Registerword display object, place it on the parent container.
        Try
            ' Nine slots share the width: eight equal bit labels plus room for the extra label
            ' added after the loop. For example, a width of 360 gives 40 pixels per bit, using 320
            ' for the bits.
            bitWidth = width \ 9
            WithBits = New FlowLayoutPanel()
            ' Right-to-left flow puts the first label added (bit 0) at the right edge and bit 7
            ' furthest left, so the row reads like a binary number.
            WithBits.FlowDirection = FlowDirection.RightToLeft
            WithBits.Top = top + 16
            WithBits.Width = width
            WithBits.Height = 16
            WithBits.Left = left
            WithBits.Visible = True
            WithBits.Parent = parentContainer

            'Put the register name and address in a label to the right of the bits
            regLBL.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular)
            regLBL.Top = top + 16
            ' The name label starts 3 pixels past the right end of the bit row, on the same line
            ' as the bits.
            regLBL.Left = width + left + 3
            regLBL.AutoSize = True
            ToolTip1.SetToolTip(regLBL, rwRegisters(dataElement).addressToolTip)
            ' The address is formatted as unpadded hex, so address 5 shows as "(0x5)" and address
            ' 11 as "(0xB)".
            regLBL.Text = rwRegisters(dataElement).regName + " (0x" + (rwRegisters(dataElement).regAddress.ToString("X")) + ")"
            regLBL.Parent = parentContainer

            registerTB = New TextBox
            Me.Controls.Add(registerTB)
            registerTB.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular)
            registerTB.Top = regLBL.Top
            registerTB.MaxLength = 2
            ' The value box sits at a fixed 140 pixels right of the name label's left edge,
            ' whatever the name's length.
            registerTB.Left = regLBL.Left + 140
            registerTB.Width = 23
            registerTB.BackColor = Color.AliceBlue
            registerTB.Text = rwRegisters(dataElement).regValue.ToString("X2")
            registerTB.Parent = parentContainer
            registerTB.AcceptsReturn = True
            ' The Tag carries the rwRegisters index as text, for the KeyUp and KeyDown handlers
            ' attached next.
            registerTB.Tag = dataElement.ToString
            ' registerValue_KeyDown is the same handler the designer wires to the registerValue
            ' box, so the created boxes get the same Enter-key hex check.
            AddHandler registerTB.KeyUp, AddressOf registerValue_KeyUp
            AddHandler registerTB.KeyDown, AddressOf registerValue_KeyDown
            ToolTip1.SetToolTip(registerTB, "Get/Set value of register " + IndextoRegister(dataElement) + ". Enter two hexadecimal characters to change while not scanning.")
            ' Each call overwrites textBoxObject, so when a register is displayed more than once,
            ' UpdateOnerwRegister writes only into the most recently created box.
            rwRegisters(dataElement).textBoxObject = registerTB

            registerBits(0) = rwRegisters(dataElement).bit0
            registerBits(1) = rwRegisters(dataElement).bit1
            registerBits(2) = rwRegisters(dataElement).bit2
            registerBits(3) = rwRegisters(dataElement).bit3
            registerBits(4) = rwRegisters(dataElement).bit4
            registerBits(5) = rwRegisters(dataElement).bit5
            registerBits(6) = rwRegisters(dataElement).bit6
            registerBits(7) = rwRegisters(dataElement).bit7

            dispBitToolTips(0) = rwRegisters(dataElement).bit0TT
            dispBitToolTips(1) = rwRegisters(dataElement).bit1TT
            dispBitToolTips(2) = rwRegisters(dataElement).bit2TT
            dispBitToolTips(3) = rwRegisters(dataElement).bit3TT
            dispBitToolTips(4) = rwRegisters(dataElement).bit4TT
            dispBitToolTips(5) = rwRegisters(dataElement).bit5TT
            dispBitToolTips(6) = rwRegisters(dataElement).bit6TT
            dispBitToolTips(7) = rwRegisters(dataElement).bit7TT

            'load the bit labels for the register and create event handler for the bit label click event
            For i = 0 To 7
                ' Each bit gets its own label whose Click runs bitEventHandler. Labels captioned
                ' "RSVD" are tinted and later ignored by that handler.
                bitLabel = New Label
                Me.Controls.Add(bitLabel)
                bitLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular)
                bitLabel.Text = registerBits(i)
                AddHandler bitLabel.Click, AddressOf bitEventHandler
                bitLabel.Parent = WithBits
                bitLabel.Margin = New Padding(0, 0, 0, 0)
                bitLabel.BackColor = BITLOWCOLOR
                bitLabel.Visible = True
                If bitLabel.Text = "RSVD" Then
                    bitLabel.BackColor = Color.LightYellow
                End If
                bitLabel.Width = bitWidth
                bitLabel.Height = 16
                bitLabel.TextAlign = ContentAlignment.MiddleCenter
                ' The Tag is "register,bit", for example "3,5" for bit 5 of entry 3.
                ' bitEventHandler splits it at the comma to find what was clicked.
                bitLabel.Tag = dataElement.ToString + "," + i.ToString
                ' Each display instance owns a block of eight slots: the first call fills slots
                ' 0-7, a second fills 8-15, and so on. UpdateOnerwRegister walks them with the
                ' same k*8+j index.
                rwRegisters(dataElement).lblControls(rwRegisters(dataElement).instancesOfregister * 8 + i) = bitLabel
                leftMostLabel = bitLabel

                ToolTip1.SetToolTip(bitLabel, dispBitToolTips(i))

                ' A "DONOTDISPLAY" label is still created and stored, so the slot indices stay
                ' aligned, but it is hidden.
                If registerBits(i) = "DONOTDISPLAY" Then
                    bitLabel.Visible = False
                End If
            Next i

            'load the shared bit name for the register
            leftMostLabel = New Label
            Me.Controls.Add(leftMostLabel)
            leftMostLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular)
            ' dispBit7 takes precedence. Otherwise leftBitLabel is shown only when it is longer
            ' than two characters, and the label is left blank.
            If rwRegisters(dataElement).dispBit7 Then
                leftMostLabel.Text = "Bit7"
            Else
                If Len(rwRegisters(dataElement).leftBitLabel) > 2 Then leftMostLabel.Text = rwRegisters(dataElement).leftBitLabel
            End If


            leftMostLabel.Parent = WithBits
            leftMostLabel.Top = top
            leftMostLabel.Left = left
            leftMostLabel.AutoSize = True
            leftMostLabel.Visible = True

            ' The instance count is bumped only after every control was built. If an exception
            ' skips this, the next call reuses the same eight slots.
            rwRegisters(dataElement).instancesOfregister += 1

        Catch ex As Exception
            ' Any failure is reported and swallowed, so a caller gets no indication that the
            ' display is incomplete.
            MsgBox("Exception during creation of RWRegister display. Error message returned :" + ex.Message)
        End Try
    End Sub

    '******************************************************************************************************
    '*
    '*  DESCRIPTION:        Event handler for any bit on the bq76940 in a RWRegister. Change of bits must
    '*                      only be done through a bit label not in the middle of the register text box.
    '*  Parameters:     sender  - is the bit label that was clicked
    '*                  e       - the event arguments
    '*
    '*  Called From:    the Click event of the bit labels created in sub RegDisplay
    '*
    '*******************************************************************************************************
    Public Sub bitEventHandler(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim bitLabel As Label
        Dim parameterString As String, parameters() As Object
        Dim rForm As New frmRegisterBit

        ' Only labels created by RegDisplay are wired to this handler, so the sender is one of
        ' those bit labels.
        bitLabel = CType(sender, System.Windows.Forms.Label)
        If bitLabel.Text = "RSVD" Then
            Exit Sub 'do nothing
        End If

        parameterString = bitLabel.Tag
        If parameterString = "" Then
            MsgBox("Tag property of object " + bitLabel.Text + " is NULL ")
            Exit Sub
        End If

        ' Splitting the "register,bit" Tag, e.g. "3,5", gives dataIndex 3 and bitIndex 5. These
        ' form-level fields hold the clicked bit while the dialog below is open.
        parameters = Split(parameterString, ",")
        dataIndex = parameters(0)
        bitIndex = parameters(1)

        ' The dialog is modal, so the handler waits here until it closes, then releases it.
        rForm.ShowDialog()
        rForm.Dispose()
    End Sub
    ''' <summary>
    ''' Toggles one bit of an eeRegisters entry in place. It parses the entry's text box as hex,
    ''' flips the bit chosen by the label's Tag and uses the label's color as the bit's current
    ''' state. It then writes the new value to both the text box and regValue and calls
    ''' UpdateEEPromDisplayBits for that entry. A non-hex value in the box aborts before anything
    ''' changes.
    ''' </summary>
    Public Sub eebitClickHandler(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim bitLabel As Label
        Dim parameterString As String, parameters() As Object
        Dim dataString As String
        Dim bitMask As Byte
        Dim dataValueword As Short, updatedData As Short

        bitLabel = CType(sender, System.Windows.Forms.Label)
        If bitLabel.Text = "RSVD" Then
            Exit Sub 'do nothing
        End If

        parameterString = bitLabel.Tag
        If parameterString = "" Then
            MsgBox("Tag property of object " + bitLabel.Text + " is NULL ")
            Exit Sub
        End If

        parameters = Split(parameterString, ",")
        dataIndex = parameters(0)
        bitIndex = parameters(1)

        If HexValidate(eeRegisters(dataIndex).textBoxObject.Text) Then
            dataString = "&H" + eeRegisters(dataIndex).textBoxObject.Text
            ' Prefixing "&H" lets the string-to-Short conversion read the text as hex, so "3C"
            ' becomes 60.
            dataValueword = CType(dataString, Short)
        Else
            MessageBox.Show("Data value in text box for this register has a non-hex value.", "Clear non-hexadecimal value.", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        ' bitMask is 2 raised to the bit number: bit 5 gives 32 (&H20) and bit 0 gives 1.
        bitMask = 2 ^ CType(bitIndex, Byte)
        ' The decision follows the label's color, not the value. With text "3C" and bit 5 shown
        ' high, clearing gives &H1C. With bit 1 shown low, setting gives &H3E.
        If bitLabel.BackColor = BITHIGHCOLOR Then
            updatedData = CType((Not bitMask) And dataValueword, Short)
            bitLabel.BackColor = BITLOWCOLOR
        Else
            updatedData = CType(bitMask Or dataValueword, Short)
            bitLabel.BackColor = BITHIGHCOLOR
        End If
        ' The box is rewritten with at least two hex digits, so a cleared value of 4 shows as
        ' "04".
        eeRegisters(dataIndex).textBoxObject.Text = updatedData.ToString("X2")
        eeRegisters(dataIndex).regValue = updatedData
        bitLabel.Refresh()
        UpdateEEPromDisplayBits(dataIndex)

    End Sub

    '******************************************************************************************************
    '*
    '*  DESCRIPTION:    Returns the display name of a read/write register from its index.
    '*
    '*******************************************************************************************************
    '
    '
    Friend Function IndextoRegister(ByVal registerIndex As Integer) As String
        ' Indices 0 through 11 map to the twelve read/write register names, and any other index
        ' returns the fallback text. RegDisplay puts this name into each value box's tool tip.
        Select Case registerIndex
            Case 0
                Return "System Status"
            Case 1
                Return "Cell Balance 1"
            Case 2
                Return "Cell Balance 2"
            Case 3
                Return "Cell Balance 3"
            Case 4
                Return "System Control 1"
            Case 5
                Return "System Control 2"
            Case 6
                Return "Protection 1"
            Case 7
                Return "Protection 2"
            Case 8
                Return "Protection 3"
            Case 9
                Return "Over Voltage Trip"
            Case 10
                Return "Under Voltage Trip"
            Case 11
                Return "Coulomb Counter Configuration"
            Case Else
                Return "Register is unknown"
        End Select
    End Function
    ''' <summary>
    ''' Same lookup for the eeRegisters entries, covering indices 0 through 10. Any other index
    ''' falls to "Register is unknown".
    ''' </summary>
    Friend Function EEIndextoRegister(ByVal registerIndex As Integer) As String
        Select Case registerIndex
            Case 0
                Return "System Configuration"
            Case 1
                Return "Chip ID"
            Case 2
                Return "Band Gap Trim"
            Case 3
                Return "ADC 1 Trim"
            Case 4
                Return "ADC 2 Trim"
            Case 5
                Return "ADC 3 Trim"
            Case 6
                Return "ADC 4 Trim"
            Case 7
                Return "ADC 5 Trim"
            Case 8
                Return "Coulomb Counter Trim"
            Case 9
                Return "Thermal Trim"
            Case 10
                Return "HFO Trim"
            Case Else
                Return "Register is unknown"
        End Select

    End Function

    Friend Function GetBitName(ByVal registerIndex As Integer, ByVal bitIndex As Integer) As String
        Dim bitName As String = ""

        ' Only indices above 11 are rejected, with a message and an empty result. A negative index
        ' reaches the array access below.
        If registerIndex > 11 Then
            MsgBox("Register requested is out of bounds in function GetBitName.")
            Return bitName
        End If
        ' A bitIndex of 8 passes this check and falls to Case Else, which returns "Unknown
        ' register name" rather than an empty string.
        If bitIndex > 8 Then
            MsgBox("Bit requested is out of bounds in function GetBitName.")
            Return bitName
        End If

        Select Case bitIndex
            Case 0
                bitName = rwRegisters(registerIndex).bit0.ToString
            Case 1
                bitName = rwRegisters(registerIndex).bit1.ToString
            Case 2
                bitName = rwRegisters(registerIndex).bit2.ToString
            Case 3
                bitName = rwRegisters(registerIndex).bit3.ToString
            Case 4
                bitName = rwRegisters(registerIndex).bit4.ToString
            Case 5
                bitName = rwRegisters(registerIndex).bit5.ToString
            Case 6
                bitName = rwRegisters(registerIndex).bit6.ToString
            Case 7
                bitName = rwRegisters(registerIndex).bit7.ToString
            Case Else
                bitName = "Unknown register name"
        End Select


        Return bitName

    End Function
    Friend Function GetParameterHelp(ByVal registerIndex As Integer, ByVal bitIndex As Integer) As String
        Dim helptext As String = ""

        ' Unlike GetBitName there is no range check on registerIndex here. A bitIndex outside 0 to
        ' 7 returns "Help not defined".
        Select Case bitIndex
            Case 0
                helptext = rwRegisters(registerIndex).bit0Help
            Case 1
                helptext = rwRegisters(registerIndex).bit1Help
            Case 2
                helptext = rwRegisters(registerIndex).bit2Help
            Case 3
                helptext = rwRegisters(registerIndex).bit3Help
            Case 4
                helptext = rwRegisters(registerIndex).bit4Help
            Case 5
                helptext = rwRegisters(registerIndex).bit5Help
            Case 6
                helptext = rwRegisters(registerIndex).bit6Help
            Case 7
                helptext = rwRegisters(registerIndex).bit7Help
            Case Else
                helptext = "Help not defined"
        End Select

        Return helptext

    End Function
    Friend Function GetrwRegToolTip(ByVal registerIndex As Integer, ByVal bitIndex As Integer) As String
        Dim TTText As String = ""

        ' Indices above 11 produce a message box and an empty string. Bits 0 to 7 return that
        ' bit's tool tip, and bit 8 reaches the Case Else text.
        If registerIndex > 11 Then
            MsgBox("Register requested is out of bounds in function GetrwRegToolTip.")
            Return TTText
        End If

        If bitIndex > 8 Then
            MsgBox("Bit requested is out of bounds in functino GetrwRegToolTip.")
            Return TTText
        End If

        Select Case bitIndex
            Case 0
                TTText = rwRegisters(registerIndex).bit0TT.ToString
            Case 1
                TTText = rwRegisters(registerIndex).bit1TT.ToString
            Case 2
                TTText = rwRegisters(registerIndex).bit2TT.ToString
            Case 3
                TTText = rwRegisters(registerIndex).bit3TT.ToString
            Case 4
                TTText = rwRegisters(registerIndex).bit4TT.ToString
            Case 5
                TTText = rwRegisters(registerIndex).bit5TT.ToString
            Case 6
                TTText = rwRegisters(registerIndex).bit6TT.ToString
            Case 7
                TTText = rwRegisters(registerIndex).bit7TT.ToString
            Case Else
                TTText = "Unknown register name"
        End Select

        Return TTText

    End Function


    Friend Function UpdaterwRegisters() As Integer
        Dim status As Integer
        Dim i As Integer

        ' This status is overwritten by the loop below, so the function returns the result of
        ' updating register 11, which is 0 or 1.
        status = ReadAllRegisters() 'refresh all the data

        ' Registers 0 through 11 are redrawn from the regValue each one holds after the read.
        For i = 0 To 11
            status = UpdateOnerwRegister(i, rwRegisters(i).regValue)
        Next

        Return status

    End Function

    Friend Function UpdateOnerwRegister(ByVal regNumber As Integer, ByVal regValue As Short) As Integer
        Dim lbl As Label
        Dim j, k As Integer
        Dim dataValue As Byte
        Dim TBText As TextBox

        Try
            ' Only the low byte drives the bit colors. For example, &H1A5 gives &HA5 (binary
            ' 10100101), which lights bits 0, 2, 5 and 7.
            dataValue = CType((&HFF And regValue), Byte)
            'Put the value into the register text text box
            TBText = rwRegisters(regNumber).textBoxObject
            ' An invalid value blanks the text box. Otherwise it shows regValue with at least two
            ' hex digits.
            If rwRegisters(regNumber).regValueInvalid Then
                TBText.Text = ""
            Else
                TBText.Text = regValue.ToString("X2")
            End If

            'Light up the bits in the register word display
            'For dword registers instances of register will be > 0
            'For word registers instanes of register will be = 0
            For k = 0 To rwRegisters(regNumber).instancesOfregister - 1

                'Update the bit display
                For j = 0 To 7
                    ' Walks every instance built by RegDisplay, using the same k*8+j slot layout,
                    ' so each copy of the register shows the same bits.
                    lbl = rwRegisters(regNumber).lblControls(k * 8 + j)
                    ' Reserved bits get a fixed color whatever the value. This is a different
                    ' shade from the one RegDisplay gives them at creation.
                    If lbl.Text = "RSVD" Then
                        lbl.BackColor = Color.AntiqueWhite
                    ElseIf ((dataValue >> (j And 7)) And 1) = 1 Then
                        lbl.BackColor = BITHIGHCOLOR
                    Else
                        lbl.BackColor = BITLOWCOLOR
                    End If

                    'value is invalid. probably dueto a failed write. Just show as blank
                    If rwRegisters(regNumber).regValueInvalid Then
                        ' An invalid value forces every label, reserved ones included, to the low
                        ' color, so nothing appears set.
                        lbl.BackColor = BITLOWCOLOR
                    End If
                Next
            Next
        Catch ex As Exception
            MsgBox("Exception in function UpdateOnerwRegister. Failed to update register number " + j.ToString + " failed.")
            ' Any exception yields 1 and success yields 0. This is the status UpdaterwRegisters
            ' passes back.
            Return 1
        End Try
        Return 0
    End Function

    Private Sub ViewRegisterMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ViewRegisterMenu.Click
        ' Tab 0 is the register view. The three menu check marks are kept mutually exclusive by
        ' setting all of them in each handler.
        TabControl1.SelectTab(0)
        VIEWI2CProMenu.Checked = False
        ViewRegisterMenu.Checked = True
        SequenceToolStripMenuItem.Checked = False
    End Sub
    Private Sub VIEWI2CProMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VIEWI2CProMenu.Click
        ' Tab 1 is selected, and only this item stays checked among the three view menu entries.
        TabControl1.SelectTab(1)
        VIEWI2CProMenu.Checked = True
        ViewRegisterMenu.Checked = False
        SequenceToolStripMenuItem.Checked = False
    End Sub

    '**************************************************************************************************************
    '*
    '*  DESCRIPTION:    This subroutine sets up the main data grid which will display all the read only I2C
    '*                  registers.  The Tag of each value cell contains its index into the roRegisters array.
    '*
    '***************************************************************************************************************
    '
    '
    Friend Sub SetupDataGridSingleRow(ByVal gridTop As Integer, ByVal gridLeft As Integer)
        Dim i As Integer
        Dim cells As DataGridViewCellCollection
        Dim dispcell As DataGridViewCell
        Dim rows As DataGridViewRowCollection
        Dim row As DataGridViewRow
        Dim gridStyle As DataGridViewCellStyle
        Dim lastrow As Integer

        Try
            ' The grid must already have at least three columns: name, value and units. This
            ' routine sizes and aligns them but does not create them.
            With DataGridView1
                'size the master data grid
                .Location = New System.Drawing.Point(gridLeft, gridTop)
                .ColumnHeadersVisible = True
                gridStyle = New DataGridViewCellStyle
                gridStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
                gridStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                .ColumnHeadersDefaultCellStyle = gridStyle
                .ColumnHeadersBorderStyle = DataGridViewHeaderBorderStyle.Raised
                .CellBorderStyle = DataGridViewCellBorderStyle.Single
                .GridColor = SystemColors.ActiveBorder
                .RowHeadersVisible = False
                .DefaultCellStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular)
                .Columns(0).Width = 90
                .Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                .Columns(1).Width = 70
                .Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                .Columns(2).Width = 50
                .Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft


                'Add the active registers to the grid. Save tag as the index into roRegisters()
                For i = 0 To UBound(roRegisters)
                    ' Only entries with displayActive get a row, so grid row numbers differ from
                    ' roRegisters indices. If entry 1 is inactive, row 1 holds entry 2.
                    If roRegisters(i).displayActive Then
                        rows = .Rows
                        rows.Add(New Object() {roRegisters(i).regName, "0", roRegisters(i).dispUnits})
                        lastrow = .RowCount - 1
                        row = .Rows(lastrow)
                        'Add the index into roRegisters() array
                        cells = row.Cells
                        dispcell = cells(1)
                        ' The value cell's Tag keeps the roRegisters index, which is how a row
                        ' maps back to its entry despite the skipped ones. The value starts as
                        ' "0".
                        dispcell.Tag = i
                        dispcell.Selected = False
                        row.Selected = False
                        ' Data type "T" and "I" value cells get their own background colors, and
                        ' any other type keeps the default.
                        If roRegisters(i).regDataType = "T" Then
                            dispcell.Style.BackColor = Color.BlanchedAlmond
                        End If
                        If roRegisters(i).regDataType = "I" Then
                            dispcell.Style.BackColor = Color.LightBlue
                        End If

                        row.Height = 20
                    End If

                Next
            End With
        Catch ex As Exception
            MsgBox("Exception setting up DataviewGrid. Exception message is: " + ex.Message)
        End Try
    End Sub

    Private Sub Scan_Timer_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Scan_Timer.Tick
        Dim status As Integer
        Dim outColor As System.Drawing.Color

        ' The acquire indicator is shown only during a tick that actually scans.
        lblAcquire.Visible = False
        If chkboxScan.Checked And IsDataChannelValid(commAdp.dataPipeName) Then
            lblAcquire.Visible = True
            outColor = lblAcquire.BackColor
            lblAcquire.BackColor = Color.LightBlue
            ' Refresh repaints the indicator right away. Without it, the color change would not
            ' appear before the reads below run on the UI thread.
            lblAcquire.Refresh()
            status = ReadAllRegisters()  'refresh all the data
            status = ReadDeviceConfigandUpdateDisplay()  'read device configuration and update control tab buttons if required
            lblAcquire.BackColor = outColor
        End If

        ' Logging is checked on every tick, even when not scanning. A line is skipped while a
        ' previous write is still in progress.
        If frmLogging.loggingActive AndAlso Not writingLogFile Then WriteLogFileLine()

    End Sub
    Public Function ReadDeviceConfigandUpdateDisplay() As Integer
        Dim status As Integer
        Dim dataValue As Byte

        ' The byte read from register 4 here is overwritten by the register 5 read. Any nonzero
        ' status, which counts as True, returns at once and leaves all controls unchanged.
        status = ReadI2CByte(commAdp.dataPipeName, 4, dataValue, gTargetAddress)
        If status Then Return status

        status = ReadI2CByte(commAdp.dataPipeName, 5, dataValue, gTargetAddress)
        If status Then Return status

        '**************************************************************************************
        '*  Set CC status on the control tab
        '**************************************************************************************
        If (dataValue And &H60) = 0 Then
            ' Register 5 bits 6 and 5 (&H60): both clear means off. Bit 5 is tested before bit 6,
            ' so &H60 and &H20 both select one-shot, and only &H40 alone selects on.
            rbccOff.Checked = True
        ElseIf (dataValue And &H20) = &H20 Then
            rbccOneShot.Checked = True
        ElseIf (dataValue And &H40) = &H40 Then
            rbCCON.Checked = True
        End If

        ' Register 4 is read again because dataValue now holds register 5. Bit 4 (&H10) then sets
        ' the ADC buttons and bit 3 (&H8) sets the temperature source.
        status = ReadI2CByte(commAdp.dataPipeName, 4, dataValue, gTargetAddress)
        If status Then Return status

        'Set ADCon on or off
        If (dataValue And &H10) = &H10 Then
            ' Changing Checked here raises the matching CheckedChanged handler below, which calls
            ' ChangeRegister with that button's bits.
            rbADCon.Checked = True
            rbADCOff.Checked = False
        Else
            rbADCOff.Checked = False
            rbADCOff.Checked = True

        End If

        'Set the temperature configuration
        If (dataValue And &H8) = &H8 Then
            ' Bit 3 set selects the external button, and clear selects the internal one. Either
            ' change fires the handler that calls ChangeRegister for register 4 bit 3.
            rbtempExternal.Checked = True
        Else
            rbTempInternal.Checked = True
        End If


        ' Zero is returned only when all three reads succeeded.
        ReadDeviceConfigandUpdateDisplay = 0
    End Function

    Private Sub RBNormalPower_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RBNormalPower.CheckedChanged
        If RBNormalPower.Checked Then
            ' Register 4 is passed with &H0 and &H4. The ULP button passes &H4 for both, so the
            ' two differ only in bit 2.
            ChangeRegister(commAdp.dataPipeName, 4, &H0, &H4)
        End If
    End Sub

    Private Sub RBULP_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RBULP.CheckedChanged
        If RBULP.Checked Then
            ' Same register and fourth argument as normal power, but with bit 2 (&H4) in the value
            ' position.
            ChangeRegister(commAdp.dataPipeName, 4, &H4, &H4)
        End If
    End Sub

    Private Sub RBShipMode_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RBShipMode.CheckedChanged
        If RBShipMode.Checked Then
            ' Ship mode is two calls in a fixed order, both using &H3: first &H1, then &H2.
            ChangeRegister(commAdp.dataPipeName, 4, &H1, &H3)
            ChangeRegister(commAdp.dataPipeName, 4, &H2, &H3)
        End If
    End Sub


    Private Sub rbCCON_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbCCON.CheckedChanged
        If rbCCON.Checked Then
            ' Bit 6 (&H40) of register 5 is passed as both value and mask.
            ' ReadDeviceConfigandUpdateDisplay reads this same bit alone as CC on.
            ChangeRegister(commAdp.dataPipeName, 5, &H40, &H40)
        End If
    End Sub

    Private Sub rbccOneShot_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbccOneShot.CheckedChanged
        If rbccOneShot.Checked Then
            ' Bit 6 is first cleared, the same call the CC off button makes. After a pause, bit 5
            ' (&H20) is set, which the display logic reads as one-shot.
            ChangeRegister(commAdp.dataPipeName, 5, &H0, &H40)
            Sleep(20)
            ChangeRegister(commAdp.dataPipeName, 5, &H20, &H20)
        End If
    End Sub

    Private Sub rbccOff_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbccOff.CheckedChanged
        If rbccOff.Checked Then
            ' Only bit 6 is cleared. Bit 5 is not touched here.
            ChangeRegister(commAdp.dataPipeName, 5, &H0, &H40)
        End If
    End Sub


    Private Sub rbADCon_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbADCon.CheckedChanged
        If rbADCon.Checked Then
            ' Bit 4 (&H10) of register 4 is set. This is the bit ReadDeviceConfigandUpdateDisplay
            ' tests for the ADC buttons.
            ChangeRegister(commAdp.dataPipeName, 4, &H10, &H10)
        End If
    End Sub

    Private Sub rbADCOff_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbADCOff.CheckedChanged
        If rbADCOff.Checked Then
            ' Bit 4 of register 4 is cleared.
            ChangeRegister(commAdp.dataPipeName, 4, &H0, &H10)
        End If
    End Sub

    Private Sub rbTempInternal_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbTempInternal.CheckedChanged
        If rbTempInternal.Checked Then
            ' Bit 3 (&H8) of register 4 is cleared. This is the bit tested to choose between the
            ' two temperature buttons.
            ChangeRegister(commAdp.dataPipeName, 4, &H0, &H8)
        End If
    End Sub

    Private Sub rbtempExternal_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbtempExternal.CheckedChanged
        If rbtempExternal.Checked Then
            ' Bit 3 (&H8) of register 4 is set.
            ChangeRegister(commAdp.dataPipeName, 4, &H8, &H8)
        End If
    End Sub

    Private Sub eeregisterValue_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles eeregisterValue.KeyDown
        ' Only Enter is checked, and only when the box holds exactly two characters. Shorter or
        ' longer text passes silently.
        If e.KeyCode = Keys.Enter Then
            Dim i As Integer
            Dim c As String
            Dim tb As TextBox
            tb = CType(sender, TextBox)
            If Len(tb.Text) = 2 Then
                If HexValidate(tb.Text) Then Exit Sub   'value OK
                For i = 0 To 1                          'figure out which character is not hex
                    c = tb.Text.Chars(i)
                    ' Each non-hex character is highlighted and reported on its own, so "GZ" shows
                    ' the message twice.
                    If IsCharHexType(c) = False Then
                        tb.SelectionStart = i
                        tb.SelectionLength = i + 1
                        MsgBox("Character entered in register value textbox is not a hexadecimal character.")
                    End If
                Next
            End If
        End If
    End Sub
    Private Sub registerValue_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles registerValue.KeyDown
        ' Same Enter-key check as eeregisterValue_KeyDown. It also runs for every value box that
        ' RegDisplay creates.
        If e.KeyCode = Keys.Enter Then
            Dim i As Integer
            Dim c As String
            Dim tb As TextBox
            tb = CType(sender, TextBox)
            If Len(tb.Text) = 2 Then
                If HexValidate(tb.Text) Then Exit Sub   'value OK
                For i = 0 To 1                          'figure out which character is not hex
                    c = tb.Text.Chars(i)
                    If IsCharHexType(c) = False Then
                        tb.SelectionStart = i
                        tb.SelectionLength = i + 1
                        MsgBox("Character entered in register value textbox is not a hexadecimal character.")
                    End If
                Next
            End If
        End If
    End Sub

End Class
