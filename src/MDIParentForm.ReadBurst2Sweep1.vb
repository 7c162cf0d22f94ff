' Reads the current burst configuration of channel 2 and the sweep configuration of channel 1 back
' from the instrument through AFG. Each reply is mirrored into the form's controls and into the
' Burst2 and Sweep1 settings objects. Each reader first asks whether its mode is on, and only then
' switches TabControl2 to the matching tab and queries the remaining parameters one after another,
' with AFG.Delay(200) between exchanges. IsSendOK is cleared on entry and set again on every exit
' path, including errors. Both functions return True only when the mode is on and every step
' finished.
Partial Public Class MDIParentForm
    Inherits System.Windows.Forms.Form

#Region "ReadBurst"
    Public Function ReadBurst2() As Boolean
        Dim tempcoma As String = "'"
        Dim Cycles, Phase, Period, Delay, TrigOut, Source, External As String
        Try
            ' Cleared first so the flag stays False for the whole query sequence; every Return
            ' below sets it back to True before leaving.
            IsSendOK = False
            AFG.Delay(200)
            '''''' ON_OFF State

            AFG.SendQuery("sour2:burst:stat?", tempcoma)
            AFG.Delay(200)
            ' Val reads up to the first character that isn't part of a number, so "1" followed by
            ' a line end still gives 1, while an empty or non-numeric reply gives 0 and takes the
            ' Else branch.
            If Val(tempcoma) = 1 Then
                TabControl2.SelectedIndex = 3 'BURST
                ' Select2 is set to the same index as the tab selected on the line above.
                Select2 = 3
                Burst2.State = True
                ' This sends a setting rather than a query: reading the burst settings also forces
                ' channel 2's burst mode to TRIG.
                AFG.SendCMD("sour2:burst:mod TRIG")
                AFG.Delay(200)
                '''''' No of Cycles

                AFG.SendQuery("sour2:burst:NCYC?", Cycles)

                ' Only a numeric cycle count is copied into the control and Burst2; otherwise
                ' Burst2.Cycles keeps its earlier value, CheckBox1 is checked and the count
                ' control is disabled.
                If IsNumeric(Cycles) Then
                    CheckBox1.Checked = False
                    ' A value outside the control's Minimum..Maximum range throws, which lands in
                    ' the Catch block and makes the function return False.
                    BurstnumCycle.Value = Val(Cycles)
                    Burst2.Cycles = Val(Cycles)
                Else
                    BurstnumCycle.Enabled = False
                    CheckBox1.Checked = True
                End If
                '''''' Phase
                AFG.Delay(200)
                AFG.SendQuery("sour2:burst:phase?", Phase)

                ' Unlike the cycle count, the phase reply is not checked with IsNumeric, so a
                ' non-numeric reply becomes 0.
                BurstnumPhase.Value = Val(Phase)
                Burst2.Phase = Val(Phase)

                '''''' TRIG Ouput OnOff
                AFG.Delay(200)
                AFG.SendQuery("outp2:trig?", TrigOut)
                AFG.Delay(200)

                ' The slope is only queried while trigger output is on; when it is off, the slope
                ' combo and Burst2.TRIGout keep their previous values.
                If Val(TrigOut) = 1 Then
                    Burst2.TRIGoutON = 1
                    BurstrbTrigOUT.Checked = True
                    BurstrbTrigOUT.Text = "ON"
                    BurstrbTrigOUT.ForeColor = Color.Green
                    AFG.SendQuery("sour2:burst:outp:trig:slop?", TrigOut)
                    AFG.Delay(200)
                    ' Any reply other than POS, including an unexpected one, selects index 1.
                    If TrigOut.Trim = "POS" Then
                        BurstcobTrigOUT.SelectedIndex = 0
                    Else : BurstcobTrigOUT.SelectedIndex = 1
                    End If
                    ' Burst2.TRIGout stores the combo's display text, not the raw reply.
                    Burst2.TRIGout = BurstcobTrigOUT.Text
                Else
                    Burst2.TRIGoutON = 0
                    BurstrbTrigOUT.Checked = False
                    BurstrbTrigOUT.Text = "OFF"
                    BurstrbTrigOUT.ForeColor = Color.Red
                End If

                '''''' Source
                AFG.SendQuery("sour2:burst:trig:sour?", Source)
                AFG.Delay(200)
                ' The source decides which controls are usable: IMM enables period and delay, EXT
                ' only the slope combo, and MAN only delay. A reply matching none of the three
                ' changes nothing here, and the function still returns True.
                Select Case Source.Trim
                    Case "IMM"
                        BurstcobSource.SelectedIndex = 0
                        Burst2.Source = "IMM"
                        BurstcobEXT.Visible = False
                        BurstnumPeriod.Enabled = True
                        BurstcobPeriod.Enabled = True
                        BurstnumDelay.Enabled = True
                        BurstcobDelay.Enabled = True
                        AFG.SendQuery("sour2:burst:int:per?", Period)
                        ' The unit combo is set to a fixed entry because Val keeps the number
                        ' exactly as returned, without scaling; a reply of 1.5E-3, for example,
                        ' shows as 0.0015 in that unit.
                        BurstcobPeriod.SelectedIndex = 2
                        BurstnumPeriod.Value = Val(Period)
                        Burst2.Period = Val(Period)

                        '''''' Delay

                        AFG.Delay(200)
                        AFG.SendQuery("sour2:burst:trig:del?", Delay)
                        BurstcobDelay.SelectedIndex = 3
                        BurstnumDelay.Value = Val(Delay)
                        Burst2.Delay = Val(Delay)
                        AFG.Delay(200)


                    Case "EXT"
                        BurstcobSource.SelectedIndex = 1
                        Burst2.Source = "EXT"
                        BurstnumPeriod.Enabled = False
                        BurstcobPeriod.Enabled = False
                        BurstnumDelay.Enabled = False
                        BurstcobDelay.Enabled = False
                        BurstcobEXT.Visible = True
                        ' sour2:burs is the SCPI short form of the same burst subsystem queried
                        ' elsewhere as burst.
                        AFG.SendQuery("sour2:burs:trig:slop?", External)
                        AFG.Delay(200)
                        ' Only POS and NEG are mapped; any other reply leaves the previous
                        ' selection, and that selection is then copied into Burst2.SourceEXT.
                        Select Case External.Trim
                            Case "POS"
                                BurstcobEXT.SelectedIndex = 0
                            Case "NEG"
                                BurstcobEXT.SelectedIndex = 1
                        End Select
                        Burst2.SourceEXT = BurstcobEXT.Text
                    Case "MAN"
                        BurstcobSource.SelectedIndex = 2
                        Burst2.Source = "MAN"
                        BurstnumPeriod.Enabled = False
                        BurstcobPeriod.Enabled = False
                        BurstnumDelay.Enabled = True
                        BurstcobDelay.Enabled = True
                        BurstcobEXT.Visible = False
                        ' A manual trigger reads only the delay; the period controls stay disabled
                        ' and Burst2.Period is left as it was.
                        AFG.SendQuery("sour2:burs:trig:del?", Delay)
                        BurstcobDelay.SelectedIndex = 3
                        BurstnumDelay.Value = Val(Delay)
                        Burst2.Delay = Val(Delay)
                        AFG.Delay(200)

                End Select
                ' This line is reached for every source reply, matched or not, once the earlier
                ' queries have succeeded.
                IsSendOK = True
                Return True

            Else
                ' With burst off, only the state is recorded; the controls and the selected tab
                ' are left as they were.
                Burst2.State = False
                IsSendOK = True
                Return False
            End If

        Catch ex As Exception
            ' Err.Number and Err.Description reflect the caught exception; IsSendOK is still
            ' restored so the flag is not left False after a failure.
            MsgBox("Error Occured. Error=" & vbTab & Err.Number & " , " & Err.Description)
            IsSendOK = True
            Return False
        End Try
    End Function
#End Region

#Region "ReadSweep"
    Public Function ReadSweep1() As Boolean
        Dim trigtyp As String = ""
        Dim marker, markerstate As String
        Dim Source, Type, Start, [Stop], SweepTime As String
        Try
            ' Same busy-flag pattern as ReadBurst2: False during the queries, True again on each
            ' exit.
            IsSendOK = False
            AFG.Delay(200)
            ''''''Sweep State  *******************
            AFG.SendQuery("sour1:sweep:stat?", trigtyp)
            AFG.Delay(200)

            If Val(trigtyp) = 1 Then

                Select1 = 2
                TabControl2.SelectedIndex = 2 'sweep
                Sweep1.State = True
                ''''''Source
                AFG.SendQuery("sour1:sweep:sour?", Source)
                ' An unmatched reply leaves the previous selection, and Sweep1.Source then copies
                ' that combo text rather than the reply.
                Select Case Source.Trim
                    Case "IMM"
                        SweepcobSource.SelectedIndex = 0
                    Case "EXT"
                        SweepcobSource.SelectedIndex = 1
                    Case "MAN"
                        SweepcobSource.SelectedIndex = 2
                End Select
                Sweep1.Source = SweepcobSource.Text
                ''''''Type
                AFG.Delay(200)
                AFG.SendQuery("sour1:sweep:spac?", Type)
                ' As with the source, an unmatched spacing reply leaves SweepcobType unchanged
                ' before its text goes into Sweep1.Type.
                Select Case Type.Trim
                    Case "LIN"
                        SweepcobType.SelectedIndex = 0
                    Case "LOG"
                        SweepcobType.SelectedIndex = 1
                End Select
                Sweep1.Type = SweepcobType.Text
                ''''''Start
                AFG.Delay(200)
                AFG.SendQuery("sour1:freq:start?", Start)
                SweepcobStart.SelectedIndex = 2 'Units only Hz
                ' A start value outside SweepnumStart's range throws and ends in the Catch block
                ' with Sweep1.State reset to False.
                SweepnumStart.Value = Val(Start)
                Sweep1.StartValue = Val(Start)
                ''''''Stop
                AFG.Delay(200)
                AFG.SendQuery("sour1:freq:stop?", [Stop])
                SweepcobStop.SelectedIndex = 2 'Units only Hz
                SweepnumStop.Value = Val([Stop])
                Sweep1.StopValue = Val([Stop])
                ''''''Time
                AFG.Delay(200)
                AFG.SendQuery("sour1:sweep:time?", SweepTime)
                SweepcobSWPTime.SelectedIndex = 1 'Units only s
                SweepnumSWPTime.Value = Val(SweepTime)
                Sweep1.SweepTime = Val(SweepTime)
                ''''''Mark**************
                AFG.Delay(200)
                AFG.SendQuery("sour1:mark?", markerstate)
                AFG.Delay(200)

                ' The marker frequency is read only while the marker is on; otherwise
                ' SweepnumMarker and Sweep1.Marker keep their old values.
                If Val(markerstate) = 1 Then
                    Sweep1.MarkerON = 1
                    SweeprbMarker.Checked = True
                    SweeprbMarker.Text = "ON"
                    SweeprbMarker.ForeColor = Color.Green
                    AFG.SendQuery("sour1:mark:freq?", marker)
                    SweepcobMarker.SelectedIndex = 2
                    SweepnumMarker.Value = Val(marker)
                    Sweep1.Marker = Val(marker)
                Else
                    Sweep1.MarkerON = 0
                    SweeprbMarker.Checked = False
                    SweeprbMarker.Text = "OFF"
                    SweeprbMarker.ForeColor = Color.Red
                End If
                IsSendOK = True
                Return True

            Else
                'sweep
                IsSendOK = True
                Sweep1.State = False
                Return False
            End If

        Catch ex As Exception
            MsgBox("Error Occured. Error=" & vbTab & Err.Number & " , " & Err.Description)
            IsSendOK = True
            ' A failure here also marks the sweep as off, even when the state query earlier
            ' reported it on.
            Sweep1.State = False
            Return False
        End Try
    End Function
#End Region

End Class
