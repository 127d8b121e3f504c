''' <summary>Job 1: the start reads the device and fills the register rows and the V/T/I grid.</summary>
Public Class StartTests
    <Fact>
    Public Sub StartShowsTheSplashThenTheDeviceReadings()
        ' No answers are queued, so any dialog during start-up is closed by Ui's timer and fails
        ' the test.
        Ui.Run(Sub()
                   ' Main builds the splash screen and main form through My.Application, shows the
                   ' form and pumps messages until lblVersion leaves "VersionLabel" or 30 seconds
                   ' pass.
                   Dim f = Ui.Main()
                   ' The splash screen is set by the OnCreateSplashScreen call inside Ui.Main.
                   Assert.IsType(Of frmStartUp)(Global.bq76940.My.MyProject.Application.SplashScreen)
                   Assert.Equal(CShort(&H10), GlobalConstants.gTargetAddress)
                   Assert.Equal("Connected 769X0 has CRC Mode Disabled", f.lblCRCMode.Text)
                   Assert.Equal("380", f.mTxtADCGain.Text)
                   Assert.Equal("42", f.txtADCOffset.Text)
                   Assert.Equal("19", GlobalConstants.rwRegisters(11).textBoxObject.Text)
                   Assert.Equal(GlobalConstants.BITHIGHCOLOR, GlobalConstants.rwRegisters(11).lblControls(0).BackColor)
                   Assert.Equal(GlobalConstants.BITLOWCOLOR, GlobalConstants.rwRegisters(11).lblControls(1).BackColor)
                   Assert.Equal("Voltage Cell 1", f.DataGridView1.Rows(0).Cells(0).Value)
                   Assert.Equal("3.500", f.DataGridView1.Rows(0).Cells(1).Value)
                   Assert.Equal("3.850", f.DataGridView1.Rows(14).Cells(1).Value)
               End Sub)
    End Sub
End Class
