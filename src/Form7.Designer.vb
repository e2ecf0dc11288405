<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form7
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
        Me.lblLists = New System.Windows.Forms.Label()
        Me.lstCOMz = New System.Windows.Forms.ListBox()
        Me.lstSampling = New System.Windows.Forms.ListBox()
        Me.lstPacket = New System.Windows.Forms.ListBox()
        Me.txtATT = New System.Windows.Forms.TextBox()
        Me.lstEndSNL = New System.Windows.Forms.ListBox()
        Me.txtDevice = New System.Windows.Forms.TextBox()
        Me.lblCoord = New System.Windows.Forms.Label()
        Me.lblDevice = New System.Windows.Forms.Label()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblLists
        '
        Me.lblLists.Location = New System.Drawing.Point(5, 5)
        Me.lblLists.Name = "lblLists"
        Me.lblLists.Size = New System.Drawing.Size(330, 15)
        Me.lblLists.Text = "Port                    Sampling [min]    Packets     ATT [mV]"
        '
        'lstCOMz
        '
        Me.lstCOMz.Location = New System.Drawing.Point(5, 22)
        Me.lstCOMz.Name = "lstCOMz"
        Me.lstCOMz.Size = New System.Drawing.Size(110, 80)
        Me.lstCOMz.TabIndex = 0
        '
        'lstSampling
        '
        Me.lstSampling.Location = New System.Drawing.Point(120, 22)
        Me.lstSampling.Name = "lstSampling"
        Me.lstSampling.Size = New System.Drawing.Size(80, 80)
        Me.lstSampling.TabIndex = 1
        '
        'lstPacket
        '
        Me.lstPacket.Location = New System.Drawing.Point(205, 22)
        Me.lstPacket.Name = "lstPacket"
        Me.lstPacket.Size = New System.Drawing.Size(60, 80)
        Me.lstPacket.TabIndex = 2
        '
        'txtATT
        '
        Me.txtATT.Location = New System.Drawing.Point(270, 22)
        Me.txtATT.Name = "txtATT"
        Me.txtATT.Size = New System.Drawing.Size(60, 19)
        Me.txtATT.TabIndex = 3
        '
        'lstEndSNL
        '
        Me.lstEndSNL.Location = New System.Drawing.Point(5, 130)
        Me.lstEndSNL.Name = "lstEndSNL"
        Me.lstEndSNL.Size = New System.Drawing.Size(160, 100)
        Me.lstEndSNL.TabIndex = 4
        '
        'txtDevice
        '
        Me.txtDevice.Location = New System.Drawing.Point(170, 130)
        Me.txtDevice.Multiline = True
        Me.txtDevice.Name = "txtDevice"
        Me.txtDevice.ReadOnly = True
        Me.txtDevice.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtDevice.Size = New System.Drawing.Size(230, 100)
        Me.txtDevice.TabIndex = 5
        '
        'lblCoord
        '
        Me.lblCoord.AutoSize = True
        Me.lblCoord.Location = New System.Drawing.Point(5, 110)
        Me.lblCoord.Name = "lblCoord"
        Me.lblCoord.Text = "Coordinator:"
        '
        'lblDevice
        '
        Me.lblDevice.AutoSize = True
        Me.lblDevice.Location = New System.Drawing.Point(200, 110)
        Me.lblDevice.Name = "lblDevice"
        Me.lblDevice.Text = "Devices:"
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(340, 22)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(60, 40)
        Me.cmdSave.TabIndex = 6
        Me.cmdSave.Text = "Save"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'Form7
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(405, 235)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.lblDevice)
        Me.Controls.Add(Me.lblCoord)
        Me.Controls.Add(Me.txtDevice)
        Me.Controls.Add(Me.lstEndSNL)
        Me.Controls.Add(Me.txtATT)
        Me.Controls.Add(Me.lstPacket)
        Me.Controls.Add(Me.lstSampling)
        Me.Controls.Add(Me.lstCOMz)
        Me.Controls.Add(Me.lblLists)
        Me.MaximizeBox = False
        Me.Name = "Form7"
        Me.Text = "XBee Setup"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblLists As System.Windows.Forms.Label
    Friend WithEvents lstCOMz As System.Windows.Forms.ListBox
    Friend WithEvents lstSampling As System.Windows.Forms.ListBox
    Friend WithEvents lstPacket As System.Windows.Forms.ListBox
    Friend WithEvents txtATT As System.Windows.Forms.TextBox
    Friend WithEvents lstEndSNL As System.Windows.Forms.ListBox
    Friend WithEvents txtDevice As System.Windows.Forms.TextBox
    Friend WithEvents lblCoord As System.Windows.Forms.Label
    Friend WithEvents lblDevice As System.Windows.Forms.Label
    Friend WithEvents cmdSave As System.Windows.Forms.Button
End Class
