Imports bq76940.GlobalConstants

''' <summary>Job 21: closing the window closes the device and the comm manager.</summary>
Public Class CloseTests
    <Fact>
    Public Sub ClosingTheWindowReleasesTheAdapter()
        Ui.Run(Sub()
                   Dim f = Ui.Main()
                   Try
                       f.Close()
                       Assert.True(f.IsDisposed)
                       ' The released adapter no longer answers (1: lost communications).
                       Assert.Equal(1, modEVComm.SDKI2CReadBlock(commAdp.dataPipeName, 0, New Byte(128) {}, 1, 128, gTargetAddress))
                   Finally
                       ' The next test starts the program again, as a new process does: with no channels.
                       commAdp = Nothing
                   End Try
               End Sub)
    End Sub
End Class
