<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class mdiMain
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TextPoints = New System.Windows.Forms.TextBox()
        Me.PicWave = New System.Windows.Forms.PictureBox()
        Me.buttSend = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        CType(Me.PicWave, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 9)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(105, 13)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Points (one a line)"
        '
        'TextPoints
        '
        Me.TextPoints.Location = New System.Drawing.Point(12, 28)
        Me.TextPoints.Multiline = True
        Me.TextPoints.Name = "TextPoints"
        Me.TextPoints.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TextPoints.Size = New System.Drawing.Size(110, 240)
        Me.TextPoints.TabIndex = 1
        '
        'PicWave
        '
        Me.PicWave.BackColor = System.Drawing.Color.Black
        Me.PicWave.Location = New System.Drawing.Point(135, 28)
        Me.PicWave.Name = "PicWave"
        Me.PicWave.Size = New System.Drawing.Size(400, 240)
        Me.PicWave.TabIndex = 2
        Me.PicWave.TabStop = False
        '
        'buttSend
        '
        Me.buttSend.Location = New System.Drawing.Point(12, 280)
        Me.buttSend.Name = "buttSend"
        Me.buttSend.Size = New System.Drawing.Size(110, 23)
        Me.buttSend.TabIndex = 3
        Me.buttSend.Text = "Send to ARB"
        Me.buttSend.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(135, 285)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(400, 18)
        Me.Label1.TabIndex = 4
        '
        'mdiMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(550, 315)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.buttSend)
        Me.Controls.Add(Me.PicWave)
        Me.Controls.Add(Me.TextPoints)
        Me.Controls.Add(Me.Label2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "mdiMain"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Arbitrary Waveform Editing"
        CType(Me.PicWave, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TextPoints As System.Windows.Forms.TextBox
    Friend WithEvents PicWave As System.Windows.Forms.PictureBox
    Friend WithEvents buttSend As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
End Class
