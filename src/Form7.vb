''' <summary>
''' Saves the XBee choices into rs232 and TDSrs232.bin, then closes. Any close re-enables Form1's
''' XBee setup menu.
''' </summary>
Public Class Form7

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        ' SelectedItem is Nothing when no port is selected.
        rs232.sComZ = lstCOMz.SelectedItem
        rs232.iSamplingSYNC = lstSampling.SelectedItem
        rs232.iBAT = Val(txtATT.Text)
        rs232.iPacket = lstPacket.SelectedItem
        SaveRs232()
        Me.Close()
    End Sub

    Private Sub Form7_FormClosed(ByVal sender As System.Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        Form1.MenuSetupXBee.Enabled = True
    End Sub
End Class
