' Converts between hex text, bytes, 16-bit words and 32-bit values, and saves and restores
' register values as INI-style text files. The byte and word helpers chain together: BytesToLong
' builds two signed words with BytesToWord and joins them with WordsToLong, while LongToWords and
' WordToBytes split values the other way. The file writers emit one "name = XX" line per register
' from the shared rwRegisters and eeRegisters arrays under a section header. The loaders read
' those same section names back key by key with GetPrivateProfileString, check each value with
' HexValidate, and push accepted values to the main form's display.
Option Explicit On

Imports Microsoft.VisualBasic
Imports System.IO

Module modUtils

    'Returns true if string is a valid hex value
    Public Function IsCharHexType(ByVal sValue As String) As Boolean
        Dim nASCIICode As Integer

        'No Hex values below 48(0)
        sValue = StrConv(sValue, VbStrConv.Uppercase)
        ' Asc looks only at the first character, so longer strings are judged by that character
        ' alone, and an empty string makes Asc throw instead of returning False.
        nASCIICode = Asc(sValue)

        ' The accepted codes are 48-57 (0-9) and 65-70 (A-F), and lowercase a-f passes because of
        ' the uppercasing above; for example "g" becomes "G" (71) and is rejected.
        If nASCIICode < 48 Then
            IsCharHexType = False
        ElseIf nASCIICode > 70 Then
            IsCharHexType = False
        ElseIf (nASCIICode > 57) And (nASCIICode < 65) Then
            IsCharHexType = False
        Else
            IsCharHexType = True
        End If
    End Function

    Public Function HexValidate(ByVal sValue As String) As Boolean
        Dim nLen As Integer
        Dim idx As Integer

        ' Whitespace and line breaks are dropped before checking, so "1A 2B" counts as valid; a
        ' "&H" prefix is not accepted because "&" and "H" fail the character test.
        sValue = Replace(sValue, " ", "")
        sValue = Replace(sValue, ControlChars.Tab, "")
        sValue = Replace(sValue, ControlChars.Cr, "")
        sValue = Replace(sValue, ControlChars.Lf, "")

        nLen = Len(sValue)
        ' If nothing is left after stripping, the value is invalid; IsHex differs here and returns
        ' True for an empty string.
        If nLen = 0 Then
            HexValidate = False
            Exit Function
        End If

        idx = Len(sValue)
        Do While (idx > 0)
            If IsCharHexType(Mid(sValue, idx, 1)) = False Then
                HexValidate = False
                Exit Function
            End If
            idx -= 1
        Loop

        HexValidate = True
    End Function

    'Function to take an Long and splits to words.  Direction is needed for bq80x communications.
    Public Sub LongToWords(ByVal nLong As Long, ByRef MSW As Integer, ByRef LSW As Integer)
        Dim bNegative As Boolean

        bNegative = False
        ' Adding 2^31 clears the sign bit of a negative value in 32-bit range, and the bit is put
        ' back as &H8000 on MSW at the end, so both words come out as unsigned 0-65535; for
        ' example -1 gives MSW = 65535 and LSW = 65535.
        If nLong < 0 Then
            'Remove negative
            nLong += 2147483648.0
            bNegative = True
        End If

        ' For example &H12345678 (305419896) gives MSW = &H1234 (4660) and a remainder of &H5678
        ' (22136), whose bit 15 is clear, so LSW = 22136.
        MSW = nLong \ 65536

        If (nLong - (MSW * 65536)) And &H8000 Then
            LSW = (nLong - (MSW * 65536)) And &H7FFF
            LSW = LSW Or &H8000
        Else
            LSW = (nLong - (MSW * 65536))
        End If

        If bNegative = True Then
            'Add negative.
            MSW = MSW + &H8000
        End If
    End Sub

    'Function to take an word to bytes
    Public Sub WordToBytes(ByVal nWord As Integer, ByRef msb As Byte, ByRef lsb As Byte)
        Dim bNegative As Boolean

        bNegative = False
        ' Negative input has its sign bit removed here and restored on msb below, so -1 gives msb
        ' = 127 + &H80 = 255 and lsb = 255; the handled range is -32768 to 65535, because a larger
        ' quotient cannot be assigned to the Byte msb.
        If nWord < 0 Then
            'Remove negative
            nWord += &H8000
            bNegative = True
        End If

        msb = nWord \ &H100  'Integer Division (no rounding)
        lsb = nWord - (msb * &H100)

        If bNegative = True Then
            'Add negative.
            msb = msb + &H80
        End If
    End Sub

    'Function to take two bytes and convert to a word
    'Assume MSB MSB in byte 1 LSB in byte 2
    Public Sub BytesToWord(ByRef msb As Byte, ByRef lsb As Byte, ByRef nWord As Short)
        ' The sign bit is taken off msb before multiplying and added back as &H8000S (-32768 as a
        ' Short), so the sum stays inside Short range; for example msb = &HFF and lsb = &HFF give
        ' 127 * 256 - 32768 + 255 = -1.
        If msb > 127 Then
            nWord = ((msb - 128) * &H100) + &H8000S + lsb
        Else
            nWord = (msb * &H100) + lsb
        End If
    End Sub

    ''' <summary>
    ''' The caller's msb and lsb variables are changed in place when they are negative, because both
    ''' are ByRef and get &amp;H8000 added.
    ''' </summary>
    Public Sub WordsToLong(ByRef msb As Integer, ByRef lsb As Integer, ByRef nLong As Long)
        'To convert negative integers:
        'Find if MSB or LSB is negative.
        Dim bLSBNegative As Boolean
        Dim bMSBNegative As Boolean

        bLSBNegative = False
        bMSBNegative = False

        If msb < 0 Then
            bMSBNegative = True
        End If

        If lsb < 0 Then
            bLSBNegative = True
        End If

        If bMSBNegative = True Then
            ' Negative words are treated as 16-bit patterns: their sign bit is removed here and
            ' restored after the multiply so the product cannot overflow.
            msb += &H8000
        End If

        If bLSBNegative = True Then
            lsb += &H8000
        End If

        'Now convert to long.
        nLong = (msb * &H10000) + lsb

        If bLSBNegative = True Then
            nLong += &H8000&
        End If
        If bMSBNegative = True Then
            ' &H80000000 is an Integer literal equal to -2147483648, so this step makes the result
            ' negative; for example msb = -1 and lsb = -1 give 2147450879 + 32768 - 2147483648 =
            ' -1.
            nLong += &H80000000
        End If
    End Sub

    'Function to convert bytes in a buffer to a long
    Public Function BytesToLong(ByVal yByteArray() As Byte, ByVal nOffset As Long, Optional ByVal DataFormat As Integer = 0) As Long
        Dim nMSB As Integer
        Dim nLSB As Integer
        Dim Temp As Short

        ' With DataFormat 0, the word from bytes 0-1 is passed to WordsToLong as the high word, so
        ' bytes 12 34 56 78 give &H12345678; any other DataFormat reverses all four bytes and
        ' gives &H78563412.
        If DataFormat = 0 Then
            'Data format byte low to high
            BytesToWord(yByteArray(nOffset + 2), yByteArray(nOffset + 3), Temp)
            nMSB = Temp
            BytesToWord(yByteArray(nOffset + 0), yByteArray(nOffset + 1), Temp)
            nLSB = Temp
        Else
            BytesToWord(yByteArray(nOffset + 1), yByteArray(nOffset + 0), Temp)
            nMSB = Temp
            BytesToWord(yByteArray(nOffset + 3), yByteArray(nOffset + 2), Temp)
            nLSB = Temp
        End If


        ' The function's own return variable is passed ByRef, so WordsToLong fills in the result
        ' directly.
        BytesToLong = 0
        WordsToLong(nLSB, nMSB, BytesToLong)

    End Function

    ''' <summary>
    ''' Strips the same whitespace characters as HexValidate does, so cleaned text passes or fails
    ''' that check the same way.
    ''' </summary>
    Public Function RemoveNoiseChars(ByVal stxt As String) As String
        stxt = Replace(stxt, " ", "")
        stxt = Replace(stxt, Chr(&HD), "")
        stxt = Replace(stxt, Chr(&HA), "")
        stxt = Replace(stxt, Chr(&H9), "")
        RemoveNoiseChars = stxt
    End Function

    Public Function BitValue(ByVal nByte As Byte, ByVal nBitPos As Integer) As Boolean
        Dim nTemp As Integer
        Dim lpcnt As Integer

        nTemp = 1
        ' Positions above 7 give False; a negative position skips the loop and tests bit 0.
        If nBitPos > 7 Then
            BitValue = False
        Else
            For lpcnt = nBitPos To 1 Step -1
                nTemp *= 2
            Next lpcnt
            ' nTemp ends as 2^nBitPos, so for example nByte = &HA0 (160) and bit 5 give 160 \ 32 =
            ' 5, whose low bit is 1, so the result is True.
            BitValue = (nByte \ nTemp) And 1
        End If
    End Function

    ''' <summary>
    ''' Adds leading zeros up to nNumDigits, for example "F" with 4 becomes "000F"; strings that are
    ''' already longer are returned unchanged, not truncated.
    ''' </summary>
    Public Function PadHex(ByVal sHexVal As String, ByVal nNumDigits As Integer) As String
        If Len(sHexVal) < nNumDigits Then
            Do While Len(sHexVal) < nNumDigits
                sHexVal = "0" + sHexVal
            Loop
        End If
        PadHex = sHexVal
    End Function

    Public Sub DeleteFile(ByVal sFilename As String)
        ' Any error from Kill, such as a missing file, is ignored.
        On Error Resume Next
        Kill(sFilename)
    End Sub

    Public Function IsHex(ByVal sStr As String) As Boolean

        Dim cCount As Long
        Dim bAns As Boolean
        Dim sChar As String

        bAns = True

        ' Only leading and trailing spaces are trimmed, so spaces inside the string fail the
        ' check; the loop stops at the first bad character.
        sStr = Trim(sStr)
        For cCount = 1 To Len(sStr)
            sChar = Mid(sStr, cCount, 1)
            If IsCharHexType(sChar) = False Then
                bAns = False
                Exit For
            End If
        Next cCount

        IsHex = bAns
    End Function

    ''' <summary>
    ''' Reads the low 16 bits as a signed value, for example &amp;HFFFE (65534) keeps &amp;H7FFE and
    ''' is ORed with &amp;HFFFF8000 to give -2; input whose bit 15 is clear is returned as it is,
    ''' with no masking.
    ''' </summary>
    Public Function UIntToInt(ByVal nUInt As Long) As Integer
        'Input of 0 to 64k-1 to int which is -32K to 32K-1
        If (nUInt And &H8000) > 0 Then
            'The 15th bit is set. This is negative 
            UIntToInt = nUInt And &H7FFF
            UIntToInt = UIntToInt Or &HFFFF8000
        Else
            UIntToInt = nUInt
        End If
    End Function

    'Opens a web address in the system's browser. Mono does not hand an address to the desktop's
    'opener itself, so there xdg-open is started with it.
    Friend Sub OpenWebLink(ByVal address As String)
        If Environment.OSVersion.Platform = PlatformID.Unix Then
            System.Diagnostics.Process.Start("xdg-open", address)
        Else
            System.Diagnostics.Process.Start(address)
        End If
    End Sub

    Friend Function GetUserAppDir() As String
        ' Returns the user's Documents folder, not a folder specific to this application.
        GetUserAppDir = System.Environment.GetFolderPath(System.Environment.SpecialFolder.MyDocuments)
    End Function

    ''' <summary>
    ''' Returns 0 on success, or 1 after showing the exception message; registers flagged
    ''' regValueInvalid are left out, and the loader skips keys it does not find, so those registers
    ''' are not touched when the file is read back.
    ''' </summary>
    Public Function WriteRWConfigFile(ByVal filename As String) As Integer
        Dim configfile As System.IO.StreamWriter
        Dim lpcnt As Integer
        Dim sAppVer As String

        Try
            configfile = New StreamWriter(filename)
            configfile.WriteLine("bq76940 Read/Write registers device configuration file.")
            configfile.WriteLine("For device bq769X0 written by bq76940 Evaluation Software")
            sAppVer = System.Windows.Forms.Application.ProductVersion
            configfile.WriteLine("Applicaton Version {0}", sAppVer)
            configfile.WriteLine("File Creation Date {0}", Date.Now.ToString)
            configfile.WriteLine("")
            configfile.WriteLine("All values below are hexadecimal.")
            configfile.WriteLine("")

            configfile.WriteLine("[RWREGISTERS]")
            For lpcnt = 0 To UBound(rwRegisters)
                If rwRegisters(lpcnt).regValueInvalid = False Then
                    ' Each value is written as two uppercase hex digits keyed by regName, which is
                    ' the form LoadRWRegisterConfigFile expects under the [RWREGISTERS] section.
                    configfile.WriteLine("{0} = {1,-2}", rwRegisters(lpcnt).regName, rwRegisters(lpcnt).regValue.ToString("X2"))
                End If
            Next

            configfile.Close()
        Catch ex As Exception
            MsgBox("Error writing to configuration file. Error was " & ex.Message)
            WriteRWConfigFile = 1
            Exit Function
        End Try
        'Return a 0 for sucess
        WriteRWConfigFile = 0
    End Function

    ''' <summary>
    ''' Works the same way as WriteRWConfigFile, but uses the [EEPromREGISTERS] section that
    ''' LoadEEPromRegisterConfigFile reads.
    ''' </summary>
    Public Function WriteEEPromConfigFile(ByVal filename As String) As Integer
        Dim configfile As System.IO.StreamWriter
        Dim lpcnt As Integer
        Dim sAppVer As String

        Try
            configfile = New StreamWriter(filename)
            configfile.WriteLine("bq76940 EEProm registers device configuration file.")
            configfile.WriteLine("For device bq769X0 written by bq76940 Evaluation Software")
            sAppVer = System.Windows.Forms.Application.ProductVersion
            configfile.WriteLine("Applicaton Version {0}", sAppVer)
            configfile.WriteLine("File Creation Date {0}", Date.Now.ToString)
            configfile.WriteLine("")
            configfile.WriteLine("All values below are hexadecimal.")
            configfile.WriteLine("")

            configfile.WriteLine("[EEPromREGISTERS]")

            For lpcnt = 0 To UBound(eeRegisters)
                If eeRegisters(lpcnt).regValueInvalid = False Then
                    configfile.WriteLine("{0} = {1,-2}", eeRegisters(lpcnt).regName, eeRegisters(lpcnt).regValue.ToString("X2"))
                End If
            Next

            configfile.Close()
        Catch ex As Exception
            MsgBox("Error writing eeProm Registers to configuration file. Error was " & ex.Message)
            WriteEEPromConfigFile = 1
            Exit Function
        End Try
        'Return a 0 for sucess
        WriteEEPromConfigFile = 0
    End Function

    Friend Sub LoadRWRegisterConfigFile(ByVal fileName As String)

        Dim lpcnt As Integer
        Dim nValue As UInt32
        Dim result As Integer
        Const Count As UInt32 = 1024
        Dim sValue As New System.Text.StringBuilder("A", CInt(Count))

        Try
            For lpcnt = 0 To UBound(rwRegisters)
                ' The Win32 profile reader fills sValue with the key's text, or with the ""
                ' default when the key is missing, so registers absent from the file are skipped.
                result = GetPrivateProfileString("RWREGISTERS", rwRegisters(lpcnt).regName, "", sValue, (Count - 2), fileName)
                If sValue.ToString <> "" Then
                    If HexValidate(sValue.ToString) Then
                        ' A hex value too long for UInt32 makes CUInt throw, and execution lands
                        ' in the Catch below.
                        nValue = CUInt("&H" & sValue.ToString)
                        If nValue > &HFF Then
                            ' Exiting here stops the loop partway through, so registers processed
                            ' earlier in the loop have already been stored and passed to
                            ' MainForm.UpdateOnerwRegister.
                            MsgBox("The value of key named " & rwRegisters(lpcnt).regName & " is greater than 255 in configuration file " & fileName & " Please correct this value in the file and retry.  Load of configuration file aborted. No data written to device.")
                            Exit Sub
                        End If
                        rwRegisters(lpcnt).regValue = nValue
                        rwRegisters(lpcnt).regValueInvalid = False
                        Call MainForm.UpdateOnerwRegister(lpcnt, rwRegisters(lpcnt).regValue)
                    Else
                        'Key value is not hex.
                        MsgBox("The value of key named " & rwRegisters(lpcnt).regName & " is not a hex value. Please correct this value in this file and retry.  Load of configruation file aborted. No data written to device.")
                        Exit Sub
                    End If
                End If
            Next
        Catch ex As Exception
            MsgBox("Error reading configuration file. Error message is " & ex.Message)
        End Try
    End Sub

    Friend Sub LoadEEPromRegisterConfigFile(ByVal fileName As String)

        Dim lpcnt As Integer
        Dim nValue As UInt32
        Dim result As Integer
        Const Count As UInt32 = 1024
        Dim sValue As New System.Text.StringBuilder("A", CInt(Count))

        Try
            For lpcnt = 0 To UBound(eeRegisters)
                ' Uses the same lookup, validation and partial-stop behavior as the RW loader, but
                ' updates the register's text box and bit display directly instead of going
                ' through the main form.
                result = GetPrivateProfileString("EEPromREGISTERS", eeRegisters(lpcnt).regName, "", sValue, (Count - 2), fileName)
                If sValue.ToString <> "" Then
                    If HexValidate(sValue.ToString) Then
                        nValue = CUInt("&H" & sValue.ToString)
                        If nValue > &HFF Then
                            MsgBox("The value of key named " & eeRegisters(lpcnt).regName & " is greater than 255 in configuration file " & fileName & " Please correct this value in the file and retry.  Load of configuration file aborted.  Click Read All to refresh display.")
                            Exit Sub
                        End If
                        eeRegisters(lpcnt).regValueInvalid = False
                        eeRegisters(lpcnt).regValue = nValue
                        eeRegisters(lpcnt).textBoxObject.Text = eeRegisters(lpcnt).regValue.ToString("X2")
                        Call UpdateEEPromDisplayBits(lpcnt)
                    Else
                        'Key value is not hex.
                        MsgBox("The value of key named " & eeRegisters(lpcnt).regName & " is not a hex value or this register name was not found.  Please correct keyword name in the file.  Load of EEProm configruation file aborted.  Click Read All to refresh display.")
                        Exit Sub
                    End If
                End If
            Next
        Catch ex As Exception
            MsgBox("Error reading EEProm configuration file. Error message is " & ex.Message)
        End Try
    End Sub

    Public Sub UpdateCommMessage(ByVal messageid As Integer)
        ' A message id of 0 clears the status label, and any other id is turned into text by
        ' TranslateError.
        If messageid <> 0 Then
            MainForm.lblCommStatus.Text = TranslateError(messageid)
        Else
            MainForm.lblCommStatus.Text = ""
        End If
    End Sub

End Module
