Imports bq76940.GlobalConstants

''' <summary>Jobs 2 to 7 and 11 to 14: the Registers screen.</summary>
Public Class RegisterTests
    <Fact>
    Public Sub TypingTwoHexDigitsWritesTheRegisterAndMarksAMismatchRed()
        Ui.Run(Sub()
                   Dim f = Ui.Main()
                   Dim box = rwRegisters(6).textBoxObject
                   ' 0x1B is binary 0001 1011, so bit 0 of register 6 must be shown high and bit 2
                   ' low on its bit labels.
                   Ui.Type(box, "1B")
                   Assert.Equal(&H1B, Ui.Device(6))
                   Assert.Equal("1B", box.Text)
                   Assert.NotEqual(Color.Red, box.BackColor)
                   Assert.Equal(BITHIGHCOLOR, rwRegisters(6).lblControls(0).BackColor)
                   Assert.Equal(BITLOWCOLOR, rwRegisters(6).lblControls(2).BackColor)
                   ' SYS_STAT clears the bits written as 1, so its read-back differs.
                   Ui.Type(rwRegisters(0).textBoxObject, "40")
                   ' The read-back of the 0x40 written to register 0 differs, so with verify on
                   ' the box turns red.
                   Assert.Equal(Color.Red, rwRegisters(0).textBoxObject.BackColor)
                   ' Register 6 is cleared first, so the failed write below can be seen to leave
                   ' it at 0.
                   Ui.Type(box, "00")
                   ' A write the device does not acknowledge marks the box red without verify too.
                   f.VerifyWritesToolStripMenuItem.Checked = False
                   ' gTargetAddress holds the address already shifted left one bit ("08" becomes
                   ' 0x10 in the target address test), so 0x20 is 7-bit address 0x10, where no
                   ' device answers.
                   gTargetAddress = &H20
                   ' The address and verify flag are shared by every later test; restoring them in
                   ' Finally keeps them from leaking even if typing throws.
                   Try
                       Ui.Type(box, "1C")
                   Finally
                       gTargetAddress = &H10
                       f.VerifyWritesToolStripMenuItem.Checked = True
                   End Try
                   Assert.Equal(Color.Red, box.BackColor)
                   Assert.Equal("No acknowledge from device.", f.lblCommStatus.Text)
                   ' Register 6 keeps the 0 written before, since the write went to the other
                   ' address.
                   Assert.Equal(0, Ui.Device(6))
               End Sub)
    End Sub

    <Fact>
    Public Sub ClickingABitOpensItsDialogAndCommitsTheBit()
        Ui.Run(Sub()
                   Ui.Main()
                   Ui.SetDevice(1, 0)
                   ' Label index 2 is bit 2 of register 1, named CB3, so setting it must make the
                   ' register 0x04.
                   Dim label = rwRegisters(1).lblControls(2)
                   Dim shown = ""
                   Ui.Answer(Sub(d)
                                 Dim bit = CType(d, frmRegisterBit)
                                 shown = bit.lblBitName.Text & "|" & bit.lblDescription.Text & "|" & bit.txtParamHelp.Text
                                 bit.rbSetBit.Checked = True
                                 bit.btnCommit.PerformClick()
                             End Sub)
                   Ui.Raise(label, "Click", EventArgs.Empty)
                   Assert.Equal("Parameter: CB3   Bit 2|Cell 3 Balancing. Enabled = 1|Set to 1 to turn on balancing of cell 3.", shown)
                   Assert.Equal(&H4, Ui.Device(1))
                   Assert.Equal(BITHIGHCOLOR, label.BackColor)
                   Ui.SetDevice(1, 0)
               End Sub)
    End Sub

    <Fact>
    Public Sub BaseConfigurationButtonsSetTheControlBits()
        Ui.Run(Sub()
                   Dim f = Ui.Main()
                   f.rbccOneShot.Checked = True
                   ' Mask 0x60 isolates two bits of register 5; one-shot must leave only 0x20 of
                   ' them set and the read-back must match, so the box stays white.
                   Assert.Equal(&H20, Ui.Device(5) And &H60)
                   Assert.Equal(Color.White, rwRegisters(5).textBoxObject.BackColor)
                   ' The one-shot reading ends by itself: CC_ONESHOT clears and CC_READY is set.
                   Ui.SetDevice(0, &H80)
                   Ui.Pump(400)
                   ' Once the one-shot has ended, Update Display must move the radio back to Off
                   ' and clear both masked bits.
                   f.btnUpdDisplay.PerformClick()
                   Assert.True(f.rbccOff.Checked)
                   Assert.Equal(0, Ui.Device(5) And &H60)
                   Assert.Equal(BITHIGHCOLOR, rwRegisters(0).lblControls(7).BackColor)
                   ' A second one-shot that is overridden by choosing On must stay On after the
                   ' reread and not fall back to Off.
                   f.rbccOneShot.Checked = True
                   Ui.Pump(400)
                   f.rbCCON.Checked = True
                   f.btnUpdDisplay.PerformClick()
                   Assert.True(f.rbCCON.Checked)
                   f.rbccOff.Checked = True
                   Assert.Equal(0, Ui.Device(5) And &H40)
                   f.rbADCOff.Checked = True
                   f.rbtempExternal.Checked = True
                   f.RBULP.Checked = True
                   ' Within mask 0x1C, ADC off, external temperature and ultra-low power together
                   ' give 0x0C, while the three opposite choices give 0x10.
                   Assert.Equal(&HC, Ui.Device(4) And &H1C)
                   f.rbADCon.Checked = True
                   f.rbTempInternal.Checked = True
                   f.RBNormalPower.Checked = True
                   f.rbCCON.Checked = True
                   Assert.Equal(&H10, Ui.Device(4) And &H1C)
                   Assert.Equal(&H40, Ui.Device(5) And &H40)
                   ' Register 5 is left at 0x40, the value with counting On.
                   Ui.SetDevice(5, &H40)
               End Sub)
    End Sub

    <Fact>
    Public Sub UpdateDisplayRereadsTheRegistersAndDetectsCrcMode()
        Ui.Run(Sub()
                   Dim f = Ui.Main()
                   Ui.SetDevice(7, &H25)
                   f.btnUpdDisplay.PerformClick()
                   Assert.Equal("25", rwRegisters(7).textBoxObject.Text)
                   Dim config = Ui.Device(&H50)
                   ' Bit 7 of register 0x50 is what the display takes as CRC mode, and the
                   ' register 7 value must survive a reread in that mode.
                   Ui.SetDevice(&H50, config Or &H80)
                   f.btnUpdDisplay.PerformClick()
                   Assert.True(gCRCEnabled)
                   Assert.Equal("Connected 769X0 has CRC Mode Enabled", f.lblCRCMode.Text)
                   Assert.Equal("25", rwRegisters(7).textBoxObject.Text)
                   Assert.Equal("3.850", f.DataGridView1.Rows(14).Cells(1).Value)
                   Ui.SetDevice(&H50, config)
                   Ui.SetDevice(7, 0)
                   ' With 0x50 restored, Restart must turn gCRCEnabled off again so later tests
                   ' talk without CRC.
                   f.Restart.PerformClick()
                   Assert.False(gCRCEnabled)
               End Sub)
    End Sub

    <Fact>
    Public Sub ClearFaultsClearsSystemStatus()
        Ui.Run(Sub()
                   Dim f = Ui.Main()
                   ' Clear Faults must zero register 0 on the device and on the screen, and the
                   ' box stays white because the read-back matches.
                   f.btnClearFaults.PerformClick()
                   Assert.Equal(0, Ui.Device(0))
                   Assert.Equal("00", rwRegisters(0).textBoxObject.Text)
                   Assert.Equal(Color.White, rwRegisters(0).textBoxObject.BackColor)
               End Sub)
    End Sub

    <Fact>
    Public Sub ReadDeviceDetectsCrcModeAndReadsCorrectionsAndCoulombConfiguration()
        Ui.Run(Sub()
                   Dim f = Ui.Main()
                   Dim config = Ui.Device(&H50)
                   ' 0xFE in register 0x51 is -2 as a signed byte. It is shown as -2 and stored as
                   ' -0.002, so the offset is taken in millivolts.
                   Ui.SetDevice(&H51, &HFE)
                   ' Register 0x0B is zeroed so that Restart can be seen writing 0x19 to it.
                   Ui.SetDevice(&HB, 0)
                   Ui.SetDevice(&H50, config Or &H80)
                   f.Restart.PerformClick()
                   Assert.Equal("Connected 769X0 has CRC Mode Enabled", f.lblCRCMode.Text)
                   Assert.Equal("-2", f.txtADCOffset.Text)
                   Assert.Equal(-0.002, gvoltageOffset, 9)
                   Assert.Equal(&H19, Ui.Device(&HB))
                   Assert.Equal("19", rwRegisters(11).textBoxObject.Text)
                   ' The raw word 0x238C is 9100, and 9100 × 0.00038 = 3.458. Minus 0.002 this
                   ' gives 3.456; with 0x2A (42, so +0.042) it gives the 3.500 checked below.
                   Assert.Equal("3.456", f.DataGridView1.Rows(0).Cells(1).Value)
                   Ui.SetDevice(&H51, &H2A)
                   Ui.SetDevice(&H50, config)
                   f.Restart.PerformClick()
                   Assert.Equal("Connected 769X0 has CRC Mode Disabled", f.lblCRCMode.Text)
                   Assert.Equal("3.500", f.DataGridView1.Rows(0).Cells(1).Value)
               End Sub)
    End Sub

    <Fact>
    Public Sub RawDataShowsTheRegisterWords()
        Ui.Run(Sub()
                   Dim f = Ui.Main()
                   f.chkRawstackValues.Checked = True
                   ' 0x238C is the word at register 0x0C, the same bytes the I2C Pro test reads as
                   ' 23 8C.
                   Assert.Equal("0x238C", f.DataGridView1.Rows(0).Cells(1).Value)
                   f.chkRawstackValues.Checked = False
                   Assert.Equal("3.500", f.DataGridView1.Rows(0).Cells(1).Value)
               End Sub)
    End Sub

    <Fact>
    Public Sub AdcGainAndOffsetEntriesAreRangeChecked()
        Ui.Run(Sub()
                   Dim f = Ui.Main()
                   f.mTxtADCGain.Text = "390"
                   ' Gain is entered in microvolts, so 390 becomes 0.00039.
                   Assert.Equal(0.00039, gVoltageGain, 9)
                   f.mTxtADCGain.Text = "400"
                   ' 400 is refused with an error on the box, and the gain keeps 0.00039.
                   Assert.NotEqual("", f.ErrProvider.GetError(f.mTxtADCGain))
                   Assert.Equal(0.00039, gVoltageGain, 9)
                   f.txtADCOffset.Text = "-10"
                   ' The offset is taken only when Enter is pressed, while the gain takes effect
                   ' as soon as its text is set.
                   Ui.Raise(f.txtADCOffset, "KeyDown", New KeyEventArgs(Keys.Enter))
                   Assert.Equal(-0.01, gvoltageOffset, 9)
                   Dim messages As New List(Of String)
                   Ui.Answer(Ui.NoteAndClose(messages))
                   f.txtADCOffset.Text = "200"
                   Ui.Raise(f.txtADCOffset, "KeyDown", New KeyEventArgs(Keys.Enter))
                   ' 200 is out of range: the message is noted and the offset stays -0.01.
                   Assert.Contains("out of range", messages(0))
                   Assert.Equal(-0.01, gvoltageOffset, 9)
                   ' 380 and 42 restore the gain and offset that the 3.500 readings in other tests
                   ' depend on.
                   f.mTxtADCGain.Text = "380"
                   f.txtADCOffset.Text = "42"
                   Ui.Raise(f.txtADCOffset, "KeyDown", New KeyEventArgs(Keys.Enter))
                   Assert.Equal(0.042, gvoltageOffset, 9)
               End Sub)
    End Sub

    <Fact>
    Public Sub TargetAddressTakesTwoHexDigitsUpTo7F()
        Ui.Run(Sub()
                   Dim f = Ui.Main()
                   f.textBoxTgtAddress.Text = "09"
                   ' "09" is stored shifted left one bit, as 0x12.
                   Assert.Equal(CShort(&H12), gTargetAddress)
                   Dim messages As New List(Of String)
                   Ui.Answer(Ui.NoteAndClose(messages), Ui.NoteAndClose(messages))
                   ' No device answers at 0x09, so the read reports no acknowledge.
                   f.btnRByte.PerformClick()
                   ' 0x80 needs eight bits, so it is refused and the address stays 0x12.
                   f.textBoxTgtAddress.Text = "80"
                   Assert.Contains("No acknowledge from device.", messages(0))
                   Assert.Contains("beyond 7 bits", messages(1))
                   Assert.Equal(CShort(&H12), gTargetAddress)
                   ' "08" restores 0x10 for later tests.
                   f.textBoxTgtAddress.Text = "08"
                   Assert.Equal(CShort(&H10), gTargetAddress)
               End Sub)
    End Sub

    <Fact>
    Public Sub ReadAndWriteOneByte()
        Ui.Run(Sub()
                   Dim f = Ui.Main()
                   f.txtRWByteAddress.Text = "06"
                   f.txtRBWriteData.Text = "2A"
                   f.btnWriteByte.PerformClick()
                   Assert.Equal(&H2A, Ui.Device(6))
                   ' The read must show the value set directly on the device, not the 0x2A written
                   ' before, so it really reads back.
                   Ui.SetDevice(6, &H15)
                   f.btnRByte.PerformClick()
                   Assert.Equal("15", f.txtRByteResult.Text)
                   Ui.SetDevice(6, 0)
               End Sub)
    End Sub
End Class
