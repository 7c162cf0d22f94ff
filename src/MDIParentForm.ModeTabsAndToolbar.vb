' Switches the selected channel between the normal, modulation, sweep, burst and arbitrary tabs by
' sending text commands through AFG, and handles pulse-width units and the toolbar buttons.
' TabControl1 picks the channel: index 0 is channel 1, anything else is channel 2. Select1 and
' Select2 hold the tab index last applied to each channel, so a switch knows which mode to turn
' off before it turns on the new one. IsSendOK works as a guard: each handler clears it while it
' changes controls itself, so the change events those edits raise do nothing, and sets it again
' afterwards. Toolbar and menu clicks only change combo indexes or the Checked state, and the
' change events of those controls do the sending.
Imports System.Math
Partial Public Class MDIParentForm
    Inherits System.Windows.Forms.Form

#Region "Control"
    ''' <summary>
    ''' Setting TabControl2.SelectedIndex back to Select1 or Select2 raises this event again at
    ''' once. IsSendOK is still False then, so that inner call does nothing, and the outer call
    ''' restores the guard and exits without sending commands.
    ''' </summary>
    Private Sub TabControl2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabControl2.SelectedIndexChanged
        If IsSendOK Then
            IsSendOK = False
            If TabControl1.SelectedIndex = 0 Then
                'operation mod
                Select Case CH1cobWaveform.SelectedIndex
                    Case 3
                        ' With a pulse waveform the modulation tab is refused when ModcobType
                        ' index is 1 or 2. For example, with Select1 = 0 and ModcobType index 2,
                        ' picking tab 1 puts the tab back to 0.
                        If TabControl2.SelectedIndex = 1 And (ModcobType.SelectedIndex = 1 Or ModcobType.SelectedIndex = 2) Then
                            TabControl2.SelectedIndex = Select1
                            IsSendOK = True
                            Exit Sub
                        End If
                        ' Sweep and burst are always refused for pulse, and again for noise below.
                        If TabControl2.SelectedIndex = 2 Or TabControl2.SelectedIndex = 3 Then
                            TabControl2.SelectedIndex = Select1
                            IsSendOK = True
                            Exit Sub
                        End If
                    Case 4
                        ' With noise, modulation is allowed only when ModcobType index is 4.
                        If TabControl2.SelectedIndex = 1 And ModcobType.SelectedIndex <> 4 Then
                            TabControl2.SelectedIndex = Select1
                            IsSendOK = True
                            Exit Sub
                        End If
                        If TabControl2.SelectedIndex = 2 Or TabControl2.SelectedIndex = 3 Then
                            TabControl2.SelectedIndex = Select1
                            IsSendOK = True
                            Exit Sub
                        End If
                End Select
            Else
                Select Case CH2cobWaveform.SelectedIndex
                    Case 3
                        If TabControl2.SelectedIndex = 1 And (ModcobType.SelectedIndex = 1 Or ModcobType.SelectedIndex = 2) Then
                            TabControl2.SelectedIndex = Select2
                            IsSendOK = True
                            Exit Sub
                        End If
                        If TabControl2.SelectedIndex = 2 Or TabControl2.SelectedIndex = 3 Then
                            TabControl2.SelectedIndex = Select2
                            IsSendOK = True
                            Exit Sub
                        End If
                    Case 4
                        If TabControl2.SelectedIndex = 1 And ModcobType.SelectedIndex <> 4 Then
                            TabControl2.SelectedIndex = Select2
                            IsSendOK = True
                            Exit Sub
                        End If
                        If TabControl2.SelectedIndex = 2 Or TabControl2.SelectedIndex = 3 Then
                            TabControl2.SelectedIndex = Select2
                            IsSendOK = True
                            Exit Sub
                        End If
                End Select
            End If
            ' The wait cursor covers the fixed delays after each command, which block the UI
            ' thread until Cursor is reset below.
            Me.Cursor = Cursors.WaitCursor
            Select Case TabControl2.SelectedIndex
                ' The normal tab turns off whichever mode was active. Any Select1 other than 1 or
                ' 2, including 0 or 4, falls to the burst-off branch.
                Case 0
                    If TabControl1.SelectedIndex = 0 Then
                        If Select1 = 1 Then
                            '关闭输出
                            AFG.SendCMD("sour1:" & Mod1.State & ":stat OFF")
                            AFG.Delay(300)
                        ElseIf Select1 = 2 Then
                            '关闭输出
                            AFG.SendCMD("sour1:sweep:stat OFF")
                            AFG.Delay(300)
                        Else
                            AFG.SendCMD("sour1:burst:stat OFF")
                            AFG.Delay(300)
                        End If
                        ' Select1 is updated only after the off command, so the next switch sees
                        ' the real previous mode.
                        Select1 = 0
                    Else
                        If Select2 = 1 Then
                            '关闭输出
                            AFG.SendCMD("sour2:" & Mod2.State & ":stat OFF")
                            AFG.Delay(300)
                        ElseIf Select2 = 2 Then
                            '关闭输出
                            AFG.SendCMD("sour2:sweep:stat OFF")
                            AFG.Delay(300)
                        Else
                            AFG.SendCMD("sour2:burst:stat OFF")
                            AFG.Delay(300)
                        End If
                        Select2 = 0
                    End If

                '调制模式
                Case 1
                    If TabControl1.SelectedIndex = 0 Then
                        If Select1 = 2 Then
                            '关闭输出
                            AFG.SendCMD("sour1:sweep:stat OFF")
                            AFG.delay(200)
                        ElseIf Select1 = 3 Then
                            '关闭输出
                            AFG.SendCMD("sour1:burst:stat OFF")
                            AFG.delay(200)
                        End If
                        AFG.SendCMD("sour1:" & Mod1.State & ":stat ON")
                        AFG.delay(200)
                        ' LoadMod1 runs after the ON command and before Select1 changes, while
                        ' IsSendOK is still False, so controls it fills do not send.
                        LoadMod1()
                        Select1 = 1
                    Else
                        If Select2 = 2 Then
                            '关闭输出
                            AFG.SendCMD("sour2:sweep:stat OFF")
                            AFG.delay(200)
                        ElseIf Select2 = 3 Then
                            '关闭输出
                            AFG.SendCMD("sour2:burst:stat OFF")
                            AFG.delay(200)
                        End If
                        AFG.SendCMD("sour2:" & Mod2.State & ":stat ON")
                        AFG.delay(200)
                        LoadMod2()
                        Select2 = 1
                    End If

                ' For sweep, modulation or burst is turned off first, then sweep is switched on
                ' and LoadSweep1 or LoadSweep2 fills the tab.
                Case 2
                    If TabControl1.SelectedIndex = 0 Then
                        If Select1 = 1 Then
                            '关闭输出
                            AFG.SendCMD("sour1:" & Mod1.State & ":stat OFF")
                            AFG.delay(200)
                        ElseIf Select1 = 3 Then
                            '关闭输出
                            AFG.SendCMD("sour1:burst:stat OFF")
                            AFG.delay(200)
                        End If
                        '打开扫描输出
                        AFG.SendCMD("sour1:sweep:stat ON")
                        AFG.delay(200)
                        LoadSweep1()
                        Select1 = 2
                    Else
                        If Select2 = 1 Then
                            '关闭输出
                            AFG.SendCMD("sour2:" & Mod2.State & ":stat OFF")
                            AFG.delay(200)
                        ElseIf Select2 = 3 Then
                            '关闭输出
                            AFG.SendCMD("sour2:burst:stat OFF")
                            AFG.delay(200)
                        End If
                        '打开扫描输出
                        AFG.SendCMD("sour2:sweep:stat ON")
                        AFG.delay(200)
                        LoadSweep2()
                        Select2 = 2
                    End If

                ' For burst, modulation or sweep is turned off first. A previous burst or ARB
                ' state sends nothing before burst is switched on.
                Case 3
                    If TabControl1.SelectedIndex = 0 Then
                        If Select1 = 1 Then
                            '关闭输出
                            AFG.SendCMD("sour1:" & Mod1.State & ":stat OFF")
                            AFG.delay(200)
                        ElseIf Select1 = 2 Then
                            '关闭输出
                            AFG.SendCMD("sour1:sweep:stat OFF")
                            AFG.delay(200)
                        End If

                        AFG.SendCMD("sour1:burst:stat ON")
                        AFG.delay(200)
                        LoadBurst1()

                        Select1 = 3
                    Else
                        If Select2 = 1 Then
                            '关闭输出
                            AFG.SendCMD("sour2:" & Mod2.State & ":stat OFF")
                            AFG.delay(200)
                        ElseIf Select2 = 2 Then
                            '关闭输出
                            AFG.SendCMD("sour2:sweep:stat OFF")
                            AFG.delay(200)
                        End If
                        AFG.SendCMD("sour2:burst:stat ON")
                        AFG.delay(200)
                        LoadBurst2()
                        Select2 = 3
                    End If

                ' For the arbitrary tab, modulation is turned off only when ModcobType index is
                ' not 0, and an active burst is not turned off.
                Case 4
                    If TabControl1.SelectedIndex = 0 Then
                        If Select1 = 1 And ModcobType.SelectedIndex <> 0 Then
                            '关闭输出
                            AFG.SendCMD("sour1:" & Mod1.State & ":stat OFF")
                            AFG.delay(200)
                        ElseIf Select1 = 2 Then
                            '关闭输出
                            AFG.SendCMD("sour1:sweep:stat OFF")
                            AFG.delay(200)
                        End If
                        ' This command uses the shared Channel prefix rather than a literal sour1
                        ' or sour2, so Channel must match the channel chosen in TabControl1.
                        AFG.SendCMD(Channel & "func user")
                        AFG.delay(200)
                        LoadARB1()
                        Select1 = 4
                    Else
                        If Select2 = 1 And ModcobType.SelectedIndex <> 0 Then
                            '关闭输出
                            AFG.SendCMD("sour2:" & Mod2.State & ":stat OFF")
                            AFG.delay(200)
                        ElseIf Select2 = 2 Then
                            '关闭输出
                            AFG.SendCMD("sour2:sweep:stat OFF")
                            AFG.delay(200)
                        End If
                        AFG.SendCMD(Channel & "func user")
                        AFG.delay(200)
                        LoadARB2()
                        Select2 = 4
                    End If
            End Select
            ' The cursor and guard are restored only on this path. The early exits above restore
            ' the guard themselves and never change the cursor.
            Me.Cursor = Cursors.Default
            IsSendOK = True
        End If
    End Sub


    ''' <summary>
    ''' Converts the stored channel 2 pulse width into the chosen unit for display. WidthUnit2 is
    ''' the factor that turns the displayed number back into the stored value. For example,
    ''' PulseWidth 0.0005 with index 1 shows 500 and sets WidthUnit2 to 0.000001, and 500 × 0.000001
    ''' gives 0.0005 again.
    ''' </summary>
    Private Sub CH2cobWidth_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CH2cobWidth.SelectedIndexChanged
        If IsSendOK Then
            IsSendOK = False
            Select Case CH2cobWidth.SelectedIndex
                Case 0
                    ' The Double result is converted to Decimal for the NumericUpDown. It must lie
                    ' between the control's Minimum and Maximum, or the assignment throws.
                    ch2DutySymmNum.Value = ChannelTwo.PulseWidth * 1000000000.0
                    WidthUnit2 = 0.000000001
                Case 1
                    ch2DutySymmNum.Value = ChannelTwo.PulseWidth * 1000000.0
                    WidthUnit2 = 0.000001
                Case 2
                    ch2DutySymmNum.Value = ChannelTwo.PulseWidth * 1000.0
                    WidthUnit2 = 0.001
                Case 3
                    ch2DutySymmNum.Value = ChannelTwo.PulseWidth
                    ' Index 3 shows the stored value unscaled. An index outside 0 to 3 leaves both
                    ' the display and WidthUnit2 unchanged.
                    WidthUnit2 = 1
            End Select
            IsSendOK = True
        End If
    End Sub

    ''' <summary>
    ''' Channel 1 version of the unit switch above, writing ch1DutySymmNum and WidthUnit1 with the
    ''' same factors.
    ''' </summary>
    Private Sub CH1cobWidth_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CH1cobWidth.SelectedIndexChanged
        If IsSendOK Then
            ' Cleared so that any handler that checks IsSendOK ignores the Value change made here.
            IsSendOK = False
            Select Case CH1cobWidth.SelectedIndex
                Case 0
                    ch1DutySymmNum.Value = ChannelOne.PulseWidth * 1000000000.0
                    WidthUnit1 = 0.000000001
                Case 1
                    ch1DutySymmNum.Value = ChannelOne.PulseWidth * 1000000.0
                    WidthUnit1 = 0.000001
                Case 2
                    ch1DutySymmNum.Value = ChannelOne.PulseWidth * 1000.0
                    WidthUnit1 = 0.001
                Case 3
                    ch1DutySymmNum.Value = ChannelOne.PulseWidth
                    WidthUnit1 = 1
            End Select
            IsSendOK = True
        End If
    End Sub

#End Region

    ''' <summary>
    ''' The tool button and menu item share this handler. Setting the combo index raises its
    ''' SelectedIndexChanged event, and that event does the actual waveform change. Nothing happens
    ''' while disconnected or while another handler holds the guard.
    ''' </summary>
    Private Sub SineToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SineToolStripMenuItem.Click, SineToolStripButton.Click
        If IsConnect Then
            If IsSendOK Then
                If TabControl1.SelectedIndex = 0 Then
                    ' Choosing an index that is already selected raises no change event, so
                    ' nothing is sent.
                    CH1cobWaveform.SelectedIndex = 0
                Else
                    CH2cobWaveform.SelectedIndex = 0
                End If
            End If
        End If
    End Sub

    Private Sub SquareToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SquareToolStripMenuItem.Click, SquareToolStripButton.Click
        If IsConnect Then
            If IsSendOK Then
                If TabControl1.SelectedIndex = 0 Then
                    CH1cobWaveform.SelectedIndex = 1
                Else
                    CH2cobWaveform.SelectedIndex = 1
                End If
            End If
        End If
    End Sub

    Private Sub RampToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RampToolStripMenuItem.Click, RampToolStripButton.Click
        If IsConnect Then
            If IsSendOK Then
                If TabControl1.SelectedIndex = 0 Then
                    CH1cobWaveform.SelectedIndex = 2
                Else
                    CH2cobWaveform.SelectedIndex = 2
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Index 3 is the pulse waveform, which makes the tab handler above refuse sweep and burst.
    ''' </summary>
    Private Sub PulseToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PulseToolStripMenuItem.Click, PulseToolStripButton.Click
        If IsConnect Then
            If IsSendOK Then
                If TabControl1.SelectedIndex = 0 Then
                    CH1cobWaveform.SelectedIndex = 3
                Else
                    CH2cobWaveform.SelectedIndex = 3
                End If
            End If
        End If
    End Sub

    Private Sub NoiseToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NoiseToolStripMenuItem.Click, NoiseToolStripButton.Click
        If IsConnect Then
            If IsSendOK Then
                If TabControl1.SelectedIndex = 0 Then
                    CH1cobWaveform.SelectedIndex = 4
                Else
                    CH2cobWaveform.SelectedIndex = 4
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Opens mdiMain modally with this form as owner. Two toolbar/menu items and Button1 share it,
    ''' and it checks only IsConnect, not IsSendOK.
    ''' </summary>
    Private Sub ARBToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ARBToolStripButton.Click, ARBToolStripMenuItem.Click, Button1.Click
        If IsConnect Then
            mdiMain.ShowDialog(Me)
        End If
    End Sub

    ''' <summary>
    ''' Sends the output on/off command for the channel on the current tab and mirrors it into
    ''' ChannelOne.Output or ChannelTwo.Output. The guard lets code set Checked without a command
    ''' going out.
    ''' </summary>
    Private Sub OUTPToolStripButton_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OUTPToolStripButton.CheckedChanged
        If IsSendOK Then
            If TabControl1.SelectedIndex = 0 Then
                If OUTPToolStripButton.Checked Then
                    ' ChannelOne.Output is set only after the command call returns, so the stored
                    ' flag follows what was sent.
                    AFG.SendCMD("OUTP1 ON")
                    ChannelOne.Output = True
                Else
                    AFG.SendCMD("OUTP1 OFF")
                    ChannelOne.Output = False
                End If
            Else
                If OUTPToolStripButton.Checked Then
                    AFG.SendCMD("OUTP2 ON")
                    ChannelTwo.Output = True

                Else
                    AFG.SendCMD("OUTP2 OFF")
                    ChannelTwo.Output = False
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' The button toggles from the stored Output flag, not from its own Checked state. The Checked
    ''' change raises CheckedChanged above, which sends the command and updates the flag. Green
    ''' marks output switched on and red marks it off.
    ''' </summary>
    Private Sub OUTPToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OUTPToolStripButton.Click
        If IsConnect Then
            If TabControl1.SelectedIndex = 0 Then
                ' For channel 1, output off turns the button on, and output on turns it off.
                If ChannelOne.Output = False Then
                    OUTPToolStripButton.Checked = True
                    OUTPToolStripButton.BackColor = Color.Green
                Else
                    OUTPToolStripButton.Checked = False
                    OUTPToolStripButton.BackColor = Color.Red
                End If
            Else
                ' Channel 2 uses the same rule with its own flag, so switching channel tabs does
                ' not carry one channel's state into the other.
                If ChannelTwo.Output = False Then
                    OUTPToolStripButton.Checked = True
                    OUTPToolStripButton.BackColor = Color.Green
                Else
                    OUTPToolStripButton.Checked = False
                    OUTPToolStripButton.BackColor = Color.Red
                End If
            End If
        End If
    End Sub

End Class
