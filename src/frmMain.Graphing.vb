Namespace TordaNo
Partial Public Class frmMain

    Sub AddGraphCheckBoxHandlers()
        CheckBoxArray(0) = CheckBox1
        CheckBoxArray(1) = CheckBox2
        CheckBoxArray(2) = CheckBox3
        CheckBoxArray(3) = CheckBox4
        CheckBoxArray(4) = CheckBox5
        CheckBoxArray(5) = CheckBox6
        CheckBoxArray(6) = CheckBox7
        CheckBoxArray(7) = CheckBox8
        CheckBoxArray(8) = CheckBox9
        CheckBoxArray(9) = CheckBox10
        CheckBoxArray(10) = CheckBox11
        CheckBoxArray(11) = CheckBox12
    End Sub

    Sub ManageGraphCheckBoxes(ByVal box As CheckBox)
    End Sub

    Sub LoadChart1Controls()
    End Sub

    Sub LoadChart2Controls(ByVal controllers As Integer)
    End Sub

    Private Sub txbChartXLength_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub txbChartUpdate_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub txbChartYmax_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub txbChartYmin_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub ckbAutoScale_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

    Sub ServiceGraphing()
    End Sub

End Class
End Namespace
