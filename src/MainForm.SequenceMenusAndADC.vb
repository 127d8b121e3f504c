' Holds the main form's handlers for clearing the device EEPROM, building the sequence list, the
' menus, entering ADC gain and offset, and restarting communication with a connected device. Every
' device access goes through modEVComm, using the pipe name and target address kept in
' GlobalConstants. Gain and offset entries are checked against fixed ranges and then written to
' shared GlobalConstants fields. The restart path runs in order: CRC mode check, ADC gain and
' offset read, one register change, a full register read, then a display refresh. Each of these
' steps can fail without stopping the ones after it.
Option Strict On
Option Explicit On

Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

#Region "eeprom"
    ''' <summary>
    ''' Disables the EEPROM controls while it runs and enables them again on every exit path,
    ''' including both early exits after the unlock check.
    ''' </summary>
    Private Sub btnClrEEProm_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClrEEProm.Click
        Dim regValue As Byte
        Dim ctr As Integer
        Dim lngErrorStatus As Integer
        Dim i2cAddress As Int16
        Dim dataArray() As Byte = {0, _
                                   0, _
                                   0, _
                                   0, _
                                   0, _
                                   0, _
                                   0, _
                                   0, _
                                   0, _
                                   0, _
                                   0, _
                                   0, _
                                   0, _
                                   0, _
                                   0, _
                                   0, _
                                   0, _
                                   0, _
                                   0}
        'Write all zero bytes to EEPROM. 
        ' Unlock EEPROM through register 0x7E with value 0xA5
        EnableDisableEEPromUIControls(False)
        ' Writes 0, 126 and 165 to register 64 in that order. The sequence only counts as accepted
        ' if the register then reads back as &HA5 (165).
        modEVComm.WriteI2CByte(GlobalConstants.commAdp.dataPipeName, 64, 0, GlobalConstants.gTargetAddress) 'clear bit
        modEVComm.WriteI2CByte(GlobalConstants.commAdp.dataPipeName, 64, 126, GlobalConstants.gTargetAddress) 'set lock
        modEVComm.WriteI2CByte(GlobalConstants.commAdp.dataPipeName, 64, 165, GlobalConstants.gTargetAddress) '0xA5
        ' This read-back is the only gate before erasing. A nonzero status or any other value
        ' aborts before register 68 is touched.
        lngErrorStatus = modEVComm.ReadI2CByte(GlobalConstants.commAdp.dataPipeName, 64, regValue, GlobalConstants.gTargetAddress)
        If lngErrorStatus <> 0 Then
            MessageBox.Show("Communication error reading lock register. Please retry.", "Error reading lock register", MessageBoxButtons.OK, MessageBoxIcon.Error)
            EnableDisableEEPromUIControls(True)
            Exit Sub
        End If
        If regValue <> &HA5 Then
            MessageBox.Show("Attempt to unlock device failed.", "Unlock Device Failed", MessageBoxButtons.OK, MessageBoxIcon.Error)
            EnableDisableEEPromUIControls(True)
            Exit Sub
        End If
        'Set Bit2 in control register to erase all EEPRom.
        ' Then clear all the bit.
        modEVComm.WriteI2CByte(GlobalConstants.commAdp.dataPipeName, 68, 2, GlobalConstants.gTargetAddress)
        ' Pauses after setting the erase bit and before the zero bytes are written.
        modEVComm.Sleep(10)
        'Now write all zeroes to the EEPRom.
        i2cAddress = 23
        ' Ten writes go to every second register starting at 23 (23, 25, ... 41), each taking the
        ' next zero from dataArray.
        For ctr = 0 To 9
            modEVComm.WriteI2CByte(GlobalConstants.commAdp.dataPipeName, i2cAddress, dataArray(ctr), GlobalConstants.gTargetAddress)
            i2cAddress = CShort(i2cAddress + 2)
        Next
        ' Register 47 is written separately after the loop, with the eleventh array entry.
        modEVComm.WriteI2CByte(GlobalConstants.commAdp.dataPipeName, 47, dataArray(10), GlobalConstants.gTargetAddress)
        'Write EEPROM now.
        modEVComm.WriteI2CByte(GlobalConstants.commAdp.dataPipeName, 68, 6, GlobalConstants.gTargetAddress) 'Allow time for erase.
        ' The longer pause follows writing 6 to register 68. After it, register 68 is stepped
        ' through 2, 0, 1 and 0 in that fixed order.
        modEVComm.Sleep(100)
        modEVComm.WriteI2CByte(GlobalConstants.commAdp.dataPipeName, 68, 2, GlobalConstants.gTargetAddress) 'Allow time for erase. 
        modEVComm.WriteI2CByte(GlobalConstants.commAdp.dataPipeName, 68, 0, GlobalConstants.gTargetAddress) 'stop.
        modEVComm.WriteI2CByte(GlobalConstants.commAdp.dataPipeName, 68, 1, GlobalConstants.gTargetAddress) 'setup.
        modEVComm.WriteI2CByte(GlobalConstants.commAdp.dataPipeName, 68, 0, GlobalConstants.gTargetAddress) 'write.
        EnableDisableEEPromUIControls(True)
    End Sub
#End Region

#Region "Sequence"
    ''' <summary>
    ''' Builds one sequenceUI per sequence file found and stores it in the shared
    ''' GlobalConstants.seqObj array. Only indices below the file count are replaced.
    ''' </summary>
    Public Sub SetupSequenceDisplay()
        ' Has room for 41 names, but at most 8 are used because larger counts exit early.
        Dim ScriptNames(40) As String
        Dim i As Integer
        Dim ypos As Integer
        Dim numberFiles As Integer
        Dim tabheight As Integer
        ' Used only to list the files and read their headers. The displayed entries are separate
        ' objects.
        Dim seq0 As New sequenceUI
        Dim scriptname, seqdescription As String

        tabheight = tabSequence.Size.Height
        scriptname = ""
        seqdescription = ""
        'Find out how many script files in the working directory.  Only show up to 8 in this tool.
        seq0.GetUserSequenceFileNames(ScriptNames, numberFiles)
        ' With more than 8 files, no entries are built at all. With 0 files, the loop does not run
        ' and only the Sequence button is hidden.
        If numberFiles > 8 Then
            MessageBox.Show("Maximum number of sequence files allowed is 8. Please remove some files in the directory My Documents\Northwind Devices\bq76940 that end with a .bqseq extension.", "Remove files with .bqseq extension.", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        If numberFiles = 0 Then
            Me.btnSequence.Visible = False
        End If
        For i = 0 To numberFiles - 1
            ' scriptname and seqdescription are reused on every pass and hold whatever the header
            ' read leaves in them for this file.
            seq0.GetSeqHeaderKeyWords(ScriptNames(i), scriptname, seqdescription) 'Get and save the description and NAme from the files.
            ' Splits the tab height evenly among the files. For example, a 400-pixel tab with 5
            ' files gives 80, so the entries sit at tops 0, 80, 160, 240 and 320.
            ypos = CInt(tabheight / numberFiles)
            ' All properties are set before CreateSet and UpdateNamesfromProperties are called, so
            ' those calls see this file's values.
            GlobalConstants.seqObj(i) = New sequenceUI
            GlobalConstants.seqObj(i).UITop = ypos * i
            GlobalConstants.seqObj(i).UILeft = 10
            GlobalConstants.seqObj(i).Description = seqdescription
            GlobalConstants.seqObj(i).ScriptName = scriptname
            GlobalConstants.seqObj(i).FileName = ScriptNames(i)
            GlobalConstants.seqObj(i).CreateSet()
            GlobalConstants.seqObj(i).UpdateNamesfromProperties()
        Next i
    End Sub


    Private Sub btnSequenceHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSequenceHelp.Click
        'Open a form that contains the sequence help file. this file contains the sequence language definitions and instructions for writing scripts.
        Try
            ' The help file is loaded from the application's startup folder. Any failure, such as
            ' a missing file, is reported in a message box instead of the help dialog.
            frmSequenceHelp.RichSeqHelp.LoadFile(Application.StartupPath & "\" & "bq76940 Sequence File.rtf")
            ' Runs modally, so the handler waits here until the help dialog is closed.
            frmSequenceHelp.ShowDialog()
        Catch ex As Exception
            MsgBox("Error opening the sequence help file. Error message is " & ex.Message)
        End Try
    End Sub
#End Region

#Region "Menus"

    Private Sub AboutToolStripMenuItem1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles AboutToolStripMenuItem1.Click
        frmAbout.ShowDialog()
    End Sub

    Private Sub SequenceToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SequenceToolStripMenuItem.Click
        ' Selects the third tab (index 2). It then sets the view menu checks so that, of these
        ' three items, only Sequence is checked.
        TabControl1.SelectTab(2)
        Me.VIEWI2CProMenu.Checked = False
        Me.ViewRegisterMenu.Checked = False
        Me.SequenceToolStripMenuItem.Checked = True
    End Sub

    Private Sub SystemConnectionsToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles SystemConnectionsToolStripMenuItem.Click
        Try
            ' Any exception from showing the connections dialog is silently ignored.
            frmSysConnection.ShowDialog()
        Catch
        End Try
    End Sub

#End Region

#Region "User Entry Options"
    'ADC Gain and Offset Entries.
    Private Sub mTxtADCGain_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles mTxtADCGain.Leave
        ' Leave and Validating both apply the same check. Text that is not numeric, or outside 365
        ' to 396, shows the error icon and leaves gVoltageGain unchanged.
        If Not IsNumeric(mTxtADCGain.Text) Then
            ErrProvider.SetError(mTxtADCGain, "A valid range is 365 to 396 uVolts per LSB. Please correct or set back to defaults.")
        ElseIf CType(mTxtADCGain.Text, Integer) < 365 Or CType(mTxtADCGain.Text, Integer) > 396 Then
            ErrProvider.SetError(mTxtADCGain, "A valid range is 365 to 396 uVolts per LSB. Please correct or set back to defaults.")
        Else
            ' ErrorProvider.Clear removes the error icons from all controls on this provider, not
            ' just from this box.
            ErrProvider.Clear()
            ' Converts microvolts per LSB to volts. For example, 380 becomes 0.00038.
            GlobalConstants.gVoltageGain = CType(mTxtADCGain.Text, Integer) * 0.000001
        End If
    End Sub

    Private Sub mTxtADCGain_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles mTxtADCGain.LostFocus
        ' Only a three-character entry is checked. Any other length just clears the error without
        ' changing the gain.
        If Len(mTxtADCGain.Text) = 3 Then
            If CType(mTxtADCGain.Text, Integer) < 365 Or CType(mTxtADCGain.Text, Integer) > 396 Then
                ErrProvider.SetError(mTxtADCGain, "A valid range is 365 to 396 uVolts per LSB. Please correct or set back to defaults.")
            Else
                ErrProvider.Clear()
                GlobalConstants.gVoltageGain = CType(mTxtADCGain.Text, Integer) * 0.000001
            End If
        Else
            ErrProvider.Clear()
        End If
    End Sub

    Private Sub mTxtADCGain_MaskInputRejected(ByVal sender As Object, ByVal e As System.Windows.Forms.MaskInputRejectedEventArgs) Handles mTxtADCGain.MaskInputRejected

    End Sub

    ''' <summary>
    ''' Updates the gain as soon as a full three-digit value is typed, without waiting for focus to
    ''' leave. For example, typing 400 shows the error and keeps the previous gain.
    ''' </summary>
    Private Sub mTxtADCGain_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles mTxtADCGain.TextChanged
        ' Setting the mask raises TextChanged with the prompt text "___", which is not a number.
        If Len(mTxtADCGain.Text) = 3 AndAlso IsNumeric(mTxtADCGain.Text) Then
            If CType(mTxtADCGain.Text, Integer) < 365 Or CType(mTxtADCGain.Text, Integer) > 396 Then
                ErrProvider.SetError(mTxtADCGain, "A valid range is 365 to 396 uVolts per LSB. Please correct or set back to defaults.")
            Else
                ErrProvider.Clear()
                GlobalConstants.gVoltageGain = CType(mTxtADCGain.Text, Integer) * 0.000001
            End If
        Else
            ErrProvider.Clear()
        End If
    End Sub

    ''' <summary>
    ''' Invalid input only sets the error icon. e.Cancel is never set, so focus can still move on.
    ''' </summary>
    Private Sub mTxtADCGain_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles mTxtADCGain.Validating
        If Not IsNumeric(mTxtADCGain.Text) Then
            ErrProvider.SetError(mTxtADCGain, "A valid range is 365 to 396 uVolts per LSB. Please correct or set back to defaults.")
        ElseIf CType(mTxtADCGain.Text, Integer) < 365 Or CType(mTxtADCGain.Text, Integer) > 396 Then
            ErrProvider.SetError(mTxtADCGain, "A valid range is 365 to 396 uVolts per LSB. Please correct or set back to defaults.")
        Else
            ErrProvider.Clear()
            GlobalConstants.gVoltageGain = CType(mTxtADCGain.Text, Integer) * 0.000001
        End If
    End Sub

    ''' <summary>
    ''' Enter commits the typed offset here, and Validating commits it when focus leaves, so both
    ''' paths store the same value.
    ''' </summary>
    Private Sub txtADCOffset_KeyDown(sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtADCOffset.KeyDown
        ' Only the Enter key is handled, and every other key is ignored.
        If e.KeyValue = Keys.Enter Then
            If IsNumeric(txtADCOffset.Text) Then
                ' The range check uses the text converted to Integer, but the stored value uses
                ' Double. For example, 12.4 passes as 12 and is stored as 0.0124.
                If CType(txtADCOffset.Text, Integer) < -127 Or CType(txtADCOffset.Text, Integer) > 128 Then
                    MessageBox.Show("ADC Offset entered is out of range. Allowed range is an integer value between -127 and 128 mVolts.", "ADC Offset Error")
                    Exit Sub
                Else
                    ' Converts millivolts to volts. For example, -50 becomes -0.05. A rejected
                    ' entry keeps the previous offset.
                    GlobalConstants.gvoltageOffset = CType(txtADCOffset.Text, Double) * 0.001
                End If
            Else
                MessageBox.Show("A character that is not numeric was entered for ADC offset. Allowed range is an integer value between -127 to 128..", "ADC Offset Entry Error")
                Exit Sub
            End If
        Else
            'Nothing to do.
        End If
    End Sub

    ''' <summary>
    ''' Shows a message box for bad input, but does not cancel validation, so focus is not held in
    ''' the box.
    ''' </summary>
    Private Sub txtADCOffset_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtADCOffset.Validating

        If IsNumeric(txtADCOffset.Text) Then
            If CType(txtADCOffset.Text, Integer) < -127 Or CType(txtADCOffset.Text, Integer) > 128 Then
                MessageBox.Show("ADC Offset entered is out of range. Allowed range is an integer value between -127 and 128 mVolts.", "ADC Offset Error")
                Exit Sub
            Else
                GlobalConstants.gvoltageOffset = CType(txtADCOffset.Text, Double) * 0.001
            End If
        Else
            MessageBox.Show("A character that is not numeric was entered for ADC offset.  Allowed range is an integer value between -127 to 128.", "ADC Offset Entry Error")
            Exit Sub
        End If
    End Sub

#End Region

#Region "Restart Code"
    ''' <summary>
    ''' Each stage has its own Try, so a failure reported in one is followed by the next stage
    ''' anyway. The Catch ex clauses reuse the local ex declared here.
    ''' </summary>
    Private Sub Restart_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Restart.Click
        Dim regValue As Byte
        Dim errStatus As Integer
        Dim ex As Exception

        'Code here to re-start communication and reset after communication ports after opening and closing deivce.
        Try

            ' Resetting the flag first means a failed register read leaves CRC mode treated as off
            ' and the label unchanged.
            GlobalConstants.gCRCEnabled = False 'set flag.... read CRC Register here.
            errStatus = 0
            If errStatus = 0 Then
                errStatus = modEVComm.ReadI2CByte(GlobalConstants.commAdp.dataPipeName, 80, regValue, GlobalConstants.gTargetAddress)
                If errStatus = 0 Then
                    ' Only bit 7 of register 80 decides the mode. For example, 0x83 means enabled
                    ' and 0x03 means disabled.
                    If (regValue And &H80) = &H80 Then
                        GlobalConstants.gCRCEnabled = True
                        Me.lblCRCMode.Text = "Connected 769X0 has CRC Mode Enabled"
                    Else
                        GlobalConstants.gCRCEnabled = False
                        Me.lblCRCMode.Text = "Connected 769X0 has CRC Mode Disabled"
                    End If
                End If
            End If

        Catch ex
            MessageBox.Show("Exception attempting to read CRC identifier.  Error message is: '" & ex.Message)
        End Try

        ' On failure this only warns. The remaining steps still run against the same pipe and
        ' address.
        errStatus = modEVComm.GetADCGainOffset(GlobalConstants.commAdp.dataPipeName, GlobalConstants.gTargetAddress)
        If errStatus <> 0 Then
            MessageBox.Show("Unable to read ADC Gain and Offset from connected device.  Please ensure a powered bq769X0 is connected to the I2C communications lines on the communication adapter and slave address is correct.  Restart this tool when resolved. You may continue but default values for ADC gain and ADC offset will be used. ", " Unable to detect a connected device", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If

        ' Runs whatever the gain and offset read returned, before the full register read below.
        modEVComm.ChangeRegister(GlobalConstants.commAdp.dataPipeName, 11, 25, 63) 'Sensitive threshold gives 63*25 mV=1.575 volts

        ' Now that the device is connected, read all values into the register object.
        Try
            ' Reads every register after the changes above, so the register values include that
            ' write.
            modEVComm.ReadAllRegisters()
        Catch ex 'message the exception handler or consider the comm adapter disabled or disconnected from a live board.  
            MessageBox.Show("Exception after opening communication adapter during first read of all registers. Error message is: '" & ex.Message)
        End Try

        'Read device config (CRC Mode) and setup up UI display strings.
        Try
            ' Runs last, after the register read, to set up the CRC check boxes and display
            ' strings.
            ReadDeviceConfigandUpdateDisplay()  'read device configuirations and setup CRC check boxes and strings.
        Catch ex
            MessageBox.Show("Exception after Reading Device and Configuring the display. Error message is: " & ex.Message)
        End Try
    End Sub
#End Region

#Region "Click on Adapter label or Links label to go to website"
    ''' <summary>
    ''' Both link handlers only open their dialogs modally and do nothing else.
    ''' </summary>
    Private Sub EV2400ToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles EV2400ToolStripMenuItem.Click
        frmAdapterHelp.ShowDialog()
    End Sub

    Private Sub ToolStrip769x0Links_Click(sender As System.Object, e As System.EventArgs) Handles ToolStrip769x0Links.Click
        frmbq769x0Links.ShowDialog()
    End Sub
#End Region

End Class
