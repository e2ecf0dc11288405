<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form4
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
        Me.components = New System.ComponentModel.Container()
        Me.lstCOM = New System.Windows.Forms.ListBox()
        Me.cmdOpen = New System.Windows.Forms.Button()
        Me.lstFlow = New System.Windows.Forms.ListBox()
        Me.grpSpeed = New System.Windows.Forms.GroupBox()
        Me.opt4800 = New System.Windows.Forms.RadioButton()
        Me.opt9600 = New System.Windows.Forms.RadioButton()
        Me.opt19200 = New System.Windows.Forms.RadioButton()
        Me.grpDelimiter = New System.Windows.Forms.GroupBox()
        Me.optCRLF = New System.Windows.Forms.RadioButton()
        Me.optCR = New System.Windows.Forms.RadioButton()
        Me.optLF = New System.Windows.Forms.RadioButton()
        Me.grpGain = New System.Windows.Forms.GroupBox()
        Me.lstADC = New System.Windows.Forms.ListBox()
        Me.lstGain = New System.Windows.Forms.ListBox()
        Me.txtK = New System.Windows.Forms.TextBox()
        Me.fraVolt = New System.Windows.Forms.GroupBox()
        Me.lstVolt = New System.Windows.Forms.ListBox()
        Me.lstCQ = New System.Windows.Forms.ListBox()
        Me.lstH8 = New System.Windows.Forms.ListBox()
        Me.lstSampling = New System.Windows.Forms.ListBox()
        Me.lstMeas = New System.Windows.Forms.ListBox()
        Me.ckFlat = New System.Windows.Forms.CheckBox()
        Me.txtSampling = New System.Windows.Forms.TextBox()
        Me.txtIdle = New System.Windows.Forms.TextBox()
        Me.cmdRun = New System.Windows.Forms.Button()
        Me.cmdOut = New System.Windows.Forms.Button()
        Me.lblStartTime = New System.Windows.Forms.Label()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.ToolStripStatusLabel2 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.msSerial = New System.IO.Ports.SerialPort(Me.components)
        Me.tmr1 = New System.Windows.Forms.Timer(Me.components)
        Me.tmrClock = New System.Windows.Forms.Timer(Me.components)
        Me.grpSpeed.SuspendLayout()
        Me.grpDelimiter.SuspendLayout()
        Me.grpGain.SuspendLayout()
        Me.fraVolt.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'lstCOM
        '
        Me.lstCOM.Location = New System.Drawing.Point(5, 5)
        Me.lstCOM.Name = "lstCOM"
        Me.lstCOM.Size = New System.Drawing.Size(90, 56)
        Me.lstCOM.TabIndex = 0
        '
        'cmdOpen
        '
        Me.cmdOpen.Location = New System.Drawing.Point(5, 65)
        Me.cmdOpen.Name = "cmdOpen"
        Me.cmdOpen.Size = New System.Drawing.Size(90, 30)
        Me.cmdOpen.TabIndex = 1
        Me.cmdOpen.Text = "COM"
        Me.cmdOpen.UseVisualStyleBackColor = True
        '
        'lstFlow
        '
        Me.lstFlow.Location = New System.Drawing.Point(5, 100)
        Me.lstFlow.Name = "lstFlow"
        Me.lstFlow.Size = New System.Drawing.Size(90, 30)
        Me.lstFlow.TabIndex = 2
        '
        'grpSpeed
        '
        Me.grpSpeed.Controls.Add(Me.opt4800)
        Me.grpSpeed.Controls.Add(Me.opt9600)
        Me.grpSpeed.Controls.Add(Me.opt19200)
        Me.grpSpeed.Location = New System.Drawing.Point(100, 5)
        Me.grpSpeed.Name = "grpSpeed"
        Me.grpSpeed.Size = New System.Drawing.Size(80, 85)
        Me.grpSpeed.TabIndex = 3
        Me.grpSpeed.TabStop = False
        Me.grpSpeed.Text = "Speed"
        '
        'opt4800
        '
        Me.opt4800.Location = New System.Drawing.Point(5, 15)
        Me.opt4800.Name = "opt4800"
        Me.opt4800.Size = New System.Drawing.Size(70, 20)
        Me.opt4800.Text = "4800"
        '
        'opt9600
        '
        Me.opt9600.Location = New System.Drawing.Point(5, 37)
        Me.opt9600.Name = "opt9600"
        Me.opt9600.Size = New System.Drawing.Size(70, 20)
        Me.opt9600.Text = "9600"
        '
        'opt19200
        '
        Me.opt19200.Location = New System.Drawing.Point(5, 59)
        Me.opt19200.Name = "opt19200"
        Me.opt19200.Size = New System.Drawing.Size(70, 20)
        Me.opt19200.Text = "19200"
        '
        'grpDelimiter
        '
        Me.grpDelimiter.Controls.Add(Me.optCRLF)
        Me.grpDelimiter.Controls.Add(Me.optCR)
        Me.grpDelimiter.Controls.Add(Me.optLF)
        Me.grpDelimiter.Location = New System.Drawing.Point(185, 5)
        Me.grpDelimiter.Name = "grpDelimiter"
        Me.grpDelimiter.Size = New System.Drawing.Size(80, 85)
        Me.grpDelimiter.TabIndex = 4
        Me.grpDelimiter.TabStop = False
        Me.grpDelimiter.Text = "Delimiter"
        '
        'optCRLF
        '
        Me.optCRLF.Location = New System.Drawing.Point(5, 15)
        Me.optCRLF.Name = "optCRLF"
        Me.optCRLF.Size = New System.Drawing.Size(70, 20)
        Me.optCRLF.Text = "CRLF"
        '
        'optCR
        '
        Me.optCR.Location = New System.Drawing.Point(5, 37)
        Me.optCR.Name = "optCR"
        Me.optCR.Size = New System.Drawing.Size(70, 20)
        Me.optCR.Text = "CR"
        '
        'optLF
        '
        Me.optLF.Location = New System.Drawing.Point(5, 59)
        Me.optLF.Name = "optLF"
        Me.optLF.Size = New System.Drawing.Size(70, 20)
        Me.optLF.Text = "LF"
        '
        'grpGain
        '
        Me.grpGain.Controls.Add(Me.lstADC)
        Me.grpGain.Controls.Add(Me.lstGain)
        Me.grpGain.Controls.Add(Me.txtK)
        Me.grpGain.Location = New System.Drawing.Point(270, 5)
        Me.grpGain.Name = "grpGain"
        Me.grpGain.Size = New System.Drawing.Size(130, 85)
        Me.grpGain.TabIndex = 5
        Me.grpGain.TabStop = False
        Me.grpGain.Text = "Gain"
        '
        'lstADC
        '
        Me.lstADC.Items.AddRange(New Object() {"1", "2", "3", "4"})
        Me.lstADC.Location = New System.Drawing.Point(5, 15)
        Me.lstADC.Name = "lstADC"
        Me.lstADC.Size = New System.Drawing.Size(30, 64)
        Me.lstADC.TabIndex = 0
        '
        'lstGain
        '
        Me.lstGain.Items.AddRange(New Object() {"1", "1", "1", "1"})
        Me.lstGain.Location = New System.Drawing.Point(40, 15)
        Me.lstGain.Name = "lstGain"
        Me.lstGain.Size = New System.Drawing.Size(45, 64)
        Me.lstGain.TabIndex = 1
        '
        'txtK
        '
        Me.txtK.Location = New System.Drawing.Point(90, 15)
        Me.txtK.Name = "txtK"
        Me.txtK.Size = New System.Drawing.Size(35, 19)
        Me.txtK.TabIndex = 2
        '
        'fraVolt
        '
        Me.fraVolt.Controls.Add(Me.lstVolt)
        Me.fraVolt.Location = New System.Drawing.Point(405, 5)
        Me.fraVolt.Name = "fraVolt"
        Me.fraVolt.Size = New System.Drawing.Size(70, 85)
        Me.fraVolt.TabIndex = 6
        Me.fraVolt.TabStop = False
        Me.fraVolt.Text = "Volt"
        '
        'lstVolt
        '
        Me.lstVolt.Location = New System.Drawing.Point(5, 15)
        Me.lstVolt.Name = "lstVolt"
        Me.lstVolt.Size = New System.Drawing.Size(60, 64)
        Me.lstVolt.TabIndex = 0
        '
        'lstCQ
        '
        Me.lstCQ.Location = New System.Drawing.Point(100, 95)
        Me.lstCQ.Name = "lstCQ"
        Me.lstCQ.Size = New System.Drawing.Size(80, 56)
        Me.lstCQ.TabIndex = 7
        '
        'lstH8
        '
        Me.lstH8.Location = New System.Drawing.Point(185, 95)
        Me.lstH8.Name = "lstH8"
        Me.lstH8.Size = New System.Drawing.Size(80, 56)
        Me.lstH8.TabIndex = 8
        '
        'lstSampling
        '
        Me.lstSampling.Location = New System.Drawing.Point(270, 95)
        Me.lstSampling.Name = "lstSampling"
        Me.lstSampling.Size = New System.Drawing.Size(50, 56)
        Me.lstSampling.TabIndex = 9
        '
        'lstMeas
        '
        Me.lstMeas.Location = New System.Drawing.Point(325, 95)
        Me.lstMeas.Name = "lstMeas"
        Me.lstMeas.Size = New System.Drawing.Size(40, 56)
        Me.lstMeas.TabIndex = 10
        '
        'ckFlat
        '
        Me.ckFlat.Location = New System.Drawing.Point(370, 95)
        Me.ckFlat.Name = "ckFlat"
        Me.ckFlat.Size = New System.Drawing.Size(60, 20)
        Me.ckFlat.TabIndex = 11
        Me.ckFlat.Text = "Flat"
        '
        'txtSampling
        '
        Me.txtSampling.Location = New System.Drawing.Point(370, 120)
        Me.txtSampling.Name = "txtSampling"
        Me.txtSampling.Size = New System.Drawing.Size(50, 19)
        Me.txtSampling.TabIndex = 12
        '
        'txtIdle
        '
        Me.txtIdle.Location = New System.Drawing.Point(425, 120)
        Me.txtIdle.Name = "txtIdle"
        Me.txtIdle.Size = New System.Drawing.Size(50, 19)
        Me.txtIdle.TabIndex = 13
        '
        'cmdRun
        '
        Me.cmdRun.Location = New System.Drawing.Point(5, 160)
        Me.cmdRun.Name = "cmdRun"
        Me.cmdRun.Size = New System.Drawing.Size(60, 25)
        Me.cmdRun.TabIndex = 14
        Me.cmdRun.Text = "Run"
        '
        'cmdOut
        '
        Me.cmdOut.Location = New System.Drawing.Point(70, 160)
        Me.cmdOut.Name = "cmdOut"
        Me.cmdOut.Size = New System.Drawing.Size(60, 25)
        Me.cmdOut.TabIndex = 15
        Me.cmdOut.Text = "Out"
        '
        'lblStartTime
        '
        Me.lblStartTime.AutoSize = True
        Me.lblStartTime.Location = New System.Drawing.Point(140, 165)
        Me.lblStartTime.Name = "lblStartTime"
        Me.lblStartTime.Text = "Start time"
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel2})
        Me.StatusStrip1.Name = "StatusStrip1"
        '
        'ToolStripStatusLabel2
        '
        Me.ToolStripStatusLabel2.Name = "ToolStripStatusLabel2"
        '
        'Form4
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(480, 215)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.lblStartTime)
        Me.Controls.Add(Me.cmdOut)
        Me.Controls.Add(Me.cmdRun)
        Me.Controls.Add(Me.txtIdle)
        Me.Controls.Add(Me.txtSampling)
        Me.Controls.Add(Me.ckFlat)
        Me.Controls.Add(Me.lstMeas)
        Me.Controls.Add(Me.lstSampling)
        Me.Controls.Add(Me.lstH8)
        Me.Controls.Add(Me.lstCQ)
        Me.Controls.Add(Me.fraVolt)
        Me.Controls.Add(Me.grpGain)
        Me.Controls.Add(Me.grpDelimiter)
        Me.Controls.Add(Me.grpSpeed)
        Me.Controls.Add(Me.lstFlow)
        Me.Controls.Add(Me.cmdOpen)
        Me.Controls.Add(Me.lstCOM)
        Me.MaximizeBox = False
        Me.Name = "Form4"
        Me.Text = "MCU"
        Me.grpSpeed.ResumeLayout(False)
        Me.grpDelimiter.ResumeLayout(False)
        Me.grpGain.ResumeLayout(False)
        Me.grpGain.PerformLayout()
        Me.fraVolt.ResumeLayout(False)
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lstCOM As System.Windows.Forms.ListBox
    Friend WithEvents cmdOpen As System.Windows.Forms.Button
    Friend WithEvents lstFlow As System.Windows.Forms.ListBox
    Friend WithEvents grpSpeed As System.Windows.Forms.GroupBox
    Friend WithEvents opt4800 As System.Windows.Forms.RadioButton
    Friend WithEvents opt9600 As System.Windows.Forms.RadioButton
    Friend WithEvents opt19200 As System.Windows.Forms.RadioButton
    Friend WithEvents grpDelimiter As System.Windows.Forms.GroupBox
    Friend WithEvents optCRLF As System.Windows.Forms.RadioButton
    Friend WithEvents optCR As System.Windows.Forms.RadioButton
    Friend WithEvents optLF As System.Windows.Forms.RadioButton
    Friend WithEvents grpGain As System.Windows.Forms.GroupBox
    Friend WithEvents lstADC As System.Windows.Forms.ListBox
    Friend WithEvents lstGain As System.Windows.Forms.ListBox
    Friend WithEvents txtK As System.Windows.Forms.TextBox
    Friend WithEvents fraVolt As System.Windows.Forms.GroupBox
    Friend WithEvents lstVolt As System.Windows.Forms.ListBox
    Friend WithEvents lstCQ As System.Windows.Forms.ListBox
    Friend WithEvents lstH8 As System.Windows.Forms.ListBox
    Friend WithEvents lstSampling As System.Windows.Forms.ListBox
    Friend WithEvents lstMeas As System.Windows.Forms.ListBox
    Friend WithEvents ckFlat As System.Windows.Forms.CheckBox
    Friend WithEvents txtSampling As System.Windows.Forms.TextBox
    Friend WithEvents txtIdle As System.Windows.Forms.TextBox
    Friend WithEvents cmdRun As System.Windows.Forms.Button
    Friend WithEvents cmdOut As System.Windows.Forms.Button
    Friend WithEvents lblStartTime As System.Windows.Forms.Label
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolStripStatusLabel2 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents msSerial As System.IO.Ports.SerialPort
    Friend WithEvents tmr1 As System.Windows.Forms.Timer
    Friend WithEvents tmrClock As System.Windows.Forms.Timer
End Class
