Imports bq76940.GlobalConstants

''' <summary>Job 20: the EEPROM screen.</summary>
Public Class EEPromTests
    <Fact>
    Public Sub ReadEditAndWriteAllToEEProm()
        Ui.Run(Sub()
                   Dim f = Ui.Main()
                   Assert.True(f.btnEEProm.Visible)
                   f.btnEEProm.PerformClick()
                   ' The EEPROM button both shows the EEPROM screen and switches TabControl1 to
                   ' its fourth page, index 3.
                   Assert.Equal(3, f.TabControl1.SelectedIndex)
                   f.btnReadAll.PerformClick()
                   ' The read fills each text box with two hex digits. The device starts these
                   ' tests holding 04, 2A and 00 in its first three locations and E0 in the tenth.
                   Assert.Equal({"04", "2A", "00"}, Enumerable.Range(0, 3).Select(Function(i) eeRegisters(i).textBoxObject.Text).ToArray())
                   Assert.Equal("E0", eeRegisters(9).textBoxObject.Text)
                   Ui.Type(eeRegisters(2).textBoxObject, "5A")
                   Assert.Equal(&H5A, eeRegisters(2).regValue)
                   ' Typing 5A sets regValue, and bit 1 of 0x5A (binary 0101 1010) is 1, so label
                   ' 1 takes the high colour.
                   Assert.Equal(BITHIGHCOLOR, eeRegisters(2).lblControls(1).BackColor)
                   ' Clicking the bit 0 label sets that bit, so 0x5A becomes 0x5B and the text box
                   ' follows.
                   Ui.Raise(eeRegisters(2).lblControls(0), "Click", EventArgs.Empty)
                   Assert.Equal("5B", eeRegisters(2).textBoxObject.Text)
                   Dim trace = Ui.Traced(Sub() f.btnWriteAllEE.PerformClick())
                   ' Test mode, unlock, then each byte at 0x17 + 2 x index, then the program steps.
                   Assert.Contains("write 0x64: 7E", trace)
                   Assert.Contains("write 0x40: A5", trace)
                   ' Contains matches substrings, so joining adjacent trace lines with vbLf checks
                   ' their order. The 0x1B entry shows the edited 5B was written, not the 00 read
                   ' earlier.
                   Assert.Contains("write 0x17: 04" & vbLf & "EV2400 write 0x19: 2A" & vbLf & "EV2400 write 0x1B: 5B", trace)
                   ' 0x2B is 0x17 + 2 x 10, the eleventh byte. After it come 0x2F and then value 6
                   ' in 0x44, which starts programming.
                   Assert.Contains("write 0x2B: 00" & vbLf & "EV2400 write 0x2F: 00" & vbLf & "EV2400 write 0x44: 06", trace)
                   Assert.True(f.btnReadAll.Enabled)
                   ' The read-back after programming shows what the device loaded from its EEPROM.
                   Assert.Equal(&H5B, Ui.Device(&H52))
                   Assert.Equal("5B", eeRegisters(2).textBoxObject.Text)
                   ' 0x52 read 00 before the edit. It and 0x40 and 0x64 are set back to zero so
                   ' the next test starts from the same device.
                   Ui.SetDevice(&H52, 0)
                   Ui.SetDevice(&H40, 0)
                   Ui.SetDevice(&H64, 0)
                   f.btnMainWindow.PerformClick()
               End Sub)
    End Sub

    <Fact>
    Public Sub ClearTestModeToAnalogAndEEPromFiles()
        Ui.Run(Sub()
                   Dim f = Ui.Main()
                   f.btnEEProm.PerformClick()
                   f.btnReadAll.PerformClick()
                   Dim trace = Ui.Traced(Sub()
                                             f.btnClrEEProm.PerformClick()
                                             f.btnReadAll.PerformClick()
                                             Assert.Equal(Enumerable.Repeat("00", 10), Enumerable.Range(0, 10).Select(Function(i) eeRegisters(i).textBoxObject.Text))
                                             Ui.SetDevice(&H51, &H2A)
                                             f.btnTestMode.PerformClick()
                                             f.btnEEtoanalog.PerformClick()
                                         End Sub)
                   ' EEPROM to analog loads the cleared image over the offset set since.
                   Assert.Equal(0, Ui.Device(&H51))
                   ' These put back the three nonzero starting values (04, 2A, E0 for indexes 0, 1
                   ' and 9), so the saved file below holds ADCOffset 2A.
                   Ui.SetDevice(&H50, 4)
                   Ui.SetDevice(&H51, &H2A)
                   Ui.SetDevice(&H59, &HE0)
                   f.btnReadAll.PerformClick()
                   ' These follow the clear handler: value 2 in 0x44 (68) erases, then the first
                   ' zero goes to 0x17 (23).
                   Assert.Contains("write 0x44: 02" & vbLf & "EV2400 write 0x17: 00", trace)
                   ' The loop's last address is 0x29, 23 + 2 x 9 = 41. The eleventh byte goes to
                   ' 0x2F (47), then 6 goes to 0x44.
                   Assert.Contains("write 0x29: 00" & vbLf & "EV2400 write 0x2F: 00" & vbLf & "EV2400 write 0x44: 06", trace)
                   Assert.Contains("write 0x40: 7E" & vbLf & "EV2400 read  0x40: 7E" & vbLf & "EV2400 write 0x40: A5", trace)
                   Assert.Contains("write 0x44: 00" & vbLf & "EV2400 write 0x44: 01" & vbLf & "EV2400 write 0x40: 00", trace)
                   Dim file = Ui.TempFile("saved.eecfg")
                   Ui.Answer(Sub(d) Ui.ChooseFile(d, file, "Save"))
                   f.btnWriteEEPromtoFile.PerformClick()
                   Assert.Contains("ADCOffset = 2A", IO.File.ReadAllText(file))
                   ' Editing the saved line to 3C and loading the file must update both the text
                   ' box and regValue of eeRegisters(1).
                   IO.File.WriteAllText(file, IO.File.ReadAllText(file).Replace("ADCOffset = 2A", "ADCOffset = 3C"))
                   Ui.Answer(Sub(d) Ui.ChooseFile(d, file, "Open"))
                   f.btnLoadEEPromFromFile.PerformClick()
                   Assert.Equal("3C", eeRegisters(1).textBoxObject.Text)
                   Assert.Equal(&H3C, eeRegisters(1).regValue)
                   ' A failed EEPROM-to-analog step still lets scanning go on.
                   Dim messages As New List(Of String)
                   Ui.Answer(Ui.NoteAndClose(messages))
                   f.chkboxScan.Checked = True
                   ' At address 0x20 the lock-register read fails, as the first message shows. The
                   ' Finally restores 0x10 even if the click throws.
                   gTargetAddress = &H20
                   Try
                       f.btnEEtoanalog.PerformClick()
                   Finally
                       gTargetAddress = &H10
                   End Try
                   Assert.Contains("Communication error reading lock register", messages(0))
                   Assert.True(f.Scan_Timer.Enabled)
                   f.chkboxScan.Checked = False
                   f.btnMainWindow.PerformClick()
               End Sub)
    End Sub
End Class
