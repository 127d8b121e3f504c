' Event handlers and helpers on the main form that drive an I2C device through the adapter pipe in
' commAdp.dataPipeName: block and single-byte reads and writes, target-address entry, fault
' clearing, display refresh, and two lock-register sequences on register 0x40. Every device call
' is addressed with the shared gTargetAddress, which only textBoxTgtAddress_TextChanged sets.
' Routines that must not overlap with the periodic register scan bracket their I2C traffic with
' SuspendScan and ResumeScan. WriteLogFileLine builds one CSV row from the cached roRegisters and
' rwRegisters values, choosing columns from frmLogging's flags, and appends it to
' frmLogging.logFileName.
Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

#Region "ReadBlock"
    ''' <summary>
    ''' Only warns and does not change the text. IsNumeric is False for an empty string, so clearing
    ''' the box also raises the message.
    ''' </summary>
    Private Sub txtNumBytetoRead_TextChanged(sender As Object, e As EventArgs) Handles txtNumBytetoRead.TextChanged
        If Not IsNumeric(txtNumBytetoRead.Text) Then
            MessageBox.Show("Character entered is not a numeric character. Value must be (0-9).  " _
                                & "Please correct entry and retry.", "Reenter a decimal number.", _
                            MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
    End Sub
    ''' <summary>
    ''' Reads a block of up to 32 bytes starting at a hex command code and shows the result as
    ''' space-separated hex pairs in txtI2CReadData.
    ''' </summary>
    Private Sub btnReadI2CData_Click(sender As Object, e As EventArgs) Handles btnReadI2CData.Click
        Dim cmd As Short
        Dim i As Integer
        Dim rtnError As Integer
        Dim numBytes As Short
        ' The buffer holds 257 bytes, well above the 32-byte cap checked below.
        Dim dataarr(256) As Byte

        If HexValidate(txtI2CCmd.Text) Then
            cmd = CShort("&H" & txtI2CCmd.Text)
        Else
            MessageBox.Show("Value entered for command has a non hexadecimal character." _
                            & " Please correct and retry.", "Change command entry to hexadecimal.", _
                            MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        If IsNumeric(txtNumBytetoRead.Text) Then
            numBytes = CShort(txtNumBytetoRead.Text)
        Else
            MessageBox.Show("Value entered for number of bytes to read contains a non-numeric character." _
                            & " Please correct and retry.", _
                            "Change number of bytes to read to a positive decimal value.", _
                            MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        ' A zero count passes this check; the display loop then runs no times and the box stays
        ' empty.
        If numBytes > 32 Then
            MessageBox.Show("Number of bytes to read exceeds the maximum of 32 bytes.", _
                            "Change number of bytes to read to a value of less than 33.", _
                            MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        ' The button stays disabled during the blocking call and is re-enabled on both the error
        ' and success paths.
        btnReadI2CData.Enabled = False
        txtI2CReadData.Text = ""
        rtnError = ReadI2CBlock(commAdp.dataPipeName, cmd, dataarr, numBytes, gTargetAddress)
        UpdateCommMessage(rtnError)
        ' A nonzero adapter return code counts as True and is treated as failure.
        If rtnError Then
            MsgBox("Error reading block. Error returned was : " & TranslateError(rtnError))
            btnReadI2CData.Enabled = True
            Exit Sub
        End If
        ' Example: with numBytes 2 and bytes 0x0A and 0x1B returned, the box shows "0A 1B " with a
        ' trailing space.
        For i = 0 To numBytes - 1
            txtI2CReadData.Text &= dataarr(i).ToString("X2") & " "
        Next
        btnReadI2CData.Enabled = True
    End Sub
    ''' <summary>
    ''' Checks the text on every keystroke, but only stores an address once exactly two hex digits
    ''' are present.
    ''' </summary>
    Private Sub textBoxTgtAddress_TextChanged(sender As Object, e As EventArgs) Handles textBoxTgtAddress.TextChanged
        Dim bkgndColor As Color

        Try
            ' An empty box is allowed silently so the user can clear the field before retyping.
            If Len(textBoxTgtAddress.Text) = 0 Then Exit Sub
            If Not IsHex(textBoxTgtAddress.Text) Then
                MsgBox("A non hexadecimal character entered in I2C target address textbox. " _
                       & "Please correct and retry.")
                Exit Sub
            End If
            ' The range test applies only to two-character entries; one character is never
            ' compared against 0x7F.
            If ((Len(textBoxTgtAddress.Text) = 2) And _
                        (CInt("&H" & textBoxTgtAddress.Text) > &H7F)) Then
                MsgBox("Target Address entered is beyond 7 bits or 0x7E hex." _
                       & " Please reenter I2C targetAddress.  The value entered was " _
                       & textBoxTgtAddress.Text)
                Exit Sub
            Else
                If (Len(textBoxTgtAddress.Text) = 2) Then
                    ' The original background is saved so the green flash can be undone after the
                    ' 300 ms pause.
                    bkgndColor = textBoxTgtAddress.BackColor
                    textBoxTgtAddress.BackColor = Color.Green
                    textBoxTgtAddress.Refresh()
                    ' Shift left 1 bit so last bit is read/write flag which is handled internally
                    gTargetAddress = CShort("&H" & textBoxTgtAddress.Text) * 2S
                    textBoxTgtAddress.BackColor = Color.Green
                    Sleep(300)
                    textBoxTgtAddress.BackColor = bkgndColor
                    Exit Sub
                ElseIf gTargetAddress > &HFDS Then
                    MsgBox("Target address entered is beyond allowed range. Please set value in UI.")
                    Exit Sub
                End If
            End If
        Catch ex As Exception
            ' Also catches conversion failures from CInt or CShort on the entered text.
            MsgBox("Unhandled Exception changing target address. Error was " & ex.Message)
        End Try

    End Sub
#End Region
#Region "WriteBlock"
    Private Sub txtI2CWriteCmd_TextChanged(sender As Object, e As EventArgs) _
    Handles txtI2CWriteCmd.TextChanged
        ' If the check fails, the offending position is highlighted before the message is shown.
        If Not HexValidate(txtI2CWriteCmd.Text) Then
            If Len(txtI2CWriteCmd.Text) = 1 Then
                txtI2CWriteCmd.Select(0, 1)
            ElseIf Len(txtI2CWriteCmd.Text) = 2 Then
                ' Select(1, 2) starts at index 1, so it highlights the second character.
                txtI2CWriteCmd.Select(1, 2)
            End If
            MessageBox.Show("Character entered is not a hexadecimal character.  " _
                            & "Please correct entry and retry.")
            Exit Sub
        End If
    End Sub
    Private Sub txtI2CWriteData_TextChanged(sender As Object, e As EventArgs) _
    Handles txtI2CWriteData.TextChanged
        Dim i As Integer
        Dim nextchar As String

        ' The whole text is checked first. Only on failure does the loop rescan character by
        ' character to locate and select the first bad one.
        If Not HexValidate(txtI2CWriteData.Text) Then
            For i = 0 To Len(txtI2CWriteData.Text) - 1
                nextchar = Mid(txtI2CWriteData.Text, i + 1, 1)
                If Not HexValidate(nextchar) Then
                    txtI2CWriteData.Select(i, 1)
                    MsgBox("Enter character is not hexadecimal. Please reenter value")
                    Exit Sub
                End If
            Next i
        End If
    End Sub
    ''' <summary>
    ''' Parses the hex data box into bytes, two characters per byte, and writes them as one block
    ''' under the hex command code.
    ''' </summary>
    Private Sub btnWriteI2CData_Click(sender As Object, e As EventArgs) Handles btnWriteI2CData.Click
        Dim cmd As Short
        Dim numBytes As Short
        Dim dataarr(256) As Byte
        Dim strhex As String
        Dim i As Integer
        Dim rtnError As Integer
        Dim tmpnextchar As String
        Dim nextchar As String

        ' Repeats the per-character check from the TextChanged handler, because the text may have
        ' been pasted or left invalid.
        If Not HexValidate(txtI2CWriteData.Text) Then
            For i = 0 To Len(txtI2CWriteData.Text) - 1
                tmpnextchar = Mid(txtI2CWriteData.Text, i + 1, 1)
                If Not HexValidate(tmpnextchar) Then
                    txtI2CWriteData.Select(i, 1)
                    MsgBox("Highlighted character is not hexadecimal. Please reenter value")
                    Exit Sub
                End If
            Next i
        End If
        ' The cleaned text is what gets counted and parsed. Any characters RemoveNoiseChars drops
        ' do not count toward the even-length rule.
        nextchar = RemoveNoiseChars(txtI2CWriteData.Text)
        If Len(nextchar) = 0 Then
            MsgBox("No data entered to write. Please enter hex characters to write in textbox" _
                 & " to the right of this button.")
            Exit Sub
        End If
        If Len(nextchar) Mod 2 = 1 Then
            MsgBox("Number of hexadecimal characters entered in data block must be a multiple of 2." _
                   & " Add or delete one character in data block.")
            Exit Sub
        End If
        ' Len is even at this point, so dividing by 2 is exact. Example: "0A1B" gives 2 bytes,
        ' dataarr(0) = &H0A and dataarr(1) = &H1B.
        numBytes = Len(nextchar) / 2
        For i = 0 To numBytes - 1
            ' Mid is 1-based, so byte i takes characters 2i+1 and 2i+2.
            strhex = "&H" & Mid(nextchar, i * 2 + 1, 2)
            dataarr(i) = CByte(strhex)
        Next i
        ' The command is validated only after the data is parsed, so a bad data entry is reported
        ' before a bad command.
        If HexValidate(txtI2CWriteCmd.Text) Then
            cmd = CShort("&H" & txtI2CWriteCmd.Text)
        Else
            MsgBox("Command entered is not hexadecimal.  Please correct the value and retry.")
            Exit Sub
        End If
        rtnError = WriteI2CBlock(commAdp.dataPipeName, cmd, dataarr, numBytes, gTargetAddress)
        UpdateCommMessage(rtnError)
        ' On failure only a message is shown; no retry is made and the data box is left unchanged.
        If rtnError Then
            MsgBox("Failed to write block to device. The error returned was : " _
                   & TranslateError(rtnError) & ". Please check command, target address, " _
                   & "and device communication. Then retry.")
        End If
    End Sub
#End Region
#Region "Button ClearFaults, UpdDisplay"

    ''' <summary>
    ''' Detects the CRC mode, rereads every register, then refreshes the configuration display, in
    ''' that order. The button is disabled while these run.
    ''' </summary>
    Private Sub btnUpdDisplay_Click(sender As Object, e As EventArgs) Handles btnUpdDisplay.Click
        btnUpdDisplay.Enabled = False
        DetectCRCMode(commAdp.dataPipeName)
        ReadAllRegisters()
        ReadDeviceConfigandUpdateDisplay()
        btnUpdDisplay.Enabled = True
    End Sub
    ''' <summary>
    ''' Clears status bits by writing 0x3F to register 0 through ChangeRegister. If write
    ''' verification is enabled, it reads register 0 back and shows the result.
    ''' </summary>
    Private Sub btnClearFaults_Click(sender As Object, e As EventArgs) Handles btnClearFaults.Click
        Dim rtnError As Integer
        Dim btnValue As Byte

        btnClearFaults.Enabled = False
        rwRegisters(0).textBoxObject.BackColor = Color.White
        'write clear register bits
        ChangeRegister(commAdp.dataPipeName, 0, &H3FS, &H3FS)
        If VerifyWritesToolStripMenuItem.Checked Then
            'Now verify bits cleared
            rtnError = ReadI2CByte(commAdp.dataPipeName, 0S, btnValue, gTargetAddress)
            If rtnError Then
                MsgBox("Unable to read SYS_STAT register after attempt to clear bits." _
                       & " Please check that device is connected to adapter and communicating.", _
                        MsgBoxStyle.Critical, vbNullString)
                btnClearFaults.Enabled = True
                Exit Sub
            End If
            ' Assigning the Byte to Text converts it to its decimal string, not hex.
            rwRegisters(0).textBoxObject.Text = btnValue
            UpdateOnerwRegister(0, btnValue)
            rwRegisters(0).textBoxObject.BackColor = Color.White
        End If
        btnClearFaults.Enabled = True
    End Sub
#End Region
#Region "Exit, Scan Interval, Tab Change and Test Mode"
    ''' <summary>
    ''' The End statement stops the process at once; form closing events and Finally blocks do not
    ''' run.
    ''' </summary>
    Private Sub ExitToolStripMenuItem_Click(sender As Object, e As EventArgs) _
    Handles ExitToolStripMenuItem.Click
        End
    End Sub
    ''' <summary>
    ''' Seeds the modal interval dialog with the scan timer's current interval in milliseconds
    ''' before showing it.
    ''' </summary>
    Private Sub btnScanInterval_Click(sender As Object, e As EventArgs) Handles btnScanInterval.Click
        frmTimeInterval.txtTimeInterval.Text = CStr(Scan_Timer.Interval)
        frmTimeInterval.lblInterval.Text = "Enter new scan interval in milliseconds. Minimum is 250 msec."
        frmTimeInterval.ShowDialog()
    End Sub
    ''' <summary>
    ''' Keeps the two View menu check marks in step with the tab: tab 0 checks the register view,
    ''' tab 1 checks the I2C view, and tab 2 clears both.
    ''' </summary>
    Private Sub TabControl1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TabControl1.SelectedIndexChanged
        Select Case TabControl1.SelectedIndex
            Case 0
                VIEWI2CProMenu.Checked = False
                ViewRegisterMenu.Checked = True
            Case 1
                VIEWI2CProMenu.Checked = True
                ViewRegisterMenu.Checked = False
            Case 2
                VIEWI2CProMenu.Checked = False
                ViewRegisterMenu.Checked = False
        End Select
    End Sub
    Private Sub btnTestMode_Click(sender As Object, e As EventArgs) Handles btnTestMode.Click
        'This routine is used to enter test mode for IDDQ testing. The sequence is 64, 126, 165
        'CB sent down is 165 when test mode appropriately entered.
        Dim CB As Byte
        Dim cnt As Integer
        Dim RtnError As Integer
        ' The loop exits when cnt > maxTries, so up to six write-and-read attempts are made (cnt 1
        ' to 6).
        Dim maxTries As Integer = 5

        cnt = 0
        CB = 0
        ' Scanning is paused so periodic register reads do not interleave with the lock-register
        ' writes.
        SuspendScan()

        ' Each attempt writes 0x7E to register 0x40, waits 10 ms, reads it back, then waits 100 ms
        ' before testing the readback.
        Do Until (CB = &H7E) Or cnt > maxTries
            RtnError = WriteI2CByte(commAdp.dataPipeName, &H40S, &H7E, gTargetAddress)
            Sleep(10)
            cnt += 1
            RtnError = ReadI2CByte(commAdp.dataPipeName, &H40S, CB, gTargetAddress)
            Sleep(100)
        Loop
        ' After the retries fail, the second byte 0xA5 is still written below. Its return code is
        ' not checked.
        If CB <> &H7E Then
            MessageBox.Show(Me, "Unable to enter test mode. Maximum number of tries exceeded for first byte.")
        End If
        cnt = 0
        CB = 0
        RtnError = WriteI2CByte(commAdp.dataPipeName, &H40S, &HA5, gTargetAddress)

        ' Every path through this routine reaches ResumeScan, so the scan state is always
        ' restored.
        ResumeScan()

    End Sub
#End Region
#Region "Single Read Write"

    ''' <summary>
    ''' Only warns; the read and write buttons recheck the address themselves.
    ''' </summary>
    Private Sub txtRWByteAddress_TextChanged(sender As Object, e As EventArgs) Handles txtRWByteAddress.TextChanged
        If Not IsHex(txtRWByteAddress.Text) Then
            MsgBox("Please enter a hexadecimal value for address.  " _
                   & "A character entered is not hex.")
            Exit Sub
        End If
    End Sub
    ''' <summary>
    ''' Writes one hex byte to the hex register address in txtRWByteAddress at the current target
    ''' address.
    ''' </summary>
    Private Sub btnWriteByte_Click(sender As Object, e As EventArgs) Handles btnWriteByte.Click
        Dim addr As Short
        Dim btnValue As Byte
        Dim rtnResult As Integer

        If Not IsHex(txtRWByteAddress.Text) Then
            MsgBox("A character entered in the address box is not hexadecimal." _
                   & " Please correct entry and retry.")
            Exit Sub
        Else
            addr = CShort("&H" & txtRWByteAddress.Text)
        End If
        If Len(txtRBWriteData.Text) = 0 Then
            MsgBox("No data entered to write. " _
                  & "Please enter a hexadecimal value to write in textbox to the right of this button")
            Exit Sub
        End If
        If Not IsHex(txtRBWriteData.Text) Then
            MsgBox("Data entered to write is not hexadecimal." _
                   & " Please correct and retry.")
            Exit Sub
        Else
            btnWriteByte.Enabled = False
            ' Hex text above FF does not fit a Byte, and CByte raises an overflow exception for
            ' it.
            btnValue = CByte("&H" & txtRBWriteData.Text)
            rtnResult = WriteI2CByte(commAdp.dataPipeName, addr, btnValue, gTargetAddress)
            UpdateCommMessage(rtnResult)

        End If
        ' rtnResult is always assigned by now, because every path that skips the write has already
        ' exited.
        If rtnResult <> 0 Then
            MsgBox("Error writing byte. Please check communication with device." _
                   & " Error message returned from adapter was " & TranslateError(rtnResult))
        End If
        btnWriteByte.Enabled = True
    End Sub
    ''' <summary>
    ''' Reads one byte from the hex register address and shows it as two hex digits. The result box
    ''' is cleared first, so it stays blank on error.
    ''' </summary>
    Private Sub btnRByte_Click(sender As Object, e As EventArgs) Handles btnRByte.Click
        Dim addr As Short
        Dim btnValue As Byte
        Dim rtnResult As Integer

        If Not IsHex(txtRWByteAddress.Text) Then
            MsgBox("A character entered in the address box is not hexadecimal." _
                   & " Please correct entry and retry.")
            Exit Sub
        End If
        btnRByte.Enabled = False
        addr = CShort("&H" & txtRWByteAddress.Text)
        txtRByteResult.Text = ""
        rtnResult = ReadI2CByte(commAdp.dataPipeName, addr, btnValue, gTargetAddress)
        UpdateCommMessage(rtnResult)
        If rtnResult <> 0 Then
            btnRByte.Enabled = True
            MsgBox("Error reading byte. Please check communication with device." _
                   & " Error message returned from adapter was " & TranslateError(rtnResult))
            Exit Sub
        Else
            txtRByteResult.Text = btnValue.ToString("X2")
        End If
        btnRByte.Enabled = True
    End Sub
#End Region
#Region "WriteLogFile, EnableDisableUI, SuspendScan, ResumeScan"

    ''' <summary>
    ''' Does nothing when automatic scanning is unchecked. Otherwise it stops the timer and waits 50
    ''' ms before returning.
    ''' </summary>
    Friend Sub SuspendScan()
        If chkboxScan.Checked Then
            Scan_Timer.Enabled = False
            Sleep(50)
        End If
    End Sub
    ''' <summary>
    ''' Restarts the timer only if the scan checkbox is still checked, so a scan turned off in
    ''' between stays off.
    ''' </summary>
    Friend Sub ResumeScan()
        If chkboxScan.Checked Then
            Scan_Timer.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' Enables or disables the EEPROM buttons and the test-mode button together as a group.
    ''' </summary>
    Public Sub EnableDisableEEPromUIControls(ByVal state As Boolean)
        btnReadAll.Enabled = state
        btnWriteAllEE.Enabled = state
        btnWriteEEPromtoFile.Enabled = state
        btnLoadEEPromFromFile.Enabled = state
        btnTestMode.Enabled = state
        btnClrEEProm.Enabled = state
    End Sub
    ''' <summary>
    ''' Toggles each read/write register textbox plus the configuration, fault and scan controls.
    ''' The EEPROM group is handled separately.
    ''' </summary>
    Public Sub EnableDisableUIControls(ByVal state As Boolean)
        Dim i As Integer

        For i = 0 To rwRegisters.Length - 1
            rwRegisters(i).textBoxObject.Enabled = state
        Next
        btnLoadConfig.Enabled = state
        btnSaveConfig.Enabled = state
        btnClearFaults.Enabled = state
        chkboxScan.Enabled = state
        gbRWRegisters.Enabled = state
        GBPowerConfig.Enabled = state
        gbccConfig.Enabled = state
        gbADC.Enabled = state
        gbInternalSensor.Enabled = state

    End Sub
    ''' <summary>
    ''' Builds one CSV row of count, time, current and a second measurement, then six-column cell
    ''' and temperature groups per enabled device. Read/write registers follow if selected. The row
    ''' is appended to the log file.
    ''' </summary>
    Public Sub WriteLogFileLine()
        Dim t1 As DateTime
        Dim i As Integer
        Dim FileWriter As System.IO.StreamWriter
        Dim TextLine As String
        Dim currtime As String

        t1 = DateTime.Now
        TextLine = ""
        ' writingLogFile is cleared again on each exit path below, including both error handlers.
        writingLogFile = True
        ' The count is advanced before any building, so a row that fails still uses up a number.
        frmLogging.logCount += 1
        Try
            ' The "T" format gives the long time pattern of the current culture, with no date.
            currtime = t1.ToString("T")
            TextLine = frmLogging.logCount.ToString & "," & currtime & ","
            ' Registers 19 and 15 share one inactive check on 19. When it is inactive, two empty
            ' columns keep the later columns aligned.
            If Not roRegisters(19).regValueInactive Then
                If frmLogging.logRawData Then
                    TextLine &= String.Format("0x{0},0x{1},", _
                        roRegisters(19).regValue.ToString("X2"), _
                        roRegisters(15).regValue.ToString("X2"))
                Else
                    TextLine &= String.Format("{0:F3},{1:F3},", _
                        ConvertMeasurement(roRegisters(19).regValue, "I"c), _
                        ConvertMeasurement(roRegisters(15).regValue, "B"c))
                End If
            Else
                'advance past two columns
                TextLine &= ",,"
            End If
            ' The device flags are cumulative. Any flag writes group 0-4 with 16, 76930 or 76940
            ' adds 5-9 with 17, and only 76940 adds 10-14 with 18.
            If frmLogging.log76920 = True Or frmLogging.log76930 = True _
            Or frmLogging.log76940 = True Then
                ' Only the first register of each group is checked. In raw mode, any other
                ' inactive register in the group gets an empty value from GetROregValue, giving a
                ' bare "0x" column.
                If Not roRegisters(0).regValueInactive Then
                    If frmLogging.logRawData Then
                        TextLine &= String.Format("0x{0},0x{1},0x{2},0x{3},0x{4},0x{5},", _
                            GetROregValue(0, "X4"), GetROregValue(1, "X4"), _
                            GetROregValue(2, "X4"), GetROregValue(3, "X4"), _
                            GetROregValue(4, "X4"), GetROregValue(16, "X4"))
                    Else
                        For i = 0 To 4
                            TextLine &= ConvertMeasurement(roRegisters(i).regValue, "V"c) & ","
                        Next
                        TextLine &= ConvertMeasurement(roRegisters(16).regValue, "T"c) & ","
                    End If
                Else
                    ' Six commas keep column positions the same as an active group: five voltages
                    ' plus one temperature.
                    TextLine &= ",,,,,,"
                End If
            End If
            If frmLogging.log76930 = True Or frmLogging.log76940 = True Then
                If Not roRegisters(5).regValueInactive Then
                    If frmLogging.logRawData Then
                        TextLine &= String.Format("0x{0},0x{1},0x{2},0x{3},0x{4},0x{5},", _
                            GetROregValue(5, "X4"), GetROregValue(6, "X4"), _
                            GetROregValue(7, "X4"), GetROregValue(8, "X4"), _
                            GetROregValue(9, "X4"), GetROregValue(17, "X4"))
                    Else
                        For i = 5 To 9
                            TextLine &= ConvertMeasurement(roRegisters(i).regValue, "V"c) & ","
                        Next
                        TextLine &= ConvertMeasurement(roRegisters(17).regValue, "T"c) & ","
                    End If
                Else
                    TextLine &= ",,,,,,"
                End If
            End If
            If frmLogging.log76940 Then
                If Not roRegisters(10).regValueInactive Then
                    If frmLogging.logRawData Then
                        TextLine &= String.Format("0x{0},0x{1},0x{2},0x{3},0x{4},0x{5},", _
                            GetROregValue(10, "X4"), GetROregValue(11, "X4"), _
                            GetROregValue(12, "X4"), GetROregValue(13, "X4"), _
                            GetROregValue(14, "X4"), GetROregValue(18, "X4"))
                    Else
                        For i = 10 To 14
                            TextLine &= ConvertMeasurement(roRegisters(i).regValue, "V"c) & ","
                        Next
                        TextLine &= ConvertMeasurement(roRegisters(18).regValue, "T"c) & ","
                    End If
                Else
                    TextLine &= ",,,,,,"
                End If
            End If
            If frmLogging.logRWRegisters Then
                For i = 0 To rwRegisters.Length - 1
                    ' Invalid read/write registers still emit a comma, so each register keeps a
                    ' fixed column.
                    If Not rwRegisters(i).regValueInvalid Then
                        TextLine &= "0x" & rwRegisters(i).regValue.ToString("X2") & ","
                    Else
                        TextLine &= ","
                    End If
                Next
            End If
            'remove last comma in line
            TextLine = Mid(TextLine, 1, Len(TextLine) - 1)
        Catch ex As Exception
            writingLogFile = False
            MessageBox.Show("Numerical error encountered building line for logfile. Error message is " _
                  & ex.Message & " Logging is disabled.")
            ' A failure while building the row turns logging off, and no partial row is written.
            frmLogging.loggingActive = False
            Exit Sub
        End Try
        Try
            'Load file and write line
            FileWriter = New System.IO.StreamWriter(frmLogging.logFileName, True)
            FileWriter.WriteLine(TextLine)
            FileWriter.Close()
            writingLogFile = False
        Catch ex As Exception
            writingLogFile = False
            MessageBox.Show("Unable to open log file named " & frmLogging.logFileName _
                    & " Error message is " & ex.Message & " Logging is halted!", _
                    "Write Log File")
            frmLogging.loggingActive = False
        End Try
        writingLogFile = False
    End Sub
#End Region
#Region "EnableTIInternal"
    ''' <summary>
    ''' Returns the register's value in the given .NET numeric format, or an empty string when the
    ''' register is marked inactive.
    ''' </summary>
    Private Function GetROregValue(ByVal regIndex As Integer, ByVal format As String) As String
        If Not roRegisters(regIndex).regValueInactive Then
            Return roRegisters(regIndex).regValue.ToString(format)
        Else
            Return ""
        End If
    End Function
    ''' <summary>
    ''' Initialises the EEPROM display before making the EEPROM and EEPROM-to-analog buttons
    ''' visible.
    ''' </summary>
    Private Sub EnableTIInternal()
        InitEEPromDisplay()
        btnEEProm.Visible = True
        btnEEtoanalog.Visible = True
    End Sub
#End Region
#Region "Sequence Button and EEPROM to Analog"
    ''' <summary>
    ''' Switches to the third tab and clears both View menu checks, matching the tab-change
    ''' handler's case 2.
    ''' </summary>
    Private Sub btnSequence_Click(sender As Object, e As EventArgs) Handles btnSequence.Click
        TabControl1.SelectTab(2)
        VIEWI2CProMenu.Checked = False
        ViewRegisterMenu.Checked = False
    End Sub
    ''' <summary>
    ''' Unlocks the device through register 0x40 with 0x00, 0x7E, 0xA5 and checks the readback. It
    ''' then writes 0 and then 1 to register 0x44, 30 ms apart, and finally relocks by writing 0 to
    ''' 0x40.
    ''' </summary>
    Private Sub btnEEtoanalog_Click(sender As Object, e As EventArgs) Handles btnEEtoanalog.Click
        Dim dvstatus As Byte
        Dim RtnError As Integer
        Dim cb As Byte

        SuspendScan()

        'clear lock register
        RtnError = WriteI2CByte(commAdp.dataPipeName, &H40, 0, gTargetAddress)
        'send lock code
        RtnError = WriteI2CByte(commAdp.dataPipeName, &H40, &H7E, gTargetAddress)
        'send second lock code
        RtnError = WriteI2CByte(commAdp.dataPipeName, &H40, &HA5, gTargetAddress)
        'Now read lock register to confirm in lock mode. Should read 0xA5
        RtnError = ReadI2CByte(commAdp.dataPipeName, &H40, dvstatus, gTargetAddress)
        ' Both early exits call ResumeScan first, so the scan is never left suspended.
        If RtnError <> 0 Then
            MessageBox.Show("Communication error reading lock register. Please retry.", _
                            "Error reading lock register", _
                            MessageBoxButtons.OK, MessageBoxIcon.Error)
            ResumeScan()
            Exit Sub
        End If
        ' The readback must equal the second lock code 0xA5; any other value aborts before
        ' register 0x44 is touched.
        If dvstatus <> &HA5S Then
            MessageBox.Show("Attempt to unlock device failed.", _
                           "Unlock Device Failed", _
                           MessageBoxButtons.OK, MessageBoxIcon.Error)
            ResumeScan()
            Exit Sub
        End If
        'Issue command to transfer EEProm to registers
        cb = 0
        ' The value read into cb is not used, and the return codes from here to the relock are not
        ' checked.
        RtnError = ReadI2CByte(commAdp.dataPipeName, &H44, cb, gTargetAddress)
        RtnError = WriteI2CByte(commAdp.dataPipeName, &H44, 0, gTargetAddress)
        Sleep(30)
        RtnError = WriteI2CByte(commAdp.dataPipeName, &H44, 1, gTargetAddress)
        Sleep(30)
        'exit lock mode
        RtnError = WriteI2CByte(commAdp.dataPipeName, &H40, 0, gTargetAddress)
        ResumeScan()
    End Sub
#End Region
End Class
