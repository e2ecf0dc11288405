''' <summary>
''' Alarm settings window. Reset clears the alarm latch and the red label colour. Save copies the
''' mail fields into Data and writes them to Slip.bin. It then copies the grid's limits into rs232
''' and saves TDSrs232.bin before closing.
''' </summary>
Public Class Form5

    Private Sub cmdReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdReset.Click
        ' Clears the latch that MailLimit sets, so MeasZ checks the limits again.
        flagAlarm = False
        Form1.tlbAlarm.ForeColor = SystemColors.ControlText
        cmdReset.Enabled = False
    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Data.sTo = Trim(txtTo.Text)
        Data.sFrom = Trim(txtFrom.Text)
        Data.sSMTP = Trim(txtSMTP.Text)
        Data.sPSW = Trim(mtxPSW.Text)
        ' Val gives 0 for text that does not start with a number, and that 0 is stored as the
        ' port.
        Data.iPort = Val(mtxPort.Text)
        Dim FreeFileNo As Integer = FreeFile()
        FileOpen(FreeFileNo, "Slip.bin", OpenMode.Random, , , Len(Data))
        FilePut(FreeFileNo, Data, 1)
        FileClose(FreeFileNo)

        ' The grid's rows are the devices' limits, as MenuAlarm_Click takes them.
        For i = 0 To rs232.iDevice - 1
            ' The grid needs at least iDevice rows. Cells 1 and 2 are the Ar limits and cells 3
            ' and 4 the Lq limits, stored as upper at index 0 and lower at index 1.
            rs232.fAr(i, 0) = DataGridView1.Rows(i).Cells(1).Value
            rs232.fAr(i, 1) = DataGridView1.Rows(i).Cells(2).Value
            rs232.fLq(i, 0) = DataGridView1.Rows(i).Cells(3).Value
            rs232.fLq(i, 1) = DataGridView1.Rows(i).Cells(4).Value
        Next
        SaveRs232()
        Me.Close()
    End Sub
End Class
