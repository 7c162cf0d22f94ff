' Keeps the modulation panel's number boxes in step with the per-channel settings held in Mod1 and
' Mod2 and with the instrument reached through AFG. Changing a unit combo box rescales the stored
' value into its box and records, in DevUnit or ModFreqUnit, the factor that turns the shown
' number back into the stored one. Editing the frequency box multiplies by that factor, sends a
' SCPI-style set command for the active channel, queries the setting back, and shows and stores
' the reply. The shared IsSendOK flag is cleared while a handler writes to a control, so events
' raised by those writes do nothing. TabControl1 index 0 selects channel 1; any other index
' selects channel 2.
Imports System.Math

Partial Public Class MDIParentForm
    Inherits System.Windows.Forms.Form

#Region "调制"
    ''' <summary>
    ''' Rescales the active channel's FM deviation or FSK hop frequency into ModnumDepth for the
    ''' chosen unit index, and stores in DevUnit the factor that turns the shown number back into
    ''' the stored one. Index n from 0 to 4 multiplies by 10^(6−3n) and sets DevUnit to the
    ''' reciprocal. For example, a stored 2.5 at index 1 shows 2500 with DevUnit 0.001, and 2500 ×
    ''' 0.001 = 2.5.
    ''' </summary>
    Private Sub ModcobDev_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ModcobDev.SelectedIndexChanged
        If IsSendOK = True Then

            ' Cleared before ModnumDepth is written, so any handler that checks IsSendOK ignores
            ' the resulting value change and sends nothing.
            IsSendOK = False
            ' An index outside 0 to 4, such as −1 when nothing is selected, matches no case and
            ' leaves both ModnumDepth and DevUnit unchanged.
            Select Case ModcobDev.SelectedIndex
                Case 0 '0MHz
                    If TabControl1.SelectedIndex = 0 Then '通道1 
                        ' The type is matched by its text here, not its index. For any type other
                        ' than FM or FSK the box keeps its value, but DevUnit is still updated
                        ' below.
                        If ModcobType.Text = "FM" Then
                            ModnumDepth.Value = Mod1.ModFM.FreqDev * 1000000.0
                        ElseIf ModcobType.Text = "FSK" Then
                            ModnumDepth.Value = Mod1.ModFSK.HopFreq * 1000000.0
                        End If

                    Else '通道2
                        ' Any tab index other than 0 reads channel 2's settings from Mod2.
                        If ModcobType.Text = "FM" Then
                            ModnumDepth.Value = Mod2.ModFM.FreqDev * 1000000.0
                        ElseIf ModcobType.Text = "FSK" Then
                            ModnumDepth.Value = Mod2.ModFSK.HopFreq * 1000000.0
                        End If
                    End If
                    DevUnit = 0.000001

                Case 1 '0KHz
                    If TabControl1.SelectedIndex = 0 Then '通道1 
                        If ModcobType.Text = "FM" Then
                            ModnumDepth.Value = Mod1.ModFM.FreqDev * 1000.0
                        ElseIf ModcobType.Text = "FSK" Then
                            ModnumDepth.Value = Mod1.ModFSK.HopFreq * 1000.0
                        End If
                    Else '通道2
                        If ModcobType.Text = "FM" Then
                            ModnumDepth.Value = Mod2.ModFM.FreqDev * 1000.0
                        ElseIf ModcobType.Text = "FSK" Then
                            ModnumDepth.Value = Mod2.ModFSK.HopFreq * 1000.0
                        End If
                    End If
                    DevUnit = 0.001

                Case 2 '0Hz
                    If TabControl1.SelectedIndex = 0 Then
                        If ModcobType.Text = "FM" Then
                            ModnumDepth.Value = Mod1.ModFM.FreqDev
                        ElseIf ModcobType.Text = "FSK" Then
                            ModnumDepth.Value = Mod1.ModFSK.HopFreq
                        End If
                    Else
                        If ModcobType.Text = "FM" Then
                            ModnumDepth.Value = Mod2.ModFM.FreqDev
                        ElseIf ModcobType.Text = "FSK" Then
                            ModnumDepth.Value = Mod2.ModFSK.HopFreq
                        End If
                    End If
                    ' Index 2 shows the stored value unscaled, so the back-conversion factor is 1.
                    DevUnit = 1
                Case 3 '0 mHz
                    If TabControl1.SelectedIndex = 0 Then '通道1 
                        If ModcobType.Text = "FM" Then
                            ModnumDepth.Value = Mod1.ModFM.FreqDev * 0.001
                        ElseIf ModcobType.Text = "FSK" Then
                            ModnumDepth.Value = Mod1.ModFSK.HopFreq * 0.001
                        End If
                    Else '通道2
                        If ModcobType.Text = "FM" Then
                            ModnumDepth.Value = Mod2.ModFM.FreqDev * 0.001
                        ElseIf ModcobType.Text = "FSK" Then
                            ModnumDepth.Value = Mod2.ModFSK.HopFreq * 0.001
                        End If
                    End If
                    DevUnit = 1000

                Case 4 '0 muHz
                    If TabControl1.SelectedIndex = 0 Then '通道1 
                        If ModcobType.Text = "FM" Then
                            ModnumDepth.Value = Mod1.ModFM.FreqDev * 0.000001
                        ElseIf ModcobType.Text = "FSK" Then
                            ModnumDepth.Value = Mod1.ModFSK.HopFreq * 0.000001
                        End If
                    Else '通道2
                        If ModcobType.Text = "FM" Then
                            ModnumDepth.Value = Mod2.ModFM.FreqDev * 0.000001
                        ElseIf ModcobType.Text = "FSK" Then
                            ModnumDepth.Value = Mod2.ModFSK.HopFreq * 0.000001
                        End If
                    End If
                    DevUnit = 1000000
            End Select
            ' Restored only after both the box and DevUnit are set, so later user edits are acted
            ' on again.
            IsSendOK = True
        End If
    End Sub
    ''' <summary>
    ''' Does the same rescaling for the modulation frequency. ModcobType's index picks the stored
    ''' value shown: 0 AmFreq, 1 FmFreq, 2 FSKRate, 3 PmFreq, 4 SumFreq. ModcobFreq's index picks
    ''' the scale, and ModFreqUnit gets the factor that recovers the stored value. For example,
    ''' FmFreq 2 at index 0 shows 2000 and sets ModFreqUnit to 0.001.
    ''' </summary>
    Private Sub ModcobFreq_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ModcobFreq.SelectedIndexChanged
        If IsSendOK = True Then

            ' Writing ModnumFreq.Value below raises ModnumFreq_ValueChanged. With the flag
            ' cleared, that handler returns at once, so a unit change never sends a command to the
            ' instrument.
            IsSendOK = False
            Select Case ModcobType.SelectedIndex
                Case 0 'AM
                    ' Indices 0 to 2 map to ×1000, ×1 and ×0.001. Index 3 is handled only for FSK,
                    ' so for every other type it leaves both the box and ModFreqUnit unchanged.
                    Select Case ModcobFreq.SelectedIndex
                        Case 0 '0KHz
                            If TabControl1.SelectedIndex = 0 Then '通道1 
                                ModnumFreq.Value = Mod1.ModAM.AmFreq * 1000.0
                                ModFreqUnit = 0.001
                            Else '通道2
                                ModnumFreq.Value = Mod2.ModAM.AmFreq * 1000.0
                                ModFreqUnit = 0.001
                            End If

                        Case 1 '0Hz
                            If TabControl1.SelectedIndex = 0 Then
                                ModnumFreq.Value = Mod1.ModAM.AmFreq
                                ModFreqUnit = 1
                            Else
                                ModnumFreq.Value = Mod2.ModAM.AmFreq
                                ModFreqUnit = 1
                            End If

                        Case 2 '0 mHz
                            If TabControl1.SelectedIndex = 0 Then '通道1 
                                ModnumFreq.Value = Mod1.ModAM.AmFreq * 0.001
                                ModFreqUnit = 1000
                            Else '通道2
                                ModnumFreq.Value = Mod2.ModAM.AmFreq * 0.001
                                ModFreqUnit = 1000
                            End If
                    End Select

                ' Type index 1, FM: the same three scales applied to FmFreq.
                Case 1
                    Select Case ModcobFreq.SelectedIndex
                        Case 0 '0KHz
                            If TabControl1.SelectedIndex = 0 Then '通道1 
                                ModnumFreq.Value = Mod1.ModFM.FmFreq * 1000.0
                                ModFreqUnit = 0.001
                            Else '通道2
                                ModnumFreq.Value = Mod2.ModFM.FmFreq * 1000.0
                                ModFreqUnit = 0.001
                            End If

                        Case 1 '0Hz
                            If TabControl1.SelectedIndex = 0 Then
                                ModnumFreq.Value = Mod1.ModFM.FmFreq
                                ModFreqUnit = 1
                            Else
                                ModnumFreq.Value = Mod2.ModFM.FmFreq
                                ModFreqUnit = 1
                            End If

                        Case 2 '0 mHz
                            If TabControl1.SelectedIndex = 0 Then '通道1 
                                ModnumFreq.Value = Mod1.ModFM.FmFreq * 0.001
                                ModFreqUnit = 1000
                            Else '通道2
                                ModnumFreq.Value = Mod2.ModFM.FmFreq * 0.001
                                ModFreqUnit = 1000
                            End If
                    End Select

                ' Type index 2, FSK: the rate is shown rather than a frequency, and a fourth scale
                ' is accepted.
                Case 2
                    Select Case ModcobFreq.SelectedIndex
                        Case 0 '0KHz
                            If TabControl1.SelectedIndex = 0 Then '通道1 
                                ModnumFreq.Value = Mod1.ModFSK.FSKRate * 1000.0
                                ModFreqUnit = 0.001
                            Else '通道2
                                ModnumFreq.Value = Mod2.ModFSK.FSKRate * 1000.0
                                ModFreqUnit = 0.001
                            End If

                        Case 1 '0Hz
                            If TabControl1.SelectedIndex = 0 Then
                                ModnumFreq.Value = Mod1.ModFSK.FSKRate
                                ModFreqUnit = 1
                            Else
                                ModnumFreq.Value = Mod2.ModFSK.FSKRate
                                ModFreqUnit = 1
                            End If

                        Case 2 '0 mHz
                            If TabControl1.SelectedIndex = 0 Then '通道1 
                                ModnumFreq.Value = Mod1.ModFSK.FSKRate * 0.001
                                ModFreqUnit = 1000
                            Else '通道2
                                ModnumFreq.Value = Mod2.ModFSK.FSKRate * 0.001
                                ModFreqUnit = 1000
                            End If

                        ' Only the FSK branch has this case: the rate is multiplied by 0.000001
                        ' and ModFreqUnit becomes 1000000.
                        Case 3 '0 muHz
                            If TabControl1.SelectedIndex = 0 Then '通道1 
                                ModnumFreq.Value = Mod1.ModFSK.FSKRate * 0.000001
                                ModFreqUnit = 1000000
                            Else '通道2
                                ModnumFreq.Value = Mod2.ModFSK.FSKRate * 0.000001
                                ModFreqUnit = 1000000
                            End If
                    End Select

                ' Type index 3, PM, then index 4, SUM: the three standard scales again.
                Case 3
                    Select Case ModcobFreq.SelectedIndex
                        Case 0 '0KHz
                            If TabControl1.SelectedIndex = 0 Then '通道1 
                                ModnumFreq.Value = Mod1.ModPM.PmFreq * 1000.0
                                ModFreqUnit = 0.001
                            Else '通道2
                                ModnumFreq.Value = Mod2.ModPM.PmFreq * 1000.0
                                ModFreqUnit = 0.001
                            End If

                        Case 1 '0Hz
                            If TabControl1.SelectedIndex = 0 Then
                                ModnumFreq.Value = Mod1.ModPM.PmFreq
                                ModFreqUnit = 1
                            Else
                                ModnumFreq.Value = Mod2.ModPM.PmFreq
                                ModFreqUnit = 1
                            End If

                        Case 2 '0 mHz
                            If TabControl1.SelectedIndex = 0 Then '通道1 
                                ModnumFreq.Value = Mod1.ModPM.PmFreq * 0.001
                                ModFreqUnit = 1000
                            Else '通道2
                                ModnumFreq.Value = Mod2.ModPM.PmFreq * 0.001
                                ModFreqUnit = 1000
                            End If
                    End Select

                Case 4
                    Select Case ModcobFreq.SelectedIndex
                        Case 0 '0KHz
                            If TabControl1.SelectedIndex = 0 Then '通道1 
                                ModnumFreq.Value = Mod1.ModSUM.SumFreq * 1000.0
                                ModFreqUnit = 0.001
                            Else '通道2
                                ModnumFreq.Value = Mod2.ModSUM.SumFreq * 1000.0
                                ModFreqUnit = 0.001
                            End If

                        Case 1 '0Hz
                            If TabControl1.SelectedIndex = 0 Then
                                ModnumFreq.Value = Mod1.ModSUM.SumFreq
                                ModFreqUnit = 1
                            Else
                                ModnumFreq.Value = Mod2.ModSUM.SumFreq
                                ModFreqUnit = 1
                            End If

                        Case 2 '0 mHz
                            If TabControl1.SelectedIndex = 0 Then '通道1 
                                ModnumFreq.Value = Mod1.ModSUM.SumFreq * 0.001
                                ModFreqUnit = 1000
                            Else '通道2
                                ModnumFreq.Value = Mod2.ModSUM.SumFreq * 0.001
                                ModFreqUnit = 1000
                            End If
                    End Select
            End Select
            IsSendOK = True
        End If
    End Sub
    ''' <summary>
    ''' Applies a user edit of the modulation frequency. The shown value times ModFreqUnit goes out
    ''' in the set command for the active channel and type. The same setting is then queried, and
    ''' the reply becomes the stored value and, divided by ModFreqUnit, the shown value. For
    ''' example, with ModFreqUnit 0.001 and 5000 entered, the command carries 5, and a reply parsing
    ''' to 5 shows 5000 and stores 5. If the reply differs from the request, the box shows the
    ''' reply.
    ''' </summary>
    Private Sub ModnumFreq_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ModnumFreq.ValueChanged
        If IsSendOK = True Then

            ' Also stops recursion: assigning the read-back value to ModnumFreq raises this same
            ' event, which then returns at once.
            IsSendOK = False
            ' An exception from the instrument calls or from assigning the box is reported in a
            ' message box instead of propagating.
            Try
                ' An index outside 0 to 4 matches no case and sends nothing, though the flag is
                ' still reset below.
                Select Case ModcobType.SelectedIndex
                    Case 0 '调制类型 AM
                        If TabControl1.SelectedIndex = 0 Then '通道1 
                            Dim SendParam As String = ""
                            ' The product of the box value and the unit factor is turned into text
                            ' by concatenation and appended after a space to the command keyword.
                            AFG.SendCMD("sour1:am:int:freq " & ModnumFreq.Value * ModFreqUnit)
                            AFG.Delay(100)
                            ' The reply is read from SendParam after the query. Val parses its
                            ' leading number and gives 0 for empty or non-numeric text, so a
                            ' missing reply stores 0 and shows 0.
                            AFG.SendQuery("sour1:am:int:freq?", SendParam)
                            ' Dividing by ModFreqUnit reverses the multiplication used for the
                            ' command, putting the reply back on the scale chosen in ModcobFreq.
                            ModnumFreq.Value = Val(SendParam) / ModFreqUnit
                            ' The stored value keeps the instrument's unscaled number, which
                            ' ModcobFreq_SelectedIndexChanged rescales when the unit changes.
                            Mod1.ModAM.AmFreq = Val(SendParam)

                        Else '通道2
                            Dim SendParam As String = ""
                            ' Channel 2 repeats the same exchange with the sour2 prefix and writes
                            ' the result into Mod2.
                            AFG.SendCMD("sour2:am:int:freq " & ModnumFreq.Value * ModFreqUnit)
                            AFG.Delay(100)
                            AFG.SendQuery("sour2:am:int:freq?", SendParam)
                            ModnumFreq.Value = Val(SendParam) / ModFreqUnit
                            Mod2.ModAM.AmFreq = Val(SendParam)
                        End If

                    Case 1 'FM
                        If TabControl1.SelectedIndex = 0 Then '通道1 
                            Dim SendParam As String = ""
                            AFG.SendCMD("sour1:fm:int:freq " & ModnumFreq.Value * ModFreqUnit)
                            AFG.Delay(100)
                            AFG.SendQuery("sour1:fm:int:freq?", SendParam)
                            ModnumFreq.Value = Val(SendParam) / ModFreqUnit
                            Mod1.ModFM.FmFreq = Val(SendParam)
                        Else '通道2
                            Dim SendParam As String = ""
                            AFG.SendCMD("sour2:fm:int:freq " & ModnumFreq.Value * ModFreqUnit)
                            AFG.Delay(100)
                            AFG.SendQuery("sour2:fm:int:freq?", SendParam)
                            ModnumFreq.Value = Val(SendParam) / ModFreqUnit
                            Mod2.ModFM.FmFreq = Val(SendParam)
                        End If

                    Case 2 'FSK
                        If TabControl1.SelectedIndex = 0 Then '通道1 
                            Dim SendParam As String = ""
                            ' FSK uses the rate command and query instead of freq, with the same
                            ' scaling round trip.
                            AFG.SendCMD("sour1:fsk:int:rate " & ModnumFreq.Value * ModFreqUnit)
                            AFG.Delay(100)
                            AFG.SendQuery("sour1:fsk:int:rate?", SendParam)
                            ModnumFreq.Value = Val(SendParam) / ModFreqUnit
                            Mod1.ModFSK.FSKRate = Val(SendParam)
                        Else '通道2
                            Dim SendParam As String = ""
                            AFG.SendCMD("sour2:fsk:int:rate " & ModnumFreq.Value * ModFreqUnit)
                            AFG.Delay(100)
                            AFG.SendQuery("sour2:fsk:int:rate?", SendParam)
                            ModnumFreq.Value = Val(SendParam) / ModFreqUnit
                            Mod2.ModFSK.FSKRate = Val(SendParam)
                        End If

                    Case 3 'PM
                        If TabControl1.SelectedIndex = 0 Then '通道1 
                            Dim SendParam As String = ""
                            AFG.SendCMD("sour1:pm:int:freq " & ModnumFreq.Value * ModFreqUnit)
                            AFG.Delay(100)
                            AFG.SendQuery("sour1:pm:int:freq?", SendParam)
                            ModnumFreq.Value = Val(SendParam) / ModFreqUnit
                            Mod1.ModPM.PmFreq = Val(SendParam)
                        Else '通道2
                            Dim SendParam As String = ""
                            AFG.SendCMD("sour2:pm:int:freq " & ModnumFreq.Value * ModFreqUnit)
                            AFG.Delay(100)
                            AFG.SendQuery("sour2:pm:int:freq?", SendParam)
                            ModnumFreq.Value = Val(SendParam) / ModFreqUnit
                            Mod2.ModPM.PmFreq = Val(SendParam)
                        End If

                    Case 4 'SUM
                        If TabControl1.SelectedIndex = 0 Then '通道1 
                            Dim SendParam As String = ""
                            AFG.SendCMD("sour1:sum:int:freq " & ModnumFreq.Value * ModFreqUnit)
                            AFG.Delay(100)
                            AFG.SendQuery("sour1:sum:int:freq?", SendParam)
                            ModnumFreq.Value = Val(SendParam) / ModFreqUnit
                            Mod1.ModSUM.SumFreq = Val(SendParam)
                        Else '通道2
                            Dim SendParam As String = ""
                            AFG.SendCMD("sour2:sum:int:freq " & ModnumFreq.Value * ModFreqUnit)
                            AFG.Delay(100)
                            AFG.SendQuery("sour2:sum:int:freq?", SendParam)
                            ModnumFreq.Value = Val(SendParam) / ModFreqUnit
                            Mod2.ModSUM.SumFreq = Val(SendParam)
                        End If
                End Select
            Catch ex As Exception
                ' Inside a Catch, VB's Err object reflects the caught exception, so its number and
                ' description describe this failure.
                MsgBox("Error Occured. Error=" & vbTab & Err.Number & " , " & Err.Description)
            End Try
            ' Reset after the Try block in every case, so a failed exchange does not leave the
            ' form ignoring later edits.
            IsSendOK = True
        End If
    End Sub
#End Region


End Class
