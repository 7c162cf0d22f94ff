<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ConForm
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
        Me.cobPort = New System.Windows.Forms.ComboBox()
        Me.buttConnect = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(20, 23)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(26, 13)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Port"
        '
        'cobPort
        '
        Me.cobPort.FormattingEnabled = True
        Me.cobPort.Location = New System.Drawing.Point(60, 20)
        Me.cobPort.Name = "cobPort"
        Me.cobPort.Size = New System.Drawing.Size(220, 21)
        Me.cobPort.TabIndex = 1
        '
        'buttConnect
        '
        Me.buttConnect.Location = New System.Drawing.Point(290, 18)
        Me.buttConnect.Name = "buttConnect"
        Me.buttConnect.Size = New System.Drawing.Size(75, 23)
        Me.buttConnect.TabIndex = 2
        Me.buttConnect.Text = "Connect"
        Me.buttConnect.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(20, 55)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(345, 40)
        Me.Label1.TabIndex = 3
        '
        'ConForm
        '
        Me.AcceptButton = Me.buttConnect
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(385, 105)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.buttConnect)
        Me.Controls.Add(Me.cobPort)
        Me.Controls.Add(Me.Label2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ConForm"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Connect"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cobPort As System.Windows.Forms.ComboBox
    Friend WithEvents buttConnect As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
End Class
