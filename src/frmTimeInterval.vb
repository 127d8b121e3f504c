Public Class frmTimeInterval
    ' handle setting of interval scan rates.  minimum interval is 250 milliseconds. 

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim tmrIntervalvalue As Integer
        If IsNumeric(txtTimeInterval.Text) AndAlso Math.Abs(CDbl(txtTimeInterval.Text)) < Integer.MaxValue Then
            ' IsNumeric also passes decimals, negatives and exponents; CInt rounds, so "300.6" gives
            ' 301, negatives fall to the 250 floor below, and "1E+100" is refused as out of range.
            tmrIntervalvalue = CInt(txtTimeInterval.Text)
        Else
            MessageBox.Show("Value entered cannot be converted to a number. Please re-enter a non-negative integer value of 250 or greater.", "Enter a positive integer", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        If tmrIntervalvalue < 250 Then
            MsgBox("Value entered is less than minimum scan rate of 250 milliseconds. Value set to 250 milliseconds.")
            txtTimeInterval.Text = "250"
        End If
        If tmrIntervalvalue > 1000000 Then
            MsgBox("Warning. Scan interval entered is very large.")
        End If
        ' Reads the text box again, not tmrIntervalvalue, so an entry under 250 just rewritten to
        ' "250" is what the timer gets.
        MainForm.Scan_Timer.Interval = CInt(txtTimeInterval.Text)
        MainForm.lblScanInterval.Text = "Interval " & MainForm.Scan_Timer.Interval & " msec"
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        'close the form
        Me.Close()
    End Sub
End Class
