''' <summary>
''' The connect dialog, shown by its owner MDIParentForm. It opens AFG on the chosen port, checks
''' the link with *IDN?, then has the main form's readers fill the window from the instrument.
''' Label1 shows each step.
''' </summary>
Public Class ConForm

    Private Sub ConForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        cobPort.Items.Clear()
        cobPort.Items.AddRange(IO.Ports.SerialPort.GetPortNames())
        If cobPort.Text = "" And cobPort.Items.Count > 0 Then cobPort.SelectedIndex = 0
        Label1.Text = "Pick or type the port, then Connect."
    End Sub

    Private Sub buttConnect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttConnect.Click
        Dim Main As MDIParentForm = CType(Owner, MDIParentForm)
        Dim idn As String = ""
        IsConnect = False
        Try
            AFG.Disconnect()
            AFG.PortName = cobPort.Text
            Label1.Text = "Open " & AFG.PortName
            AFG.Open()
            Label1.Text = "*IDN?"
            AFG.SendQuery("*IDN?", idn)
        Catch ex As Exception
            AFG.Disconnect()
            Label1.Text = ex.Message
            Exit Sub
        End Try
        If idn.Trim = "" Then
            AFG.Disconnect()
            Label1.Text = "No answer from " & AFG.PortName
            Exit Sub
        End If

        IsConnect = True
        Main.TabControl1.Enabled = True
        Main.TabControl2.Enabled = True
        Main.SendCommandsToolStripMenuItem.Enabled = True
        Try
            ' Each channel is read with its own tab selected, so the handlers that fire while the
            ' controls fill address the channel being read.
            Main.TabControl1.SelectedIndex = 1
            Main.ReadSource2()
            If Main.ReadMod2() Then
                Select Case Mod2.State
                    Case "AM" : Main.ReadAM2()
                    Case "FM" : Main.ReadFM2()
                    Case "FSK" : Main.ReadFSK2()
                    Case "PM" : Main.ReadPM2()
                    Case "SUM" : Main.ReadSUM2()
                End Select
            End If
            Main.ReadSweep2()
            Main.ReadBurst2()

            Main.TabControl1.SelectedIndex = 0
            Main.ReadSource1()
            If Main.ReadMod1() Then
                Select Case Mod1.State
                    Case "AM" : Main.ReadAM1()
                    Case "FM" : Main.ReadFM1()
                    Case "FSK" : Main.ReadFSK1()
                    Case "PM" : Main.ReadPM1()
                    Case "SUM" : Main.ReadSUM1()
                End Select
            End If
            Main.ReadSweep1()
            Main.ReadBurst1()
        Catch ex As Exception
            Label1.Text = ex.Message
            Exit Sub
        End Try
        Main.Pic1.Invalidate()
        Main.Pic2.Invalidate()
        Label1.Text = "Connected: " & idn.Trim
        Me.Close()
    End Sub
End Class
