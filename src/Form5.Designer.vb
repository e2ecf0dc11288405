<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form5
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
        Me.lblMail = New System.Windows.Forms.Label()
        Me.txtTo = New System.Windows.Forms.TextBox()
        Me.txtFrom = New System.Windows.Forms.TextBox()
        Me.txtSMTP = New System.Windows.Forms.TextBox()
        Me.mtxPSW = New System.Windows.Forms.MaskedTextBox()
        Me.mtxPort = New System.Windows.Forms.MaskedTextBox()
        Me.txtLimit = New System.Windows.Forms.TextBox()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.lblRs232Limit = New System.Windows.Forms.Label()
        Me.cmdReset = New System.Windows.Forms.Button()
        Me.cmdSave = New System.Windows.Forms.Button()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblMail
        '
        Me.lblMail.Location = New System.Drawing.Point(5, 8)
        Me.lblMail.Name = "lblMail"
        Me.lblMail.Size = New System.Drawing.Size(60, 130)
        Me.lblMail.Text = "To" & vbCrLf & vbCrLf & "From" & vbCrLf & vbCrLf & "SMTP" & vbCrLf & vbCrLf & "Password" & vbCrLf & vbCrLf & "Port"
        '
        'txtTo
        '
        Me.txtTo.Location = New System.Drawing.Point(70, 5)
        Me.txtTo.Name = "txtTo"
        Me.txtTo.Size = New System.Drawing.Size(200, 19)
        Me.txtTo.TabIndex = 0
        '
        'txtFrom
        '
        Me.txtFrom.Location = New System.Drawing.Point(70, 33)
        Me.txtFrom.Name = "txtFrom"
        Me.txtFrom.Size = New System.Drawing.Size(200, 19)
        Me.txtFrom.TabIndex = 1
        '
        'txtSMTP
        '
        Me.txtSMTP.Location = New System.Drawing.Point(70, 61)
        Me.txtSMTP.Name = "txtSMTP"
        Me.txtSMTP.Size = New System.Drawing.Size(200, 19)
        Me.txtSMTP.TabIndex = 2
        '
        'mtxPSW
        '
        Me.mtxPSW.Location = New System.Drawing.Point(70, 89)
        Me.mtxPSW.Name = "mtxPSW"
        Me.mtxPSW.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.mtxPSW.Size = New System.Drawing.Size(200, 19)
        Me.mtxPSW.TabIndex = 3
        '
        'mtxPort
        '
        Me.mtxPort.Location = New System.Drawing.Point(70, 117)
        Me.mtxPort.Name = "mtxPort"
        Me.mtxPort.Size = New System.Drawing.Size(60, 19)
        Me.mtxPort.TabIndex = 4
        '
        'txtLimit
        '
        Me.txtLimit.Location = New System.Drawing.Point(5, 145)
        Me.txtLimit.Multiline = True
        Me.txtLimit.Name = "txtLimit"
        Me.txtLimit.ReadOnly = True
        Me.txtLimit.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtLimit.Size = New System.Drawing.Size(140, 120)
        Me.txtLimit.TabIndex = 5
        '
        'DataGridView1
        '
        Me.DataGridView1.Location = New System.Drawing.Point(150, 145)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.Size = New System.Drawing.Size(300, 120)
        Me.DataGridView1.TabIndex = 6
        '
        'lblRs232Limit
        '
        Me.lblRs232Limit.AutoSize = True
        Me.lblRs232Limit.Location = New System.Drawing.Point(290, 5)
        Me.lblRs232Limit.Name = "lblRs232Limit"
        Me.lblRs232Limit.Text = "Ref:"
        '
        'cmdReset
        '
        Me.cmdReset.Location = New System.Drawing.Point(390, 5)
        Me.cmdReset.Name = "cmdReset"
        Me.cmdReset.Size = New System.Drawing.Size(60, 30)
        Me.cmdReset.TabIndex = 7
        Me.cmdReset.Text = "Reset"
        Me.cmdReset.UseVisualStyleBackColor = True
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(390, 45)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(60, 30)
        Me.cmdSave.TabIndex = 8
        Me.cmdSave.Text = "Save"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'Form5
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(455, 270)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.cmdReset)
        Me.Controls.Add(Me.lblRs232Limit)
        Me.Controls.Add(Me.DataGridView1)
        Me.Controls.Add(Me.txtLimit)
        Me.Controls.Add(Me.mtxPort)
        Me.Controls.Add(Me.mtxPSW)
        Me.Controls.Add(Me.txtSMTP)
        Me.Controls.Add(Me.txtFrom)
        Me.Controls.Add(Me.txtTo)
        Me.Controls.Add(Me.lblMail)
        Me.MaximizeBox = False
        Me.Name = "Form5"
        Me.Text = "Alarm"
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblMail As System.Windows.Forms.Label
    Friend WithEvents txtTo As System.Windows.Forms.TextBox
    Friend WithEvents txtFrom As System.Windows.Forms.TextBox
    Friend WithEvents txtSMTP As System.Windows.Forms.TextBox
    Friend WithEvents mtxPSW As System.Windows.Forms.MaskedTextBox
    Friend WithEvents mtxPort As System.Windows.Forms.MaskedTextBox
    Friend WithEvents txtLimit As System.Windows.Forms.TextBox
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents lblRs232Limit As System.Windows.Forms.Label
    Friend WithEvents cmdReset As System.Windows.Forms.Button
    Friend WithEvents cmdSave As System.Windows.Forms.Button
End Class
