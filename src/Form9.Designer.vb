<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form9
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.txtHelp = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        '
        'txtHelp
        '
        Me.txtHelp.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtHelp.Multiline = True
        Me.txtHelp.Name = "txtHelp"
        Me.txtHelp.ReadOnly = True
        Me.txtHelp.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtHelp.TabIndex = 0
        Me.txtHelp.Text = "File: New creates an empty data file (*.dat), Open lists its newest records and writes Meas.txt, Exit closes the ports and the window." & vbCrLf & _
            "Setup: Basic sets the Meas.txt folder, memory, interval and wired COM port; XBee sets the XBee port, sampling minutes, packets and ATT, and reads Slip21-Device.txt." & vbCrLf & _
            "Measure > XBee: the XBee button opens the port; each sampling minute a record is appended and listed, and the limits are checked." & vbCrLf & _
            "MCU: the wired serial settings; its port button opens the port." & vbCrLf & _
            "Delete: removes one record (dummy.bak keeps the old file)." & vbCrLf & _
            "Alarm: mail settings and limits, Save, and Reset after an alarm." & vbCrLf & _
            "Correct: the ADC offsets of each device." & vbCrLf & _
            "Chart: draws the recorded temperatures." & vbCrLf & vbCrLf & _
            "Slip21-Device.txt: a line ""C serial"" for the coordinator and a line ""E serial code"" for each end device, four at most: 8 hex digits of the serial, and a code whose hundreds digit shows Sn, tens digit Ar and units digit 1 Lq." & vbCrLf & _
            "Slip21-Limiter.txt: a row ""No,ArUL,ArLL,LqUL,LqLL"" for each device: its upper and lower limits in degrees."
        '
        'Form9
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(500, 300)
        Me.Controls.Add(Me.txtHelp)
        Me.Name = "Form9"
        Me.Text = "Help"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtHelp As System.Windows.Forms.TextBox
End Class
