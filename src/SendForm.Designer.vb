<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SendForm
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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.buttWrite = New System.Windows.Forms.Button()
        Me.ButtQuery = New System.Windows.Forms.Button()
        Me.ButtRead = New System.Windows.Forms.Button()
        Me.ButtClear = New System.Windows.Forms.Button()
        Me.ListBox1 = New System.Windows.Forms.ListBox()
        Me.TextCMD = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(28, 32)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(54, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Command"
        '
        'buttWrite
        '
        Me.buttWrite.Location = New System.Drawing.Point(69, 68)
        Me.buttWrite.Name = "buttWrite"
        Me.buttWrite.Size = New System.Drawing.Size(60, 23)
        Me.buttWrite.TabIndex = 2
        Me.buttWrite.Text = "Write"
        Me.buttWrite.UseVisualStyleBackColor = True
        '
        'ButtQuery
        '
        Me.ButtQuery.Location = New System.Drawing.Point(176, 68)
        Me.ButtQuery.Name = "ButtQuery"
        Me.ButtQuery.Size = New System.Drawing.Size(60, 23)
        Me.ButtQuery.TabIndex = 3
        Me.ButtQuery.Text = "Query"
        Me.ButtQuery.UseVisualStyleBackColor = True
        '
        'ButtRead
        '
        Me.ButtRead.Location = New System.Drawing.Point(284, 68)
        Me.ButtRead.Name = "ButtRead"
        Me.ButtRead.Size = New System.Drawing.Size(60, 23)
        Me.ButtRead.TabIndex = 4
        Me.ButtRead.Text = "Read"
        Me.ButtRead.UseVisualStyleBackColor = True
        '
        'ButtClear
        '
        Me.ButtClear.Location = New System.Drawing.Point(369, 283)
        Me.ButtClear.Name = "ButtClear"
        Me.ButtClear.Size = New System.Drawing.Size(75, 23)
        Me.ButtClear.TabIndex = 5
        Me.ButtClear.Text = "Clear Buffer"
        Me.ButtClear.UseVisualStyleBackColor = True
        '
        'ListBox1
        '
        Me.ListBox1.FormattingEnabled = True
        Me.ListBox1.HorizontalScrollbar = True
        Me.ListBox1.Location = New System.Drawing.Point(45, 112)
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.Size = New System.Drawing.Size(399, 160)
        Me.ListBox1.TabIndex = 6
        '
        'TextCMD
        '
        Me.TextCMD.Location = New System.Drawing.Point(88, 29)
        Me.TextCMD.Name = "TextCMD"
        Me.TextCMD.Size = New System.Drawing.Size(310, 20)
        Me.TextCMD.TabIndex = 7
        '
        'SendForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(495, 318)
        Me.Controls.Add(Me.TextCMD)
        Me.Controls.Add(Me.ListBox1)
        Me.Controls.Add(Me.ButtClear)
        Me.Controls.Add(Me.ButtRead)
        Me.Controls.Add(Me.ButtQuery)
        Me.Controls.Add(Me.buttWrite)
        Me.Controls.Add(Me.Label1)
        Me.MaximizeBox = False
        Me.Name = "SendForm"
        Me.ShowInTaskbar = False
        Me.Text = "SendForm"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents buttWrite As System.Windows.Forms.Button
    Friend WithEvents ButtQuery As System.Windows.Forms.Button
    Friend WithEvents ButtRead As System.Windows.Forms.Button
    Friend WithEvents ButtClear As System.Windows.Forms.Button
    Friend WithEvents ListBox1 As System.Windows.Forms.ListBox
    Friend WithEvents TextCMD As System.Windows.Forms.TextBox
End Class
