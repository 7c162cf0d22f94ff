' Handles the channel controls of the main form. Each handler turns a control change into text
' commands sent through AFG, often reads the setting back with a query, and mirrors the reply into
' both the control and a per-channel record (ChannelOne, Burst1/Burst2, Sweep1/Sweep2). The shared
' IsSendOK flag acts as a re-entrancy guard: a handler clears it before changing other controls,
' so the events those changes raise do nothing, and sets it again afterwards. Channel, chosen by
' TabControl1, is the command prefix for the selected output. FreqUnit and AmplUnitcount hold the
' scale between the numeric boxes and instrument values; the unit selectors set them before the
' value handlers use them.
Partial Class MDIParentForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Turns trigger output on or off for the channel of the selected tab. The slope selector is
    ''' enabled or disabled even while IsSendOK is False, so programmatic changes still keep the
    ''' combo's state consistent with the button.
    ''' </summary>
    Private Sub BurstrbTrigOUT_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BurstrbTrigOUT.CheckedChanged
        Dim Temp As String = ""
        If BurstrbTrigOUT.Checked = True Then
            BurstcobTrigOUT.Enabled = True
            ' When IsSendOK is False, another handler is changing this control, so only the
            ' enabled state is updated and nothing is sent.
            If IsSendOK = True Then
                IsSendOK = False
                If TabControl1.SelectedIndex = 0 Then
                    ' Trigger output is addressed with an explicit outp1/outp2 prefix chosen from
                    ' the tab index, while the slope query below is built from the Channel prefix.
                    AFG.SendCMD("outp1:trig on")
                    Burst1.TRIGoutON = 1
                Else
                    AFG.SendCMD("outp2:trig on")
                    Burst2.TRIGoutON = 1
                End If
                AFG.Delay(200)
                AFG.SendQuery(Channel & "burst:outp:trig:slop?", Temp)
                ' A reply of "POS" selects index 0. Any other reply, including an empty one,
                ' selects index 1, so the slope selector always ends with a selection.
                If Temp.Trim = "POS" Then
                    BurstcobTrigOUT.SelectedIndex = 0
                Else
                    BurstcobTrigOUT.SelectedIndex = 1
                End If
                If TabControl1.SelectedIndex = 0 Then
                    ' The combo's text is stored rather than the raw reply, so the record holds
                    ' the selector's wording.
                    Burst1.TRIGout = BurstcobTrigOUT.Text
                Else
                    Burst2.TRIGout = BurstcobTrigOUT.Text
                End If
                IsSendOK = True
            End If
        Else
            BurstcobTrigOUT.Enabled = False
            If IsSendOK = True Then
                IsSendOK = False
                If TabControl1.SelectedIndex = 0 Then
                    AFG.SendCMD("outp1:trig off")
                    Burst1.TRIGoutON = 0
                Else
                    AFG.SendCMD("outp2:trig off")
                    Burst2.TRIGoutON = 0
                End If
                IsSendOK = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' The button's Text is the state marker: a click sets Checked from the current "ON"/"OFF"
    ''' text, and setting Checked raises CheckedChanged, which sends the command. Example: Text
    ''' "OFF" leads to Checked True and green "ON" text.
    ''' </summary>
    Private Sub BurstrbTrigOUT_MouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles BurstrbTrigOUT.MouseClick
        If BurstrbTrigOUT.Text = "OFF" Then
            BurstrbTrigOUT.Checked = True
            BurstrbTrigOUT.Text = "ON"
            BurstrbTrigOUT.ForeColor = Color.Green
        Else
            BurstrbTrigOUT.Checked = False
            BurstrbTrigOUT.Text = "OFF"
            BurstrbTrigOUT.ForeColor = Color.Red
        End If
    End Sub

    ''' <summary>
    ''' Switches the sweep marker for the current Channel. Turning it on enables the marker controls
    ''' and loads the instrument's reported marker frequency into the box and the tab's sweep
    ''' record.
    ''' </summary>
    Private Sub SweeprbMarker_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SweeprbMarker.CheckedChanged
        Dim Temp As String = ""
        If IsSendOK = True Then
            IsSendOK = False
            Try
                If SweeprbMarker.Checked = True Then
                    AFG.SendCMD(Channel & "mark on")
                    AFG.Delay(200)
                    SweepnumMarker.Enabled = True
                    SweepcobMarker.Enabled = True
                    AFG.SendQuery(Channel & "mark:freq?", Temp)
                    ' The unit selector is forced to index 2 and the raw numeric reading is loaded
                    ' unscaled. Both changes happen while IsSendOK is False, so their own handlers
                    ' send nothing.
                    SweepcobMarker.SelectedIndex = 2
                    SweepnumMarker.Value = Val(Temp)
                    If TabControl1.SelectedIndex = 0 Then
                        Sweep1.Marker = Val(Temp)
                    Else
                        Sweep2.Marker = Val(Temp)
                    End If
                Else
                    AFG.SendCMD(Channel & "mark off")
                    SweepnumMarker.Enabled = False
                    SweepcobMarker.Enabled = False
                End If
            Catch ex As Exception
                ' Any failure, including a reply outside the numeric box's Minimum/Maximum (which
                ' throws on assignment), is reported here.
                MsgBox("Error Occured. Error=" & vbTab & Err.Number & " , " & Err.Description)
            End Try
            ' Reached on both success and error, so the guard never stays cleared.
            IsSendOK = True
        End If
    End Sub

    Private Sub SweeprbMarker_MouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles SweeprbMarker.MouseClick
        If SweeprbMarker.Text = "OFF" Then
            SweeprbMarker.Checked = True
            SweeprbMarker.Text = "ON"
            SweeprbMarker.ForeColor = Color.Green
        Else
            SweeprbMarker.Checked = False
            SweeprbMarker.Text = "OFF"
            SweeprbMarker.ForeColor = Color.Red
        End If
    End Sub

    ''' <summary>
    ''' Selects the burst trigger source by combo index (0 immediate, 1 external, 2 manual). It also
    ''' sets which period, delay and slope controls are usable, and reads the matching settings back
    ''' into the selected channel's burst record.
    ''' </summary>
    Private Sub BurstcobSource_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BurstcobSource.SelectedIndexChanged
        Dim StringTemp As String
        Dim StringTemp1 As String
        Dim StringTemp2 As String
        ' Tab index 0 is channel 1. All edits go to ChannelBurst-local ChBurst and are written
        ' back at the end.
        Dim ChBurst As BurstSettings = If(TabControl1.SelectedIndex = 0, Burst1, Burst2)
        If IsSendOK = True Then
            IsSendOK = False
            Try
                Select Case BurstcobSource.SelectedIndex
                    Case 0
                        ' Index 0 sends IMM to the instrument but records the source as "INT".
                        AFG.SendCMD(Channel & "burst:trig:sour IMM")
                        ChBurst.Source = "INT"
                        CheckBox1.Checked = False
                        BurstcobEXT.Visible = False
                        BurstnumPeriod.Enabled = True
                        BurstcobPeriod.Enabled = True
                        BurstnumDelay.Enabled = True
                        BurstcobDelay.Enabled = True

                        ' Period and delay are read back raw. Their unit selectors are forced to
                        ' index 2 and index 3 before the unscaled readings are shown.
                        AFG.SendQuery(Channel & "burst:int:per?", StringTemp1)

                        BurstcobPeriod.SelectedIndex = 2
                        BurstnumPeriod.Value = Val(StringTemp1)
                        ChBurst.Period = Val(StringTemp1)

                        AFG.Delay(200)

                        AFG.SendQuery(Channel & "burst:trig:del?", StringTemp)
                        BurstcobDelay.SelectedIndex = 3
                        BurstnumDelay.Value = Val(StringTemp)
                        ChBurst.Delay = Val(StringTemp)
                        AFG.Delay(200)

                    Case 1
                        AFG.SendCMD(Channel & "burst:trig:sour EXT")
                        ChBurst.Source = "EXT"
                        BurstnumPeriod.Enabled = False
                        BurstcobPeriod.Enabled = False
                        BurstnumDelay.Enabled = False
                        BurstcobDelay.Enabled = False
                        BurstcobEXT.Visible = True
                        ' If the slope reply is neither POS nor NEG, the combo keeps its previous
                        ' selection, and that text is what gets stored in SourceEXT.
                        AFG.SendQuery(Channel & "burs:trig:slop?", StringTemp2)

                        AFG.Delay(200)
                        StringTemp = StringTemp2.Trim
                        If StringTemp = "POS" Then
                            BurstcobEXT.SelectedIndex = 0
                        ElseIf StringTemp = "NEG" Then
                            BurstcobEXT.SelectedIndex = 1
                        End If
                        ChBurst.SourceEXT = BurstcobEXT.Text
                    Case 2
                        AFG.SendCMD(Channel & "burst:trig:sour MAN")
                        ChBurst.Source = "MAN"
                        BurstnumPeriod.Enabled = False
                        BurstcobPeriod.Enabled = False
                        BurstnumDelay.Enabled = True
                        BurstcobDelay.Enabled = True
                        BurstcobEXT.Visible = False
                        ' Manual source keeps the delay usable but not the period, so only the
                        ' delay is read back.
                        AFG.SendQuery(Channel & "burs:trig:del?", StringTemp)
                        BurstcobDelay.SelectedIndex = 3
                        BurstnumDelay.Value = Val(StringTemp)
                        ChBurst.Delay = Val(StringTemp)
                        AFG.Delay(200)
                End Select
                ' Storing the working copy back makes sure the tab's record holds the changes,
                ' even if BurstSettings is a structure and ChBurst is only a copy.
                If TabControl1.SelectedIndex = 0 Then Burst1 = ChBurst Else Burst2 = ChBurst
            Catch ex As Exception
                MsgBox("Error Occured. Error=" & vbTab & Err.Number & " , " & Err.Description)
            End Try
            IsSendOK = True
        End If
    End Sub

    ''' <summary>
    ''' Applies a channel-1 waveform choice. It first clamps the frequency box for waveform indexes
    ''' 2 and 3, then either rejects the choice for the current TabControl2 page or sends it and
    ''' updates the related controls.
    ''' </summary>
    Private Sub CH1cobWaveform_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CH1cobWaveform.SelectedIndexChanged
        ' The offset by 2 makes Case 0 waveform index 2 and Case 1 waveform index 3. Example:
        ' index 2 with unit index 2 caps the box at 1000000; index 3 with unit index 4 raises
        ' anything below 5E-10 to 5E-10.
        Select Case CH1cobWaveform.SelectedIndex - 2
            Case 0
                Select Case Ch1cobFreq.SelectedIndex
                    Case 0
                        ' These clamps run before the guard is cleared. A changed Ch1FreqNum value
                        ' therefore raises ValueChanged, which sends the new frequency if IsSendOK
                        ' is True at that moment.
                        If Ch1FreqNum.Value > 1.0E+12 Then Ch1FreqNum.Value = 1000000000000
                    Case 1
                        If Ch1FreqNum.Value > 1000000000.0 Then Ch1FreqNum.Value = 1000000000
                    Case 2
                        If Ch1FreqNum.Value > 1000000.0 Then Ch1FreqNum.Value = 1000000
                    Case 3
                        If Ch1FreqNum.Value > 1000.0 Then Ch1FreqNum.Value = 1000
                    Case 4
                        If Ch1FreqNum.Value > 1 Then Ch1FreqNum.Value = 1
                End Select
            Case 1
                Select Case Ch1cobFreq.SelectedIndex
                    Case 0
                        If Ch1FreqNum.Value < 500 Then Ch1FreqNum.Value = 500
                    Case 1
                        If Ch1FreqNum.Value < 0.5 Then Ch1FreqNum.Value = 0.5
                    Case 2
                        If Ch1FreqNum.Value < 0.0005 Then Ch1FreqNum.Value = 0.0005
                    Case 3
                        If Ch1FreqNum.Value < 5.000000000000001E-07 Then Ch1FreqNum.Value = 0.0000005
                    Case 4
                        If Ch1FreqNum.Value < 5.0E-10 Then Ch1FreqNum.Value = 0.0000000005
                End Select
        End Select
        If IsSendOK = True Then
            IsSendOK = False
            ' Select1 is the TabControl2 page restored for channel 1 by the tab handler. Page 0
            ' accepts any waveform. Page 1 refuses index 3 when ModcobType is 1 or 2, and refuses
            ' index 4 unless ModcobType is 4. Any other page refuses indexes 3 and 4.
            Select Case Select1
                Case 0

                Case 1
                    If CH1cobWaveform.SelectedIndex = 3 And (ModcobType.SelectedIndex = 1 Or ModcobType.SelectedIndex = 2) Then
                        ' Rejection restores the previous waveform text while IsSendOK is still
                        ' False, so the re-raised SelectedIndexChanged is ignored; the flag is
                        ' then restored before leaving.
                        CH1cobWaveform.Text = ChannelOne.Waveform
                        IsSendOK = True
                        Exit Sub
                    End If
                    If CH1cobWaveform.SelectedIndex = 4 And ModcobType.SelectedIndex <> 4 Then
                        CH1cobWaveform.Text = ChannelOne.Waveform
                        IsSendOK = True
                        Exit Sub
                    End If
                Case Else
                    If CH1cobWaveform.SelectedIndex = 4 Or CH1cobWaveform.SelectedIndex = 3 Then
                        CH1cobWaveform.Text = ChannelOne.Waveform
                        IsSendOK = True
                        Exit Sub
                    End If
            End Select
            SendWaveform("source1", CH1cobWaveform.Text)
            ChannelOne.Waveform = CH1cobWaveform.Text

            Select Case CH1cobWaveform.SelectedIndex
                Case 0
                    AbleSine1()

                Case 1
                    ' The shared duty/symmetry box is reloaded from the record for each waveform,
                    ' and ch1Duty or ch1Symm is kept in step with it.
                    ch1DutySymmNum.Value = ChannelOne.SquDuty
                    ch1Duty = ChannelOne.SquDuty
                    AbleSquare1()
                Case 3
                    AblePulse1()
                    ' The pulse width is displayed in WidthUnit1 steps, e.g. a width of 0.002 with
                    ' WidthUnit1 0.001 shows 2.
                    ch1DutySymmNum.Value = ChannelOne.PulseWidth / WidthUnit1
                Case 2

                    AbleRamp1()
                    ch1DutySymmNum.Value = ChannelOne.RampSYMM
                    ch1Symm = ChannelOne.RampSYMM

                Case 4

                    AbleNoise1()
                Case 5
                    AbleARB()

            End Select
            IsSendOK = True
            ' The preview is redrawn only after the flag is restored, and only for accepted
            ' waveform changes.
            DrawPic(Pic1.CreateGraphics, 1)
        End If
    End Sub

    ''' <summary>
    ''' Switching tabs retargets the instrument and the Channel prefix used by the burst, sweep and
    ''' marker handlers. The Load routines run while IsSendOK is False, so the control values they
    ''' set are not sent back.
    ''' </summary>
    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        If IsSendOK = True Then
            IsSendOK = False
            If TabControl1.SelectedIndex = 0 Then
                AFG.SendCMD("sour1")
                Channel = "Source1:"
                OUTPToolStripButton.Checked = ChannelOne.Output
                TabControl2.SelectedIndex = Select1
                LoadMod1()
                LoadSweep1()
                LoadBurst1()
                Pic1.Enabled = True
                Pic2.Enabled = False
            Else
                Channel = "Source2:"
                AFG.SendCMD("sour2")
                OUTPToolStripButton.Checked = ChannelTwo.Output
                TabControl2.SelectedIndex = Select2
                LoadMod2()
                LoadSweep2()
                LoadBurst2()
                Pic1.Enabled = False
                Pic2.Enabled = True
            End If
            IsSendOK = True
        End If
    End Sub

    ''' <summary>
    ''' Sends the box value scaled by FreqUnit, reads the actual frequency back and redisplays it
    ''' divided by FreqUnit, so the box shows what the instrument accepted. Example: FreqUnit 1000
    ''' and box 2.5 send 2500; a reply of 2500 shows 2.5 and stores 2500 in ChannelOne.Freq.
    ''' </summary>
    Private Sub Ch1FreqNum_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Ch1FreqNum.ValueChanged
        Dim temp As String = ""
        If IsSendOK = True Then
            IsSendOK = False
            Try
                AFG.SendCMD("Source1:freq " & Ch1FreqNum.Value * FreqUnit)
                AFG.Delay(100)
                AFG.SendQuery("sour1:freq?", temp)
                ' Setting Value while IsSendOK is False does not re-send. A reply outside the
                ' box's range throws and ends in the Catch.
                Ch1FreqNum.Value = Val(temp) / FreqUnit
                ChannelOne.Freq = Val(temp)
            Catch ex As Exception
                MsgBox("Error Occured. Error=" & vbTab & Err.Number & " , " & Err.Description)
            End Try
            IsSendOK = True
        End If
    End Sub

    ''' <summary>
    ''' Phase follows the same send-then-read-back pattern with no unit scaling.
    ''' </summary>
    Private Sub Ch1PhaseNum_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Ch1PhaseNum.ValueChanged
        If IsSendOK = True Then
            IsSendOK = False
            Try
                AFG.SendCMD("source1:phase " & Ch1PhaseNum.Value)
                AFG.Delay(100)
                Dim temp As String = ""
                AFG.SendQuery("sour1:phase?", temp)
                Ch1PhaseNum.Value = Val(temp)
                ChannelOne.Phase = Ch1PhaseNum.Value
            Catch ex As Exception
                MsgBox("Error Occured. Error=" & vbTab & Err.Number & " , " & Err.Description)
            End Try
            IsSendOK = True
        End If
    End Sub

    ''' <summary>
    ''' Changing the unit only rescales the box and FreqUnit; nothing is sent, because the guard is
    ''' cleared before Value is set. Example: Freq 2500 at index 3 shows 2.5 with FreqUnit 1000, and
    ''' Ch1FreqNum_ValueChanged later multiplies back to 2500.
    ''' </summary>
    Private Sub Ch1cobFreq_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Ch1cobFreq.SelectedIndexChanged
        If IsSendOK = True Then
            IsSendOK = False
            Select Case Ch1cobFreq.SelectedIndex
                Case 0
                    Ch1FreqNum.Value = ChannelOne.Freq * 1000000
                    FreqUnit = 0.000001
                Case 1
                    Ch1FreqNum.Value = ChannelOne.Freq * 1000
                    FreqUnit = 0.001
                Case 2
                    Ch1FreqNum.Value = ChannelOne.Freq
                    FreqUnit = 1

                Case 3
                    Ch1FreqNum.Value = ChannelOne.Freq * 0.001
                    FreqUnit = 1000
                Case 4
                    Ch1FreqNum.Value = ChannelOne.Freq * 0.000001
                    FreqUnit = 1000000
            End Select
            IsSendOK = True
        End If
    End Sub

    ''' <summary>
    ''' Each unit pairs a display factor with an AmplUnitcount close to its reciprocal, so box ×
    ''' AmplUnitcount gives the instrument amplitude. The products are 2.397×0.41718814≈1,
    ''' 353.5×0.0028288544≈1, 0.3535×2.8288543≈1, 1000×0.001=1 and 1×1.
    ''' </summary>
    Private Sub Ch1cobAmpl_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Ch1cobAmpl.SelectedIndexChanged
        If IsSendOK = True Then
            IsSendOK = False
            Select Case Ch1cobAmpl.SelectedIndex

                Case 0
                    ' The limits are set before Value, so the converted amplitude is checked
                    ' against the new unit's range.
                    Ch1AmplNum.Maximum = 22.21
                    Ch1AmplNum.Minimum = -57.78
                    Ch1AmplNum.Value = ChannelOne.Ampl * 2.397
                    AmplUnitcount = 0.41718814
                Case 1
                    Ch1AmplNum.Maximum = 2886
                    Ch1AmplNum.Minimum = 0.3
                    Ch1AmplNum.Value = ChannelOne.Ampl * 353.5
                    AmplUnitcount = 0.0028288544
                Case 2
                    Ch1AmplNum.Maximum = 2.886
                    Ch1AmplNum.Minimum = 0.0003
                    Ch1AmplNum.Value = ChannelOne.Ampl * 0.3535
                    AmplUnitcount = 2.8288543
                Case 3
                    Ch1AmplNum.Maximum = 10000
                    Ch1AmplNum.Minimum = 1
                    Ch1AmplNum.Value = ChannelOne.Ampl * 1000
                    AmplUnitcount = 0.001
                Case 4
                    Ch1AmplNum.Maximum = 10
                    Ch1AmplNum.Minimum = 0.001
                    Ch1AmplNum.Value = ChannelOne.Ampl
                    AmplUnitcount = 1

            End Select

            IsSendOK = True
        End If
    End Sub

    Private Sub Ch1AmplNum_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Ch1AmplNum.ValueChanged
        Dim temp As String = ""
        If IsSendOK = True Then
            IsSendOK = False
            Try

                ' Example with unit index 3: box 2500 × 0.001 sends 2.5. A reply of 2.5 / 0.001
                ' puts 2500 back in the box and stores 2.5 in ChannelOne.Ampl.
                AFG.SendCMD("Source1:amp " & Ch1AmplNum.Value * AmplUnitcount)
                AFG.Delay(100)
                AFG.SendQuery("sour1:amp?", temp)
                Ch1AmplNum.Value = Val(temp) / AmplUnitcount
                ChannelOne.Ampl = Val(temp)
            Catch ex As Exception
                MsgBox("Error Occured. Error=" & vbTab & Err.Number & " , " & Err.Description)
            End Try
            IsSendOK = True
        End If
    End Sub

    ''' <summary>
    ''' The offset is sent unscaled, then the instrument's reading replaces the box value and
    ''' ChannelOne.Offset.
    ''' </summary>
    Private Sub Ch1DCNum_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Ch1DCNum.ValueChanged
        If IsSendOK = True Then
            IsSendOK = False
            Try
                AFG.SendCMD("source1:dco " & Ch1DCNum.Value)
                AFG.Delay(100)
                Dim temp As String = ""
                AFG.SendQuery("sour1:dco?", temp)
                Ch1DCNum.Value = Val(temp)
                ChannelOne.Offset = Val(temp)
            Catch ex As Exception
                MsgBox("Error Occured. Error=" & vbTab & Err.Number & " , " & Err.Description)
            End Try
            IsSendOK = True
        End If
    End Sub


End Class
