Imports System.Runtime.InteropServices

Module modEVComm

    Private Property convertedMeasurement As String
    Public devName As String
    ''' <summary>
    ''' Used only by SMBusTest.
    ''' </summary>
    Private SMBTGTADDRESS As Int16 = 23  'Target address for SMBus device (0001 0111)
    Public numFound As Integer = 5


    '===================================================================================
    '============================== 769X0 Related APIs =================================
    '===================================================================================
    <DllImport("CMAPI.dll", CharSet:=CharSet.Ansi, CallingConvention:=CallingConvention.Cdecl)> Public Function DoesCMUsingCmdChannelExist(ByVal cmdPipName() As Byte) As Integer
    End Function

    ''' <summary>
    ''' Byte arrays are blittable, so the marshaller pins them and passes a pointer; the DLL writes
    ''' pipe names and read data straight into the caller's arrays. Numeric results come back
    ''' through the ByRef parameters.
    ''' </summary>
    <DllImport("CMAPI.dll", CharSet:=CharSet.Ansi, CallingConvention:=CallingConvention.Cdecl)> Public Function SetupAppwithFirstFreeAdapter(ByVal cmdPipeName() As Byte, ByVal dataPipeName() As Byte, ByVal priorityPipeName() As Byte, ByVal evDeviceName() As Byte, ByVal commgrFileName As String, ByVal bufferSize As Integer, ByVal processStyle As Integer) As Integer
    End Function

    <DllImport("CMAPI.dll", CharSet:=CharSet.Ansi, CallingConvention:=CallingConvention.Cdecl)> Public Function TerminateCM(ByVal cmdPipeName() As Byte) As Integer
    End Function

    <DllImport("CMAPI.dll", CharSet:=CharSet.Ansi, CallingConvention:=CallingConvention.Cdecl)> Public Function SDKReadSMBusWord(ByVal dataPipeName() As Byte, ByVal command As Short, ByRef wordtoRead As Integer, ByRef elapsedTime As Short, ByVal targetAddress As Short) As Integer
    End Function

    <DllImport("CMAPI.dll", CharSet:=CharSet.Ansi, CallingConvention:=CallingConvention.Cdecl)> Public Function SDKReadSMBusBlock(ByVal dataPipeName() As Byte, ByVal command As Short, ByVal bytesRead() As Byte, ByRef numBytesRead As Short, ByVal bufferSize As Integer, ByRef elapsedTime As Short, ByVal targetAddress As Short) As Integer
    End Function

    <DllImport("CMAPI.dll", CharSet:=CharSet.Ansi, CallingConvention:=CallingConvention.Cdecl)> Public Function SDKWriteSMBusWord(ByVal dataPipeName() As Byte, ByVal command As Short, ByRef wordToWrite As Integer, ByVal msecdelay As Short, ByRef elapsedTime As Short, ByVal targetAddress As Short) As Integer
    End Function

    <DllImport("CMAPI.dll", CharSet:=CharSet.Ansi, CallingConvention:=CallingConvention.Cdecl)> Public Function SDKWriteSMBusBlock(ByVal dataPipeName() As Byte, ByVal command As Short, ByVal datatoWrite() As Byte, ByRef numBytestoWrite As Short, ByVal bufferSize As Integer, ByRef elapsedTime As Short, ByVal targetAddress As Short) As Integer
    End Function

    <DllImport("CMAPI.dll", CharSet:=CharSet.Ansi, CallingConvention:=CallingConvention.Cdecl)> Public Function SDKI2CReadBlock(ByVal dataPipeName() As Byte, ByVal address As Short, ByVal dataRead() As Byte, ByVal numberofByteRead As Short, ByVal bufferSize As Integer, ByVal targetAddress As Short) As Integer
    End Function

    <DllImport("CMAPI.dll", CharSet:=CharSet.Ansi, CallingConvention:=CallingConvention.Cdecl)> Public Function SDKI2CWriteBlock(ByVal dataPipeName() As Byte, ByVal address As Short, ByVal datatoWrite() As Byte, ByVal bytestoWrite As Short, ByVal delayAfterWrite As Short, ByVal targetAddress As Short) As Integer
    End Function

    <DllImport("CMAPI.dll", CharSet:=CharSet.Ansi, CallingConvention:=CallingConvention.Cdecl)> Public Function SDKWriteMACReadBlock(ByVal dataPipeName() As Byte, ByVal tiMAC As Short, ByVal macWordtoWrite As Integer, ByRef macReturnCode As Integer, ByVal delayAfterWrite As Short, ByVal readAddress As Short, ByVal readByteArray() As Byte, ByVal bufferSize As Integer, ByRef numBytesRead As Short, ByVal targetAddress As Short) As Integer
    End Function

    <DllImport("CMAPI.dll", CharSet:=CharSet.Ansi, CallingConvention:=CallingConvention.Cdecl)> Public Function DiscoverNamesofCM(ByVal cmNames() As Byte, ByRef tiMAC As Integer) As Integer
    End Function

    <DllImport("CMAPI.dll", CharSet:=CharSet.Ansi, CallingConvention:=CallingConvention.Cdecl)> Public Function GetAllFreeAdapters(ByVal dataPipeName() As Byte, ByVal allAdapterDevNames() As Byte) As Integer
    End Function

    <DllImport("CMAPI.dll", CharSet:=CharSet.Ansi, CallingConvention:=CallingConvention.Cdecl)> Public Sub SDKCloseDevice(ByVal dataPipeName() As Byte)
    End Sub

    '=======================================================================================
    '==========================  bq80xrw.dll APIs for 0BQ769X0 =============================
    '=======================================================================================
    <DllImport("bq80xrw.dll", CharSet:=CharSet.Ansi, CallingConvention:=CallingConvention.Cdecl)> Public Function CheckForError() As Integer
    End Function

    <DllImport("bq80xrw.dll", CharSet:=CharSet.Ansi, CallingConvention:=CallingConvention.Cdecl)> Public Function CloseDeviceA() As Integer
    End Function

    <DllImport("bq80xrw.dll", CharSet:=CharSet.Ansi, CallingConvention:=CallingConvention.Cdecl)> Public Function GetEV2300Version(ByRef major As Integer, ByRef minor As Integer) As Integer
    End Function

    <DllImport("bq80xrw.dll", CharSet:=CharSet.Ansi, CallingConvention:=CallingConvention.Cdecl)> Public Function GetAllBoards(ByVal numBoards As Integer, ByRef totalBoards As Integer, ByVal DeviceNames() As Byte, ByVal length As Integer) As Integer
    End Function

    <DllImport("bq80xrw.dll", CharSet:=CharSet.Ansi, CallingConvention:=CallingConvention.Cdecl)> Public Function GetAllFreeBoards(ByVal numBoards As Integer, ByRef totalBoards As Integer, ByVal DeviceNames() As Byte, ByVal length As Integer) As Integer
    End Function

    <DllImport("bq80xrw.dll", CharSet:=CharSet.Ansi, CallingConvention:=CallingConvention.Cdecl)> Public Function OpenDeviceA(ByVal DeviceNames() As Byte) As Integer
    End Function

    <DllImport("bq80xrw.dll", CharSet:=CharSet.Ansi, CallingConvention:=CallingConvention.Cdecl)> Public Function I2CPower(ByVal Arg As Short) As Integer
    End Function

    <DllImport("bq80xrw.dll", CharSet:=CharSet.Ansi, CallingConvention:=CallingConvention.Cdecl)> Public Function ReadSMBusWord(ByVal Command As Short, ByRef WordRead As Short, ByVal tgtAddress As Short) As Integer
    End Function

    'Windows Sleep from kernel32: waits the given number of milliseconds.
    Public Declare Sub Sleep Lib "kernel32" (ByVal dwMilliseconds As Integer)

    ''' <summary>
    ''' Four probe transactions run in a fixed order; each failure only shows a message and the next
    ''' one still runs. Only the MAC call uses SMBTGTADDRESS; the rest use gTargetAddress.
    ''' </summary>
    Friend Sub SMBusTest()

        Dim returnCode As Short
        Dim exitCode As Integer
        Dim i, intValueRead As Integer, numBytesRead As Int16
        Dim outByte(128) As Byte
        Dim wordReturnCode As Integer
        returnCode = 0
        intValueRead = 0
        exitCode = SDKWriteMACReadBlock(commAdp.dataPipeName, 0S, 2S, wordReturnCode, 0S, &H23S, outByte, 128S, numBytesRead, SMBTGTADDRESS)
        If exitCode <> 0 Then
            MsgBox("SDKWriteMACReadBlock failed with error " & TranslateError(exitCode))
        End If
        ' Clears outByte so the block read result is not mixed with bytes left by the MAC read.
        For i = 0 To UBound(outByte)
            outByte(i) = 0
        Next
        returnCode = 0
        exitCode = SDKReadSMBusBlock(commAdp.dataPipeName, &H23S, outByte, numBytesRead, 128S, returnCode, gTargetAddress)
        If exitCode <> 0 Then
            MsgBox("SDKReadSMBusBlock failed with error " & TranslateError(exitCode) & " Use bq9000 FW.")
        End If
        exitCode = SDKWriteSMBusWord(commAdp.dataPipeName, 0S, 0, 1S, returnCode, gTargetAddress)
        If exitCode <> 0 Then
            MsgBox("SDKWriteSMBusWord failed with error " & TranslateError(exitCode) & " Use bq9000 FW.")
        End If
        exitCode = SDKReadSMBusWord(commAdp.dataPipeName, &H8S, intValueRead, returnCode, gTargetAddress)
        If exitCode <> 0 Then
            MsgBox("SDKReadSMBusWord failed with error " & TranslateError(exitCode) & " Use bq9000 FW.")
        End If
    End Sub

    Public Function OpenFirstFreeDevice() As Boolean
        Dim allDevicesFound As Integer
        Dim deviceNames(2000) As Byte
        Dim i As Integer
        Dim retcode As Integer
        GetAllFreeBoards(16, allDevicesFound, deviceNames, 1000) ' Call bq80xrw.DLL function to see if anything is attached
        If allDevicesFound >= 1 Then 'if true there is at least 1 'Unused' EVM attached
            ' Only bytes 0 to 256 are searched for a comma; a list with no comma there goes to
            ' OpenDeviceA as returned.
            i = 0
            Do
                If Convert.ToChar(deviceNames(i)) = "," Then  'multiple names are delimited by a comma
                    deviceNames(i) = 0 'Replace comma deliminator with a null terminator
                    Exit Do
                End If
                i = i + 1
            Loop Until i > 256

            retcode = OpenDeviceA(deviceNames)  'Open the first free EV2x board in the list
            ' True only when OpenDeviceA returns nonzero here.
            If retcode <> 0 Then
                Return True
            End If
        End If

        Return False

    End Function

    '=======================================================================================
    '===============================  Utility Functions ====================================
    '=======================================================================================
    Public Sub PrintArray(ByVal yBytes() As Byte)

        ' Writes all but the last element; zero bytes come out as NUL characters.
        For i As Integer = 0 To yBytes.Length - 2
            Console.Write(Convert.ToChar(yBytes(i)))
        Next i

    End Sub

    Friend Function StringtoByteArray(ByVal inputString As String, ByRef outArray() As Byte) As Integer
        'Converts an input string to a zero terminated byte array of ASCII values
        'Assumes that the outArray byte array has already been dimensioned

        Dim i As Integer
        Try
            For i = 0 To inputString.Length - 1
                outArray(i) = Asc(inputString.Substring(i, 1))
            Next i
        Catch ex As Exception
            MsgBox("Conversion from string to byte array returned error : " & ex.Message)
            Return 1
        End Try
        ' After the loop i equals the string length, so the zero goes right after the string and
        ' outside the Try; outArray needs Length+1 entries or this line throws to the caller.
        outArray(i) = 0
        Return 0
    End Function

    ''' <summary>
    ''' Stops at the first zero byte; each byte maps to the character with the same code, 0 to 255.
    ''' </summary>
    Friend Function CStringByteArraytoString(ByVal yBytes() As Byte) As String

        Dim returnString As String = ""
        Dim i As Integer

        If yBytes Is Nothing Then
            Return ""
        End If

        For i = 0 To yBytes.Length - 1
            If yBytes(i) = 0 Then Exit For
            returnString = returnString & Convert.ToChar(yBytes(i))
        Next

        Return returnString
    End Function

    ''' <summary>
    ''' Hex without padding: {0x0A, 0xFF} gives "A,FF"; numBytes 0 gives "".
    ''' </summary>
    Friend Function ByteArraytoString(ByRef yBytes() As Byte, ByVal numBytes As Integer) As String
        Dim returnString As String = ""
        Dim i As Integer

        For i = 0 To numBytes - 1
            If i = numBytes - 1 Then    'Do not print the last comma
                returnString = returnString & UCase(Convert.ToString(yBytes(i), 16))
            Else
                returnString = returnString & UCase(Convert.ToString(yBytes(i), 16) & ",")
            End If
        Next

        Return returnString
    End Function

    Friend Sub ZeroMemory(ByRef yBytes() As Byte)
        Dim i As Integer
        Try
            For i = 0 To yBytes.Length - 1
                yBytes(i) = 0
            Next i
        Catch Ex As Exception
            MsgBox("Exception " + Ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Returns the GetAllFreeBoards error code as is, 1 when no adapter is free or setup fails, and
    ''' 0 on success.
    ''' </summary>
    Friend Function OpenAdapter() As Integer
        Dim exitcode As Integer
        Dim numDevicesFound As Integer
        Dim maxDevices As Integer = 8
        ' This local array hides the module's public devName string, which this function leaves
        ' unchanged.
        Dim devName(1024) As Byte
        Dim deviceNames(2048) As Byte

        exitcode = GetAllFreeBoards(maxDevices, numDevicesFound, deviceNames, 2048)
        If exitcode <> 0 Then 'An error occurred with GetAllFreeBoards function
            Return exitcode
        End If

        If numDevicesFound = 0 Then 'No devices found
            MessageBox.Show("A free EV2300 or EV2400 communication adapter connected to this computer is not available.  All adapters are either in use by other applications or none are connected to a USB port on this computer. Please connect an adapter or close an existing application to free one for use. " & ControlChars.CrLf & ControlChars.CrLf & "See the help menu for information on obtaining and using an EV2400.  Please restart this application after a free adapter is available.", "Communication adapter not found.", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            OpenAdapter = 1234
            ' A zero first byte makes IsDataChannelValid false, so every later read or write
            ' returns 1236 without calling the DLL.
            commAdp.dataPipeName(0) = 0 'Just to insure that the communications channels are closed on startup.
            commAdp.cmdPipe(0) = 0
            Return 1
        End If
        exitcode = SetupAppwithFirstFreeAdapter(commAdp.cmdPipe, commAdp.dataPipeName, commAdp.priorityPipeName, devName, "commmgr", 500, 1)
        'SetupAppWithFirstFreeAdapter() will open all pipes and associate devices with those pipes.
        If exitcode <> 0 Then 'Now what did we find?  
            OpenAdapter = exitcode
            commAdp.dataPipeName(0) = 0 'Just to insure that the communications channels are closed on startup.
            commAdp.cmdPipe(0) = 0
            Return 1
        Else
            commAdp.dataPipeStringName = CStringByteArraytoString(commAdp.cmdPipe)
            Return 0

        End If

    End Function

    Friend Function ReadAllRegisters() As Integer
        Dim returnCode As Integer
        Dim byteIndex As Integer
        Dim regValues(256) As Byte
        Dim simpleBytes(128) As Byte
        Dim data As Integer
        Dim register As Int16
        Dim numregtoRead As Short = 10
        Dim regStringValue As String

        Try

            ' One byte per rwRegisters entry is read from address 0, and regValues(register) is
            ' taken by position, so rwRegisters must list consecutive addresses from 0 in order.
            numregtoRead = UBound(GlobalConstants.rwRegisters) + 1

            returnCode = ReadI2CBlock(GlobalConstants.commAdp.dataPipeName, 0, regValues, numregtoRead, gTargetAddress)
            UpdateCommMessage(returnCode)

            If returnCode <> 0 Then
                For register = 0 To UBound(GlobalConstants.rwRegisters)
                    GlobalConstants.rwRegisters(register).regValueInvalid = True
                    GlobalConstants.rwRegisters(register).textBoxObject.Text = ""
                Next
            Else
                For register = 0 To UBound(GlobalConstants.rwRegisters)
                    GlobalConstants.rwRegisters(register).textBoxObject.BackColor = Color.White
                    ' Only displayActive entries take the new value; the others keep their old
                    ' regValue and text, though every box is set white.
                    If (GlobalConstants.rwRegisters(register).displayActive) Then
                        GlobalConstants.rwRegisters(register).regValueInvalid = False
                        data = regValues(register) And 255
                        'Normally we do not want to display 7 bits from read to write registers.
                        GlobalConstants.rwRegisters(register).regValue = data
                        GlobalConstants.rwRegisters(register).textBoxObject.Text = Hex(data)
                        MainForm.UpdateOnerwRegister(register, GlobalConstants.rwRegisters(register).regValue)


                    End If
                Next
            End If

            ZeroMemory(regValues)
            ' 30 bytes from 0x0C are 15 two-byte readings, so gmaxCellCount must be 15 or less;
            ' rows 0 to gmaxCellCount-1 of the grid hold them.
            numregtoRead = 30
            returnCode = ReadI2CBlock(GlobalConstants.commAdp.dataPipeName, &HCS, regValues, numregtoRead, gTargetAddress)

            'Update the display on MainForm for all readonly voltage values = cell voltages
            If returnCode <> 0 Then
                For register = 0 To gmaxCellCount - 1
                    GlobalConstants.roRegisters(register).regValueInactive = True
                    MainForm.DataGridView1.Rows(register).Cells(1).Value = ""
                Next
            Else
                byteIndex = 0
                'NOTE!  the data in these read buffers is reversed relative to what the commands specify.  If I read the ADC command word it returns the LSB 256 followed by the MSB
                For register = 0 To gmaxCellCount - 1
                    ' The high byte comes first here: bytes 0x1F, 0x40 give 0x1F40 = 8000.
                    data = regValues(byteIndex * 2) * 256 + regValues(byteIndex * 2 + 1)
                    GlobalConstants.roRegisters(register).regValue = data
                    GlobalConstants.roRegisters(register).regValueInactive = False
                    If (MainForm.chkRawstackValues.Checked) Then
                        regStringValue = data.ToString("X4")

                        MainForm.DataGridView1.Rows(register).Cells(1).Value = "0x" & regStringValue
                    Else
                        MainForm.DataGridView1.Rows(register).Cells(1).Value = ConvertMeasurement(data, GlobalConstants.roRegisters(register).regDataType)
                    End If
                    byteIndex = byteIndex + 1
                Next
            End If

            ' 10 bytes from 0x2A are five readings shown in rows gmaxCellCount to gmaxCellCount+4,
            ' so roRegisters and the grid need gmaxCellCount+5 rows.
            numregtoRead = 10
            'Next read all the other readonly registers through &H2C
            returnCode = ReadI2CBlock(GlobalConstants.commAdp.dataPipeName, &H2AS, simpleBytes, numregtoRead, gTargetAddress)
            UpdateCommMessage(returnCode)

            'return them in simpleBytes
            'Update the display on MainForm for all readonly values = non-cell readonly Registers

            If returnCode <> 0 Then
                For register = GlobalConstants.gmaxCellCount To GlobalConstants.gmaxCellCount + 4
                    GlobalConstants.roRegisters(register).regValueInactive = True
                    MainForm.DataGridView1.Rows(register).Cells(1).Value = ""
                Next
                ' Only this last block returns its error; failures in the first two blocks clear
                ' their displays and reading continues.
                Return returnCode
            Else
                byteIndex = 0
                For register = GlobalConstants.gmaxCellCount To GlobalConstants.gmaxCellCount + 4
                    data = simpleBytes(byteIndex * 2) * 256 + simpleBytes(byteIndex * 2 + 1)
                    If register <> 0 Then
                        If GlobalConstants.roRegisters(register).regDataType = "V" Or GlobalConstants.roRegisters(register).regDataType = "T" Then
                        ElseIf GlobalConstants.roRegisters(register).regDataType = "I" Then
                        End If
                    End If
                    GlobalConstants.roRegisters(register).regValue = data
                    GlobalConstants.roRegisters(register).regValueInactive = False
                    If (MainForm.chkRawstackValues.Checked) Then
                        regStringValue = data.ToString("X4")
                        MainForm.DataGridView1.Rows(register).Cells(1).Value = "0x" & regStringValue
                    Else
                        MainForm.DataGridView1.Rows(register).Cells(1).Value = ConvertMeasurement(data, GlobalConstants.roRegisters(register).regDataType)
                    End If
                    byteIndex = byteIndex + 1
                Next
            End If
        Catch ex As Exception
            MsgBox("Error during read of all registers. Error was : " & ex.Message)
            Return 1
        End Try

        Return 0

    End Function

    '=======================================================================================
    '============================= 769X0 Control Functions =================================
    '=======================================================================================
    Friend Function ChangeRegister(ByVal dataPipeName() As Byte, ByVal registerIndex As Int16, ByVal data As Byte, ByVal mask As Byte) As Integer
        'Read Xdata from a Read/Write register indexed by regSTarte number
        'Change the desired bits in xData indicates by setting the Xmask bits high
        'write the update value to the Xdata register.  If all bytes were fine return 0
        'if not set an error and return !=0
        Dim exitCode As Integer
        Dim Xdata As Byte
        Dim regtoWrite As Short
        Dim setVal As Short = 0

        exitCode = 0 'assume all func

        ' A missing pipe array returns 0 with nothing read or written, so a 0 result alone does
        ' not prove a write happened.
        If dataPipeName Is Nothing Then
            Return 0 'not a "real" error but not doing much of anything either
        End If

        ' registerIndex is a position in rwRegisters, not a chip address; the address comes from
        ' regAddress. The box goes white first so an earlier red mismatch mark is cleared before
        ' the new attempt.
        regtoWrite = GlobalConstants.rwRegisters(registerIndex).regAddress ' just temp
        GlobalConstants.rwRegisters(registerIndex).textBoxObject.BackColor = Color.White
        GlobalConstants.rwRegisters(registerIndex).textBoxObject.Refresh()
        'First Read the Register value
        exitCode = ReadI2CByte(dataPipeName, regtoWrite, Xdata, gTargetAddress)

        If exitCode <> 0 Then
            Return exitCode
        End If
        GlobalConstants.rwRegisters(registerIndex).regValue = Xdata
        GlobalConstants.rwRegisters(registerIndex).regValueInvalid = False
        ' Example: reading 0xA0 with mask 0x0F and data 0x05 gives 0xA0 And 0xF0 = 0xA0 and 0x05
        ' And 0x0F = 0x05, so 0xA5 is written. The two parts never share a bit, so the later +
        ' acts as Or and the sum stays at most 255.
        Xdata = Xdata And (Not mask)  'Zero the bits in the read value that will be changed by the new data byte
        setVal = data And mask        'Zero the bits in the changed data byte that we don't want to use
        data = Xdata + setVal         'Now join the two words...NOTE this uses '+' since my setVal may not be correct.
        'For Merge Byte this will just OR(+) into the register.  For clear Byte a data byte with a 0 for
        'the bits that need to be cleared.

        'Calculate the new register value and write it
        exitCode = WriteI2CByte(dataPipeName, regtoWrite, data, gTargetAddress)

        If exitCode <> 0 Then
            Return exitCode
        End If
        ' 20 ms pause between the write and the optional read-back.
        Sleep(20)
        If (MainForm.VerifyWritesToolStripMenuItem.Checked = True) Then
            exitCode = ReadI2CByte(dataPipeName, regtoWrite, Xdata, gTargetAddress)
            If exitCode <> 0 Then
                Return exitCode
            End If
            ' A read-back mismatch only turns the box red; the function still returns 0, so
            ' callers cannot detect it from the return code.
            If Xdata <> data Then
                GlobalConstants.rwRegisters(registerIndex).textBoxObject.BackColor = Color.Red
            End If
            GlobalConstants.rwRegisters(registerIndex).regValue = Xdata
            GlobalConstants.rwRegisters(registerIndex).regValueInvalid = False
            MainForm.UpdateOnerwRegister(registerIndex, Xdata)
        End If
        Return 0
    End Function

    ''' <summary>
    ''' Scales a raw reading to text using gVoltageGain and gvoltageOffset, which GetADCGainOffset
    ''' or SetADCDefault must have set first. Type letters with no conversion here return "".
    ''' </summary>
    Friend Function ConvertMeasurement(ByVal rawReading As Integer, ByVal DataType As Char) As String
        Dim newReading As Double = 0.0
        Dim newValue As String = ""
        Dim numScell As Integer
        Dim workingValue As Integer
        Dim cell As Integer
        Dim stackRead As Integer
        numScell = 0
        Try

            Select Case DataType
                Case "V"c 'Voltage Reading
                    ' Raw values 0 and 1 show 0.000 rather than the offset alone. Example with
                    ' gain 0.00038 and offset 0.048: raw 10000 gives 3.848.
                    If rawReading >= 2 Then
                        newReading = (rawReading * gVoltageGain) + gvoltageOffset
                    Else
                        newReading = 0.0
                    End If
                    newValue = newReading.ToString("F3")

                Case "B"c ' battery voltage
                    'Need to take into account the number of cells and add in the cell offset
                    For cell = 0 To gmaxCellCount - 1
                        ' Counts cells whose last stored raw reading is above 1304, over
                        ' roRegisters(0) to (14), so roRegisters needs at least 15 entries.
                        ' ReadAllRegisters stores the cell block before the following block, so a
                        ' reading there sees this pass's cell values.
                        If GlobalConstants.roRegisters(cell).regValue > 1304 Then 'Need reg index not number here.
                            numScell = numScell + 1
                        End If
                    Next cell
                    ' Example: raw 10000 becomes 40000 × 0.00038 = 15.2, plus 4 counted cells ×
                    ' 0.048, giving 15.392.
                    stackRead = rawReading * 4
                    newReading = (stackRead * gVoltageGain) + (numScell * gvoltageOffset)
                    newValue = newReading.ToString("F3")

                Case "T"c ' temperature
                    ' Example: raw 5000 gives 1.910.
                    newReading = rawReading * 0.000382
                    newValue = newReading.ToString("F3")

                Case "I"c ' current
                    workingValue = rawReading
                    ' The raw value is signed 16-bit: 0x8000 becomes -32768 and shows -0.27650;
                    ' 0x4000 becomes 16384 and shows 0.13825.
                    workingValue = Convert16bittoDecimal(workingValue)
                    newReading = workingValue * 0.2765 / 32768
                    newValue = newReading.ToString("F5")
                Case "C"c ' As yet a defined data type.
                Case "D"c

                Case "E"c

                Case "F"c

                Case "G"c

                Case "H"c

                Case "J"c To "R"c

                Case "S"c

                Case "U"c

            End Select

        Catch ex As Exception
            MsgBox("Error converting raw cal value to a number. Error message was " & ex.Message)
            Return ""
        End Try
        Return newValue
    End Function

    ''' <summary>
    ''' Examples: &amp;HFF gives -1, &amp;H80 gives -128, &amp;H7F gives 127.
    ''' </summary>
    Public Function Convert8bittoDecimal(ByVal value As Byte) As SByte
        Dim x As Integer = value And 255
        Dim y As Integer
        Dim z As String
        If (x And 128) = 128 Then
            x = value And 127
            y = Not (x) And 127
            y = y + 1
            z = y
            z = "-" & z
            Convert8bittoDecimal = z
        Else
            Convert8bittoDecimal = x
        End If
    End Function
    ''' <summary>
    ''' Bit 14 is the sign and bit 15 is dropped: &amp;H4000 gives -16384, &amp;H7FFF gives -1,
    ''' &amp;HBFFF gives 16383.
    ''' </summary>
    Public Function Convert15bittoDecimal(ByVal value As Integer) As Integer
        Dim x As Integer = value And &H7FFF
        Dim y As Integer
        Dim z As String
        If (x And &H4000) = &H4000 Then
            x = value And &H3FFF
            y = Not (x) And &H3FFF
            y = y + 1
            z = y
            z = "-" & z
            Convert15bittoDecimal = z
        Else
            Convert15bittoDecimal = x
        End If
    End Function

    ''' <summary>
    ''' Only bit 15 is tested, so value must be within 0 to 0xFFFF. &amp;HFFFF gives x = &amp;H7FFF,
    ''' y = 0 + 1, result -1; &amp;H8000 gives -32768. The result is built as a string and converted
    ''' back to Integer.
    ''' </summary>
    Public Function Convert16bittoDecimal(ByVal value As Integer) As Integer
        'Gets me a 2's compliment negative number from an unsigned
        Dim x, y As Integer
        Dim z As String
        If (value And &H8000) = &H8000 Then
            x = value And &H7FFF
            y = Not (x) And &H7FFF
            y = y + 1
            z = y
            z = "-" & z
            Convert16bittoDecimal = z
        Else
            Convert16bittoDecimal = value
        End If
    End Function
    '=======================================================================================
    '============================= EEProm R/W Functions ====================================
    '=======================================================================================
    Friend Function ReadandUpdateEEPromRegisters() As Integer
        Dim regValues(128) As Byte
        Dim exitCode As Integer
        Dim regIndex As Integer

        Try
            ' 11 bytes from eeRegisters(0).regAddress map by position to eeRegisters(0) to (10),
            ' so those entries must be at consecutive addresses. A failed read returns its error
            ' code and an exception returns 1.
            exitCode = ReadI2CBlock(GlobalConstants.commAdp.dataPipeName, GlobalConstants.eeRegisters(0).regAddress, regValues, 11, gTargetAddress)
            UpdateCommMessage(exitCode)
            If exitCode <> 0 Then
                For regIndex = 0 To eeRWregMax
                    GlobalConstants.eeRegisters(regIndex).regValueInvalid = True
                    GlobalConstants.eeRegisters(regIndex).textBoxObject.Text = ""
                    UpdateEEPromDisplayBits(regIndex)
                Next
                Return exitCode
            Else
                For regIndex = 0 To eeRWregMax
                    GlobalConstants.eeRegisters(regIndex).regValue = regValues(regIndex)
                    GlobalConstants.eeRegisters(regIndex).textBoxObject.Text = regValues(regIndex).ToString("X2")
                    UpdateEEPromDisplayBits(regIndex)
                Next
            End If

        Catch ex As Exception
            MsgBox("Error reading EEProm registers. Error message is : " & ex.Message)
            Return 1
        End Try


        Return 0

    End Function

    ''' <summary>
    ''' Label index equals bit number, with 0 the least significant bit.
    ''' </summary>
    Friend Sub UpdateEEPromDisplayBits(ByVal regIndex As Integer)
        Dim bitIndex As Integer
        Dim LabelBox As Label
        Dim regValue As Byte

        regValue = GlobalConstants.eeRegisters(regIndex).regValue And 255

        For bitIndex = 0 To 7
            LabelBox = GlobalConstants.eeRegisters(regIndex).lblControls(bitIndex)
            If (LabelBox.Text = "RSVD") Then
                LabelBox.BackColor = Color.AntiqueWhite
            Else
                If (((regValue >> (bitIndex And 7)) And 1) = 1) Then
                    LabelBox.BackColor = GlobalConstants.BITHIGHCOLOR
                Else
                    LabelBox.BackColor = GlobalConstants.BITLOWCOLOR
                End If
            End If

            ' An invalid value overrides every label, RSVD included, so no stale bit stays lit
            ' after a failed read.
            If GlobalConstants.eeRegisters(regIndex).regValueInvalid Then
                LabelBox.BackColor = GlobalConstants.BITLOWCOLOR
            End If

        Next bitIndex

    End Sub

    ''' <summary>
    ''' Reads numBytestoRead register bytes starting at address into yBytes and returns 0 or an
    ''' error code; 1236 means the data pipe is not open. The DLL is always told the buffer holds
    ''' 128 bytes, so callers pass arrays at least that large. In CRC mode yBytes is replaced by the
    ''' new array from StripCRCBytes, which is why it is ByRef; any other reference to the old array
    ''' will not see the data.
    ''' </summary>
    Friend Function ReadI2CBlock(ByVal dataPipeName() As Byte, ByVal address As Short, ByRef yBytes() As Byte, ByVal numBytestoRead As Short, ByVal tgtAddress As Short) As Integer
        Dim exitCode As Integer
        Dim numBytes As Short = 0
        Dim crcBytes(128) As Byte
        Dim i As Integer
        Dim numExtraBytes As Short = 0

        'Read the byte at the specified address. word contains value if return is 0.
        If Not IsDataChannelValid(dataPipeName) Then
            UpdateCommMessage(1236)
            Return 1236
        End If

        If Not gCRCEnabled Then
            ' A failed transfer is retried once after a 50 ms pause (30 ms in the CRC path); a
            ' second failure is reported and returned.
            exitCode = SDKI2CReadBlock(dataPipeName, address, yBytes, numBytestoRead, 128, tgtAddress)
            If exitCode <> 0 Then
                Sleep(50)
                exitCode = SDKI2CReadBlock(dataPipeName, address, yBytes, numBytestoRead, 128, tgtAddress)  'Try it once more
            End If
            If exitCode <> 0 Then
                UpdateCommMessage(exitCode)
                Return exitCode
            End If
        Else 'CRC Dection mode enabled, Data has to be read back as 2 byte blocks with a CRC check byte
            ' Each data byte arrives followed by its CRC byte, so the wire count doubles: 10
            ' registers become 20 bytes. At most 32 wire bytes (16 data bytes) go in the first
            ' transfer and the rest come in a second one.
            numBytestoRead = numBytestoRead * 2
            If numBytestoRead > 32 Then ' my local Crc array is set for a max of 16 data 1/2 CRC byte pairs
                numBytes = 32
                numExtraBytes = numBytestoRead - 32
            Else
                numBytes = numBytestoRead
                numExtraBytes = 0
            End If


            exitCode = SDKI2CReadBlock(dataPipeName, address, yBytes, numBytes, 128, tgtAddress)
            If exitCode <> 0 Then
                Sleep(30)
                exitCode = SDKI2CReadBlock(dataPipeName, address, yBytes, numBytes, 128, tgtAddress) 'Try it once more
            End If
            If exitCode <> 0 Then
                UpdateCommMessage(exitCode)
                Return exitCode
            End If
            'Check the CRC.  returns 0 if good otherwise error
            exitCode = CheckCRC(address, 1, yBytes, numBytes, tgtAddress)
            If exitCode <> 0 Then
                UpdateCommMessage(exitCode)
                Return exitCode
            End If
            yBytes = StripCRCBytes(yBytes, numBytes) 'Strip off the CRC bytes so the user does not see them.
            'If we want to read more than 32 bytes then we need to adjust the starting address by 16 to prevent overwriting the previous
            ' 16 data bytes.
            If numExtraBytes > 0 Then
                numBytes = numExtraBytes
                ' The first transfer covered 16 register addresses, so the second starts 16 on.
                ' Example: 20 registers need 40 wire bytes, read as 32 from address and 8 from
                ' address+16.
                exitCode = SDKI2CReadBlock(dataPipeName, address + 16S, crcBytes, numExtraBytes, 128, tgtAddress)
                If exitCode <> 0 Then
                    Sleep(30)
                    exitCode = SDKI2CReadBlock(dataPipeName, address + 16S, crcBytes, numExtraBytes, 128, tgtAddress) 'Try it once more
                End If
                If exitCode <> 0 Then
                    UpdateCommMessage(exitCode)
                    Return exitCode
                End If
                'Check the CRC.  returns 0 if good otherwise error
                exitCode = CheckCRC(address + 16S, 1, crcBytes, numExtraBytes, tgtAddress)
                If exitCode <> 0 Then
                    UpdateCommMessage(exitCode)
                    Return exitCode
                End If
                crcBytes = StripCRCBytes(crcBytes, numExtraBytes) 'Strip off the CRC bytes so the user does not see them.

                'Now slam this data into the ReadI2CBlock...
                For i = 0 To (numExtraBytes \ 2 - 1) ' loop through the data pairs (16bit records) in the second array
                    ' Data from the second transfer lands after the 16 bytes of the first; with 8
                    ' extra wire bytes this fills yBytes(16) to yBytes(19).
                    yBytes(16 + i) = crcBytes(i)   'and place them after the first 32 bytes in the original array
                Next i
            End If
            UpdateCommMessage(exitCode)
        End If
        'If we got here then read was all fine
        ReadI2CBlock = 0
    End Function

    Friend Function WriteI2CBlock(ByVal dataPipeName() As Byte, ByVal address As Short, ByRef yBytes() As Byte, ByVal numBytestoWrite As Short, ByVal tgtAddress As Short) As Integer
        Dim i As Integer
        Dim exitCode As Integer
        Dim bytetoSend(256) As Byte
        Dim byteCounter As Integer
        Dim msgCRCBytes(256) As Byte
        If Not IsDataChannelValid(dataPipeName) Then
            WriteI2CBlock = 1236
            Exit Function
        End If

        ' Checked before anything is sent. At the limit, 96 data bytes become 192 wire bytes,
        ' which fits the 257-byte bytetoSend.
        If (numBytestoWrite < 1 Or numBytestoWrite > 96) Then
            WriteI2CBlock = 2203 'out of bounds error
            Exit Function
        End If

        ' In CRC mode every data byte is followed by its CRC, so numBytestoWrite*2 bytes are sent.
        ' The first CRC covers the target address with no direction bit added, the register
        ' address and the first data byte; each later CRC covers only its own data byte.
        If Not gCRCEnabled Then
            exitCode = SDKI2CWriteBlock(dataPipeName, address, yBytes, numBytestoWrite, 0S, tgtAddress)
            UpdateCommMessage(exitCode)
        Else
            'Calculate the CRC check sum for 1st byte
            msgCRCBytes(0) = tgtAddress  'Target Address
            msgCRCBytes(1) = address
            msgCRCBytes(2) = yBytes(0)     'Data byte to be written
            bytetoSend(0) = yBytes(0)
            bytetoSend(1) = ComputeCRC(msgCRCBytes, 3)  'CRC sum
            byteCounter = 2
            'Calculate and add check sum for the remaining bytes which includes the address 
            For i = 1 To numBytestoWrite - 1
                'Add Data byte 
                bytetoSend(byteCounter) = yBytes(i)
                'Calculate the check sum bytes for each byte
                msgCRCBytes(0) = yBytes(i)
                ' Only msgCRCBytes(0) is rewritten each pass, so ComputeCRC sees just the current
                ' data byte.
                bytetoSend(byteCounter + 1) = ComputeCRC(msgCRCBytes, 1)
                byteCounter = byteCounter + 2
            Next i

            exitCode = SDKI2CWriteBlock(dataPipeName, address, bytetoSend, numBytestoWrite * 2S, 0S, tgtAddress)
            UpdateCommMessage(exitCode)
        End If
        WriteI2CBlock = exitCode
    End Function

    ''' <summary>
    ''' In CRC mode two bytes, data then CRC, are read and checked before dataRead is set; there is
    ''' no retry here, unlike ReadI2CBlock. dataRead is left unchanged on any failure.
    ''' </summary>
    Public Function ReadI2CByte(ByVal dataPipeName() As Byte, ByVal address As Short, ByRef dataRead As Byte, ByVal tgtAddress As Short) As Integer
        Dim exitCode As Integer
        Dim numBytes As Short
        Dim yBytes(128) As Byte
        numBytes = 1

        'Read the byte at the specified address. Byte contains value if return is 0.
        If IsDataChannelValid(dataPipeName) Then
            If Not gCRCEnabled Then
                exitCode = SDKI2CReadBlock(dataPipeName, address, yBytes, numBytes, 128, tgtAddress)
            Else
                numBytes = 2
                exitCode = SDKI2CReadBlock(dataPipeName, address, yBytes, numBytes, 128, tgtAddress)

                If exitCode = 0 Then
                    exitCode = CheckCRC(address, 1, yBytes, numBytes, tgtAddress)
                End If
            End If

            If exitCode <> 0 Then
                UpdateCommMessage(exitCode)
                Return exitCode
            Else
                dataRead = yBytes(0)
            End If
        Else
            UpdateCommMessage(1236)
            'Comm channels are not open..return an error
            Return 1236
        End If

        'If 0 is returned then we succeeded otherwises this GUI should throw an error.
        Return 0
    End Function

    ''' <summary>
    ''' Goes through WriteI2CBlock, so the CRC framing and the 1 to 96 byte check apply.
    ''' </summary>
    Public Function WriteI2CByte(ByVal dataPipeName() As Byte, ByVal address As Short, ByRef bytetoWrite As Byte, ByVal tgtAddress As Short) As Integer
        Dim exitCode As Integer
        Dim bytetoSend(256) As Byte
        If Not IsDataChannelValid(dataPipeName) Then
            UpdateCommMessage(1236)
            WriteI2CByte = 1236 ' You are not connected value
            Exit Function
        End If
        bytetoSend(0) = bytetoWrite
        exitCode = WriteI2CBlock(dataPipeName, address, bytetoSend, 1, tgtAddress)
        WriteI2CByte = exitCode
    End Function

    ''' <summary>
    ''' Only the first byte is tested, and a Nothing array throws here, so callers that may hold
    ''' Nothing check it first, as ChangeRegister does.
    ''' </summary>
    Public Function IsDataChannelValid(ByVal dataPipeName() As Byte) As Boolean
        If dataPipeName(0) = 0 Then
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Returns one CRLF-terminated line; other I2CCmd values give only the timestamp plus any error
    ''' text.
    ''' </summary>
    Friend Function LogByteTransaction(ByVal i2cType As GlobalConstants.I2CCmd, ByVal cmd As Integer, ByVal dataWritereadbyte As Integer, ByVal returnCode As Integer) As String
        Dim line As String
        Dim logEntry As String = "(" & TimeStamp() & ")  "
        Dim ErrString As String
        Dim targetAddress As Integer


        ' / is floating division rounded back to Integer: gTargetAddress 0x10 logs as 08.
        targetAddress = gTargetAddress / 2
        If i2cType = GlobalConstants.I2CCmd.readByte Then
            line = String.Format("Tgt:{0:X2}  ReadByte  Add:0x{1:X2}  ReadData:0x{2:X2}", targetAddress, cmd, dataWritereadbyte)
            logEntry = logEntry & vbTab & line
        ElseIf i2cType = GlobalConstants.I2CCmd.writeByte Then
            line = String.Format("Tgt:{0:X2}  WriteByte  Add:0x{1:X2}  WriteData:0x{2:X2}", targetAddress, cmd, dataWritereadbyte)
            logEntry = logEntry & vbTab & line
        End If

        If returnCode <> 0 Then
            ErrString = TranslateError(returnCode)
            logEntry = logEntry & ",  " & ErrString
        End If

        logEntry = logEntry & vbCrLf

        Return logEntry
    End Function


    ''' <summary>
    ''' 24-hour time with milliseconds, e.g. 09:05:03:007.
    ''' </summary>
    Private Function TimeStamp() As String
        Dim now As DateTime = DateTime.Now
        Dim ts As String
        ts = String.Format("{0,2:D2}:{1,2:D2}:{2,2:D2}:{3,3:D3}", now.Hour, now.Minute, now.Second, now.Millisecond)
        Return ts
    End Function

    Friend Function GetADCGainOffset(ByVal dataPipeName() As Byte, ByVal tgtAddress As Short) As Integer
        'This function reads the ADCGain and ADCOffset register values from the 769x0
        'Arguments are the data pipe name and the target address.
        'Returns the error code
        Dim exitCode As Integer
        Dim ADCGainByte As Byte
        Dim ADCGain As Integer
        Dim ADCOffsetByte As Byte
        Dim ADCOffset As SByte
        exitCode = 0

        exitCode = ReadI2CByte(dataPipeName, &H50S, ADCOffsetByte, tgtAddress)

        If exitCode <> 0 Then
            ' Any failed read falls back to defaults, so the two conversion globals are never left
            ' with values from a partly finished read.
            SetADCDefault()
            Return exitCode
        End If

        ' << binds tighter than And, so bits 3:2 of byte 0x50 move to bits 4:3, worth 0, 8, 16 or
        ' 24.
        ADCGainByte = ADCOffsetByte << 1 And &H18S
        exitCode = ReadI2CByte(dataPipeName, &H59S, ADCOffsetByte, tgtAddress)
        If exitCode <> 0 Then
            SetADCDefault()
            Return exitCode
        End If

        ' Bits 7:5 of byte 0x59 give 0 to 7, so ADCGain ranges from 365 to 396. Example: 0x50 =
        ' 0x0C and 0x59 = 0xA0 give 24 + 5, gain 394, gVoltageGain 0.000394.
        ADCOffsetByte = CType((ADCOffsetByte >> 5) And 7, Byte)

        ADCGain = 365 + ADCGainByte + ADCOffsetByte

        exitCode = ReadI2CByte(dataPipeName, &H51S, ADCOffsetByte, tgtAddress)

        If exitCode <> 0 Then
            SetADCDefault()
            Return exitCode
        End If
        ' Byte 0x51 is signed: 0xFE gives -2, so gvoltageOffset becomes -0.002.
        ADCOffset = Convert8bittoDecimal(ADCOffsetByte)

        'Update GUI textboxes
        MainForm.mTxtADCGain.Text = ADCGain
        MainForm.txtADCOffset.Text = ADCOffset

        'Set config Global Constants for voltage conversion
        gVoltageGain = ADCGain * 0.000001
        gvoltageOffset = ADCOffset * 0.001
        Return exitCode
    End Function

    ''' <summary>
    ''' Defaults give gVoltageGain 0.000377 and gvoltageOffset 0.048; the boxes show the same
    ''' numbers the conversion uses.
    ''' </summary>
    Private Sub SetADCDefault()
        Dim ADCGainA As Integer = 365 + 12
        Dim ADCOffset As Integer = 48
        'Update GUI textboxes
        MainForm.mTxtADCGain.Text = ADCGainA
        MainForm.txtADCOffset.Text = ADCOffset

        'Set config Global Constants for voltage conversion
        gVoltageGain = ADCGainA * 0.000001
        gvoltageOffset = ADCOffset * 0.001
    End Sub

    '==========================================================================================
    '============================== 769X0 CRC Related functions ===============================
    '==========================================================================================
    Friend Function ComputeCRC(ByVal myData() As Byte, ByVal dataLength As Integer) As Byte
        'Set variables for CRC processing
        Dim m As Integer
        Dim CRCthis As Byte = 0
        Dim tableIndex As Byte
        ' One table lookup per byte, starting from 0 with no final XOR; dataLength 0 returns 0.
        ' Only the first dataLength bytes are used, so a larger scratch array can be reused.
        For m = 0 To dataLength - 1
            tableIndex = myData(m) Xor CRCthis          'XOR the data word against the last iteration of the CRCthis value
            CRCthis = CRC256Lookup(tableIndex)          'Set the CRCthis calculation to the return value for the updated tableIndex
        Next
        Return CRCthis
    End Function

    ''' <summary>
    ''' Data is laid out as data, CRC pairs. Only the first pair's CRC is seeded with the target
    ''' byte; later CRCs cover the data byte alone. The register address is not part of the read
    ''' CRC, unlike the write path, where it is.
    ''' </summary>
    Friend Function CheckCRC(ByVal startAddress As Short, ByVal direction As Short, ByVal data() As Byte, ByVal dataLength As Integer, ByVal targetAddress As Short) As Integer  'returns 0 if CRC valid, otherwise an error code
        'CheckCRC(Start Address, Oriation, array of bytes (target, address, data,...), length of the byte array, target device address)
        'Direction can be either 1 = Read or 0 = Write
        Dim crcMsg(256) As Byte
        Dim crcByte As Byte
        Dim addtoCRC As Byte

        If direction < 0 Or direction > 1 Then
            'Error in argument
            CheckCRC = 2200
            Exit Function
        End If
        'Check the CRC of the first byte. 
        addtoCRC = (targetAddress + direction) And &HFFS
        ' A read adds direction 1 to the target byte, so gTargetAddress is kept in its 8-bit write
        ' form: 0x10 becomes 0x11 here. The And keeps the sum in Byte range.
        crcMsg(0) = addtoCRC       '0001 0111 (W) or 0001 1111 (R)
        crcMsg(1) = data(0)
        crcByte = ComputeCRC(crcMsg, 2)

        If crcByte <> data(1) Then
            CheckCRC = 2201
            Exit Function
        End If
        'Check the CRC of all the following bytes which will include the address of each data byte. 
        'ie For a block read, the target address will be overwritten by each data value + address 
        If dataLength > 2 Then
            For i As Integer = 2 To dataLength - 2 Step 2
                crcMsg(0) = data(i)
                crcByte = ComputeCRC(crcMsg, 1)
                If data(i + 1) <> crcByte Then
                    CheckCRC = 2202
                    Exit Function
                End If
            Next
        End If
        CheckCRC = 0
    End Function

    ''' <summary>
    ''' Returns a new 257-byte array of the even-index bytes: {0x12, c, 0x34, c} becomes {0x12,
    ''' 0x34, ...}. Indexes up to 2*length are read, so the source needs 2*length+1 entries.
    ''' </summary>
    Friend Function StripCRCBytes(ByVal crcDataBlock() As Byte, ByVal length As Integer) As Byte()
        Dim msgDataBlock(256) As Byte
        Dim i As Integer

        For i = 0 To length
            msgDataBlock(i) = crcDataBlock(i * 2)
        Next
        Return msgDataBlock
    End Function

    ''' <summary>
    ''' Bit 7 of byte 0x50 sets gCRCEnabled. The probe read itself runs in whatever mode gCRCEnabled
    ''' already holds; if it fails, the flag and label stay as they were.
    ''' </summary>
    Friend Sub DetectCRCMode(ByVal dataPipeName() As Byte)
        Dim exitCode As Integer
        Dim regValue As Byte
        If Not IsDataChannelValid(dataPipeName) Then
            Exit Sub
        End If
        exitCode = ReadI2CByte(dataPipeName, &H50S, regValue, gTargetAddress)
        If exitCode = 0 Then
            If ((regValue And &H80S) = &H80S) Then
                gCRCEnabled = True
                MainForm.lblCRCMode.Text = "Connected 769X0 has CRC Mode Enabled"
            Else
                gCRCEnabled = False
                MainForm.lblCRCMode.Text = "Connected 769X0 has CRC Mode Disabled"
            End If
        End If
    End Sub
End Module
