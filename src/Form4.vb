Public Class Form4

    Private Sub Form4_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Bound here, on the window's thread, so the handler is the main window's own.
        AddHandler msSerial.DataReceived, AddressOf Form1.SerialPort_DataReceived
    End Sub

    Private Sub cmdOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOpen.Click
        Try
            msSerial.PortName = lstCOM.SelectedItem
            msSerial.Open()
            WatchDataReceived(msSerial)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
        End Try
    End Sub
End Class
