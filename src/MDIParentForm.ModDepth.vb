' Sends the ModnumDepth spinner's value to the generator through AFG, then reads the setting back
' into the spinner and into the Mod1 or Mod2 record. ModcobType's index picks the parameter: AM
' depth, FM deviation, FSK hop frequency, PM deviation or SUM amplitude. TabControl1's index picks
' the channel: sour1 and Mod1 for tab 0, sour2 and Mod2 for any other tab. Each branch sends a set
' command, pauses, queries, and then writes the reply back. IsSendOK guards against re-entry while
' this happens.
Imports System.Math

Partial Public Class MDIParentForm
    Inherits System.Windows.Forms.Form

    Private Sub ModnumDepth_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ModnumDepth.ValueChanged
        ' Each string holds one query reply, and one call uses only one of them.
        Dim AMDeptS1, AMDeptS2, FMDevS1, FMDevS2, FSKS1, FSKS2, PMDevS1, PMDevS2, SUMS1, SUMS2 As String
        If IsSendOK Then
            ' This is cleared before the spinner is written, because the readback assignment
            ' raises ValueChanged again. That nested call then skips the whole block instead of
            ' sending a second command.
            IsSendOK = False
            Try
                ' An index outside 0 to 4 matches no Case, so nothing is sent and IsSendOK is
                ' still restored.
                Select Case ModcobType.SelectedIndex
                    Case 0 'Select AM !
                        If TabControl1.SelectedIndex = 0 Then
                            AFG.SendCMD("sour1:am:dept " & ModnumDepth.Value)
                            ' The pause separates the set command from the query that reads it
                            ' back.
                            AFG.Delay(100)
                            AMDeptS1 = ""
                            AFG.SendQuery("sour1:am:dept?", AMDeptS1)
                            ' Val gives 0 for an empty or non-numeric reply. A value outside the
                            ' control's Minimum and Maximum makes NumericUpDown throw, and the Catch
                            ' reports it.
                            ModnumDepth.Value = Val(AMDeptS1)
                            ' The record is stored after readback, so it holds the instrument's
                            ' reported value rather than the typed one.
                            Mod1.ModAM.Depth = ModnumDepth.Value
                        Else
                            ' This channel 2 branch mirrors the one above, using sour2 and Mod2.
                            AFG.SendCMD("sour2:am:dept " & ModnumDepth.Value)
                            AFG.Delay(100)
                            AMDeptS2 = ""
                            AFG.SendQuery("sour2:am:dept?", AMDeptS2)
                            ModnumDepth.Value = Val(AMDeptS2)
                            Mod2.ModAM.Depth = ModnumDepth.Value
                        End If
                    Case 1 'Select FM...
                        If TabControl1.SelectedIndex = 0 Then
                            ' FM is scaled: the spinner shows deviation in DevUnit units, and the
                            ' instrument gets the product. For example, with a spinner of 5 and a
                            ' DevUnit of 1000, the code sends 5000, and a reply of "5000" puts 5
                            ' back in the spinner.
                            AFG.SendCMD("sour1:fm:dev " & (ModnumDepth.Value * DevUnit))
                            AFG.Delay(100)
                            FMDevS1 = ""
                            AFG.SendQuery("sour1:fm:dev?", FMDevS1)
                            ModnumDepth.Value = Val(FMDevS1) / DevUnit
                            ' FreqDev keeps the unscaled reply, unlike the AM, PM and SUM records,
                            ' which store the spinner value.
                            Mod1.ModFM.FreqDev = Val(FMDevS1)
                        Else
                            AFG.SendCMD("sour2:fm:dev " & (ModnumDepth.Value * DevUnit))
                            AFG.Delay(100)
                            FMDevS2 = ""
                            AFG.SendQuery("sour2:fm:dev?", FMDevS2)
                            ModnumDepth.Value = Val(FMDevS2) / DevUnit
                            Mod2.ModFM.FreqDev = Val(FMDevS2)
                        End If
                    Case 2 'Select FSK
                        If TabControl1.SelectedIndex = 0 Then
                            ' FSK reuses the depth spinner for hop frequency, with the same
                            ' DevUnit scaling as FM.
                            AFG.SendCMD("sour1:fsk:freq " & (ModnumDepth.Value * DevUnit))
                            AFG.Delay(100)
                            FSKS1 = ""
                            AFG.SendQuery("sour1:fsk:freq?", FSKS1)
                            ModnumDepth.Value = Val(FSKS1) / DevUnit
                            ' HopFreq likewise stores the raw reply, not the scaled spinner value.
                            Mod1.ModFSK.HopFreq = Val(FSKS1)
                        Else
                            AFG.SendCMD("sour2:fsk:freq " & (ModnumDepth.Value * DevUnit))
                            AFG.Delay(100)
                            FSKS2 = ""
                            AFG.SendQuery("sour2:fsk:freq?", FSKS2)
                            ModnumDepth.Value = Val(FSKS2) / DevUnit
                            Mod2.ModFSK.HopFreq = Val(FSKS2)
                        End If
                    Case 3 'Select PM
                        If TabControl1.SelectedIndex = 0 Then
                            ' PM deviation is sent and read back unscaled, like AM depth.
                            AFG.SendCMD("sour1:pm:dev " & ModnumDepth.Value)
                            AFG.Delay(100)
                            PMDevS1 = ""
                            AFG.SendQuery("sour1:pm:dev?", PMDevS1)
                            ModnumDepth.Value = Val(PMDevS1)
                            Mod1.ModPM.PhaseDev = ModnumDepth.Value
                        Else
                            AFG.SendCMD("sour2:pm:dev " & ModnumDepth.Value)
                            AFG.Delay(100)
                            PMDevS2 = ""
                            AFG.SendQuery("sour2:pm:dev?", PMDevS2)
                            ModnumDepth.Value = Val(PMDevS2)
                            Mod2.ModPM.PhaseDev = ModnumDepth.Value
                        End If
                    Case 4 'Select SUM
                        If TabControl1.SelectedIndex = 0 Then
                            ' SUM amplitude is also unscaled.
                            AFG.SendCMD("sour1:sum:ampl " & ModnumDepth.Value)
                            AFG.Delay(100)
                            SUMS1 = ""
                            AFG.SendQuery("sour1:sum:ampl?", SUMS1)
                            ModnumDepth.Value = Val(SUMS1)
                            Mod1.ModSUM.SumAmpl = ModnumDepth.Value
                        Else
                            AFG.SendCMD("sour2:sum:ampl " & ModnumDepth.Value)
                            AFG.Delay(100)
                            SUMS2 = ""
                            AFG.SendQuery("sour2:sum:ampl?", SUMS2)
                            ModnumDepth.Value = Val(SUMS2)
                            Mod2.ModSUM.SumAmpl = ModnumDepth.Value
                        End If
                End Select
            Catch ex As Exception
                ' Err describes the exception caught here, and execution continues past End Try
                ' once the box is dismissed.
                MsgBox("Error Occured. Error=" & vbTab & Err.Number & " , " & Err.Description)
            End Try
            ' Sending is re-enabled after every readback write to ModnumDepth, or after an error.
            IsSendOK = True
        End If
    End Sub


End Class
