' Reads the generator's modulation state for channels 1 and 2 and the waveform settings for
' channel 1, sending queries through AFG.SendQuery and copying the answers into form controls and
' the Mod1, Mod2 and ChannelOne objects. ReadMod1 and ReadMod2 test AM, FM, FSK, PM and SUM in
' that order, stop at the first mode that reports 1 and return True, or return False when none
' does. ReadSource1 reads function, frequency, amplitude, unit, offset, output and load one after
' another with AFG.Delay between them, then chooses unit combo entries from the values. All three
' methods clear IsSendOK at the start and set it True on every exit, including the error path.
Partial Public Class MDIParentForm
    Inherits System.Windows.Forms.Form

    Function ReadMod2() As Boolean
        Try
            ' Becomes True again once a mode is found, all five are off or a query throws.
            IsSendOK = False
            Dim AMState, FMState, FSKState, PMState, SUMState As String
            AFG.SendQuery("sour2:am:stat?", AMState)
            ' Val parses the leading number of the reply, so "1" followed by a line ending still
            ' counts as on, while an empty or non-numeric reply gives 0 and counts as off.
            If Val(AMState) = 1 Then 'AM MODE
                Select2 = 1
                TabControl2.SelectedIndex = 1
                IsSendOK = True
                ' ModcobType indices 0 to 4 follow the probe order: AM, FM, FSK, PM, SUM.
                ModcobType.SelectedIndex = 0 'AM
                Mod2.State = "AM"
                Return True
            Else : Select2 = 0
            End If
            AFG.SendQuery("sour2:fm:stat?", FMState)
            If Val(FMState) = 1 Then 'FM MODE
                Select2 = 1
                TabControl2.SelectedIndex = 1
                IsSendOK = True
                ModcobType.SelectedIndex = 1 'FM
                Mod2.State = "FM"
                ' FM and FSK show ModcobDev, and FSK also hides Label16 and ModcobShape; this
                ' method never reverses those changes.
                ModcobDev.Visible = True
                Return True
            Else : Select2 = 0
            End If
            AFG.SendQuery("sour2:fsk:stat?", FSKState)
            If Val(FSKState) = 1 Then 'FSK MODE
                Select2 = 1
                TabControl2.SelectedIndex = 1
                IsSendOK = True
                ModcobType.SelectedIndex = 2 'FSK
                Mod2.State = "FSK"
                ModcobDev.Visible = True
                Label16.Visible = False
                ModcobShape.Visible = False
                Return True
            Else : Select2 = 0
            End If
            AFG.SendQuery("sour2:pm:stat?", PMState)
            If Val(PMState) = 1 Then 'PM MODE
                Select2 = 1
                TabControl2.SelectedIndex = 1
                IsSendOK = True
                ModcobType.SelectedIndex = 3 'PM
                Mod2.State = "PM"
                Return True
            Else : Select2 = 0
            End If

            AFG.SendQuery("sour2:sum:stat?", SUMState)
            If Val(SUMState) = 1 Then 'SUM MODE
                Select2 = 1
                TabControl2.SelectedIndex = 1
                IsSendOK = True
                ModcobType.SelectedIndex = 4 'SUM
                Mod2.State = "SUM"
                Return True
            Else
                Select2 = 0
            End If
            ' Reached only when all five replies differ from 1; the method then reports no
            ' modulation.
            IsSendOK = True
            Return False
        Catch ex As Exception
            ' The message uses VB's Err object for the exception's number and text; Select2 keeps
            ' the value set by the last step that completed.
            MsgBox("Error Occured. Error=" & vbTab & Err.Number & " , " & Err.Description)
            IsSendOK = True
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Same probe sequence as ReadMod2, but against source 1, writing Select1 and Mod1; both
    ''' methods share ModcobType and TabControl2, so whichever runs last decides what they show.
    ''' </summary>
    Function ReadMod1() As Boolean
        Try
            IsSendOK = False
            Dim AMState, FMState, FSKState, PMState, SUMState As String
            AFG.SendQuery("sour1:am:stat?", AMState)
            If Val(AMState) = 1 Then 'AM MODE
                Select1 = 1
                TabControl2.SelectedIndex = 1
                IsSendOK = True
                ModcobType.SelectedIndex = 0 'AM
                Mod1.State = "AM"
                Return True
            Else : Select1 = 0
            End If
            AFG.SendQuery("sour1:fm:stat?", FMState)
            If Val(FMState) = 1 Then 'FM MODE
                Select1 = 1
                TabControl2.SelectedIndex = 1
                IsSendOK = True
                ModcobType.SelectedIndex = 1 'FM
                Mod1.State = "FM"
                ModcobDev.Visible = True
                Return True
            Else : Select1 = 0
            End If
            AFG.SendQuery("sour1:fsk:stat?", FSKState)
            If Val(FSKState) = 1 Then 'FSK MODE
                Select1 = 1
                TabControl2.SelectedIndex = 1
                IsSendOK = True
                ModcobType.SelectedIndex = 2 'FSK
                Mod1.State = "FSK"
                ModcobDev.Visible = True
                Label16.Visible = False
                ModcobShape.Visible = False
                Return True
            Else : Select1 = 0
            End If
            AFG.SendQuery("sour1:pm:stat?", PMState)
            If Val(PMState) = 1 Then 'PM MODE
                Select1 = 1
                TabControl2.SelectedIndex = 1
                IsSendOK = True
                ModcobType.SelectedIndex = 3 'PM
                Mod1.State = "PM"
                Return True
            Else : Select1 = 0
            End If

            AFG.SendQuery("sour1:sum:stat?", SUMState)
            If Val(SUMState) = 1 Then 'SUM MODE
                Select1 = 1
                TabControl2.SelectedIndex = 1
                IsSendOK = True
                ModcobType.SelectedIndex = 4 'SUM
                Mod1.State = "SUM"
                Return True
            Else
                Select1 = 0
            End If
            IsSendOK = True
            Return False
        Catch ex As Exception
            MsgBox("Error Occured. Error=" & vbTab & Err.Number & " , " & Err.Description)
            IsSendOK = True
            Return False
        End Try
    End Function

    Sub ReadSource1()
        Try
            ' IsSendOK is False while the read runs and True again on every exit.
            IsSendOK = False
            Dim ch1Duty_Symm As String = ""
            Dim ch1Ramp_Symm As String = ""
            ' ConForm.Label1 is updated before each query to show which read is in progress.
            ConForm.Label1.Text = "Read Source1:Func"
            AFG.SendQuery("source1:func?", Waveform)
            ' If the trimmed reply matches no case, CH1cobWaveform keeps its previous selection
            ' and the read goes on with that waveform.
            Select Case Waveform.Trim
                Case "SIN"
                    CH1cobWaveform.SelectedIndex = 0
                    AbleSine1()
                Case "SQU"
                    CH1cobWaveform.SelectedIndex = 1
                    ConForm.Label1.Text = "Read Source1:SQU:DCYC"
                    AFG.SendQuery("sour1:squ:dcyc?", ch1Duty_Symm)
                    ' The duty reply is stored both in the numeric control and in ch1Duty; for
                    ' RAMP the same control receives the symmetry value instead.
                    ch1DutySymmNum.Value = Val(ch1Duty_Symm)
                    ch1Duty = (Val(ch1Duty_Symm))
                    AbleSquare1()
                Case "RAMP"
                    CH1cobWaveform.SelectedIndex = 2
                    ConForm.Label1.Text = "Read Source1:RAMP:SYMM"
                    AFG.SendQuery("sour1:ramp:symm?", ch1Ramp_Symm)
                    AbleRamp1()
                    ch1DutySymmNum.Value = Val(ch1Ramp_Symm)
                    ch1Symm = (Val(ch1Ramp_Symm))
                Case "PULS"
                    CH1cobWaveform.SelectedIndex = 3
                    AblePulse1()
                Case "NOIS"
                    CH1cobWaveform.SelectedIndex = 4
                    AbleNoise1()
                Case "ARB"
                    CH1cobWaveform.SelectedIndex = 5
                    AbleARB()
                    ' For ARB the read stops here, so ChannelOne.Waveform, frequency, amplitude,
                    ' offset, output and load are not read.
                    IsSendOK = True
                    Return
            End Select
            ' The waveform name comes from the combo's display text, not from the raw reply.
            ChannelOne.Waveform = CH1cobWaveform.Text

            AFG.Delay(200)
            ConForm.Label1.Text = "Read Source1:Freq"
            AFG.SendQuery("source1:freq?", Freq)
            ChannelOne.Freq = Val(Freq)
            Ch1FreqNum.Value = ChannelOne.Freq
            Ch1cobFreq.SelectedIndex = 2
            ' Index 2 is set first as the default. Examples: 0.0005 gives 0, 0.5 gives 1, 1000
            ' gives 2 because 1000/1000 is not above 1, 5000 gives 3, 2000000 gives 4, and exactly
            ' 1000000 falls to the Else and gives 2.
            If ChannelOne.Freq < 0.001 Then
                Ch1cobFreq.SelectedIndex = 0
            ElseIf ChannelOne.Freq < 1 Then
                Ch1cobFreq.SelectedIndex = 1
            ElseIf ((ChannelOne.Freq / 1000 > 1) And (ChannelOne.Freq / 1000 < 1000)) Then
                Ch1cobFreq.SelectedIndex = 3
            ElseIf ChannelOne.Freq / 1000 > 1000 Then
                Ch1cobFreq.SelectedIndex = 4
            Else : Ch1cobFreq.SelectedIndex = 2
            End If
            AFG.Delay(200)
            ConForm.Label1.Text = "Read Source1:AMP"
            AFG.SendQuery("source1:amp?", Ampl)
            ChannelOne.Ampl = Val(Ampl)
            AFG.Delay(200)


            ConForm.Label1.Text = "Read Source1:VOLT:UNIT"
            AFG.SendQuery("source1:volt:unit?", AmplUnit)
            ' A unit other than DBM, VRMS or VPP leaves Ch1cobAmpl unchanged.
            Select Case AmplUnit.Trim
                Case "DBM"
                    Ch1cobAmpl.SelectedIndex = 0
                Case "VRMS"
                    ' The amplitude is scaled by 0.3535 before the comparison: 4 gives 1.414 and
                    ' picks index 2, while 2 gives 0.707 and picks index 1.
                    If ChannelOne.Ampl * 0.3535 > 1 Then
                        Ch1cobAmpl.SelectedIndex = 2
                    Else
                        Ch1cobAmpl.SelectedIndex = 1
                    End If
                Case "VPP"
                    ' Exactly 1 is not above 1, so it picks index 3.
                    If ChannelOne.Ampl > 1 Then
                        Ch1cobAmpl.SelectedIndex = 4
                    Else
                        Ch1cobAmpl.SelectedIndex = 3
                    End If
            End Select
            AFG.Delay(200)

            ConForm.Label1.Text = "Read Source1:DCO"
            AFG.SendQuery("source1:dco?", DcOffset)
            ChannelOne.Offset = Val(DcOffset)
            Ch1DCNum.Value = ChannelOne.Offset
            AFG.Delay(200)

            ConForm.Label1.Text = "Read OUTP1"
            AFG.SendQuery("outp1?", OUTP)
            ' False converts to 0, so any nonzero numeric reply sets Output True; a textual reply
            ' such as "ON" parses to 0 and sets it False.
            ChannelOne.Output = (Val(OUTP) <> False)
            AFG.Delay(200)


            ConForm.Label1.Text = "Read OUTP1:LOAD"
            AFG.SendQuery("outp1:load?", OUTPLoad)
            ' Only "DEF" selects index 0; any other reply, such as a numeric load, selects index
            ' 1, and OUTPutLoad then takes the combo's text.
            Select Case OUTPLoad.Trim
                Case "DEF"
                    Ch1cobLoad.SelectedIndex = 0
                Case Else
                    Ch1cobLoad.SelectedIndex = 1
            End Select
            ChannelOne.OUTPutLoad = Ch1cobLoad.Text

            AFG.Delay(300)
            IsSendOK = True
            ' The unit handlers show the values read in the units picked above; they send nothing.
            Ch1cobFreq_SelectedIndexChanged(Nothing, Nothing)
            Ch1cobAmpl_SelectedIndexChanged(Nothing, Nothing)
        Catch ex As Exception
            ' Controls and ChannelOne fields filled before the failing step keep their new values;
            ' later ones keep their old values.
            MsgBox("Error Occured. Error=" & vbTab & Err.Number & " , " & Err.Description)
            IsSendOK = True
        End Try
    End Sub


End Class
