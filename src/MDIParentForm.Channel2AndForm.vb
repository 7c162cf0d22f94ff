' Event handlers on the main form turn control changes into text commands sent through AFG for two
' output channels, and keep the on-screen numerics and the ChannelOne/ChannelTwo records in step
' with the instrument. The shared IsSendOK flag is a re-entry guard. Each handler runs only while
' the flag is True and clears it before changing controls itself, so those control changes fire
' their own handlers without sending anything. Numeric handlers send the shown value times a unit
' multiplier, wait, query the value back, and show the reply divided by the same multiplier.
' Unit-combo handlers only set the range, the shown value and the multiplier, and the load handler
' sets defaults with the guard held False.
Partial Public Class MDIParentForm
    Inherits System.Windows.Forms.Form

#Region "ch1 Events"
    ''''''''''set  ch1 LOAD numberic '''''''


    Private Sub Ch1cobLoad_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Ch1cobLoad.SelectedIndexChanged
        ' The guard also stops the Ch1AmplNum and Ch1DCNum changes below from running their
        ' handlers and sending new amplitude and offset commands.
        If IsSendOK Then
            IsSendOK = False

            ' Index 0 is the entry stored as "50 OHM". Values are rescaled only when the stored
            ' load actually changes, so picking the same load again does not halve or double
            ' anything a second time.
            If Ch1cobLoad.SelectedIndex = 0 Then
                AFG.SendCMD("output1:load DEF")
                If ChannelOne.OUTPutLoad = "High Z" Then
                    ' Going from High Z to 50 OHM halves the shown and stored amplitude and
                    ' offset, for example 3 becomes 1.5. These are display and record changes
                    ' only, because the guard is off.
                    Ch1AmplNum.Value = Ch1AmplNum.Value / 2
                    Ch1DCNum.Value = Ch1DCNum.Value / 2
                    ChannelOne.Offset = ChannelOne.Offset / 2
                    ChannelOne.Ampl = ChannelOne.Ampl / 2
                End If
                ChannelOne.OUTPutLoad = "50 OHM"
            Else
                AFG.SendCMD("output1:load INF")
                ' The reverse switch doubles the same four values, so 1.5 becomes 3 again.
                If ChannelOne.OUTPutLoad = "50 OHM" Then
                    Ch1AmplNum.Value = Ch1AmplNum.Value * 2
                    Ch1DCNum.Value = Ch1DCNum.Value * 2
                    ChannelOne.Offset = ChannelOne.Offset * 2
                    ChannelOne.Ampl = ChannelOne.Ampl * 2
                End If
                ChannelOne.OUTPutLoad = "High Z"
            End If

            IsSendOK = True
        End If
    End Sub
    ''''''''''set  ch1 Duty and symm numberic '''''''

    Private Sub ch1DutySymmNum_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ch1DutySymmNum.ValueChanged
        ' The one numeric means different things depending on the waveform index: 1 is square
        ' duty, 3 is pulse width in WidthUnit1 units, and any other index is ramp symmetry.
        If IsSendOK Then
            IsSendOK = False
            Try

                If CH1cobWaveform.SelectedIndex = 1 Then '''''SQUARE'''''

                    AFG.SendCMD("source1:squ:dcyc " & ch1DutySymmNum.Value)
                    ch1Duty = ch1DutySymmNum.Value
                    ChannelOne.SquDuty = ch1DutySymmNum.Value

                ElseIf CH1cobWaveform.SelectedIndex = 3 Then '''''''PLUSE'''''''
                    ' The width is scaled into the instrument's unit, for example 20 times
                    ' WidthUnit1 0.000001 sends 2E-05. It is then read back after 100 ms so the
                    ' display shows the value the instrument accepted.
                    AFG.SendCMD("source1:pulse:width " & Convert.ToSingle(ch1DutySymmNum.Value) * WidthUnit1)
                    AFG.Delay(100)
                    Dim recivestr As String = ""
                    AFG.SendQuery("sour1:pulse:width?", recivestr)
                    ' Val gives 0 for a reply that does not start with a number. The raw reply
                    ' goes into PulseWidth, and the numeric shows it converted back into the
                    ' current width unit.
                    ch1DutySymmNum.Value = Val(recivestr) / WidthUnit1
                    ChannelOne.PulseWidth = Val(recivestr)

                Else
                    AFG.SendCMD("source1:ramp:symm " & ch1DutySymmNum.Value)
                    ch1Symm = ch1DutySymmNum.Value
                    ChannelOne.RampSYMM = ch1DutySymmNum.Value
                End If

                ' Redraws the channel preview with the new duty, width or symmetry.
                DrawPic(Pic1.CreateGraphics(), 1)

            Catch ex As Exception
                ' The Catch handles the exception, so the guard is still restored after the
                ' message box.
                MsgBox("Error Occured. Error=" & vbTab & Err.Number & " , " & Err.Description)
            End Try
            IsSendOK = True
        End If
    End Sub

#End Region


#Region "ch2 Events"

    '''''''''WAVEFORM selectedindexchanged ''''''''''
    Private Sub CH2cobWaveform_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CH2cobWaveform.SelectedIndexChanged

        ' These clamps run before the guard check. When IsSendOK is True, setting Ch2FreqNum.Value
        ' here runs Ch2FreqNum_ValueChanged, which sends the clamped frequency.
        Select Case CH2cobWaveform.SelectedIndex '''change the parameter to adjust frequency'''

            ' For waveform index 2 the cap is 1E12 in unit index 0 and is divided by 1000 for each
            ' later unit index. With the multipliers from Ch2cobFreq, every unit gives the same
            ' cap: 1E12 × 0.000001 = 1 × 1000000 = 1E6.
            Case 2
                Select Case Ch2cobFreq.SelectedIndex
                    Case 0
                        If Ch2FreqNum.Value > 1000000000000 Then
                            Ch2FreqNum.Value = 1000000000000
                        End If
                    Case 1
                        If Ch2FreqNum.Value > 1000000000000 / 1000 Then
                            Ch2FreqNum.Value = 1000000000000 / 1000
                        End If
                    Case 2
                        If Ch2FreqNum.Value > 1000000000000 / 1000000 Then
                            Ch2FreqNum.Value = 1000000000000 / 1000000
                        End If
                    Case 3
                        If Ch2FreqNum.Value > 1000000000000 / 1000000000 Then
                            Ch2FreqNum.Value = 1000000000000 / 1000000000
                        End If
                    Case 4
                        If Ch2FreqNum.Value > 1 Then
                            Ch2FreqNum.Value = 1
                        End If
                End Select
            ' For waveform index 3 the value is given a lower limit instead. It is 500 in unit
            ' index 0 and scaled down by 1000 for each later index, which is 0.0005 once
            ' multiplied by that unit's multiplier.
            Case 3
                Select Case Ch2cobFreq.SelectedIndex
                    Case 0
                        If Ch2FreqNum.Value < 500 Then
                            Ch2FreqNum.Value = 500
                        End If
                    Case 1
                        If Ch2FreqNum.Value < 500 / 1000 Then
                            Ch2FreqNum.Value = 500 / 1000
                        End If
                    Case 2
                        If Ch2FreqNum.Value < 500 / 1000000 Then
                            Ch2FreqNum.Value = 500 / 1000 / 1000
                        End If
                    Case 3
                        If Ch2FreqNum.Value < 500 / 1000 / 1000 / 1000 Then
                            Ch2FreqNum.Value = 500 / 1000 / 1000 / 1000
                        End If
                    Case 4
                        If Ch2FreqNum.Value < 500 / 1000000000000 Then
                            Ch2FreqNum.Value = 500 / 1000 / 1000 / 1000 / 1000
                        End If
                End Select
        End Select
        '''''''''SEND CMD THEN EXECUTE'''''
        If IsSendOK Then
            IsSendOK = False


            ' Select2 decides which waveforms are allowed. With 0 there is no restriction. With 1,
            ' pulse (3) is refused when ModcobType is 1 or 2, and noise (4) is refused unless
            ' ModcobType is 4. Any other value refuses both. A refused choice puts the combo back
            ' to ChannelTwo.Waveform and returns before anything is sent.
            Select Case Select2
                Case 0
                Case 1

                    If CH2cobWaveform.SelectedIndex = 3 And (ModcobType.SelectedIndex = 1 Or ModcobType.SelectedIndex = 2) Then
                        ' Setting Text here fires this handler again. The clamps at the top run
                        ' again, but the send path is skipped because the guard is still False.
                        CH2cobWaveform.Text = ChannelTwo.Waveform
                        IsSendOK = True
                        Exit Sub
                    End If
                    If CH2cobWaveform.SelectedIndex = 4 And ModcobType.SelectedIndex <> 4 Then
                        CH2cobWaveform.Text = ChannelTwo.Waveform
                        IsSendOK = True
                        Exit Sub
                    End If
                Case Else
                    If CH2cobWaveform.SelectedIndex = 4 Or CH2cobWaveform.SelectedIndex = 3 Then
                        CH2cobWaveform.Text = ChannelTwo.Waveform
                        IsSendOK = True
                        Exit Sub
                    End If
            End Select

            ' After the waveform command, the shared numeric is refilled from the stored square
            ' duty, pulse width or ramp symmetry for the new shape. The guard keeps those
            ' assignments from being sent again.
            SendWaveform("source2", CH2cobWaveform.Text)
            Select Case CH2cobWaveform.SelectedIndex
                Case 0
                    AbleSine2()
                Case 1
                    ch2DutySymmNum.Value = ChannelTwo.SquDuty
                    ch2Duty = ChannelTwo.SquDuty
                    AbleSquare2()
                Case 3
                    AblePulse2()
                    ' The stored width is kept in instrument units, so 2E-05 with WidthUnit2
                    ' 0.000001 shows as 20.
                    ch2DutySymmNum.Value = ChannelTwo.PulseWidth / WidthUnit2
                Case 2
                    AbleRamp2()
                    ch2DutySymmNum.Value = ChannelTwo.RampSYMM
                    ch2Symm = ChannelTwo.RampSYMM
                Case 4
                    AbleNoise2()
                Case 5
                    AbleARB()
            End Select

            DrawPic(Pic2.CreateGraphics(), 2)
            IsSendOK = True
        End If
    End Sub

    ''''''''''set  ch2 FREQUENTY numberic '''''''

    Private Sub Ch2FreqNum_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Ch2FreqNum.ValueChanged
        ' Works like the channel-2 amplitude and pulse-width handlers. For example, 1000 shown
        ' with unit index 2 (FreqUnit2 = 1) sends 1000. The reply is shown divided by FreqUnit2
        ' and stored raw in ChannelTwo.Freq.
        Dim recivestr As String = ""
        If IsSendOK Then
            IsSendOK = False
            Try

                ' Convert to the unit in AFG after change'
                AFG.SendCMD("Source2:freq " & Ch2FreqNum.Value * FreqUnit2)
                AFG.Delay(100)
                AFG.SendQuery("sour2:freq?", recivestr)
                ' Writing the reply back fires ValueChanged again. The guard is False, so this
                ' does not loop.
                Ch2FreqNum.Value = Val(recivestr) / FreqUnit2
                ChannelTwo.Freq = Val(recivestr)
            Catch ex As Exception
                MsgBox("Error Occured. Error=" & vbTab & Err.Number & " , " & Err.Description)
            End Try
            IsSendOK = True
        End If

    End Sub
    ''''''''''set  ch2 FREQUENTY  numberic unit selectedindexchanged  ''''''''''

    Private Sub Ch2cobFreq_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Ch2cobFreq.SelectedIndexChanged

        If IsSendOK Then
            IsSendOK = False


            ' A unit change sends nothing. It sets the range and shows the stored ChannelTwo.Freq
            ' in the new unit. Each display factor is the reciprocal of FreqUnit2, so the value
            ' shown times FreqUnit2 equals Freq. For example, Freq 1000 at index 0 shows 1E9, and
            ' 1E9 × 0.000001 = 1000.
            Select Case Ch2cobFreq.SelectedIndex
                Case 0
                    ' The range is set before Value so the stored frequency is checked against the
                    ' new limits. Any clamping of the old value fires ValueChanged, which the
                    ' guard blocks.
                    Ch2FreqNum.Maximum = 25000000000000
                    Ch2FreqNum.Minimum = 1
                    Ch2FreqNum.Value = ChannelTwo.Freq * 1000000
                    FreqUnit2 = 0.000001
                Case 1
                    Ch2FreqNum.Maximum = 25000000000000 / 1000
                    Ch2FreqNum.Minimum = 1 / 1000
                    Ch2FreqNum.Value = ChannelTwo.Freq * 1000
                    FreqUnit2 = 0.001
                Case 2
                    Ch2FreqNum.Maximum = 25000000000000 / 1000000
                    Ch2FreqNum.Minimum = 1 / 1000000
                    Ch2FreqNum.Value = ChannelTwo.Freq
                    FreqUnit2 = 1
                Case 3
                    Ch2FreqNum.Maximum = 25000000000000 / 1000000000
                    Ch2FreqNum.Minimum = 1 / 1000000000
                    Ch2FreqNum.Value = ChannelTwo.Freq / 1000
                    FreqUnit2 = 1000
                Case 4
                    Ch2FreqNum.Maximum = 25000000000000 / 1000000000000
                    Ch2FreqNum.Minimum = 1 / 1000000000000
                    Ch2FreqNum.Value = ChannelTwo.Freq / 1000000
                    FreqUnit2 = 1000000
            End Select
            IsSendOK = True
        End If

    End Sub

    ''''''''''set  ch2 AMP numberic value '''''''

    Private Sub Ch2AmplNum_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Ch2AmplNum.ValueChanged
        ' The value is sent times AmplUnitcount2. The reply is shown divided by it and stored raw
        ' in ChannelTwo.Ampl.
        Dim recivestr As String = ""

        If IsSendOK Then
            IsSendOK = False
            Try
                AFG.SendCMD("Source2:amp " & Ch2AmplNum.Value * AmplUnitcount2) ' Convert to the unit in AFG after change'
                AFG.Delay(100)
                AFG.SendQuery("sour2:amp?", recivestr)
                Ch2AmplNum.Value = Val(recivestr) / AmplUnitcount2
                ChannelTwo.Ampl = Val(recivestr)
            Catch ex As Exception
                MsgBox("Error Occured. Error=" & vbTab & Err.Number & " , " & Err.Description)
            End Try
            IsSendOK = True
        End If

    End Sub
    ''''''''''set  ch2 AMP numberic unit'''''''

    Private Sub Ch2cobAmpl_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Ch2cobAmpl.SelectedIndexChanged
        If IsSendOK Then
            IsSendOK = False
            ' In each case the display factor applied to ChannelTwo.Ampl and AmplUnitcount2 are
            ' reciprocals, for example 1/2.397 ≈ 0.41719 and 1/353.5 ≈ 0.0028289, so sending back
            ' the shown value restores Ampl. With index 3, Ampl 3 shows 3000, and 3000 × 0.001
            ' sends 3.
            Select Case Ch2cobAmpl.SelectedIndex
                Case 0
                    Ch2AmplNum.Maximum = 22.21
                    Ch2AmplNum.Minimum = -57.78

                    Ch2AmplNum.Value = ChannelTwo.Ampl * 2.397
                    AmplUnitcount2 = 0.41718814F
                Case 1
                    Ch2AmplNum.Maximum = 2886
                    Ch2AmplNum.Minimum = 0.3

                    Ch2AmplNum.Value = ChannelTwo.Ampl * 353.5
                    AmplUnitcount2 = 0.0028288544F
                Case 2
                    Ch2AmplNum.Maximum = 2.886
                    Ch2AmplNum.Minimum = 0.0003

                    Ch2AmplNum.Value = ChannelTwo.Ampl * 0.3535
                    AmplUnitcount2 = 2.8288543F
                Case 3
                    Ch2AmplNum.Maximum = 10000
                    Ch2AmplNum.Minimum = 1

                    Ch2AmplNum.Value = ChannelTwo.Ampl * 1000
                    AmplUnitcount2 = 0.001F

                Case 4
                    Ch2AmplNum.Maximum = 10
                    Ch2AmplNum.Minimum = 0.001

                    Ch2AmplNum.Value = ChannelTwo.Ampl
                    AmplUnitcount2 = 1

            End Select
            IsSendOK = True
        End If

    End Sub
    ''''''''''set  ch2 DC numberic unit'''''''

    Private Sub Ch2DCNum_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Ch2DCNum.ValueChanged
        ' The offset has no unit combo, so the value is sent and shown as it is. The reply
        ' replaces both the display and ChannelTwo.Offset.
        If IsSendOK Then
            IsSendOK = False
            Try

                AFG.SendCMD("source2:dco " & Ch2DCNum.Value)
                AFG.Delay(100)
                Dim recivestr As String = ""
                AFG.SendQuery("sour2:dco?", recivestr)
                Ch2DCNum.Value = Val(recivestr)
                ChannelTwo.Offset = Val(recivestr)
            Catch ex As Exception
                MsgBox("Error Occured. Error=" & vbTab & Err.Number & " , " & Err.Description)
            End Try
            IsSendOK = True
        End If
    End Sub
    ''''''''''''''set  ch2 PHASE numberic unit'''''''

    Private Sub Ch2PhaseNum_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Ch2PhaseNum.ValueChanged
        If IsSendOK Then
            IsSendOK = False
            Try


                AFG.SendCMD("source2:phase " & Ch2PhaseNum.Value)
                AFG.Delay(100)
                Dim recivestr As String = ""
                AFG.SendQuery("sour2:phase?", recivestr)
                ' ChannelTwo.Phase is taken from the numeric after the reply has been written to
                ' it, so it holds the read-back value converted to Single.
                Ch2PhaseNum.Value = Val(recivestr)
                ChannelTwo.Phase = Convert.ToSingle(Ch2PhaseNum.Value)
            Catch ex As Exception
                MsgBox("Error Occured. Error=" & vbTab & Err.Number & " , " & Err.Description)
            End Try
            IsSendOK = True
        End If

    End Sub
    ''''''''''set  ch2 LOAD numberic '''''''

    Private Sub Ch2cobLoad_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Ch2cobLoad.SelectedIndexChanged
        ' Same load switching as channel 1. Index 0 stores "50 OHM" and halves the values, the
        ' other entry stores "High Z" and doubles them, and rescaling happens only when the stored
        ' load changes.
        If IsSendOK Then
            IsSendOK = False

            If Ch2cobLoad.SelectedIndex = 0 Then
                AFG.SendCMD("output2:load DEF")
                If ChannelTwo.OUTPutLoad = "High Z" Then
                    Ch2AmplNum.Value = Ch2AmplNum.Value / 2
                    Ch2DCNum.Value = Ch2DCNum.Value / 2
                    ChannelTwo.Offset = ChannelTwo.Offset / 2
                    ChannelTwo.Ampl = ChannelTwo.Ampl / 2
                End If
                ChannelTwo.OUTPutLoad = "50 OHM"
            Else
                AFG.SendCMD("output2:load INF")
                If ChannelTwo.OUTPutLoad = "50 OHM" Then
                    Ch2AmplNum.Value = Ch2AmplNum.Value * 2
                    Ch2DCNum.Value = Ch2DCNum.Value * 2
                    ChannelTwo.Offset = ChannelTwo.Offset * 2
                    ChannelTwo.Ampl = ChannelTwo.Ampl * 2
                End If
                ChannelTwo.OUTPutLoad = "High Z"
            End If
            IsSendOK = True
        End If
    End Sub
    ''''''''''set  ch2 Duty and symm numberic '''''''

    Private Sub ch2DutySymmNum_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ch2DutySymmNum.ValueChanged
        ' Same duty, width and symmetry handling as channel 1, using the channel-2 fields,
        ' WidthUnit2 and Pic2.
        If IsSendOK Then
            IsSendOK = False
            Try

                If CH2cobWaveform.SelectedIndex = 1 Then '''''SQUARE'''''

                    AFG.SendCMD("source2:squ:dcyc " & ch2DutySymmNum.Value)
                    ch2Duty = ch2DutySymmNum.Value
                    ChannelTwo.SquDuty = ch2DutySymmNum.Value

                ElseIf CH2cobWaveform.SelectedIndex = 3 Then '''''''PLUSE'''''''

                    AFG.SendCMD("source2:pulse:width " & Convert.ToSingle(ch2DutySymmNum.Value) * WidthUnit2)
                    AFG.Delay(100)
                    Dim recivestr As String = ""
                    AFG.SendQuery("sour2:pulse:width?", recivestr)
                    ch2DutySymmNum.Value = Val(recivestr) / WidthUnit2
                    ChannelTwo.PulseWidth = Val(recivestr)
                Else
                    AFG.SendCMD("source2:ramp:symm " & ch2DutySymmNum.Value)
                    ch2Symm = ch2DutySymmNum.Value
                    ChannelTwo.RampSYMM = ch2DutySymmNum.Value
                End If

                DrawPic(Pic2.CreateGraphics(), 2)

            Catch ex As Exception
                MsgBox("Error Occured. Error=" & vbTab & Err.Number & " , " & Err.Description)
            End Try
            IsSendOK = True
        End If

    End Sub


#End Region
#Region " FORM Operate"

    Private Sub MDIParentForm_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

    End Sub


    ''' <summary>
    ''' Any exception from Disconnect is ignored, so an error there does not stop the form from
    ''' closing.
    ''' </summary>
    Private Sub MDIParentForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            AFG.Disconnect()

        Catch ex As Exception

        End Try
    End Sub
    Private Sub MDIParentForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The flag stays False for the whole load, so the default selections below send nothing.
        ' The unit handlers also skip their rescaling, because that work sits inside the guard, so
        ' the width unit picked (uSEC) gets its multiplier here.
        IsSendOK = False

        'Set area with no thumb'''
        Dim rect As Rectangle
        ' One Region object of 77 by 20 is shared by every numeric below. Each control is clipped
        ' to that rectangle.
        rect = New Rectangle(0, 0, 77, 20)
        Dim numRegion As New Region(rect)
        Ch1FreqNum.Region = numRegion
        Ch1AmplNum.Region = numRegion
        Ch1DCNum.Region = numRegion
        Ch1PhaseNum.Region = numRegion
        ch1DutySymmNum.Region = numRegion
        Ch2FreqNum.Region = numRegion
        Ch2AmplNum.Region = numRegion
        Ch2DCNum.Region = numRegion
        Ch2PhaseNum.Region = numRegion
        ch2DutySymmNum.Region = numRegion

        ModnumDepth.Region = numRegion
        ModnumFreq.Region = numRegion
        SweepnumMarker.Region = numRegion
        SweepnumStart.Region = numRegion
        SweepnumStop.Region = numRegion
        SweepnumSWPTime.Region = numRegion
        BurstnumDelay.Region = numRegion
        BurstnumPeriod.Region = numRegion
        BurstnumPhase.Region = numRegion
        ARBnumFREQ.Region = numRegion
        ARBnumLength.Region = numRegion
        ARBnumRate.Region = numRegion
        ARBnumStart.Region = numRegion

        ' Both tab controls and the send-commands menu start disabled. Nothing in this method
        ' enables them again.
        TabControl1.Enabled = False '''     before connect is false   '''

        TabControl2.Enabled = False
        SendCommandsToolStripMenuItem.Enabled = False

        NewLoad()

        ' For each channel, the waveform is set first, then the frequency and amplitude units and
        ' values, then offset, phase, load, duty and width. Each setting fires its handler, and
        ' each handler returns at once while the guard is False.
        CH1cobWaveform.SelectedIndex = 0
        Ch1cobFreq.SelectedIndex = 2
        Ch1FreqNum.Value = 1000
        Ch1cobAmpl.SelectedIndex = 4
        Ch1AmplNum.Value = 3
        Ch1DCNum.Value = 0
        Ch1PhaseNum.Value = 0
        Ch1cobLoad.SelectedIndex = 0
        ch1DutySymmNum.Value = 50
        CH1cobWidth.SelectedIndex = 1
        WidthUnit1 = 0.000001
        CH2cobWaveform.SelectedIndex = 0
        Ch2cobFreq.SelectedIndex = 2
        Ch2FreqNum.Value = 1000
        Ch2cobAmpl.SelectedIndex = 4
        Ch2AmplNum.Value = 3
        Ch2DCNum.Value = 0
        Ch2PhaseNum.Value = 0
        Ch2cobLoad.SelectedIndex = 0
        ch2DutySymmNum.Value = 50
        CH2cobWidth.SelectedIndex = 1
        WidthUnit2 = 0.000001
        ' The guard is turned on only after every default is set, so only later changes reach the
        ' instrument.
        IsSendOK = True
    End Sub

#End Region

#Region "MOD Events"
    ''' <summary>
    ''' CheckedChanged also fires when a button is unchecked. The Checked test makes only the newly
    ''' selected source send its command. The command is Channel followed by the modulation type
    ''' text and ":sour EXT".
    ''' </summary>
    Private Sub ModrbEXT_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ModrbEXT.CheckedChanged
        If ModrbEXT.Checked Then
            If IsSendOK Then
                IsSendOK = False
                AFG.SendCMD(Channel & ModcobType.Text & ":sour EXT")
                ' The shape and frequency controls stay disabled while EXT is selected. The INT
                ' handler turns them back on.
                ModcobShape.Enabled = False
                ModnumFreq.Enabled = False
                ModcobFreq.Enabled = False
                IsSendOK = True
            End If
        End If
    End Sub
    Private Sub ModrbINT_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ModrbINT.CheckedChanged
        If ModrbINT.Checked Then
            If IsSendOK Then
                IsSendOK = False
                AFG.SendCMD(Channel & ModcobType.Text & ":sour INT")
                ' The INT handler waits 300 ms after sending before it re-enables the
                ' internal-source controls and the guard.
                AFG.Delay(300)
                ModcobShape.Enabled = True
                ModnumFreq.Enabled = True
                ModcobFreq.Enabled = True
                IsSendOK = True
            End If
        End If
    End Sub

#End Region

End Class
