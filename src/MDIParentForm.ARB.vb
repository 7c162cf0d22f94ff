' Backs the arbitrary-waveform panel of the main form: combo boxes pick a display unit, numeric
' boxes hold frequency, rate, start and length, and edits are sent through AFG.SendCMD with
' Channel as a prefix. TabControl1's selected index picks the stored state, ARB1 for tab 0 and
' ARB2 for any other tab. Frequency and rate are kept in base units in that state and shown
' divided by arbFreqUnit or arbRateUnit. The shared IsSendOK flag is cleared while a handler
' rewrites other controls, so the ValueChanged events those writes raise neither clamp again nor
' send a second command.
Partial Public Class MDIParentForm
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Rescales the rate box for the new unit without changing the stored rate. Display times
    ''' arbRateUnit always equals the stored rate: for example, a stored 2500 with index 3 shows 2.5
    ''' and sets arbRateUnit to 1000.
    ''' </summary>
    Private Sub ARBcobRate_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ARBcobRate.SelectedIndexChanged
        If IsSendOK = True Then
            ' Clearing the flag stops ARBnumRate_ValueChanged from sending a rate command when the
            ' box is only being rescaled.
            IsSendOK = False
            Select Case ARBcobRate.SelectedIndex
                Case 0
                    ' The stored state comes from the tab on show, so switching tabs and then
                    ' units reads the other channel's rate.
                    If TabControl1.SelectedIndex = 0 Then
                        ARBnumRate.Value = ARB1.ARBRate * 1000000
                    Else
                        ARBnumRate.Value = ARB2.ARBRate * 1000000
                    End If
                    arbRateUnit = 0.000001
                Case 1
                    If TabControl1.SelectedIndex = 0 Then
                        ARBnumRate.Value = ARB1.ARBRate * 1000
                    Else
                        ARBnumRate.Value = ARB2.ARBRate * 1000
                    End If
                    arbRateUnit = 0.001
                Case 2
                    If TabControl1.SelectedIndex = 0 Then
                        ARBnumRate.Value = ARB1.ARBRate
                    Else
                        ARBnumRate.Value = ARB2.ARBRate
                    End If
                    arbRateUnit = 1
                Case 3
                    If TabControl1.SelectedIndex = 0 Then
                        ARBnumRate.Value = ARB1.ARBRate * 0.001
                    Else
                        ARBnumRate.Value = ARB2.ARBRate * 0.001
                    End If
                    arbRateUnit = 1000
                Case 4
                    If TabControl1.SelectedIndex = 0 Then
                        ARBnumRate.Value = ARB1.ARBRate * 0.000001
                    Else
                        ARBnumRate.Value = ARB2.ARBRate * 0.000001
                    End If
                    arbRateUnit = 1000000
            End Select


            IsSendOK = True
        End If
    End Sub

    ''' <summary>
    ''' Uses the same scheme as the rate combo, applied to ARBnumFREQ and arbFreqUnit.
    ''' </summary>
    Private Sub ARBcobFreq_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ARBcobFreq.SelectedIndexChanged
        If IsSendOK = True Then
            IsSendOK = False
            Select Case ARBcobFreq.SelectedIndex
                Case 0
                    If TabControl1.SelectedIndex = 0 Then
                        ARBnumFREQ.Value = ARB1.ARBFreq * 1000000
                    Else
                        ARBnumFREQ.Value = ARB2.ARBFreq * 1000000
                    End If
                    arbFreqUnit = 0.000001
                Case 1
                    If TabControl1.SelectedIndex = 0 Then
                        ARBnumFREQ.Value = ARB1.ARBFreq * 1000
                    Else
                        ARBnumFREQ.Value = ARB2.ARBFreq * 1000
                    End If
                    arbFreqUnit = 0.001
                Case 2
                    If TabControl1.SelectedIndex = 0 Then
                        ARBnumFREQ.Value = ARB1.ARBFreq
                    Else
                        ARBnumFREQ.Value = ARB2.ARBFreq
                    End If
                    arbFreqUnit = 1
                Case 3
                    If TabControl1.SelectedIndex = 0 Then
                        ARBnumFREQ.Value = ARB1.ARBFreq * 0.001
                    Else
                        ARBnumFREQ.Value = ARB2.ARBFreq * 0.001
                    End If
                    arbFreqUnit = 1000
                Case 4
                    If TabControl1.SelectedIndex = 0 Then
                        ARBnumFREQ.Value = ARB1.ARBFreq * 0.000001
                    Else
                        ARBnumFREQ.Value = ARB2.ARBFreq * 0.000001
                    End If
                    arbFreqUnit = 1000000
            End Select
            IsSendOK = True
        End If

    End Sub

    ''' <summary>
    ''' Clamps the entered frequency, sends it, then derives the rate as twice the frequency and
    ''' stores both values in base units.
    ''' </summary>
    Private Sub ARBnumFREQ_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ARBnumFREQ.ValueChanged
        If IsSendOK = True Then
            IsSendOK = False
            ' The test runs in base units. With arbFreqUnit 1000, an entry of 70000 is 7E7, so it
            ' is cut to 60000 and 6E7 is sent.
            If ARBnumFREQ.Value * arbFreqUnit < 5.000000000000001E-07 Then
                ARBnumFREQ.Value = 5.000000000000001E-07 / arbFreqUnit
            End If
            If ARBnumFREQ.Value * arbFreqUnit > 60000000 Then
                ARBnumFREQ.Value = 60000000 / arbFreqUnit
            End If

            AFG.SendCMD(Channel & "freq " & ARBnumFREQ.Value * arbFreqUnit)

            ' Setting the rate box here does not resend a rate command, because the flag is still
            ' false. A frequency of 6E7 with arbRateUnit 1E6 shows 120.
            ARBnumRate.Value = ARBnumFREQ.Value * arbFreqUnit * 2 / arbRateUnit

            ' The values are read back from the controls, so any clamping done above is what gets
            ' stored.
            If TabControl1.SelectedIndex = 0 Then
                ARB1.ARBFreq = ARBnumFREQ.Value * arbFreqUnit
                ARB1.ARBRate = ARBnumRate.Value * arbRateUnit
            Else
                ARB2.ARBFreq = ARBnumFREQ.Value * arbFreqUnit
                ARB2.ARBRate = ARBnumRate.Value * arbRateUnit
            End If

            IsSendOK = True
        End If
    End Sub


    Private Sub ARB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ARB.Click

    End Sub

    ''' <summary>
    ''' Mirrors the frequency handler: it clamps the rate, sends "arb:rate", and sets the frequency
    ''' to half the rate.
    ''' </summary>
    Private Sub ARBnumRate_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ARBnumRate.ValueChanged
        If IsSendOK = True Then
            IsSendOK = False
            ' These limits are exactly twice the frequency limits, so a rate within range always
            ' gives a frequency within range.
            If ARBnumRate.Value * arbRateUnit < 0.000001 Then
                ARBnumRate.Value = 0.000001 / arbRateUnit
            End If
            If ARBnumRate.Value * arbRateUnit > 120000000 Then
                ARBnumRate.Value = 120000000 / arbRateUnit
            End If
            AFG.SendCMD(Channel & "arb:rate " & ARBnumRate.Value * arbRateUnit)
            ARBnumFREQ.Value = ARBnumRate.Value * arbRateUnit / 2 / arbFreqUnit

            If TabControl1.SelectedIndex = 0 Then
                ARB1.ARBFreq = ARBnumFREQ.Value * arbFreqUnit
                ARB1.ARBRate = ARBnumRate.Value * arbRateUnit
            Else
                ARB2.ARBFreq = ARBnumFREQ.Value * arbFreqUnit
                ARB2.ARBRate = ARBnumRate.Value * arbRateUnit
            End If

            IsSendOK = True
        End If
    End Sub

    ''' <summary>
    ''' Sends the start and length exactly as displayed. The click is ignored while another handler
    ''' has the flag cleared.
    ''' </summary>
    Private Sub buttOUTP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttOUTP.Click
        If IsSendOK = True Then
            IsSendOK = False
            AFG.SendCMD(Channel & "ARB:OUTP " & ARBnumStart.Value & "," & ARBnumLength.Value)
            IsSendOK = True
        End If
    End Sub

    ''' <summary>
    ''' This handler has no guard and sends nothing. It only records the value for the current tab,
    ''' and the value reaches the device only through buttOUTP.
    ''' </summary>
    Private Sub ARBnumStart_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ARBnumStart.ValueChanged
        If TabControl1.SelectedIndex = 0 Then
            ARB1.ARBStart = ARBnumStart.Value
        Else
            ARB2.ARBStart = ARBnumStart.Value
        End If
    End Sub

    Private Sub ARBnumLength_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ARBnumLength.ValueChanged
        If TabControl1.SelectedIndex = 0 Then
            ARB1.ARBLength = ARBnumLength.Value
        Else
            ARB2.ARBLength = ARBnumLength.Value
        End If
    End Sub

    ''' <summary>
    ''' The dialog opens modally, and only when no handler is in the middle of an update.
    ''' </summary>
    Private Sub SendCommandsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SendCommandsToolStripMenuItem.Click
        If IsSendOK = True Then SendForm.ShowDialog(Me)
    End Sub

End Class
