Imports bq76940.GlobalConstants
Imports bq76940.modEVComm
Imports bq76940.modUtils

''' <summary>The rules the jobs rest on: conversions, CRC, the bus helpers, the input checks, the
''' configuration loaders and the sequence parser.</summary>
Public Class RuleTests
    <Fact>
    Public Sub ConvertMeasurementScalesEachDataType()
        Ui.Run(Sub()
                   Ui.Main()
                   ' The globals are saved and replaced so that each expected string below follows
                   ' from fixed numbers; Finally restores them for later tests.
                   Dim gain = gVoltageGain, offset = gvoltageOffset
                   gVoltageGain = 0.00038
                   gvoltageOffset = 0.048
                   Try
                       ' 10000 × 0.00038 + 0.048 = 3.848.
                       Assert.Equal("3.848", ConvertMeasurement(10000, "V"c))
                       Assert.Equal("0.000", ConvertMeasurement(1, "V"c))
                       ' Pack: four times the reading, plus the offset once for each of the 15 cells.
                       Assert.Equal("15.920", ConvertMeasurement(10000, "B"c))
                       Assert.Equal("1.910", ConvertMeasurement(5000, "T"c))
                       ' 0x8000 is read as signed -32768 and 0x4000 as 16384, so the two currents
                       ' are in the ratio -2 to 1: -0.27650 and 0.13825.
                       Assert.Equal("-0.27650", ConvertMeasurement(&H8000, "I"c))
                       Assert.Equal("0.13825", ConvertMeasurement(&H4000, "I"c))
                       ' Type C gives an empty string.
                       Assert.Equal("", ConvertMeasurement(10000, "C"c))
                   Finally
                       gVoltageGain = gain
                       gvoltageOffset = offset
                   End Try
               End Sub)
    End Sub

    <Fact>
    Public Sub SignedConversions()
        ' These are two's complement bytes: 0xFF is -1, and 0x80 is the lowest value, -128.
        Assert.Equal(CSByte(-1), Convert8bittoDecimal(&HFF))
        Assert.Equal(CSByte(-128), Convert8bittoDecimal(&H80))
        Assert.Equal(CSByte(127), Convert8bittoDecimal(&H7F))
        Assert.Equal(-1, Convert16bittoDecimal(&HFFFF))
        Assert.Equal(-32768, Convert16bittoDecimal(&H8000))
        Assert.Equal(32767, Convert16bittoDecimal(&H7FFF))
        ' In the 15-bit form bit 14 is the sign and bit 15 is dropped, so 0x4000 is -16384 and
        ' 0xBFFF keeps only 0x3FFF, which is 16383.
        Assert.Equal(-16384, Convert15bittoDecimal(&H4000))
        Assert.Equal(16383, Convert15bittoDecimal(&HBFFF))
        ' UIntToInt reads 16 bits the same signed way as Convert16bittoDecimal.
        Assert.Equal(-1, UIntToInt(65535))
        Assert.Equal(32767, UIntToInt(&H7FFF))
    End Sub

    <Fact>
    Public Sub CrcIsComputedCheckedAndStripped()
        ' "123456789" is the usual CRC-8 check input, and 0xF4 is its check value for polynomial
        ' 0x07 with a zero start.
        Assert.Equal(CByte(&HF4), ComputeCRC(Text.Encoding.ASCII.GetBytes("123456789"), 9))
        ' A read of 0x12, 0x34 from target 0x10: the first CRC covers the read address 0x11.
        Dim block As Byte() = {&H12, ComputeCRC({&H11, &H12}, 2), &H34, ComputeCRC({&H34}, 1), 0, 0}
        ' The block is laid out as data, CRC, data, CRC. A second argument of 1 passes, 2 gives
        ' 2200 and 0 gives 2201.
        Assert.Equal(0, CheckCRC(0, 1, block, 4, &H10))
        Assert.Equal(2200, CheckCRC(0, 2, block, 4, &H10))
        Assert.Equal(2201, CheckCRC(0, 0, block, 4, &H10))
        Dim badSecond = CType(block.Clone(), Byte())
        ' Flipping the low bit of byte 3, the second CRC, must be caught as 2202.
        badSecond(3) = CByte(badSecond(3) Xor 1)
        Assert.Equal(2202, CheckCRC(0, 1, badSecond, 4, &H10))
        ' StripCRCBytes(block, 2) leaves the two data bytes at the front.
        Assert.Equal({CByte(&H12), CByte(&H34)}, StripCRCBytes(block, 2).Take(2).ToArray())
    End Sub

    <Fact>
    Public Sub ReadBlockInCrcModeSplitsAbove16BytesAndMatchesAPlainRead()
        Ui.Run(Sub()
                   Ui.Main()
                   Dim plain(256) As Byte
                   Dim crc(256) As Byte
                   ' A plain 20-byte read from 0x0C is the reference for the CRC-mode read below.
                   Assert.Equal(0, ReadI2CBlock(commAdp.dataPipeName, &HC, plain, 20, gTargetAddress))
                   Dim config = Ui.Device(&H50)
                   Ui.SetDevice(&H50, config Or &H80)
                   gCRCEnabled = True
                   Try
                       Dim trace = Ui.Traced(Sub() Assert.Equal(0, ReadI2CBlock(commAdp.dataPipeName, &HC, crc, 20, gTargetAddress)))
                       ' Two trace lines, the second a read at 0x1C (0x0C + 16), show that the
                       ' CRC-mode read splits into 16 bytes and then the remaining 4.
                       Assert.Equal(2, trace.Split({vbLf}, StringSplitOptions.RemoveEmptyEntries).Length)
                       Assert.Contains("read  0x1C:", trace)
                       ' The CRC-mode data must match the plain read byte for byte.
                       Assert.Equal(plain.Take(20).ToArray(), crc.Take(20).ToArray())
                   Finally
                       Ui.SetDevice(&H50, config)
                       gCRCEnabled = False
                   End Try
               End Sub)
    End Sub

    <Fact>
    Public Sub ChangeRegisterMergesTheMaskedBitsAndWriteBlockTakes1To96Bytes()
        Ui.Run(Sub()
                   Ui.Main()
                   Ui.SetDevice(6, &HA0)
                   ' (0xA0 And Not 0x0F) Or (0x35 And 0x0F) = 0xA0 Or 0x05 = 0xA5, so only the
                   ' masked bits take the new value.
                   Assert.Equal(0, ChangeRegister(commAdp.dataPipeName, 6, &H35, &HF))
                   Assert.Equal(&HA5, Ui.Device(6))
                   Dim data(256) As Byte
                   ' Lengths 0 and 97 fall outside 1 to 96: both return 2203 and leave register 6
                   ' at 0xA5.
                   Assert.Equal(2203, WriteI2CBlock(commAdp.dataPipeName, 6, data, 0, gTargetAddress))
                   Assert.Equal(2203, WriteI2CBlock(commAdp.dataPipeName, 6, data, 97, gTargetAddress))
                   Assert.Equal(&HA5, Ui.Device(6))
                   Ui.SetDevice(6, 0)
               End Sub)
    End Sub

    <Fact>
    Public Sub HexChecks()
        ' HexValidate allows a space between digits and either letter case but rejects an empty
        ' string, while IsHex accepts an empty string and surrounding spaces.
        Assert.True(HexValidate("1 f"))
        Assert.False(HexValidate(""))
        Assert.False(HexValidate("1G"))
        Assert.True(IsHex(""))
        Assert.True(IsHex(" 7F "))
        Assert.False(IsHex("7G"))
        Assert.True(IsCharHexType("a"))
        ' "/" and ":" sit just below "0" and just above "9", so these two check the edges of the
        ' digit range.
        Assert.False(IsCharHexType("/"))
        Assert.False(IsCharHexType(":"))
        Assert.False(IsCharHexType("G"))
    End Sub

    <Fact>
    Public Sub ConfigurationLoadersRefuseValuesAboveFFAndNonHex()
        Ui.Run(Sub()
                   Ui.Main()
                   Dim before = rwRegisters(6).regValue
                   Dim messages As New List(Of String)
                   ' There is one answer for each expected message: a value over FF, a non-hex RW
                   ' value and a bad EEPROM entry.
                   Ui.Answer(Ui.NoteAndClose(messages), Ui.NoteAndClose(messages), Ui.NoteAndClose(messages))
                   Dim file = Ui.TempFile("bad.afecfg")
                   ' 1FF exceeds 255 and ZZ is not hex; neither may change the regValue of
                   ' register 6.
                   IO.File.WriteAllText(file, "[RWREGISTERS]" & vbLf & "Protection 1 = 1FF" & vbLf)
                   LoadRWRegisterConfigFile(file)
                   IO.File.WriteAllText(file, "[RWREGISTERS]" & vbLf & "Protection 1 = ZZ" & vbLf)
                   LoadRWRegisterConfigFile(file)
                   Assert.Equal(before, rwRegisters(6).regValue)
                   ' A register left out of the file keeps its value, and the later ones still load.
                   IO.File.WriteAllText(file, "[EEPromREGISTERS]" & vbLf & "System Config = 05" & vbLf & "HFO Trim = 3C" & vbLf)
                   LoadEEPromRegisterConfigFile(file)
                   ' System Config loads into eeRegisters(0) and HFO Trim into eeRegisters(10),
                   ' even though the registers between them are absent from the file.
                   Assert.Equal(&H5, eeRegisters(0).regValue)
                   Assert.Equal(&H3C, eeRegisters(10).regValue)
                   IO.File.WriteAllText(file, "[EEPromREGISTERS]" & vbLf & "ADCOffset = 2G" & vbLf)
                   LoadEEPromRegisterConfigFile(file)
                   Assert.Contains("greater than 255", messages(0))
                   Assert.Contains("is not a hex value", messages(1))
                   ' 2G is reported under its name as either not hex or not a known register.
                   Assert.Contains("named ADCOffset is not a hex value or this register name was not found", messages(2))
               End Sub)
    End Sub

    <Fact>
    Public Sub SequenceParserReportsBadLinesAndAFileWithAnErrorSendsNothing()
        Ui.Run(Sub()
                   Dim f = Ui.Main()
                   Dim file = Ui.TempFile("bad.bqseq")
                   IO.File.WriteAllLines(file, {"name = Bad", "description = errors", "writebyte 0x07 0x11", "foo 1", "wb 0x07 300", "delay 30001", "rb 0x1FF", "wb 0x07"})
                   ' Parsing this file without sending returns 1.
                   Assert.Equal(1, New sequenceUI().ParseSequenceFile(file, False))
                   Dim log = f.seqStatusRich.Text
                   Assert.Contains("Error: Unknown keyword on line 4. Line is foo 1.", log)
                   Assert.Contains("Error: Parameter greater than 255 5. Line is wb 0x07 300.", log)
                   Assert.Contains("Error: Delay parameter greater than 30000 6. Line is delay 30001.", log)
                   Assert.Contains("Error: Address parameter greater than 255 7. Line is rb 0x1FF.", log)
                   Assert.Contains("Error: Parameter error on line 8. Line is wb 0x07.", log)
                   Ui.SetDevice(7, 0)
                   ' Executing must send nothing, not even the valid first write: the trace must
                   ' lack the string checked below, and register 7 must still be 0.
                   Dim trace = Ui.Traced(Sub() Ui.CallHidden(New sequenceUI(), "btnExeSeq_Click", New Button With {.Tag = file}, EventArgs.Empty))
                   Assert.DoesNotContain("EV2400", trace)
                   Assert.Equal(0, Ui.Device(7))
                   ' A line that stops the check pass with an exception also keeps the run pass from sending.
                   IO.File.WriteAllLines(file, {"writebyte 0x07 0x11", "wb 0x07 40000"})
                   Dim messages As New List(Of String)
                   Ui.Answer(Ui.NoteAndClose(messages))
                   ' Here the check pass throws instead of listing errors; the valid first write
                   ' must still not reach register 7.
                   Ui.CallHidden(New sequenceUI(), "btnExeSeq_Click", New Button With {.Tag = file}, EventArgs.Empty)
                   Assert.Contains("Unhandled exception parsing sequence file", messages(0))
                   Assert.Equal(0, Ui.Device(7))
               End Sub)
    End Sub

    <Fact>
    Public Sub SequenceScreenTakesAtMostEightFiles()
        Ui.Run(Sub()
                   Dim f = Ui.Main()
                   ' The three sample files plus these six make nine, one more than the 8 allowed.
                   Dim folder = GetUserAppDir() & "/CalteZa/bq76940/sequence"
                   Dim extra = Enumerable.Range(1, 6).Select(Function(i) Path.Combine(folder, "extra" & i & ".bqseq")).ToArray()
                   For Each name In extra
                       IO.File.WriteAllText(name, "name = Extra")
                   Next
                   Dim messages As New List(Of String)
                   Ui.Answer(Ui.NoteAndClose(messages))
                   Try
                       Dim panels = f.tabSequence.Controls.Count
                       f.SetupSequenceDisplay()
                       Assert.Contains("Maximum number of sequence files allowed is 8.", messages(0))
                       ' The panel count must stay the same when the limit is exceeded.
                       Assert.Equal(panels, f.tabSequence.Controls.Count)
                   Finally
                       For Each name In extra
                           ' The extra files are deleted even on failure, so later runs see only
                           ' the samples.
                           IO.File.Delete(name)
                       Next
                   End Try
               End Sub)
    End Sub
End Class
