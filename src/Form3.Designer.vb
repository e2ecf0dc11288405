<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form3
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
        Me.cmdDraw = New System.Windows.Forms.Button()
        Me.tmrGraph = New System.Windows.Forms.Timer(Me.components)
        Me.SuspendLayout()
        '
        'cmdDraw
        '
        Me.cmdDraw.Location = New System.Drawing.Point(5, 5)
        Me.cmdDraw.Name = "cmdDraw"
        Me.cmdDraw.Size = New System.Drawing.Size(60, 25)
        Me.cmdDraw.TabIndex = 0
        Me.cmdDraw.Text = "Draw"
        Me.cmdDraw.UseVisualStyleBackColor = True
        '
        'tmrGraph
        '
        Me.tmrGraph.Interval = 60000
        '
        'Form3
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(1000, 240)
        Me.Controls.Add(Me.cmdDraw)
        Me.DoubleBuffered = True
        Me.Name = "Form3"
        Me.Text = "Chart"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cmdDraw As System.Windows.Forms.Button
    Friend WithEvents tmrGraph As System.Windows.Forms.Timer
End Class
