<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form2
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
        Me.cmdCOM = New System.Windows.Forms.Button()
        Me.lblReceived = New System.Windows.Forms.Label()
        Me.txtZig = New System.Windows.Forms.TextBox()
        Me.txtZigR = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        '
        'cmdCOM
        '
        Me.cmdCOM.Location = New System.Drawing.Point(5, 5)
        Me.cmdCOM.Name = "cmdCOM"
        Me.cmdCOM.Size = New System.Drawing.Size(90, 60)
        Me.cmdCOM.TabIndex = 0
        Me.cmdCOM.Text = "XBee"
        Me.cmdCOM.UseVisualStyleBackColor = True
        '
        'lblReceived
        '
        Me.lblReceived.AutoSize = True
        Me.lblReceived.Location = New System.Drawing.Point(105, 10)
        Me.lblReceived.Name = "lblReceived"
        Me.lblReceived.Size = New System.Drawing.Size(55, 12)
        Me.lblReceived.TabIndex = 1
        Me.lblReceived.Text = "Received"
        '
        'txtZig
        '
        Me.txtZig.Font = New System.Drawing.Font("Lucida Console", 9.0!)
        Me.txtZig.Location = New System.Drawing.Point(5, 70)
        Me.txtZig.Multiline = True
        Me.txtZig.Name = "txtZig"
        Me.txtZig.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtZig.Size = New System.Drawing.Size(700, 110)
        Me.txtZig.TabIndex = 2
        Me.txtZig.WordWrap = False
        '
        'txtZigR
        '
        Me.txtZigR.Font = New System.Drawing.Font("Lucida Console", 9.0!)
        Me.txtZigR.Location = New System.Drawing.Point(5, 185)
        Me.txtZigR.Multiline = True
        Me.txtZigR.Name = "txtZigR"
        Me.txtZigR.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtZigR.Size = New System.Drawing.Size(700, 130)
        Me.txtZigR.TabIndex = 3
        Me.txtZigR.WordWrap = False
        '
        'Form2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(710, 320)
        Me.Controls.Add(Me.txtZigR)
        Me.Controls.Add(Me.txtZig)
        Me.Controls.Add(Me.lblReceived)
        Me.Controls.Add(Me.cmdCOM)
        Me.MaximizeBox = False
        Me.Name = "Form2"
        Me.Text = "XBee"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmdCOM As System.Windows.Forms.Button
    Friend WithEvents lblReceived As System.Windows.Forms.Label
    Friend WithEvents txtZig As System.Windows.Forms.TextBox
    Friend WithEvents txtZigR As System.Windows.Forms.TextBox
End Class
