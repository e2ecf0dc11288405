Public Class Form8

    Private Sub Form8_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' Mono sizes the columns to nothing while the grid is not shown yet.
        DataGridView1.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)
    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        ' The grid's Ar and Lq columns are the ADC offsets of each device, as MenuCorrect_Click
        ' fills them.
        For i = 0 To rs232.iDevice - 1
            rs232.ADC_Offset(i, 0) = DataGridView1.Rows(i).Cells(1).Value
            rs232.ADC_Offset(i, 1) = DataGridView1.Rows(i).Cells(2).Value
        Next
        SaveRs232()
        Me.Close()
    End Sub
End Class
