' Reads channel 1's burst settings from the instrument through AFG query calls, copies them into
' the Burst1 object and the burst tab controls, and returns whether burst is on. Each query is
' separated by 200 ms delays, and each reply is parsed with Val or matched as trimmed text. The
' trigger source reply decides which later queries run and which period and delay controls are
' enabled. IsSendOK is cleared while the queries run and set back to True on every exit path. That
' includes the exception path, which shows a message box and returns False.
Partial Public Class MDIParentForm
    Inherits System.Windows.Forms.Form

    Public Function ReadBurst1() As Boolean
        Dim n As String = "'"
        Dim Nc As String
        Dim Td As String
        Dim Per As String
        Dim Ph As String
        Dim Dly As String
        Dim slp As String
        Dim trig As String
        Try
            ' Cleared for the duration of the query sequence. The burst-on return, the burst-off
            ' return and the catch block all set it back to True.
            IsSendOK = False
            AFG.Delay(200)
            Call AFG.SendQuery("sour1:burst:stat?", n)
            AFG.Delay(200)
            ' Val yields 0 for a non-numeric reply, so any reply other than a leading 1 takes the
            ' burst-off branch.
            If Val(n) = 1 Then
                TabControl2.SelectedIndex = 3
                Select1 = 3
                Burst1.State = True
                ' A mode command is sent during the read, so whenever burst is found on, the
                ' instrument is left in triggered burst mode.
                AFG.SendCMD("sour1:burst:mod TRIG")
                AFG.Delay(200)
                Call AFG.SendQuery("sour1:burst:NCYC?", Nc)
                ' A numeric reply is copied to both the spinner and Burst1.Cycles. Any other reply
                ' checks CheckBox1, disables the spinner and leaves Burst1.Cycles unchanged.
                If IsNumeric(Nc) Then
                    CheckBox1.Checked = False
                    BurstnumCycle.Value = Val(Nc)
                    Burst1.Cycles = Val(Nc)
                Else
                    BurstnumCycle.Enabled = False
                    CheckBox1.Checked = True
                End If
                AFG.Delay(200)

                Call AFG.SendQuery("sour1:burst:phase?", Ph)
                BurstnumPhase.Value = Val(Ph)
                Burst1.Phase = Val(Ph)
                AFG.Delay(200)
                Call AFG.SendQuery("outp1:trig?", trig)
                AFG.Delay(200)
                ' A reply of 1 shows the trigger output as a green ON and then reads its slope.
                ' Anything else shows a red OFF and skips the slope query.
                If Val(trig) = 1 Then
                    Burst1.TRIGoutON = 1
                    BurstrbTrigOUT.Checked = True
                    BurstrbTrigOUT.Text = "ON"
                    BurstrbTrigOUT.ForeColor = Color.Green
                    Call AFG.SendQuery("sour1:burst:outp:trig:slop?", trig)
                    AFG.Delay(200)
                    ' Only an exact "POS" after trimming selects index 0; every other reply
                    ' selects index 1.
                    If trig.Trim = "POS" Then
                        BurstcobTrigOUT.SelectedIndex = 0
                    Else
                        BurstcobTrigOUT.SelectedIndex = 1
                    End If
                    ' Burst1.TRIGout is taken from the combo text, so it follows the combo's item
                    ' order.
                    Burst1.TRIGout = BurstcobTrigOUT.Text
                Else
                    Burst1.TRIGoutON = 0
                    BurstrbTrigOUT.Checked = False
                    BurstrbTrigOUT.Text = "OFF"
                    BurstrbTrigOUT.ForeColor = Color.Red
                End If

                Call AFG.SendQuery("sour1:burst:trig:sour?", Td)
                AFG.Delay(200)
                ' A trimmed source reply matching none of the three cases leaves the controls and
                ' Burst1.Source as they were. The function still returns True.
                Select Case Td.Trim
                    Case "IMM"
                        BurstcobSource.SelectedIndex = 0
                        Burst1.Source = "IMM"
                        BurstcobEXT.Visible = False
                        BurstnumPeriod.Enabled = True
                        BurstcobPeriod.Enabled = True
                        BurstnumDelay.Enabled = True
                        BurstcobDelay.Enabled = True
                        Call AFG.SendQuery("sour1:burst:int:per?", Per)
                        ' The unit combos are set to fixed indices 2 and 3 before the values are
                        ' assigned. The raw Val of each reply is stored with no unit conversion.
                        BurstcobPeriod.SelectedIndex = 2
                        BurstnumPeriod.Value = Val(Per)
                        Burst1.Period = Val(Per)
                        AFG.Delay(200)
                        Call AFG.SendQuery("sour1:burst:trig:del?", Dly)
                        BurstcobDelay.SelectedIndex = 3
                        BurstnumDelay.Value = Val(Dly)
                        Burst1.Delay = Val(Dly)
                        AFG.Delay(200)
                    Case "EXT"
                        BurstcobSource.SelectedIndex = 1
                        Burst1.Source = "EXT"
                        BurstnumPeriod.Enabled = False
                        BurstcobPeriod.Enabled = False
                        BurstnumDelay.Enabled = False
                        BurstcobDelay.Enabled = False
                        BurstcobEXT.Visible = True
                        Call AFG.SendQuery("sour1:burs:trig:slop?", slp)
                        AFG.Delay(200)
                        ' A slope other than POS or NEG leaves the current combo selection, and
                        ' Burst1.SourceEXT copies whatever text is shown.
                        Select Case slp.Trim
                            Case "POS"
                                BurstcobEXT.SelectedIndex = 0
                            Case "NEG"
                                BurstcobEXT.SelectedIndex = 1
                        End Select
                        Burst1.SourceEXT = BurstcobEXT.Text
                    Case "MAN"
                        BurstcobSource.SelectedIndex = 2
                        Burst1.Source = "MAN"
                        BurstnumPeriod.Enabled = False
                        BurstcobPeriod.Enabled = False
                        BurstnumDelay.Enabled = True
                        BurstcobDelay.Enabled = True
                        BurstcobEXT.Visible = False
                        Call AFG.SendQuery("sour1:burs:trig:del?", Dly)
                        BurstcobDelay.SelectedIndex = 3
                        BurstnumDelay.Value = Val(Dly)
                        Burst1.Delay = Val(Dly)

                        AFG.Delay(200)
                End Select
                IsSendOK = True
                Return True
            Else
                ' Only the state is cleared; the other Burst1 fields keep their earlier values.
                ' This path returns False, the same as the error path.
                Burst1.State = False
                IsSendOK = True
                Return False
            End If

        Catch ex As Exception
            ' Err reflects the caught exception, so the number and description shown are those of
            ' the failed query or control assignment.
            MsgBox("Error Occured. Error=" & vbTab & Err.Number & " , " & Err.Description)
            IsSendOK = True
            Return False
        End Try

    End Function

End Class
