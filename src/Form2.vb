''' <summary>
''' Toggles the XBee serial port that Form1 owns. A click closes the port if it is open; otherwise
''' it opens the port under the saved rs232.sComZ name and starts the Mono data watcher. Closing
''' this window re-enables Form1's XBee menu.
''' </summary>
Public Class Form2

    Private Sub cmdCOM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCOM.Click
        ' The button's back colour is the port state: LightCoral while the XBee port is open.
        If Form1.msSerialZ.IsOpen Then
            Form1.msSerialZ.Close()
            cmdCOM.BackColor = SystemColors.Control
            Exit Sub
        End If
        Try
            Form1.msSerialZ.PortName = Trim(rs232.sComZ)
            Form1.msSerialZ.Open()
            ' The port is opened first because the watcher's loop runs only while the port is open
            ' and would end at once otherwise.
            WatchDataReceived(Form1.msSerialZ)
            cmdCOM.BackColor = Color.LightCoral
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
        End Try
    End Sub

    Private Sub Form2_FormClosed(ByVal sender As System.Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        Form1.MenuXBee.Enabled = True
    End Sub
End Class
