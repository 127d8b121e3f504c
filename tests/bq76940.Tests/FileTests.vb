Imports System.Text.RegularExpressions
Imports bq76940.GlobalConstants

''' <summary>Jobs 8 to 10: configuration files, scanning and logging.</summary>
Public Class FileTests
    ''' <summary>
    ''' Saving must write the [RWREGISTERS] section with CC_CFG as 19. The saved file is then edited
    ''' so that loading it back changes register 7 and its box, which shows that a load writes the
    ''' device and not only the screen.
    ''' </summary>
    <Fact>
    Public Sub SaveConfigurationThenLoadItAndWriteItToTheDevice()
        Ui.Run(Sub()
                   Dim f = Ui.Main()
                   Dim file = Ui.TempFile("saved.afecfg")
                   Ui.Answer(Sub(d) Ui.ChooseFile(d, file, "Save"))
                   f.btnSaveConfig.PerformClick()
                   Dim text = IO.File.ReadAllText(file)
                   Assert.Contains("[RWREGISTERS]", text)
                   Assert.Contains("CC_CFG = 19", text)
                   ' Protection 2 is the entry that lands in rwRegisters(7), so the 3C set here is
                   ' what Device(7) and the box must show after the load.
                   text = Regex.Replace(text, "Protection 2 = \w+", "Protection 2 = 3C")
                   ' System Status is forced to 00 because SYS_STAT clears the bits written as 1,
                   ' as RegisterTests notes, so loading 00 clears none of its bits.
                   IO.File.WriteAllText(file, Regex.Replace(text, "System Status = \w+", "System Status = 00"))
                   ' Two answers are given this time: the file choice, then Yes to the prompt that
                   ' follows it.
                   Ui.Answer(Sub(d) Ui.ChooseFile(d, file, "Open"), Sub(d) Ui.Press(d, "Yes"))
                   f.btnLoadConfig.PerformClick()
                   Assert.Equal(&H3C, Ui.Device(7))
                   Assert.Equal("3C", rwRegisters(7).textBoxObject.Text)
                   ' Register 7 goes back to 0 so the tests that set and check it start from a
                   ' known value.
                   Ui.SetDevice(7, 0)
               End Sub)
    End Sub

    <Fact>
    Public Sub ScanningRereadsTheDeviceAndTheIntervalHasA250msMinimum()
        Ui.Run(Sub()
                   Dim f = Ui.Main()
                   Ui.SetDevice(8, &H50)
                   f.chkboxScan.Checked = True
                   ' With the scan box checked, 1200 ms of pumping must be enough for a scan to
                   ' pick up the 0x50 set above without Update Display being pressed.
                   Ui.Pump(1200)
                   f.chkboxScan.Checked = False
                   Assert.Equal("50", rwRegisters(8).textBoxObject.Text)
                   Dim messages As New List(Of String)
                   Dim before = 0
                   Ui.Answer(Sub(d)
                                 ' A number too large for the interval is refused and the dialog stays.
                                 CType(d, frmTimeInterval).txtTimeInterval.Text = "1E+100"
                                 Ui.Press(d, "OK")
                                 before = f.Scan_Timer.Interval
                                 CType(d, frmTimeInterval).txtTimeInterval.Text = "100"
                                 Ui.Press(d, "OK")
                             End Sub,
                             Ui.NoteAndClose(messages), Ui.NoteAndClose(messages))
                   f.btnScanInterval.PerformClick()
                   Assert.Contains("cannot be converted to a number", messages(0))
                   Assert.Equal(500, before)
                   ' 100 is below the floor, so it is raised to 250 with a second message, and the
                   ' label follows the timer.
                   Assert.Contains("minimum scan rate of 250", messages(1))
                   Assert.Equal(250, f.Scan_Timer.Interval)
                   Assert.Equal("Interval 250 msec", f.lblScanInterval.Text)
                   ' The interval goes back to 500, its value before the test.
                   f.Scan_Timer.Interval = 500
                   Ui.SetDevice(8, 0)
               End Sub)
    End Sub

    <Fact>
    Public Sub LoggingWritesTheHeaderAndOneLinePerTickUntilStopped()
        Ui.Run(Sub()
                   Dim f = Ui.Main()
                   Dim log = Ui.TempFile("run.log.csv")
                   Ui.Answer(Sub(d)
                                 Dim form = CType(d, frmLogging)
                                 form.lblLogFileName.Text = log
                                 form.txtLogComment.Text = "bench run"
                                 form.btnLogStart.PerformClick()
                             End Sub)
                   f.btnLogging.PerformClick()
                   Assert.Equal("Stop Logging", f.btnLogging.Text)
                   ' The assertion below allows 1 to 3 data lines for 1300 ms of pumping, so it
                   ' does not depend on exact tick timing.
                   Ui.Pump(1300)
                   f.btnLogging.PerformClick()
                   Assert.Equal("Start &Logging", f.btnLogging.Text)
                   ' Stopping the log also clears the scan box.
                   Assert.False(f.chkboxScan.Checked)
                   Dim lines = IO.File.ReadAllLines(log)
                   Assert.Contains("Comment: bench run", lines)
                   ' The header is found by its prefix rather than by a fixed line number, so the
                   ' comment lines above it may vary.
                   Dim header = Array.FindIndex(lines, Function(l) l.StartsWith("Sample Number,Time,Coulomb Counter,Battery Voltage,Voltage Cell 1,"))
                   Dim data = lines.Skip(header + 1).ToArray()
                   Assert.InRange(data.Length, 1, 3)
                   Dim columns = data(0).Split(","c)
                   ' Each data line must have as many fields as the header, so a missing or extra
                   ' column fails here.
                   Assert.Equal(lines(header).Split(","c).Length, columns.Length)
                   Assert.Equal("1", columns(0))
                   ' Columns 2 to 4 are Coulomb Counter, Battery Voltage and Voltage Cell 1 in
                   ' header order; 3.500 is the same cell 1 value the register tests read.
                   Assert.Equal({"0.00084", "55.125", "3.500"}, columns.Skip(2).Take(3).ToArray())
                   Assert.Equal("0x19", columns.Last())
                   Dim count = data.Length
                   Ui.Pump(700)
                   ' After the stop click, 700 more ms must add no data lines.
                   Assert.Equal(count, IO.File.ReadAllLines(log).Length - header - 1)
               End Sub)
    End Sub
End Class
