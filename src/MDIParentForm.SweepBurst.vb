' Handles the front-panel controls for modulation shape, sweep and burst settings. Each handler
' turns a control change into a command string prefixed with Channel and sends it through AFG. It
' then stores the value in Sweep1 or Burst1 when tab 0 is selected, and in Sweep2 or Burst2 for
' any other tab. Every handler acts only while the shared IsSendOK flag is True and clears it
' while it runs, so control values it sets itself raise change events that send nothing. Unit
' combo handlers rescale the matching number box from the stored per-channel value and set the
' unit factor that the value handlers multiply by before sending; start and stop frequency are
' read back from the instrument after a 100 ms pause.
Imports AFG2225.Module3

Partial Public Class MDIParentForm
    Inherits System.Windows.Forms.Form

#Region "Modulation"
    ''' <summary>
    ''' The command is assembled from the displayed texts of ModcobType and ModcobShape, so their
    ''' item strings become part of the command syntax.
    ''' </summary>
    Private Sub ModcobShape_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ModcobShape.SelectedIndexChanged
        If IsSendOK = True Then
            ' Clearing the flag stops nested change events from sending while this handler runs;
            ' it is set back only after the last step.
            IsSendOK = False
            AFG.SendCMD(Channel + ModcobType.Text + ":int:func " + ModcobShape.Text)
            IsSendOK = True
        End If
    End Sub
#End Region

#Region "Sweep"

    ''' <summary>
    ''' Sends the new stop frequency, then reads back what the instrument holds for the channel of
    ''' the selected tab and writes it into both the box and Sweep1 or Sweep2, so the box shows the
    ''' accepted value rather than the typed one.
    ''' </summary>
    Private Sub SweepnumStop_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles SweepnumStop.ValueChanged
        If IsSendOK = True Then
            IsSendOK = False
            Dim ans As String
            Try
                ' The box value times sweStopUnit gives the number on the scale where the MHz unit
                ' has factor 1; for example 500 in KHz becomes 500 × 0.001 = 0.5.
                AFG.SendCMD(Channel + "freq:stop " & SweepnumStop.Value * sweStopUnit)

                If Me.TabControl1.SelectedIndex = 0 Then
                    ' Waits 100 ms between sending the command and querying the result.
                    AFG.Delay(100)
                    ans = ""
                    ' The query names source 1 explicitly instead of using Channel, so the
                    ' readback follows the tab index, not the Channel prefix.
                    AFG.SendQuery("sour1:freq:stop?", ans)
                    ' Dividing by the unit factor converts back to display units; this write
                    ' raises ValueChanged again, which does nothing because IsSendOK is False, and
                    ' a value outside the box's range throws into the Catch.
                    SweepnumStop.Value = Val(ans) / sweStopUnit
                    Sweep1.StopValue = Val(ans)
                Else
                    AFG.Delay(100)
                    ans = ""
                    AFG.SendQuery("sour2:freq:stop?", ans)
                    ' Same as the channel 1 branch apart from the source number and Sweep2.
                    SweepnumStop.Value = Val(ans) / sweStopUnit
                    Sweep2.StopValue = Val(ans)
                End If
            Catch ex As Exception
                ' Failures in sending, querying or setting the box are shown in a message box; the
                ' flag is restored below because that line sits outside the Try.
                MsgBox("Error Occured. Error=" & vbTab & Err.Number & " , " & Err.Description)
            End Try
            IsSendOK = True
        End If
    End Sub


    ''' <summary>
    ''' Sweep time is sent and stored without readback; the stored SweepTime is the box value times
    ''' sweTimeUnit, so 250 in ms gives 0.25.
    ''' </summary>
    Private Sub SweepnumSWPTime_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles SweepnumSWPTime.ValueChanged
        If IsSendOK = True Then
            IsSendOK = False
            AFG.SendCMD(Channel + "sweep:time " & SweepnumSWPTime.Value * sweTimeUnit)

            If Me.TabControl1.SelectedIndex = 0 Then
                Sweep1.SweepTime = SweepnumSWPTime.Value * sweTimeUnit
            Else
                Sweep2.SweepTime = SweepnumSWPTime.Value * sweTimeUnit
            End If
            IsSendOK = True
        End If
    End Sub


    ''' <summary>
    ''' Maps index 0, 1 and 2 to IMM, EXT and MAN; any other index, including -1 when nothing is
    ''' selected, sends nothing.
    ''' </summary>
    Private Sub SweepcobSource_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles SweepcobSource.SelectedIndexChanged
        If IsSendOK = True Then
            IsSendOK = False
            Select Case SweepcobSource.SelectedIndex
                Case 0
                    AFG.SendCMD(Channel + "sweep:sour IMM")
                Case 1
                    AFG.SendCMD(Channel + "sweep:sour EXT")
                Case 2
                    AFG.SendCMD(Channel + "sweep:sour MAN")
            End Select
            IsSendOK = True
        End If
    End Sub

    ''' <summary>
    ''' Index 0 selects linear spacing and 1 logarithmic; other indices send nothing.
    ''' </summary>
    Private Sub SweepcobType_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles SweepcobType.SelectedIndexChanged
        If IsSendOK = True Then
            IsSendOK = False
            Select Case SweepcobType.SelectedIndex
                Case 0
                    AFG.SendCMD(Channel + "sweep:spac LIN")
                Case 1
                    AFG.SendCMD(Channel + "sweep:spac LOG")
            End Select
            IsSendOK = True
        End If
    End Sub
    ''' <summary>
    ''' Mirrors the stop handler for the start frequency: send, wait 100 ms, query source 1 or 2 by
    ''' tab, and store the accepted value in both the box and StartValue.
    ''' </summary>
    Private Sub SweepnumStart_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles SweepnumStart.ValueChanged
        If IsSendOK = True Then
            IsSendOK = False
            Try

                Dim ans As String
                AFG.SendCMD(Channel + "freq:start " & SweepnumStart.Value * sweStartUnit)
                If Me.TabControl1.SelectedIndex = 0 Then
                    AFG.Delay(100)
                    ans = ""
                    AFG.SendQuery("sour1:freq:start?", ans)
                    SweepnumStart.Value = Val(ans) / sweStartUnit
                    ' StartValue keeps the instrument's number rather than the display value,
                    ' which the unit handler rescales when the unit changes.
                    Sweep1.StartValue = Val(ans)
                Else
                    AFG.Delay(100)
                    ans = ""
                    AFG.SendQuery("sour2:freq:start?", ans)
                    SweepnumStart.Value = Val(ans) / sweStartUnit
                    Sweep2.StartValue = Val(ans)
                End If

            Catch ex As Exception
                MsgBox("Error Occured. Error=" & vbTab & Err.Number & " , " & Err.Description)
            End Try
            IsSendOK = True
        End If
    End Sub

    ''' <summary>
    ''' Changing the unit sends nothing; it resets the start box's limits and re-expresses the
    ''' current channel's stored start value in the new unit, leaving the frequency itself
    ''' unchanged.
    ''' </summary>
    Private Sub SweepcobStart_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles SweepcobStart.SelectedIndexChanged
        If IsSendOK = True Then
            IsSendOK = False
            ' Each case scales the same bounds: 1 to 2.5e13 in Hz equals 0.000001 to 2.5e7 on the
            ' MHz scale, which has factor 1.
            Select Case SweepcobStart.SelectedIndex
                Case 0
                    'Hz
                    SweepnumStart.Maximum = 2.5 * (10 ^ 13)
                    SweepnumStart.Minimum = 1

                Case 1
                    'KHz
                    SweepnumStart.Maximum = 2.5 * (10 ^ 10)
                    SweepnumStart.Minimum = 0.001

                Case 2
                    'MHz
                    SweepnumStart.Maximum = 2.5 * (10 ^ 7)
                    SweepnumStart.Minimum = 0.000001

                Case 3
                    'GHz
                    SweepnumStart.Maximum = 25000
                    SweepnumStart.Minimum = 0.000000001

                Case 4
                    'THz
                    SweepnumStart.Maximum = 25
                    SweepnumStart.Minimum = 0.000000000001

            End Select


            ' Limits are set before Value because NumericUpDown throws on a Value outside
            ' Minimum..Maximum; going to Hz with a stored 0.5 gives 500000, which must fit the new
            ' Hz range. Lowering Maximum first may also clamp the old value and raise
            ' ValueChanged, which the cleared flag keeps from sending.
            If Me.TabControl1.SelectedIndex = 0 Then
                'Channel 1
                Select Case SweepcobStart.SelectedIndex
                    Case 0
                        'Hz
                        SweepnumStart.Value = Sweep1.StartValue * (10 ^ 6)
                        ' The factor is the inverse of the multiplier above, so box value × factor
                        ' returns the stored number: 500000 × 10^-6 = 0.5.
                        sweStartUnit = 10 ^ -6

                    Case 1
                        'KHz
                        SweepnumStart.Value = Sweep1.StartValue * (10 ^ 3)
                        sweStartUnit = 10 ^ -3

                    Case 2
                        'MHz
                        SweepnumStart.Value = Sweep1.StartValue
                        sweStartUnit = 10 ^ 0


                    Case 3
                        'GHz
                        SweepnumStart.Value = Sweep1.StartValue / (10 ^ 3)
                        ' For GHz the stored value is divided by 1000 and the factor is 1000, so a
                        ' stored 2500 shows as 2.5.
                        sweStartUnit = 10 ^ 3


                    Case 4
                        'THz
                        SweepnumStart.Value = Sweep1.StartValue / (10 ^ 6)
                        sweStartUnit = 10 ^ 6

                End Select

            Else
                'Channel 2
                Select Case SweepcobStart.SelectedIndex
                    ' Channel 2 repeats the conversions with Sweep2, so each tab keeps its own
                    ' stored value while both share the one box and factor.
                    Case 0
                        'Hz
                        SweepnumStart.Value = Sweep2.StartValue * (10 ^ 6)
                        sweStartUnit = 10 ^ -6

                    Case 1
                        'KHz
                        SweepnumStart.Value = Sweep2.StartValue * (10 ^ 3)
                        sweStartUnit = 10 ^ -3

                    Case 2
                        'MHz
                        SweepnumStart.Value = Sweep2.StartValue
                        sweStartUnit = 10 ^ 0


                    Case 3
                        'GHz
                        SweepnumStart.Value = Sweep2.StartValue / (10 ^ 3)
                        sweStartUnit = 10 ^ 3


                    Case 4
                        'THz
                        SweepnumStart.Value = Sweep2.StartValue / (10 ^ 6)
                        sweStartUnit = 10 ^ 6

                End Select

            End If
            IsSendOK = True
        End If
    End Sub

    ''' <summary>
    ''' Same scheme as the start unit handler, applied to the stop box, sweStopUnit and StopValue.
    ''' </summary>
    Private Sub SweepcobStop_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles SweepcobStop.SelectedIndexChanged
        If IsSendOK = True Then
            IsSendOK = False
            Select Case SweepcobStop.SelectedIndex
                Case 0
                    'Hz
                    SweepnumStop.Maximum = 2.5 * (10 ^ 13)
                    SweepnumStop.Minimum = 1

                Case 1
                    'KHz
                    SweepnumStop.Maximum = 2.5 * (10 ^ 10)
                    SweepnumStop.Minimum = 0.001

                Case 2
                    'MHz
                    SweepnumStop.Maximum = 2.5 * (10 ^ 7)
                    SweepnumStop.Minimum = 0.000001

                Case 3
                    'GHz
                    SweepnumStop.Maximum = 25000
                    SweepnumStop.Minimum = 0.000000001

                Case 4
                    'THz
                    SweepnumStop.Maximum = 25
                    SweepnumStop.Minimum = 0.000000000001

            End Select


            ' As with start, the limits above must already admit the converted value before it is
            ' assigned here.
            If Me.TabControl1.SelectedIndex = 0 Then
                'Channel 1
                Select Case SweepcobStop.SelectedIndex
                    Case 0
                        'Hz
                        SweepnumStop.Value = Sweep1.StopValue * (10 ^ 6)
                        sweStopUnit = 10 ^ -6

                    Case 1
                        'KHz
                        SweepnumStop.Value = Sweep1.StopValue * (10 ^ 3)
                        sweStopUnit = 10 ^ -3

                    Case 2
                        'MHz
                        SweepnumStop.Value = Sweep1.StopValue
                        sweStopUnit = 10 ^ 0


                    Case 3
                        'GHz
                        SweepnumStop.Value = Sweep1.StopValue / (10 ^ 3)
                        sweStopUnit = 10 ^ 3


                    Case 4
                        'THz
                        SweepnumStop.Value = Sweep1.StopValue / (10 ^ 6)
                        sweStopUnit = 10 ^ 6

                End Select

            Else
                'Channel 2
                Select Case SweepcobStop.SelectedIndex
                    Case 0
                        'Hz
                        SweepnumStop.Value = Sweep2.StopValue * (10 ^ 6)
                        sweStopUnit = 10 ^ -6

                    Case 1
                        'KHz
                        SweepnumStop.Value = Sweep2.StopValue * (10 ^ 3)
                        sweStopUnit = 10 ^ -3

                    Case 2
                        'MHz
                        SweepnumStop.Value = Sweep2.StopValue
                        sweStopUnit = 10 ^ 0


                    Case 3
                        'GHz
                        SweepnumStop.Value = Sweep2.StopValue / (10 ^ 3)
                        sweStopUnit = 10 ^ 3


                    Case 4
                        'THz
                        SweepnumStop.Value = Sweep2.StopValue / (10 ^ 6)
                        sweStopUnit = 10 ^ 6

                End Select

            End If
            IsSendOK = True
        End If
    End Sub

    ''' <summary>
    ''' Time units follow the same pattern with seconds at factor 1: 1 to 500000 ms and 0.001 to 500
    ''' s cover the same span.
    ''' </summary>
    Private Sub SweepcobSWPTime_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles SweepcobSWPTime.SelectedIndexChanged
        If IsSendOK = True Then
            IsSendOK = False
            Select Case SweepcobSWPTime.SelectedIndex
                Case 0
                    'ms
                    SweepnumSWPTime.Maximum = 500000
                    SweepnumSWPTime.Minimum = 1

                Case 1
                    'sec
                    SweepnumSWPTime.Maximum = 500
                    SweepnumSWPTime.Minimum = 0.001

            End Select


            If Me.TabControl1.SelectedIndex = 0 Then
                'Channel 1
                Select Case SweepcobSWPTime.SelectedIndex
                    Case 0
                        'ms
                        SweepnumSWPTime.Value = Sweep1.SweepTime * 1000
                        sweTimeUnit = 10 ^ -3

                    Case 1
                        'sec
                        SweepnumSWPTime.Value = Sweep1.SweepTime
                        sweTimeUnit = 10 ^ 0

                End Select

            Else
                'Channel 2
                Select Case SweepcobSWPTime.SelectedIndex
                    Case 0
                        'ms
                        SweepnumSWPTime.Value = Sweep2.SweepTime * 1000
                        sweTimeUnit = 10 ^ -3

                    Case 1
                        'sec
                        SweepnumSWPTime.Value = Sweep2.SweepTime
                        sweTimeUnit = 10 ^ 0

                End Select

            End If
            IsSendOK = True
        End If
    End Sub

    ''' <summary>
    ''' The marker is sent and stored without readback, scaled by sweMarkUnit like start and stop; 2
    ''' in KHz sends 0.002.
    ''' </summary>
    Private Sub SweepnumMarker_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles SweepnumMarker.ValueChanged
        If IsSendOK = True Then
            IsSendOK = False
            AFG.SendCMD(Channel + "mark:freq " & SweepnumMarker.Value * sweMarkUnit)

            If Me.TabControl1.SelectedIndex = 0 Then
                Sweep1.Marker = SweepnumMarker.Value * sweMarkUnit
            Else
                Sweep2.Marker = SweepnumMarker.Value * sweMarkUnit
            End If
            IsSendOK = True
        End If

    End Sub

    ''' <summary>
    ''' Uses the same limit and conversion tables as the start and stop unit handlers, applied to
    ''' the marker box and sweMarkUnit.
    ''' </summary>
    Private Sub SweepcobMarker_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles SweepcobMarker.SelectedIndexChanged
        If IsSendOK = True Then
            IsSendOK = False
            Select Case SweepcobMarker.SelectedIndex
                Case 0
                    'Hz
                    SweepnumMarker.Maximum = 2.5 * (10 ^ 13)
                    SweepnumMarker.Minimum = 1

                Case 1
                    'KHz
                    SweepnumMarker.Maximum = 2.5 * (10 ^ 10)
                    SweepnumMarker.Minimum = 0.001

                Case 2
                    'MHz
                    SweepnumMarker.Maximum = 2.5 * (10 ^ 7)
                    SweepnumMarker.Minimum = 0.000001

                Case 3
                    'GHz
                    SweepnumMarker.Maximum = 25000
                    SweepnumMarker.Minimum = 0.000000001

                Case 4
                    'THz
                    SweepnumMarker.Maximum = 25
                    SweepnumMarker.Minimum = 0.000000000001

            End Select

            If Me.TabControl1.SelectedIndex = 0 Then
                'Channel 1
                Select Case SweepcobMarker.SelectedIndex
                    Case 0
                        'Hz
                        SweepnumMarker.Value = Sweep1.Marker * (10 ^ 6)
                        sweMarkUnit = 10 ^ -6

                    Case 1
                        'KHz
                        SweepnumMarker.Value = Sweep1.Marker * (10 ^ 3)
                        sweMarkUnit = 10 ^ -3

                    Case 2
                        'MHz
                        SweepnumMarker.Value = Sweep1.Marker
                        sweMarkUnit = 10 ^ 0


                    Case 3
                        'GHz
                        SweepnumMarker.Value = Sweep1.Marker / (10 ^ 3)
                        sweMarkUnit = 10 ^ 3


                    Case 4
                        'THz
                        SweepnumMarker.Value = Sweep1.Marker / (10 ^ 6)
                        sweMarkUnit = 10 ^ 6

                End Select

            Else
                'Channel 2
                Select Case SweepcobMarker.SelectedIndex
                    Case 0
                        'Hz
                        SweepnumMarker.Value = Sweep2.Marker * (10 ^ 6)
                        sweMarkUnit = 10 ^ -6

                    Case 1
                        'KHz
                        SweepnumMarker.Value = Sweep2.Marker * (10 ^ 3)
                        sweMarkUnit = 10 ^ -3

                    Case 2
                        'MHz
                        SweepnumMarker.Value = Sweep2.Marker
                        sweMarkUnit = 10 ^ 0


                    Case 3
                        'GHz
                        SweepnumMarker.Value = Sweep2.Marker / (10 ^ 3)
                        sweMarkUnit = 10 ^ 3


                    Case 4
                        'THz
                        SweepnumMarker.Value = Sweep2.Marker / (10 ^ 6)
                        sweMarkUnit = 10 ^ 6

                End Select

            End If
            IsSendOK = True
        End If
    End Sub



#End Region

#Region "Burst"

    ''' <summary>
    ''' Index 0 sends a positive trigger slope and 1 a negative one; the combo's text is stored for
    ''' the current channel whatever the index, even when nothing was sent.
    ''' </summary>
    Private Sub BurstcobEXT_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles BurstcobEXT.SelectedIndexChanged
        If IsSendOK = True Then
            IsSendOK = False
            Select Case BurstcobEXT.SelectedIndex
                Case 0
                    AFG.SendCMD(Channel + "burst:trig:slop POS")
                Case 1
                    AFG.SendCMD(Channel + "burst:trig:slop NEG")
            End Select
            If TabControl1.SelectedIndex = 0 Then
                Burst1.SourceEXT = BurstcobEXT.Text
            Else
                Burst2.SourceEXT = BurstcobEXT.Text
            End If
            IsSendOK = True
        End If
    End Sub

    ''' <summary>
    ''' Same pattern for the trigger output slope, with the combo text stored in TRIGout.
    ''' </summary>
    Private Sub BurstcobTrigOUT_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles BurstcobTrigOUT.SelectedIndexChanged
        If IsSendOK = True Then
            IsSendOK = False
            Select Case BurstcobTrigOUT.SelectedIndex
                Case 0
                    AFG.SendCMD(Channel + "burst:outp:trig:slop POS")
                Case 1
                    AFG.SendCMD(Channel + "burst:outp:trig:slop NEG")
            End Select
            If TabControl1.SelectedIndex = 0 Then
                Burst1.TRIGout = BurstcobTrigOUT.Text
            Else
                Burst2.TRIGout = BurstcobTrigOUT.Text
            End If
            IsSendOK = True
        End If
    End Sub


    ''' <summary>
    ''' Phase is sent as the raw box value with no unit factor and stored as Single.
    ''' </summary>
    Private Sub BurstnumPhase_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles BurstnumPhase.ValueChanged
        If IsSendOK = True Then
            IsSendOK = False
            AFG.SendCMD(Channel + "burst:phase " & BurstnumPhase.Value)
            If TabControl1.SelectedIndex = 0 Then
                Burst1.Phase = Convert.ToSingle(BurstnumPhase.Value)
            Else
                Burst2.Phase = Convert.ToSingle(BurstnumPhase.Value)
            End If
            IsSendOK = True
        End If
    End Sub

    ''' <summary>
    ''' The cycle box is disabled or enabled on every change, but commands and the other control
    ''' changes happen only while IsSendOK is True.
    ''' </summary>
    Private Sub CheckBox1_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckedChanged
        If CheckBox1.Checked = True Then
            BurstnumCycle.Enabled = False
            If IsSendOK = True Then
                IsSendOK = False
                AFG.SendCMD(Channel + "burst:ncyc INF")
                ' Infinite cycles go with manual source here: the stored source becomes MAN and
                ' the source combo moves to index 2 while IsSendOK is still False, so a handler on
                ' that combo that checks the flag sends nothing.
                If TabControl1.SelectedIndex = 0 Then Burst1.Source = "MAN" Else Burst2.Source = "MAN"
                BurstcobSource.SelectedIndex = 2
                ' With manual source the period controls are disabled, the delay controls enabled
                ' and the external slope combo hidden.
                BurstnumPeriod.Enabled = False
                BurstcobPeriod.Enabled = False
                BurstnumDelay.Enabled = True
                BurstcobDelay.Enabled = True
                BurstcobEXT.Visible = False
                IsSendOK = True
            End If
        Else
            ' Only the cycle box is re-enabled here; the other controls changed in the checked
            ' branch are left as they are.
            BurstnumCycle.Enabled = True
            If IsSendOK = True Then
                IsSendOK = False
                ' Unchecking sends the count the cycle box shows.
                AFG.SendCMD(Channel + "burst:ncyc " & BurstnumCycle.Value)
                IsSendOK = True
            End If

        End If
    End Sub

    ''' <summary>
    ''' Convert.ToInt32 rounds a Decimal to the nearest integer with ties to even, so a fractional
    ''' box value is stored rounded while the command carries the exact value.
    ''' </summary>
    Private Sub BurstnumCycle_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles BurstnumCycle.ValueChanged
        If IsSendOK = True Then
            IsSendOK = False
            AFG.SendCMD(Channel + "burst:ncyc " & BurstnumCycle.Value)
            If TabControl1.SelectedIndex = 0 Then
                Burst1.Cycles = Convert.ToInt32(BurstnumCycle.Value)
            Else
                Burst2.Cycles = Convert.ToInt32(BurstnumCycle.Value)
            End If
            IsSendOK = True
        End If
    End Sub

    Private Sub BurstnumPeriod_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles BurstnumPeriod.ValueChanged
        If IsSendOK = True Then
            IsSendOK = False
            ' Box value times burPerUnit gives the period on the seconds scale; 5 in ms becomes
            ' 0.005, which is both sent and stored.
            AFG.SendCMD(Channel + "burst:int:per " & BurstnumPeriod.Value * burPerUnit)
            If TabControl1.SelectedIndex = 0 Then
                Burst1.Period = BurstnumPeriod.Value * burPerUnit
            Else
                Burst2.Period = BurstnumPeriod.Value * burPerUnit
            End If
            IsSendOK = True
        End If
    End Sub

    ''' <summary>
    ''' Unlike the sweep unit boxes, this leaves the period box limits unchanged; the box's range
    ''' holds a period of 500 s in us.
    ''' </summary>
    Private Sub BurstcobPeriod_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles BurstcobPeriod.SelectedIndexChanged
        If IsSendOK = True Then
            IsSendOK = False

            ' Re-expresses the stored period in the new unit, so 0.002 shows as 2000 in us; there
            ' is no Try, so a converted value outside the box range throws.
            If Me.TabControl1.SelectedIndex = 0 Then
                'Channel 1
                Select Case BurstcobPeriod.SelectedIndex
                    Case 0
                        'us
                        BurstnumPeriod.Value = Burst1.Period * (10 ^ 6)
                        burPerUnit = 10 ^ -6

                    Case 1
                        'ms
                        BurstnumPeriod.Value = Burst1.Period * (10 ^ 3)
                        burPerUnit = 10 ^ -3

                    Case 2
                        'sec
                        BurstnumPeriod.Value = Burst1.Period
                        burPerUnit = 10 ^ 0
                End Select

            Else
                'Channel 2
                Select Case BurstcobPeriod.SelectedIndex
                    ' Channel 2 uses Burst2's period but shares the one box and burPerUnit with
                    ' channel 1.
                    Case 0
                        'us
                        BurstnumPeriod.Value = Burst2.Period * (10 ^ 6)
                        burPerUnit = 10 ^ -6

                    Case 1
                        'ms
                        BurstnumPeriod.Value = Burst2.Period * (10 ^ 3)
                        burPerUnit = 10 ^ -3

                    Case 2
                        'sec
                        BurstnumPeriod.Value = Burst2.Period
                        burPerUnit = 10 ^ 0

                End Select
            End If
            IsSendOK = True
        End If
    End Sub

    ''' <summary>
    ''' The delay is the box value times burDelUnit, sent with the trigger delay command and stored
    ''' for the current channel, with no readback.
    ''' </summary>
    Private Sub BurstnumDelay_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles BurstnumDelay.ValueChanged
        If IsSendOK = True Then
            IsSendOK = False
            AFG.SendCMD(Channel + "burst:trig:del " & BurstnumDelay.Value * burDelUnit)
            If TabControl1.SelectedIndex = 0 Then
                Burst1.Delay = BurstnumDelay.Value * burDelUnit
            Else
                Burst2.Delay = BurstnumDelay.Value * burDelUnit
            End If
            IsSendOK = True
        End If
    End Sub

#End Region

End Class
