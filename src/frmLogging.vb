Imports System.IO
Public Class frmLogging
    Friend restoreTimerInterval As Integer
    Friend logRWRegisters As Boolean = False
    Friend log76920 As Boolean = False
    Friend log76930 As Boolean = False
    Friend log76940 As Boolean = False
    Friend log76950 As Boolean = False
    Friend loggingActive As Boolean = False
    Friend logRawData As Boolean = False
    Friend logFileName As String
    Friend logCount As Integer
    Friend scanningState As Boolean

    Private Sub btnLogBrowse_Click(sender As System.Object, e As System.EventArgs) Handles btnLogBrowse.Click
        'open file dialog
        logOpenDialog.AddExtension = True
        ' A new, not yet existing file must be accepted.
        logOpenDialog.CheckFileExists = False
        logOpenDialog.CheckPathExists = True
        logOpenDialog.Filter = "Log Files(*.log.csv)|*.csv|All Files(*.*)|*.*"
        ' The pattern is only a starting name. With AddExtension and DefaultExt set to csv, a name
        ' typed without an extension gets .csv appended.
        logOpenDialog.FileName = "*.log.csv"

        logOpenDialog.InitialDirectory = GetUserAppDir() & "\CalteZa\bq76940"
        logOpenDialog.Title = "Log File Name"
        If (logOpenDialog.ShowDialog = System.Windows.Forms.DialogResult.OK) Then
            lblLogFileName.Text = logOpenDialog.FileName
            If (System.IO.File.Exists(lblLogFileName.Text)) Then
                Dim retval As DialogResult = MessageBox.Show(Me, "File named " & lblLogFileName.Text & " already exists. Do you want to overwrite this file?", "Do you want to delete this file?", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                If retval = Windows.Forms.DialogResult.No Then
                    ' An empty name makes Start refuse to run until a name is entered again.
                    lblLogFileName.Text = ""
                Else
                    ' A Yes here deletes the file at once, before Start is pressed, so the file is
                    ' gone even if the user then cancels.
                    System.IO.File.Delete(lblLogFileName.Text)
                End If
            End If
        End If
    End Sub

    Private Sub frmLogging_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        lblLogInterval.Text = "Current Log Interval " & MainForm.Scan_Timer.Interval & " milliseconds"
        restoreTimerInterval = MainForm.Scan_Timer.Interval
    End Sub

    Private Sub btnChangeInterval_Click(sender As System.Object, e As System.EventArgs) Handles btnChangeInterval.Click
        'start change log speed if requested
        'instantiate time interval form  to enter new scan timer tick interval
        restoreTimerInterval = MainForm.Scan_Timer.Interval
        frmTimeInterval.ShowDialog()
        lblLogInterval.Text = "Current Log Interval " & MainForm.Scan_Timer.Interval & " milliseconds"
    End Sub

    Private Sub btnCancel_Click(sender As System.Object, e As System.EventArgs) Handles btnCancel.Click
        'cancel the log
        'restore old timer value
        MainForm.Scan_Timer.Interval = restoreTimerInterval
        MainForm.lblScanInterval.Text = "Interval " & MainForm.Scan_Timer.Interval & " msec"
        Me.Close()
    End Sub

    Private Sub btnLogStart_Click(sender As System.Object, e As System.EventArgs) Handles btnLogStart.Click
        'start logging only if checks pass
        Dim retval As DialogResult
        Dim regArray(10) As String
        ' Every early Exit Sub leaves logging off. The flag turns True only after the full header
        ' is written and the file closed.
        loggingActive = False ' set to true if file created successfully

        If (Len(lblLogFileName.Text) = 0) Then
            'message box and return if no file name
            MessageBox.Show("Entered logfile name is empty. Please enter a filename in the textbox at the top of this form. Type the filename into this field using a full path or use the browse button and type a filename in the Filename field of this dialog.", "Enter file name", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        ' test if name is a directory
        If (Directory.Exists(lblLogFileName.Text)) Then
            MessageBox.Show("Log file name entered is the name of a directory. Please enter a filename in the textbox at the top of this form.", "Enter file name", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        'delete file name if possible and create new file
        Try
            If (System.IO.File.Exists(lblLogFileName.Text)) Then
                retval = MessageBox.Show(Me, "Logfile named " & lblLogFileName.Text & " already exists. Do you want to delete this file and continue.?", "Do you want to overwrite this file?", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                If retval = Windows.Forms.DialogResult.Yes Then 'dialog box is asking if we want to overwrite.  
                    System.IO.File.Delete(lblLogFileName.Text)
                Else
                    Exit Sub
                End If
            End If
        Catch ex As Exception

            MsgBox("Error creating log file. Logfile name provided already exists but can't be deleted. This file may be in use by another process.  Permissions may be read only.  Please manually remove this file or change the name of the logfile.")
            Exit Sub
        End Try

        Dim logFile As StreamWriter
        Dim loop1 As Integer
        Dim logFileString As String
        Dim appVersion As String
        'try to create file
        Try
            logFile = New StreamWriter(lblLogFileName.Text)
        Catch ex As Exception
            MsgBox("Error creating logfile named " & lblLogFileName.Text & ". The reason was " & ex.Message & "  Please correct this issue or change the directory where the file will be written.")
            Exit Sub
        End Try
        Try

            'Write a header line(s) with timestamp and comment
            logFile.WriteLine("bq76940 Log File")
            appVersion = Application.ProductVersion
            logFile.WriteLine("Applicaton Version {0}", appVersion)
            logFile.WriteLine("File Created: {0}", DateTime.Now.ToString)
            logFile.WriteLine() ' blank line
            If Len(txtLogComment.Text) > 0 Then
                ' Written without a line end; the WriteLine("") below ends it. A multiline comment
                ' keeps its own line breaks.
                logFile.Write("Comment: ")
                logFile.Write(txtLogComment.Text)
            End If
            logFile.WriteLine("")
            logFile.WriteLine("")
            logFile.WriteLine("ADC Correction Read from device.")
            ' Gain is scaled by one million and offset by one thousand to match the units in the
            ' text. For example, a gain of 0.000382 is written as 382.
            logFile.WriteLine("ADC Gain Correction {0} uV/LSB", gVoltageGain * 1000000)
            logFile.WriteLine("ADC Offset Correction {0} mV", gvoltageOffset * 1000)
            logFile.WriteLine("")

            'write the log file header

            'update the global flag variables for which registers are to be logged
            UpdateGlobalLoggingVariables()

            logFileString = ""
            'column 1 is sample index sequence 1 to n
            'column 2 is time
            logFileString = "Sample Number,Time,"

            ' The header always starts with at least "Sample Number,Time,", so the final trailing
            ' comma can always be stripped.
            logFileString = logFileString & roRegisters(19).regName & "," 'sum of cells
            logFileString = logFileString & roRegisters(15).regName & "," 'GPAI

            ' Cell groups are cumulative. Checking VC1-VC15 alone still writes the VC1-VC5 and
            ' VC6-VC10 groups. Each group is five cell columns followed by its temperature column
            ' (roRegisters 16, 17, 18).
            If (log76920 Or log76930 Or log76940) Then
                For loop1 = 0 To 4
                    logFileString = logFileString & roRegisters(loop1).regName & ","
                Next
                logFileString = logFileString & roRegisters(16).regName & ","
            End If

            If (log76930 Or log76940) Then
                For loop1 = 5 To 9
                    logFileString = logFileString & roRegisters(loop1).regName & ","
                Next
                logFileString = logFileString & roRegisters(17).regName & ","
            End If

            If (log76940) Then
                For loop1 = 10 To 14
                    logFileString = logFileString & roRegisters(loop1).regName & ","
                Next
                logFileString = logFileString & roRegisters(18).regName & ","
            End If


            If (logRWRegisters = True) Then
                ' All read/write registers are written in array order, with no per-register
                ' selection.
                For loop1 = 0 To rwRegisters.Length - 1
                    logFileString = logFileString & rwRegisters(loop1).regName & ","
                Next
            End If

            'remove last comma
            logFileString = Mid(logFileString, 1, Len(logFileString) - 1)
            logFile.WriteLine(logFileString)
            ' Only the file name is kept. The writer is closed after the header and is not held
            ' open.
            logFile.Close()
            logFileName = lblLogFileName.Text
            loggingActive = True
            logCount = 0

            'disable buttons not used during logging
            MainForm.btnLogging.BackColor = Color.Yellow
            MainForm.btnLogging.Text = "Stop Logging"
            MainForm.EnableDisableUIControls(False)

            'save state of scan checkbox record state of scan and set scanning to on
            scanningState = MainForm.chkboxScan.Checked
            MainForm.Scan_Timer.Enabled = True
            MainForm.chkboxScan.Checked = True

        Catch ex As Exception
            MsgBox("Error creating log file header. Error message is " & ex.Message)
            logFile.Close()
            ' Re-enables the main window controls after a header failure.
            MainForm.EnableDisableUIControls(True)

        End Try

        ' Runs on both the success and header-failure paths. This form is shown with ShowDialog, so
        ' Close keeps it and its logging flags alive; Hide would leave the main window disabled
        ' under Mono.
        Me.Close()
    End Sub

    Private Sub logOpenDialog_HelpRequest(sender As System.Object, e As System.EventArgs) Handles logOpenDialog.HelpRequest
        MessageBox.Show("Browse to the directory where you want to create the log file.  Type the log file name you want to use in the file dialog.  A .csv extension will be added to the file name. You may also select an existing file.  The open button will close this dialog and copy the log file name into the log name field.")
    End Sub

    Public Sub UpdateGlobalLoggingVariables()
        'update flags for which registers are logged
        'set flag for rw registers
        If (Me.cbRWRegisters.Checked = True) Then
            logRWRegisters = True
        Else
            logRWRegisters = False
        End If

        'set 76920 variable flag
        If (Me.cbVC1VC5.Checked = True) Then
            log76920 = True
        Else
            log76920 = False
        End If

        'set 76930 variable flag
        If (Me.cbVC1VC10.Checked = True) Then
            log76930 = True
        Else
            log76930 = False
        End If

        'set 76940 variable flag
        If (Me.cbVC1VC15.Checked = True) Then
            log76940 = True
        Else
            log76940 = False
        End If
        ' The check box is labelled "Log Converted Format", so raw data is logged only when it is
        ' unchecked.
        If (Me.cbRawFormat.Checked = False) Then
            logRawData = True
        Else
            logRawData = False
        End If


    End Sub


End Class
