Public Class frmRegisterBit
    Private Sub btnCommit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCommit.Click
        'this sub sets or clears this bit and commits it.

        Dim UpdateValue As Byte
        Dim errorStatus As Integer
        Dim regNumber As Short = MainForm.dataIndex
        ' This is the mask for the one bit to change, e.g. bitIndex 3 gives 8. A bitIndex above 7
        ' overflows the Byte.
        Dim wBitValue As Byte = 2 ^ MainForm.bitIndex
        If rbSetBit.Checked = True Then
            ' Setting gives the same value as the mask and clearing gives zero, so no other bit is
            ' ever set here.
            UpdateValue = 2 ^ MainForm.bitIndex
        Else
            UpdateValue = 0
        End If
        ' A nonzero result is an error code, and the dialog still closes afterward.
        errorStatus = ChangeRegister(commAdp.dataPipeName, regNumber, UpdateValue, wBitValue)
        If errorStatus <> 0 Then
            MsgBox("Error updating value in device. The error message is " & TranslateError(errorStatus))
        End If
        Me.Close()
    End Sub

    ''' <summary>
    ''' MainForm.dataIndex and bitIndex must be set before this form loads, since every label and
    ''' the preselected choice are read from them.
    ''' </summary>
    Private Sub frmRegisterBit_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim regName As String
        regName = MainForm.IndextoRegister(MainForm.dataIndex)
        Dim parameterName As String
        parameterName = MainForm.GetBitName(MainForm.dataIndex, MainForm.bitIndex)
        'gives information regarding the register, parameter, bit name and position
        lblRegisterName.Text = "Register: " + regName
        lblBitName.Text = "Parameter: " + parameterName + "   Bit " + MainForm.bitIndex.ToString
        lblDescription.Text = MainForm.GetrwRegToolTip(MainForm.dataIndex, MainForm.bitIndex)
        txtParamHelp.Text = MainForm.GetParameterHelp(MainForm.dataIndex, MainForm.bitIndex)
        'This is the label form that changes the register's bit value:
        If rwRegisters(MainForm.dataIndex).lblControls(MainForm.bitIndex).BackColor = BITHIGHCOLOR Then
            ' is it set high; if so, the form comes up with the set it low selected
            rbClearBit.Checked = True
            rbSetBit.Checked = False
        Else
            ' is it not set high; if not, the form comes up with the set it high selected
            rbSetBit.Checked = True
            rbClearBit.Checked = False
        End If
    End Sub

    Private Sub btnbitCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnbitCancel.Click
        Me.Close()
    End Sub
End Class
