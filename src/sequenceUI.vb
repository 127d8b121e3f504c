Imports System.Text.RegularExpressions
Imports System.IO
''' <summary>
''' One panel per sequence file: a group box with a file link, a description label and an Execute
''' button.
''' </summary>
Public Class sequenceUI

    Private left As Integer
    Private top As Integer

    ''' <summary>
    ''' Empty defaults let UpdateNamesfromProperties run before any property is set.
    ''' </summary>
    Private scrseqFileName As String = ""
    Private scrName As String = ""
    Private scrDescription As String = ""
    Private seqGB As GroupBox
    Private linkFileName As LinkLabel
    Private lblseqDescription As Label
    Private btnExeSeq As Button


    Property UILeft As Integer
        Get
            Return left
        End Get
        Set(value As Integer)
            left = value
        End Set
    End Property

    Property UITop As Integer
        Get
            Return top
        End Get
        Set(value As Integer)
            top = value
        End Set
    End Property

    Property FileName As String
        Get
            Return scrseqFileName
        End Get
        Set(value As String)
            scrseqFileName = value
        End Set
    End Property

    Property ScriptName As String
        Get
            Return scrName
        End Get
        Set(value As String)
            scrName = value
        End Set
    End Property

    Property Description As String
        Get
            Return scrDescription
        End Get
        Set(value As String)
            scrDescription = value
        End Set
    End Property

    ''' <summary>
    ''' Create a sequence button UI.
    ''' </summary>
    ''' <remarks></remarks>
    Friend Sub CreateSet()
        Dim xOffset As Integer
        Dim BoxWidth As Integer
        Dim BoxHeight As Integer
        BoxWidth = 400
        BoxHeight = 60
        xOffset = BoxWidth - BoxWidth / 4
        ' CreateSet must run before UpdateNamesfromProperties, which uses these controls.
        seqGB = New GroupBox
        seqGB.Font = New Drawing.Font("Microsoft Sans Serif", 8, FontStyle.Bold)
        ' Position is relative to the sequence tab, which owns the panel.
        seqGB.Parent = MainForm.tabSequence
        ' left and top are read only here, so setting UILeft or UITop after creation does not move
        ' the panel.
        seqGB.Top = top
        seqGB.Left = left
        seqGB.Width = BoxWidth
        seqGB.Height = BoxHeight
        seqGB.Text = "Sequence"
        linkFileName = New LinkLabel
        linkFileName.Parent = seqGB
        linkFileName.Links(0).LinkData = ""
        linkFileName.Text = "File linkFileName"
        linkFileName.Width = BoxWidth - 100
        linkFileName.Dock = DockStyle.Left
        linkFileName.Top = seqGB.Top + 10
        linkFileName.AutoSize = False
        linkFileName.Font = New Drawing.Font("Microsoft Sans Serif", 8, FontStyle.Regular)
        linkFileName.Visible = True
        MainForm.ToolTip1.SetToolTip(Me.linkFileName, "View/Edit sequence file in notepad.")
        AddHandler Me.linkFileName.LinkClicked, AddressOf linkFileName_LinkClicked
        lblseqDescription = New Label
        lblseqDescription.Parent = seqGB
        lblseqDescription.Dock = DockStyle.Bottom
        lblseqDescription.Text = "Description"
        lblseqDescription.Font = New Drawing.Font("Microsoft Sans Serif", 8, FontStyle.Regular)
        lblseqDescription.Visible = True
        MainForm.ToolTip1.SetToolTip(Me.lblseqDescription, "Description of sequence from file.")
        btnExeSeq = New Button
        btnExeSeq.Parent = seqGB
        btnExeSeq.Text = "Execute"
        btnExeSeq.Visible = True
        btnExeSeq.Dock = DockStyle.Right
        btnExeSeq.Font = New Drawing.Font("Microsoft Sans Serif", 8, FontStyle.Regular)
        btnExeSeq.BackColor = System.Drawing.SystemColors.Control
        AddHandler Me.btnExeSeq.Click, AddressOf btnExeSeq_Click
        MainForm.ToolTip1.SetToolTip(Me.btnExeSeq, "Execute this sequence.")
    End Sub


    ''' <summary>
    ''' Use values contained in properties to update button UI.
    ''' </summary>
    ''' <remarks>Necessary to call following creation or after these properties have changed from INI functions.</remarks>
    Friend Sub UpdateNamesfromProperties()
        ' Update UI with fresh info from file.
        Dim strvShortFileName As String = ""
        ' An empty path skips FileInfo, which would reject it, and shows "File: " with no name.
        If Len(scrseqFileName) > 0 Then
            Dim fi As New System.IO.FileInfo(scrseqFileName)
            strvShortFileName = fi.Name
        End If
        seqGB.Text = scrName
        linkFileName.Text = "File: " & strvShortFileName
        ' The full path is kept in both the link and the button tag; the click handlers read it
        ' back from there.
        linkFileName.Links(0).LinkData = scrseqFileName
        btnExeSeq.Tag = scrseqFileName
        lblseqDescription.Text = "Description: " & scrDescription
    End Sub


    ''' <summary>
    ''' Handle the click event of a user defined sequence button.
    ''' </summary>
    ''' <remarks>Causes sequence file to be parsed.</remarks>
    Private Sub btnExeSeq_Click(sender As Object, e As EventArgs)
        ' A fresh instance is enough because parsing uses only locals and MainForm, not this
        ' panel's controls.
        Dim tSeq As New sequenceUI
        Dim bt As Button
        Dim PreCheckRetval As Integer
        ' bt.Tag is set only by UpdateNamesfromProperties; until it runs, Tag is Nothing and
        ' ToString throws.
        bt = CType(sender, Button)
        ' Scanning stays suspended across both passes. ParseSequenceFile catches its own
        ' exceptions, so ResumeScan is reached.
        MainForm.SuspendScan()
        ' The file is checked first with SendCmds False and run only if that pass logged no error,
        ' so a file with one bad line sends nothing on the bus.
        PreCheckRetval = tSeq.ParseSequenceFile(bt.Tag.ToString, False)
        If PreCheckRetval = 0 Then
            tSeq.ParseSequenceFile(bt.Tag.ToString, True)
        End If
        MainForm.ResumeScan()
    End Sub


    Private Sub linkFileName_LinkClicked(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs)
        Dim scriptFile As String
        ' LinkData starts as "" in CreateSet, so ToString never meets Nothing, even before the
        ' names are updated.
        scriptFile = e.Link.LinkData.ToString()
        Try
            ' The path is passed as notepad's argument; any failure to start it is reported in a
            ' message box.
            System.Diagnostics.Process.Start("notepad", scriptFile)
        Catch ex As Exception
            MessageBox.Show("Error opening sequence file with notepad.exe.", "Error opening notepad.", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Sub


    ''' <summary>
    ''' Retrieve names of user defined sequence files from expected file location.
    ''' </summary>
    ''' <param name="seqFileNames">Return array of strings containing sequence file names.</param>
    ''' <param name="numFiles">Number of sequence files returned from folder.</param>
    ''' <remarks></remarks>
    Public Sub GetUserSequenceFileNames(ByRef seqFileNames() As String, ByRef numFiles As Integer)
        Dim myFiles() As String
        Dim seqFolder As String
        Dim myAppDir As String
        Dim curFile As Integer = 0
        Try
            myAppDir = modUtils.GetUserAppDir()
            ' Only *.bqseq files directly in this folder are listed. When the folder is absent,
            ' numFiles and seqFileNames are left unchanged.
            seqFolder = myAppDir & "\CalteZa\bq76940\sequence\"
            If Directory.Exists(seqFolder) Then
                myFiles = Directory.GetFiles(seqFolder, "*.bqseq")
                numFiles = myFiles.Length
                If myFiles.Length > 0 Then
                    For curFile = 0 To myFiles.Length - 1 Step 1
                        ' Backslashes are doubled, e.g. "C:\a\b.bqseq" becomes "C:\\a\\b.bqseq".
                        ' The caller must size seqFileNames for all files; an overflow is caught
                        ' below, after numFiles already holds the full count.
                        seqFileNames(curFile) = Replace(myFiles(curFile), "\", "\\")
                    Next curFile
                Else
                    ' No sequence files.
                End If
            Else
                ' No sequence folder.
            End If
        Catch ex As Exception
            MessageBox.Show("Unhandled error obtaining names of user sequence files. Error message returned is : " & ex.Message & ".", "Unhandled error reading sequence files.", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Sub


    ''' <summary>
    ''' Parse and save useful keywords contained in sequence file required for naming buttons.
    ''' </summary>
    ''' <param name="Filename">Name of filepath to sequence file to be checked.</param>
    ''' <param name="seqName">Name of sequence returned from file.</param>
    ''' <param name="seqDescription">Description of sequence returned from file.</param>
    ''' <remarks></remarks>
    Friend Sub GetSeqHeaderKeyWords(ByVal Filename As String, ByRef seqName As String, ByRef seqDescription As String)
        Dim lineFromFile As String                                              ' String line from file to be parsed.
        Dim commentRegex As Regex = New Regex("\#", RegexOptions.IgnoreCase)    ' Search for # sign anywhere in the line to designate comment.
        Dim tokenRegex As Regex = New Regex("=", RegexOptions.IgnoreCase)       ' Search for assignment operator.
        Dim nameRegex As Regex = New Regex("name", RegexOptions.IgnoreCase)     ' Search for name keyword.
        Dim descRegex As Regex = New Regex("description", RegexOptions.IgnoreCase)  ' Search for description keyword.
        Dim blankLineRegex As Regex = New Regex("/^\s*$/", RegexOptions.IgnoreCase) ' Search for a blank line.
        Dim seqF As New GlobalConstants.seqFile                          ' Variable used for key word comparison.
        Dim seqTokens(10) As String                                         ' Tokens from current line read.
        Dim seqFile As StreamReader                                         ' File used to read from sequence file.
        Try
            ' On an empty or unreadable file the exception is swallowed, the file is closed, and
            ' seqName and seqDescription keep the values passed in.
            seqFile = New StreamReader(Filename)
            Do
                lineFromFile = seqFile.ReadLine()
                ' First check for valid name=value pair & if this name means anything to us.
                If (Not (commentRegex.IsMatch(lineFromFile) Or blankLineRegex.IsMatch(lineFromFile))) Then
                    ' We have a normal line, line containing text..
                    ' Check if we have a name-value pair.
                    If (tokenRegex.IsMatch(lineFromFile)) Then
                        ' Compare to see if name is expected name.
                        CheckSequenceLine(lineFromFile, seqF)
                        ' seqTokens(1) is the text after the first '='; a second '=' cuts the
                        ' value off there.
                        seqTokens = Split(lineFromFile, "=")
                        seqTokens(0) = Trim(seqTokens(0))
                        seqTokens(1) = Trim(seqTokens(1))
                        ' We know this line.
                        If (nameRegex.IsMatch(lineFromFile)) Then
                            seqName = seqTokens(1)
                        ElseIf descRegex.IsMatch(lineFromFile) Then
                            seqDescription = seqTokens(1)
                        End If
                    End If
                End If
            Loop Until seqFile.EndOfStream
            seqFile.Close()
        Catch ex As Exception
            If seqFile IsNot Nothing Then seqFile.Close()
        End Try
    End Sub


    ''' <summary>
    ''' Parse a sequence file and send back commands as I2C transactions.
    ''' </summary>
    ''' <param name="Filename">Name of sequence file to parse.</param>
    ''' <param name="SendCmds">Flag to execute I2C associated with this file, otherwise only verify its correctness.</param>
    ''' <returns>0 for success, 1 for failure</returns>
    ''' <remarks></remarks>
    Friend Function ParseSequenceFile(ByVal Filename As String, ByVal SendCmds As Boolean) As Integer
        ' Read lines from sequence file.
        Dim retVal As Integer
        Dim singleByte As Byte
        Dim commentRegex As Regex = New Regex("\#", RegexOptions.IgnoreCase)                   ' Search for # sign anywhere in the line to designate comment.
        Dim tokenRegex As Regex = New Regex("=", RegexOptions.IgnoreCase)                       ' Search for assignment operator.
        Dim nameRegex As Regex = New Regex("name", RegexOptions.IgnoreCase)                     ' Search for name keyword.
        Dim blankLineRegex As Regex = New Regex("^\s*$", RegexOptions.IgnoreCase)   ' Search for a blank line.
        Dim crRegex As Regex = New Regex("\r\n", RegexOptions.IgnoreCase)  ' Search for a carriage return/line feed.
        Dim readByteTotalRegex As Regex = New Regex("\Areadbyte\s", RegexOptions.IgnoreCase)    ' Search for readbyte command.
        Dim rbRegex As Regex = New Regex("\Arb\s", RegexOptions.IgnoreCase)                          ' Search for shorthand readbyte command.
        Dim writeVal As Short
        Dim writeAdd As Short
        Dim writeByteTotalRegEx As Regex = New Regex("\AwriteByte\s", RegexOptions.IgnoreCase)        ' Search for writeByte command.
        Dim wbRegex As Regex = New Regex("\Awb\s", RegexOptions.IgnoreCase)        ' Search for short hand writeByte command.
        Dim delayTotalRegEx As Regex = New Regex("\ADelay\s", RegexOptions.IgnoreCase)          ' Search for delay command.

        Dim lineCount As Integer = 0                                            ' Line count for error tracking purposes.
        Dim inputLine As String                                                 ' Line from file.
        Dim sequenceFile As StreamReader                                        ' Pointer to file.
        Dim scrName As String = ""                                           ' Sequence name from file.
        Dim scrDescription As String = ""                                    ' Sequence description from file.
        Dim errorFlag As Integer = 0                                            ' Success flag.
        Dim logString As String                                                 ' Used for logging transactions.

        ' Header keywords are read with a separate reader before the main pass. Any failure there
        ' is silent and leaves the name and description empty.
        GetSeqHeaderKeyWords(Filename, scrName, scrDescription)
        Try
            sequenceFile = New StreamReader(Filename)
            MainForm.seqStatusRich.Clear()
            MainForm.seqStatusRich.ForeColor = Color.Black
            MainForm.seqStatusRich.AppendText(String.Format("Sequence file name: {0}{1}", Filename, vbCrLf))
            MainForm.seqStatusRich.AppendText(String.Format("Script name: {0}{1}", scrName, vbCrLf))
            MainForm.seqStatusRich.AppendText(String.Format("Description: {0}{1}", scrDescription, vbCrLf))


            If SendCmds Then
                ' In run mode the check-pass output and header are replaced by the run log. When
                ' the check fails, no run follows and its errors stay visible.
                MainForm.seqStatusRich.Clear()
                MainForm.seqStatusRich.AppendText(String.Format("Executing sequence {0}.{1}", scrName, vbCrLf))
                MainForm.seqStatusRich.AppendText(String.Format("Timestamp           I2C bus activity.{0}", vbCrLf))
            End If
            Do
                ' lineCount counts every line, skipped ones too, so reported line numbers match
                ' the file counting from 1.
                inputLine = sequenceFile.ReadLine()
                lineCount += 1

                ' Check for invalid lines.
                ' Quit checking if any of the following strings are hit.
                If commentRegex.IsMatch(inputLine) Or blankLineRegex.IsMatch(inputLine) Or tokenRegex.IsMatch(inputLine) Or nameRegex.IsMatch(inputLine) Or blankLineRegex.IsMatch(inputLine) Or crRegex.IsMatch(inputLine) Or Len(inputLine) = 0 Then
                Else
                    ' Lines reaching here contain no '#', '=' or "name" in any case and are not
                    ' blank. A command with a trailing # comment is therefore skipped whole, and
                    ' header lines never count as commands.
                    If readByteTotalRegex.IsMatch(inputLine) Or rbRegex.IsMatch(inputLine) Then
                        ' Confirm correct line.
                        If LinetoTokens(inputLine, writeAdd, writeVal, 1) = False Then
                            errorFlag = 1
                            MainForm.seqStatusRich.SelectionColor = Color.Red
                            MainForm.seqStatusRich.AppendText(String.Format("Error: Address parameter error on line {0}. Line is {1}.{2}", lineCount, inputLine, vbCrLf))
                            MainForm.seqStatusRich.SelectionColor = Color.Black
                        End If
                        ' Check to see whether or not this is a valid I2C address.
                        If writeAdd > 255 Then
                            errorFlag = 1
                            MainForm.seqStatusRich.SelectionColor = Color.Red
                            MainForm.seqStatusRich.AppendText(String.Format("Error: Address parameter greater than 255 {0}. Line is {1}.{2}", lineCount, inputLine, vbCrLf))
                            MainForm.seqStatusRich.SelectionColor = Color.Black
                        End If
                        ' Send command.
                        If SendCmds Then
                            ' writeAdd holds the register number; the device address always comes
                            ' from GlobalConstants.gTargetAddress.
                            retVal = modEVComm.ReadI2CByte(GlobalConstants.commAdp.dataPipeName, writeAdd, singleByte, GlobalConstants.gTargetAddress)
                            logString = modEVComm.LogByteTransaction(GlobalConstants.I2CCmd.readByte, writeAdd, singleByte, retVal)
                            ' A nonzero return from the bus call is shown in red; the log line
                            ' itself comes from LogByteTransaction.
                            If retVal <> 0 Then
                                MainForm.seqStatusRich.SelectionColor = Color.Red
                                MainForm.seqStatusRich.AppendText(String.Format("{0}", logString))
                                MainForm.seqStatusRich.SelectionColor = Color.Black
                            Else
                                MainForm.seqStatusRich.AppendText(String.Format("{0}", logString))
                            End If
                        End If
                    ElseIf writeByteTotalRegEx.IsMatch(inputLine) Or wbRegex.IsMatch(inputLine) Then
                        If LinetoTokens(inputLine, writeAdd, writeVal, 2) = False Then
                            errorFlag = 1
                            MainForm.seqStatusRich.SelectionColor = Color.Red
                            MainForm.seqStatusRich.AppendText(String.Format("Error: Parameter error on line {0}. Line is {1}.{2}", lineCount, inputLine, vbCrLf))
                            MainForm.seqStatusRich.SelectionColor = Color.Black
                        End If
                        ' Check to see whether or not this is a valid I2C address.
                        If writeAdd > 255 Or writeVal > 255 Then
                            errorFlag = 1
                            MainForm.seqStatusRich.SelectionColor = Color.Red
                            MainForm.seqStatusRich.AppendText(String.Format("Error: Parameter greater than 255 {0}. Line is {1}.{2}", lineCount, inputLine, vbCrLf))
                            MainForm.seqStatusRich.SelectionColor = Color.Black
                        End If
                        ' Send command.
                        If SendCmds Then
                            ' The 255 bound checked above keeps CByte in range for values 0 to
                            ' 255.
                            retVal = modEVComm.WriteI2CByte(GlobalConstants.commAdp.dataPipeName, writeAdd, CByte(writeVal), GlobalConstants.gTargetAddress)
                            logString = modEVComm.LogByteTransaction(GlobalConstants.I2CCmd.writeByte, writeAdd, writeVal, retVal)
                            If retVal <> 0 Then
                                MainForm.seqStatusRich.SelectionColor = Color.Red
                                MainForm.seqStatusRich.AppendText(String.Format("{0}", logString))
                                MainForm.seqStatusRich.SelectionColor = Color.Black
                            Else
                                MainForm.seqStatusRich.AppendText(String.Format("{0}", logString))
                            End If
                        End If
                    ElseIf delayTotalRegEx.IsMatch(inputLine) Then
                        ' Delay reuses writeAdd as the millisecond count. The 30000 cap limits one
                        ' step to 30 s.
                        If LinetoTokens(inputLine, writeAdd, writeVal, 1) = False Then
                            errorFlag = 1
                            MainForm.seqStatusRich.SelectionColor = Color.Red
                            MainForm.seqStatusRich.AppendText(String.Format("Error: Delay parameter error on line {0}. Line is {1}.{2}", lineCount, inputLine, vbCrLf))
                            MainForm.seqStatusRich.SelectionColor = Color.Black
                        End If
                        If writeAdd > 30000 Then
                            errorFlag = 1
                            MainForm.seqStatusRich.SelectionColor = Color.Red
                            MainForm.seqStatusRich.AppendText(String.Format("Error: Delay parameter greater than 30000 {0}. Line is {1}.{2}", lineCount, inputLine, vbCrLf))
                            MainForm.seqStatusRich.SelectionColor = Color.Black
                        End If
                        ' Send command.
                        If SendCmds Then
                            MainForm.seqStatusRich.AppendText(String.Format("Delaying {0} msec.{1}", writeAdd, vbCrLf))
                            modEVComm.Sleep(writeAdd)
                        End If
                    Else
                        ' Unknown option error.
                        errorFlag = 1
                        MainForm.seqStatusRich.SelectionColor = Color.Red
                        MainForm.seqStatusRich.AppendText(String.Format("Error: Unknown keyword on line {0}. Line is {1}.{2}", lineCount, inputLine, vbCrLf))
                        MainForm.seqStatusRich.SelectionColor = Color.Black

                    End If

                End If


            Loop Until sequenceFile.EndOfStream
            sequenceFile.Close()
        Catch ex As Exception
            ' An exception counts as an error, so a check pass that meets one stops the run pass.
            errorFlag = 1
            If sequenceFile IsNot Nothing Then sequenceFile.Close()
            MessageBox.Show("Unhandled exception parsing sequence file. Please check the format of this current file.", "Error parsing sequence file.", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
        Return errorFlag
    End Function


    ''' <summary>
    ''' Convert a sequence file line containing compressed expressions into tokens.
    ''' </summary>
    ''' <param name="inputLine">Line containing expressions to be converted into tokens.</param>
    ''' <param name="tok1">First token or sequence value returned.</param>
    ''' <param name="tok2">Second token or sequence value returned.</param>
    ''' <param name="numArgs">Number of arguments to find.</param>
    ''' <returns>True for successful expression.</returns>
    ''' <remarks></remarks>
    Private Function LinetoTokens(ByVal inputLine As String, ByRef tok1 As Short, ByRef tok2 As Short, ByVal numArgs As Integer) As Boolean
        Dim uSeqTokens(20) As String                                            ' Tokens parsed from file.
        Dim retVal As Boolean                                                   ' Token conversion result.
        Dim reduced As String = ""                                              ' Temporary string value.
        Dim multiSpaceRegEx As Regex = New Regex("\s+", RegexOptions.IgnoreCase)      ' Multi-spaces must be resolved.

        ' Convert any misplaced white spaces in this sequence file line.
        reduced = multiSpaceRegEx.Replace(inputLine, " ")
        ' No extra white space contained in file.
        If reduced = Nothing Then
            uSeqTokens = Split(inputLine, " ")
        Else
            ' Extra white space contained in file.
            uSeqTokens = Split(reduced, " ")
        End If

        ' A missing argument after a trailing space gives an empty token, which ConvertToken
        ' rejects, and a missing last argument is rejected here. Extra tokens beyond numArgs are
        ' ignored.
        If UBound(uSeqTokens) < numArgs Then
            Return False
        End If
        retVal = ConvertToken(uSeqTokens(1), tok1)
        If retVal = False Then
            Return False
        End If
        If numArgs = 2 Then
            retVal = ConvertToken(uSeqTokens(2), tok2)
            If retVal = False Then
                Return False
            End If
        End If
        Return True
    End Function


    ''' <summary>
    ''' Check a token value from a sequence file for supporting formats.
    ''' </summary>
    ''' <param name="inputToken">String value found from a sequence file.</param>
    ''' <param name="tokenValue">Returned numerical value of token.</param>
    ''' <returns>True if token processing succeeds.</returns>
    ''' <remarks></remarks>
    Private Function ConvertToken(ByVal inputToken As String, ByRef tokenValue As Short) As Boolean
        Dim numvalue As String

        inputToken = UCase(inputToken)
        ' Input is upper-cased first, so "0x1f" and "0X1F" are both taken as hex. A value that
        ' converts to a negative Short, such as -1 or 0xFFFF, is refused.
        If Not inputToken.Contains("0X") Then
            ' Token is a string, but no "0x" value is contained.
            If IsNumeric(inputToken) Then
                ' A decimal value above 32767 overflows Short here. The exception is not caught in
                ' this class below ParseSequenceFile, whose Catch then ends the parse.
                tokenValue = CShort(inputToken)
                Return tokenValue >= 0
            Else
                Return False
            End If
        Else
            inputToken = UCase(inputToken)
            ' Valid hex format
            If inputToken.Contains("0X") Then
                ' Take value after "0x".
                numvalue = Replace(inputToken, "0X", "")
                If modUtils.HexValidate(numvalue) Then
                    ' Every "0X" is removed and "&H" prefixed. Example: "0x1F" gives "&H1F", which
                    ' is 31.
                    tokenValue = CShort("&H" & numvalue)
                    Return tokenValue >= 0
                Else
                    Return False
                End If
            Else
                ' Invalid
                Return False
            End If
        End If

        Return True
    End Function

End Class
