Imports bq76940.GlobalConstants

''' <summary>Jobs 15 to 19: the I2C Pro and Sequence screens and the menus.</summary>
Public Class ScreenTests
    <Fact>
    Public Sub I2CProReadsAndWritesABlock()
        Ui.Run(Sub()
                   Dim f = Ui.Main()
                   f.btnI2CPro.PerformClick()
                   f.txtI2CCmd.Text = "0C"
                   f.txtNumBytetoRead.Text = "4"
                   f.btnReadI2CData.PerformClick()
                   ' Four bytes are read from 0x0C, each followed by a space: the words 0x238C and
                   ' 0x23CE.
                   Assert.Equal("23 8C 23 CE ", f.txtI2CReadData.Text)
                   f.txtI2CWriteCmd.Text = "01"
                   f.txtI2CWriteData.Text = "0A 1F"
                   ' Two data bytes written at 0x01 go to registers 1 and 2 in turn.
                   f.btnWriteI2CData.PerformClick()
                   Assert.Equal(&HA, Ui.Device(1))
                   Assert.Equal(&H1F, Ui.Device(2))
                   Ui.SetDevice(1, 0)
                   Ui.SetDevice(2, 0)
                   ' The main window button returns from the I2C Pro screen after both registers
                   ' are reset.
                   f.btnMainWindow.PerformClick()
               End Sub)
    End Sub

    <Fact>
    Public Sub SequenceScreenListsTheSamplesAndExecuteRunsAndLogsOne()
        Ui.Run(Sub()
                   Dim f = Ui.Main()
                   ' Empty slots in seqObj are skipped, and the names are sorted so the file
                   ' listing order does not matter.
                   Assert.Equal({"Clear Faults", "Sequence Example", "UV Trip"},
                                seqObj.Where(Function(s) s IsNot Nothing).Select(Function(s) s.ScriptName).OrderBy(Function(n) n).ToArray())
                   ' The format check lists each file's name for its caller, with no dialog.
                   Dim listed() As seqFile = Nothing
                   ' GetAllSequenceFiles fills listed through its argument; entries without a name
                   ' are dropped before comparing.
                   GetAllSequenceFiles(listed)
                   Assert.Equal({"Clear Faults", "Sequence Example", "UV Trip"},
                                listed.Where(Function(s) s.seqName IsNot Nothing).Select(Function(s) s.seqName).OrderBy(Function(n) n).ToArray())
                   ' Register 0x0A is cleared so that the 0x97 below can only come from the UV
                   ' Trip run.
                   Ui.SetDevice(&HA, 0)
                   f.btnSequence.PerformClick()
                   Dim panel = Ui.Find(Of GroupBox)(f.tabSequence, "UV Trip")
                   Ui.Find(Of Button)(panel, "Execute").PerformClick()
                   Assert.Equal(&H97, Ui.Device(&HA))
                   Assert.Contains("Executing sequence UV Trip.", f.seqStatusRich.Text)
                   ' Tgt:08 is the 7-bit address; gTargetAddress holds it shifted, as 0x10.
                   Assert.Contains("Tgt:08  WriteByte  Add:0x0A  WriteData:0x97", f.seqStatusRich.Text)
                   Assert.Contains("Tgt:08  ReadByte  Add:0x0A  ReadData:0x97", f.seqStatusRich.Text)
                   Assert.Contains("Delaying 100 msec.", f.seqStatusRich.Text)
                   ' The file link opens the file in the editor; a failure would show a message box.
                   Dim link = Ui.Find(Of LinkLabel)(panel, "File: UVTrip.bqseq")
                   Ui.Raise(link, "LinkClicked", New LinkLabelLinkClickedEventArgs(link.Links(0)))
                   ' Register 8 is reset before returning to the main window.
                   Ui.SetDevice(8, 0)
                   f.btnMainWindow.PerformClick()
               End Sub)
    End Sub

    <Fact>
    Public Sub SequenceHelpButtonShowsTheHelpFile()
        Ui.Run(Sub()
                   Dim f = Ui.Main()
                   Dim help = ""
                   Ui.Answer(Sub(d)
                                 help = CType(d, frmSequenceHelp).RichSeqHelp.Text
                                 Ui.Press(d, "Close")
                             End Sub)
                   f.SequenceToolStripMenuItem.PerformClick()
                   ' Help opened from the Sequence screen must contain the readbyte syntax, and
                   ' the form must be enabled again once the dialog closes.
                   f.btnSequenceHelp.PerformClick()
                   f.btnMainWindow.PerformClick()
                   Assert.Contains("readbyte ADDRESS", help)
                   Assert.True(f.Enabled)
               End Sub)
    End Sub

    <Fact>
    Public Sub ViewAndOptionsMenus()
        Ui.Run(Sub()
                   Dim f = Ui.Main()
                   f.VIEWI2CProMenu.PerformClick()
                   ' The tab order is 0 Registers, 1 I2C Pro and 2 Sequence.
                   Assert.Equal(1, f.TabControl1.SelectedIndex)
                   f.SequenceToolStripMenuItem.PerformClick()
                   Assert.Equal(2, f.TabControl1.SelectedIndex)
                   Assert.True(f.SequenceToolStripMenuItem.Checked)
                   f.ViewRegisterMenu.PerformClick()
                   Assert.Equal(0, f.TabControl1.SelectedIndex)
                   Assert.True(f.ViewRegisterMenu.Checked)
                   ' Without VerifyWrites a typed value is not read back, so no mismatch shows.
                   f.VerifyWritesToolStripMenuItem.PerformClick()
                   Assert.False(f.VerifyWritesToolStripMenuItem.Checked)
                   ' This is the same write to register 0 that turns red in RegisterTests with
                   ' verify on; here it stays white.
                   Ui.Type(rwRegisters(0).textBoxObject, "40")
                   Assert.Equal("40", rwRegisters(0).textBoxObject.Text)
                   Assert.Equal(Color.White, rwRegisters(0).textBoxObject.BackColor)
                   ' Verify is switched back on because other tests expect it.
                   f.VerifyWritesToolStripMenuItem.PerformClick()
                   Assert.True(f.VerifyWritesToolStripMenuItem.Checked)
               End Sub)
    End Sub

    <Fact>
    Public Sub HelpMenuOpensItsDialogsAndLinks()
        Ui.Run(Sub()
                   Dim f = Ui.Main()
                   Dim shown As New List(Of String)
                   ' The four answers follow the order of the four menu clicks below, and the
                   ' first two also raise their link clicks before closing.
                   Ui.Answer(Sub(d)
                                 Dim adapter = CType(d, frmAdapterHelp)
                                 Ui.Raise(adapter.LinkLabel1, "LinkClicked", New LinkLabelLinkClickedEventArgs(adapter.LinkLabel1.Links(0)))
                                 shown.Add(adapter.lblEV2400.Text)
                                 Ui.Press(d, "Close")
                             End Sub,
                             Sub(d)
                                 Dim links = CType(d, frmbq769x0Links)
                                 Ui.Raise(links.lnkDataSheet, "LinkClicked", New LinkLabelLinkClickedEventArgs(links.lnkDataSheet.Links(0)))
                                 shown.Add(links.Text)
                                 Ui.Press(d, "Close")
                             End Sub,
                             Sub(d)
                                 shown.Add(CType(d, frmSysConnection).lblSystemConnections.Text)
                                 ' The System Connections dialog is closed directly rather than
                                 ' through a button.
                                 d.Close()
                             End Sub,
                             Sub(d)
                                 shown.Add(d.Text)
                                 Ui.Press(d, "OK")
                             End Sub)
                   f.EV2400ToolStripMenuItem.PerformClick()
                   f.ToolStrip769x0Links.PerformClick()
                   f.SystemConnectionsToolStripMenuItem.PerformClick()
                   f.AboutToolStripMenuItem1.PerformClick()
                   Assert.Contains("EV2400", shown(0))
                   Assert.Equal("BQ769X0 Web Links", shown(1))
                   Assert.Equal("bq769x0 AFEs use I2C communication", shown(2))
                   Assert.StartsWith("About ", shown(3))
                   ' About and the status bar show the program's own assembly information when it
                   ' is the program that runs (here the test runner is).
                   Dim info As New ApplicationServices.AssemblyInfo(GetType(MainForm).Assembly)
                   Assert.Equal("CalteZa|Copyright © CalteZa|CalteZa bq76940 Evaluation Software", String.Join("|", info.CompanyName, info.Copyright, info.Description))
                   Assert.Equal("1.0.0", Diagnostics.FileVersionInfo.GetVersionInfo(GetType(MainForm).Assembly.Location).ProductVersion)
                   ' After four modal dialogs the form must be enabled again.
                   Assert.True(f.Enabled)
               End Sub)
    End Sub
End Class
