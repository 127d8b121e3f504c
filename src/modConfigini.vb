Imports System.Text
Imports System.IO
Imports System.Text.RegularExpressions
Imports System.Runtime
Imports System.Runtime.InteropServices
Imports bq76940.GlobalConstants

Module modConfigini

    'Reads the register configuration file into memory.
    'This file is to do 1 thing, maintain the textual information in the registers names, bit names,
    'along with indicator if bit is r/w or read only.  The textual information is used to populate the grid on the register bit 
    'tab on the main form. This function only READS the file, does not WRITE the File.
    Friend Sub ReadIniFileContent()
        ' The one buffer is reused for every key. Its capacity of 1024 matches the size passed to
        ' each call, so longer values come back cut short.
        Dim sresult As New StringBuilder("A", 1024)
        Dim regnumber As String
        Dim ret As Integer
        Dim sRegConfigFile As String = My.Application.Info.DirectoryPath & "\RegConfig.ini"

        ' If the file is missing, rwRegisters keeps its existing text and the caller sees the
        ' problem only through gerrorMessage.
        If Not (IO.File.Exists(sRegConfigFile)) Then
            gerrorMessage = "Configuration file RegConfig.ini not found in installation.  Please reinstall this application. "
            Exit Sub
        End If

        ' Sections REG0 to REG11 are read, so rwRegisters must hold at least 12 entries.
        For i = 0 To 11
            regnumber = "REG" + i.ToString
            ' The current field value is passed as the default, so a key missing from the file
            ' leaves that field as it was instead of blanking it.
            ret = GetPrivateProfileString(regnumber, "BIT0", rwRegisters(i).bit0, sresult, 1024, sRegConfigFile)
            rwRegisters(i).bit0 = sresult.ToString
            ret = GetPrivateProfileString(regnumber, "BIT1", rwRegisters(i).bit1, sresult, 1024, sRegConfigFile)
            rwRegisters(i).bit1 = sresult.ToString
            ret = GetPrivateProfileString(regnumber, "BIT2", rwRegisters(i).bit2, sresult, 1024, sRegConfigFile)
            rwRegisters(i).bit2 = sresult.ToString
            ret = GetPrivateProfileString(regnumber, "BIT3", rwRegisters(i).bit3, sresult, 1024, sRegConfigFile)
            rwRegisters(i).bit3 = sresult.ToString
            ret = GetPrivateProfileString(regnumber, "BIT4", rwRegisters(i).bit4, sresult, 1024, sRegConfigFile)
            rwRegisters(i).bit4 = sresult.ToString
            ret = GetPrivateProfileString(regnumber, "BIT5", rwRegisters(i).bit5, sresult, 1024, sRegConfigFile)
            rwRegisters(i).bit5 = sresult.ToString
            ret = GetPrivateProfileString(regnumber, "BIT6", rwRegisters(i).bit6, sresult, 1024, sRegConfigFile)
            rwRegisters(i).bit6 = sresult.ToString
            ret = GetPrivateProfileString(regnumber, "BIT7", rwRegisters(i).bit7, sresult, 1024, sRegConfigFile)
            rwRegisters(i).bit7 = sresult.ToString

            ret = GetPrivateProfileString(regnumber, "BIT0TIP", rwRegisters(i).bit0TT, sresult, 1024, sRegConfigFile)
            rwRegisters(i).bit0TT = sresult.ToString
            ret = GetPrivateProfileString(regnumber, "BIT1TIP", rwRegisters(i).bit1TT, sresult, 1024, sRegConfigFile)
            rwRegisters(i).bit1TT = sresult.ToString
            ret = GetPrivateProfileString(regnumber, "BIT2TIP", rwRegisters(i).bit2TT, sresult, 1024, sRegConfigFile)
            rwRegisters(i).bit2TT = sresult.ToString
            ret = GetPrivateProfileString(regnumber, "BIT3TIP", rwRegisters(i).bit3TT, sresult, 1024, sRegConfigFile)
            rwRegisters(i).bit3TT = sresult.ToString
            ret = GetPrivateProfileString(regnumber, "BIT4TIP", rwRegisters(i).bit4TT, sresult, 1024, sRegConfigFile)
            rwRegisters(i).bit4TT = sresult.ToString
            ret = GetPrivateProfileString(regnumber, "BIT5TIP", rwRegisters(i).bit5TT, sresult, 1024, sRegConfigFile)
            rwRegisters(i).bit5TT = sresult.ToString
            ret = GetPrivateProfileString(regnumber, "BIT6TIP", rwRegisters(i).bit6TT, sresult, 1024, sRegConfigFile)
            rwRegisters(i).bit6TT = sresult.ToString
            ret = GetPrivateProfileString(regnumber, "BIT7TIP", rwRegisters(i).bit7TT, sresult, 1024, sRegConfigFile)
            rwRegisters(i).bit7TT = sresult.ToString

            ret = GetPrivateProfileString(regnumber, "BIT0HELP", rwRegisters(i).bit0Help, sresult, 1024, sRegConfigFile)
            rwRegisters(i).bit0Help = sresult.ToString
            ret = GetPrivateProfileString(regnumber, "BIT1HELP", rwRegisters(i).bit1Help, sresult, 1024, sRegConfigFile)
            rwRegisters(i).bit1Help = sresult.ToString
            ret = GetPrivateProfileString(regnumber, "BIT2HELP", rwRegisters(i).bit2Help, sresult, 1024, sRegConfigFile)
            rwRegisters(i).bit2Help = sresult.ToString
            ret = GetPrivateProfileString(regnumber, "BIT3HELP", rwRegisters(i).bit3Help, sresult, 1024, sRegConfigFile)
            rwRegisters(i).bit3Help = sresult.ToString
            ret = GetPrivateProfileString(regnumber, "BIT4HELP", rwRegisters(i).bit4Help, sresult, 1024, sRegConfigFile)
            rwRegisters(i).bit4Help = sresult.ToString
            ret = GetPrivateProfileString(regnumber, "BIT5HELP", rwRegisters(i).bit5Help, sresult, 1024, sRegConfigFile)
            rwRegisters(i).bit5Help = sresult.ToString
            ret = GetPrivateProfileString(regnumber, "BIT6HELP", rwRegisters(i).bit6Help, sresult, 1024, sRegConfigFile)
            rwRegisters(i).bit6Help = sresult.ToString
            ret = GetPrivateProfileString(regnumber, "BIT7HELP", rwRegisters(i).bit7Help, sresult, 1024, sRegConfigFile)
            rwRegisters(i).bit7Help = sresult.ToString
        Next

    End Sub
    'This routine will make sure the correct directory structure is setup in the
    'Usr\My Documents\CalteZa directory.
    Friend Function CheckUserDir(ByRef errorMessage As String) As Integer
        Dim sAppDirLocation As String = GetUserAppDir()
        Dim appDir As String = sAppDirLocation & "\" & "CalteZa" & "\" & "bq76940"

        Try
            ' The base folder is never created here. Its absence is reported with a return value
            ' of 1.
            If Not Directory.Exists(sAppDirLocation) Then
                errorMessage = "User Local Application Directory named " & sAppDirLocation & " does not exist."
                Return 1
            End If
            ' Each level is created only if it is missing, so repeated calls do no harm.
            If Not Directory.Exists(sAppDirLocation & "\" & "CalteZa") Then
                FileIO.FileSystem.CreateDirectory(sAppDirLocation & "\" & "CalteZa")
            End If
            If Not Directory.Exists(appDir) Then
                FileIO.FileSystem.CreateDirectory(appDir)
            End If

        Catch ex As Exception
            MessageBox.Show("Unable to create directory named " & appDir & ". This is an unhandled exception " _
                            & "attempting to create this directory.  If this continues, you can create " _
                            & "the directory by hand.  This is the default location for saving configuration " _
                            & "and logfiles.", "Error creating directory.",
                            MessageBoxButtons.OK, MessageBoxIcon.Error)
            errorMessage = ex.Message
            Return 1
        End Try

        ' Failing to create the sequence folder shows a message but does not change the return
        ' value of 0.
        Try
            If Not Directory.Exists(appDir & "\" & "sequence") Then
                FileIO.FileSystem.CreateDirectory(appDir & "\" & "sequence")
            End If
        Catch exIO As Exception
            MessageBox.Show("Unable to create directory named " & appDir & "\" & "sequence" & _
            ". This is an unhandled exception " _
                            & "attempting to create this directory. If this continues, you can create " _
                            & "the directory by hand. This directory is used to store sequence files.", "Error creating sequence directory.",
                            MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        'Check to see if sample sequence files are copied to "UserDocs\CalteZa\bq76940\sequence"
        Try
            ' Samples are copied only when the folder exists and the file is not already there.
            ' Files the user has already edited are never overwritten, and any copy error is
            ' ignored.
            If Directory.Exists(appDir & "\" & "sequence") Then
                If Not File.Exists(appDir & "\" & "sequence" & "\" & "UVtrip.bqseq") Then
                    If File.Exists(Application.StartupPath & "\" & "UVTrip.bqseq") Then
                        File.Copy(Application.StartupPath & "\\" & "UVTrip.bqseq",
                                  appDir & "\\" & "sequence" & "\\" & "UVTrip.bqseq")
                    End If
                End If
                If Not File.Exists(appDir & "\" & "sequence" & "\" & "Sequence Clear Faults.bqseq") Then
                    If File.Exists(Application.StartupPath & "\\" & "Sequence Clear Faults.bqseq") Then
                        File.Copy(Application.StartupPath & "\\" & "Sequence Clear Faults.bqseq",
                                  appDir & "\\" & "sequence" & "\\" & "Sequence Clear Faults.bqseq")
                    End If
                End If
                If Not File.Exists(appDir & "\" & "sequence" & "\\" & "Sequence_Example.bqseq") Then
                    If File.Exists(Application.StartupPath & "\\" & "Sequence_Example.bqseq") Then
                        File.Copy(Application.StartupPath & "\\" & "Sequence_Example.bqseq",
                                  appDir & "\\" & "sequence" & "\\" & "Sequence_Example.bqseq")
                    End If
                End If
            End If
        Catch exIO As Exception
        End Try

        ' 0 means the folders were checked or created. 1 means an early failure above.
        Return 0
    End Function

    ''' <summary>
    ''' Reads the target bus address from bq76940Settings.ini in the installation folder and updates
    ''' both the address text box and gTargetAddress.
    ''' </summary>
    Sub ReadInitIniFile()
        Dim settingsIniFile As String = My.Application.Info.DirectoryPath & "\" & "bq76940Settings.ini"
        Dim ret As Integer
        Dim tgtAddress As Integer

        If System.IO.File.Exists(settingsIniFile) Then
            'Get the I2C address
            tgtAddress = GetPrivateProfileInt("Config", "TargetAddress", 8, settingsIniFile)
            ' A value of 0 skips the update and keeps whatever address the text box already holds.
            If tgtAddress <> 0 Then
                ' Only 0 to 127 fit a 7-bit I2C address. Leaving here also skips the StartupDevice
                ' read below.
                If tgtAddress > 127 Then
                    MsgBox("I2C Target address set in Settings.ini is out of range. Address will not be set and will be the default.")
                    Exit Sub
                Else
                    ' The box shows the address as two hex digits, so 8 is shown as "08".
                    MainForm.textBoxTgtAddress.Text = tgtAddress.ToString("X2") 'This text box holds the target address, client may have changed it from the default.
                    ' The 7-bit address is doubled, which is a shift left by one. For example, 8
                    ' (0x08) becomes 16 (0x10).
                    gTargetAddress = CType(tgtAddress * 2, Short) 'Back calculate the global target which is the I2C address.

                End If
            End If
            'Get the startup device, currently bq76940 is the only valid choice.
            ret = GetPrivateProfileInt("Config", "StartupDevice", 0, settingsIniFile)
        Else 'Force target address to be the default address.
            ' With no settings file, the text box contents are doubled the same way as above.
            gTargetAddress = CType(CShort(MainForm.textBoxTgtAddress.Text) * 2, Short)
        End If

    End Sub

    'Get list of sequence files
    Sub GetAllSequenceFiles(ByRef sequenceFiles() As seqFile)
        Dim seqfileArray() As String
        Dim fName As String

        Dim i As Integer = 0

        Try
            Dim userDir As String = GetUserAppDir()
            Dim seqFolder = userDir & "\" & "CalteZa" & "\" & "bq76940" & "\" & "sequence" & "\"
            If Directory.Exists(seqFolder) Then
                ' Only .bqseq files directly in the sequence folder are listed. Subfolders are not
                ' searched.
                seqfileArray = Directory.GetFiles(seqFolder, "*." & "bqseq")
                ReDim sequenceFiles(seqfileArray.Count)

                For Each fName In seqfileArray
                    ' i gives each file its own slot, following the order GetFiles returns.
                    CheckSequenceFileFormat(fName, sequenceFiles(i))
                    i += 1
                Next
            End If
        Catch ex As Exception
            MessageBox.Show("Unhandled error parsing sequence files. Error message returned is : " _
                            & ex.Message & ".", "Unhandled error reading sequence files.",
                            MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    'This routine checks the format of a sequence file to make sure
    'the information in the file is not corrupted... looks for random lines
    'that may have been inadvertently added to the file by poeple
    'playing with their text editor.  It DOES strip out the comment lines in 
    'the file
    Sub CheckSequenceFileFormat(ByVal filename As String, ByRef stseqFile As seqFile)
        ' Lines whose first character is # are comments and are never parsed.
        Dim regExpSeqCommentMatch As New Regex("^#", RegexOptions.IgnoreCase)
        Dim currentLine As String

        Try
            Using MyStream As StreamReader = New StreamReader(filename)
                ' ReadLine runs before EndOfStream is tested. An empty file gives Nothing, the regex
                ' throws on it, and the Catch below reports the exception.
                Do
                    currentLine = MyStream.ReadLine
                    If Not regExpSeqCommentMatch.IsMatch(currentLine) Then
                        CheckSequenceLine(currentLine, stseqFile)
                    End If
                Loop While Not MyStream.EndOfStream
            End Using

        Catch ex As Exception
            MessageBox.Show("Error checking sequence file " & filename & ". Error message returned is : " _
                            & ex.Message & ".", "Error checking sequence file.",
                            MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    'This function parses each line of the sequence file.  Currently .bqseq
    'files have 3 types of descriptors : name, deviceaddress and description.
    Sub CheckSequenceLine(ByVal seqLine As String, ByRef seqFilestructure As seqFile)
        Dim seqName As String
        'Regular expression that matches the line read in.
        Dim regExpName As New Regex("^\s*name\s*\=", RegexOptions.IgnoreCase)

        ' Only the name line gives the sequence name. The value is the trimmed text between the
        ' first and second "=", so "name = UV trip" gives "UV trip".
        If regExpName.IsMatch(seqLine) Then
            Dim tArray() As String = Split(seqLine, "=")
            seqName = Trim(tArray(1))
            seqFilestructure.seqName = seqName
        End If

    End Sub
End Module
