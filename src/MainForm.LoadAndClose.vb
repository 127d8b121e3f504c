Imports bq76940.GlobalConstants
Imports bq76940.modEVComm
Imports bq76940.modInit
Imports bq76940.modConfigini

Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

    Private Sub MainForm_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        'Disconnect and terminate the comm manager component
        If commAdp.cmdPipe(0) = AscW("\"c) Then
            ' Runs only when cmdPipe starts with a backslash; otherwise nothing is closed on exit.
            ' The device on dataPipeName is closed first, while the comm manager named by cmdPipe
            ' is still running.
            Call SDKCloseDevice(commAdp.dataPipeName)
            Call TerminateCM(commAdp.cmdPipe)

        End If

    End Sub


    ''' <summary>
    ''' Shown fires after Load, so AppStartup runs only once variables, ini settings and register
    ''' rows are in place and the form is on screen.
    ''' </summary>
    Private Sub MainForm_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Shown

        Call AppStartup()

    End Sub

    ''' <summary>
    ''' Order matters: register values first, then InitVariables, then ReadIniFileContent, so any
    ''' setting both calls touch keeps the ini file's value; layout comes last.
    ''' </summary>
    Private Sub MainForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim index As Integer
        Dim labelWidth As Integer
        Dim labeltop As Integer
        Dim labelLeft As Integer
        Dim labelheight As Integer
        Dim rowPitch As Integer

        'Set the unique Value for the Register Page map
        For index = 0 To UBound(roRegisters) - 1
            ' Each entry's regValue equals its index, e.g. entry 3 gets 3; the loop stops at
            ' UBound - 1, so the element at UBound is not set here.
            roRegisters(index).regValue = index
        Next

        'put here as restart after an error keeps losing the architecture files
        Call modInit.InitVariables()

        'initialise the control parameters from an .ini file if it exists.
        Call ReadIniFileContent()

        ToolTip1.IsBalloon = True

        'Set the register positions on the form
        labeltop = 30
        rowPitch = 45
        labelWidth = 500
        labelLeft = 60
        labelheight = 21

        ' These replace the values set just above, so row n sits at 15 + 35 * n, e.g. row 11 at 15
        ' + 385 = 400.
        labeltop = 15
        rowPitch = 35

        labelLeft = 5

        ' Rows are placed in the order 0, 4, 5, 1, 2, 3, then 6 to 11; only the row passing 4 uses
        ' labelheight (21) instead of 40.
        Call RegDisplay(gbRWRegisters, labeltop, labelLeft, labelWidth, 0, 40)
        Call RegDisplay(gbRWRegisters, labeltop + rowPitch, labelLeft, labelWidth, 4, labelheight)

        Call RegDisplay(gbRWRegisters, labeltop + (rowPitch * 2), labelLeft, labelWidth, 5, 40)
        Call RegDisplay(gbRWRegisters, labeltop + (rowPitch * 3), labelLeft, labelWidth, 1, 40)
        Call RegDisplay(gbRWRegisters, labeltop + (rowPitch * 4), labelLeft, labelWidth, 2, 40)
        Call RegDisplay(gbRWRegisters, labeltop + (rowPitch * 5), labelLeft, labelWidth, 3, 40)

        Call RegDisplay(gbRWRegisters, labeltop + (rowPitch * 6), labelLeft, labelWidth, 6, 40)
        Call RegDisplay(gbRWRegisters, labeltop + (rowPitch * 7), labelLeft, labelWidth, 7, 40)
        Call RegDisplay(gbRWRegisters, labeltop + (rowPitch * 8), labelLeft, labelWidth, 8, 40)
        Call RegDisplay(gbRWRegisters, labeltop + (rowPitch * 9), labelLeft, labelWidth, 9, 40)

        Call RegDisplay(gbRWRegisters, labeltop + (rowPitch * 10), labelLeft, labelWidth, 10, 40)
        Call RegDisplay(gbRWRegisters, labeltop + (rowPitch * 11), labelLeft, labelWidth, 11, 40)

        ' The grid lines up with the top of gbRWRegisters and starts 30 pixels past its right
        ' edge, e.g. a Right of 520 puts it at 550.
        Call SetupDataGridSingleRow(gbRWRegisters.Top, gbRWRegisters.Right + 30)

        ' The EEPROM screen is built from eeRegisters, filled by InitVariables above.
        Call EnableTIInternal()

    End Sub

End Class
