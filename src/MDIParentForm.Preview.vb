' Converts a stored burst delay into the unit chosen in a combo box, fills the shared Pts array
' with one period of a named waveform, and routes both picture boxes' paint events to DrawPic.
' FunctionGen reads VHi, VLo, Duty and Symm and sets Offset and Vp before writing Pts. The delay
' handler clears IsSendOK while it rewrites BurstnumDelay.
Imports System.IO.Ports
Imports System.Threading.Thread

Partial Public Class MDIParentForm
    Inherits System.Windows.Forms.Form

    Private Sub BurstcobDelay_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BurstcobDelay.SelectedIndexChanged
        ' The handler works only while IsSendOK is True, and it restores the flag at the end.
        ' While the flag is False, other code that tests it is held off during the update.
        If IsSendOK Then
            IsSendOK = False
            ' Tab 0 edits Burst1 and every other tab edits Burst2, with the same unit table.
            If TabControl1.SelectedIndex = 0 Then
                Select Case BurstcobDelay.SelectedIndex
                    Case 0
                        ' Delay is in the units that BurstnumDelay.Value times burDelUnit gives
                        ' back. For example, a Delay of 0.000002 shows 2000 in nanoseconds with
                        ' burDelUnit 1e-9.
                        BurstnumDelay.Value = Burst1.Delay * 1000000000
                        burDelUnit = 0.000000001
                    Case 1
                        BurstnumDelay.Value = Burst1.Delay * 1000000
                        burDelUnit = 0.000001
                    Case 2
                        BurstnumDelay.Value = Burst1.Delay * 1000
                        burDelUnit = 0.001
                    Case 3
                        BurstnumDelay.Value = Burst1.Delay
                        burDelUnit = 1
                End Select
            Else
                Select Case BurstcobDelay.SelectedIndex
                Case 0
                        BurstnumDelay.Value = Burst2.Delay * 1000000000
                        burDelUnit = 0.000000001
                Case 1
                        BurstnumDelay.Value = Burst2.Delay * 1000000
                        burDelUnit = 0.000001
                Case 2
                        BurstnumDelay.Value = Burst2.Delay * 1000
                        burDelUnit = 0.001
                Case 3
                    BurstnumDelay.Value = Burst2.Delay
                    burDelUnit = 1
                    End Select

            End If
            IsSendOK = True
        End If
    End Sub

    Private Sub FunctionGen(ByVal Waveform As String)
        Dim i As Integer, angle As Double

        Try
            ' VHi 5 and VLo -1 give Offset 2 and Vp 3, so the waveforms span -1 to 5.
            Offset = (VHi + VLo) / 2
            Vp = (VHi - VLo) / 2

            Randomize()
            Select Case Trim(LCase(Waveform))
                Case "sin"
                    For i = 0 To UBound(Pts)
                        ' Sample i maps to a phase angle in degrees. With 1000 points, sample 250
                        ' is 90°.
                        angle = (i * 360 / Pts.Length) Mod 360
                        Pts(i) = Vp * Math.Sin(angle * Math.PI / 180) + Offset
                    Next
                Case "pulse"
                    For i = 0 To UBound(Pts)
                        ' The phase is shifted back by 45°, so sample 0 sits at 315°. The three
                        ' linear pieces slope at 2*Vp per 90° and are clamped. This gives 45°
                        ' edges with 90° flat tops and bottoms.
                        angle = ((-45 + i * 1 * 360 / Pts.Length) Mod 360)
                        If angle < 0 Then angle = 360 + angle
                        If (angle >= 0 And angle <= 90) Then
                            Pts(i) = 2 * Vp / 90 * angle + Offset
                            If Pts(i) > Vp + Offset Then Pts(i) = Vp + Offset
                            If Pts(i) < -Vp + Offset Then Pts(i) = -Vp + Offset

                        ElseIf (angle >= 90 And angle <= 270) Then
                            Pts(i) = 4 * Vp - 2 * Vp / 90 * angle + Offset
                            If Pts(i) > Vp + Offset Then Pts(i) = Vp + Offset
                            If Pts(i) < -Vp + Offset Then Pts(i) = -Vp + Offset
                        ElseIf (angle >= 270 And angle <= 360) Then
                            Pts(i) = -8 * Vp + 2 * Vp / 90 * angle + Offset
                            If Pts(i) > Vp + Offset Then Pts(i) = Vp + Offset
                            If Pts(i) < -Vp + Offset Then Pts(i) = -Vp + Offset
                        End If
                    Next
                Case "square"
                    ' The first and last samples are forced to absolute 0, not to Offset.
                    Pts(0) = 0
                    For i = 1 To UBound(Pts) - 1
                        angle = (i * 360 / Pts.Length) Mod 360
                        If angle < 0 Then angle = 360 + angle
                        ' The small epsilon pushes the sample exactly at the duty boundary to the
                        ' low level. With Duty 50, the 180° sample is low.
                        If (angle >= 0 And angle <= Duty / 100 * 360 - 0.0000001) Then
                            Pts(i) = Vp + Offset
                        ElseIf (angle >= Duty / 100 * 360 And angle <= 360) Then
                            Pts(i) = -Vp + Offset
                        End If
                    Next
                    Pts(UBound(Pts)) = 0
                Case "ramp"
                    For i = 0 To UBound(Pts) - 1
                        angle = (i * 360 / Pts.Length) Mod 360
                        If angle < 0 Then angle = 360 + angle
                        ' A zero Symm would divide by zero below, so it is replaced with 0.18 and
                        ' written back to the shared field.
                        If Symm = 0 Then Symm = 180 * 0.001
                        If (angle >= 0 And angle <= Symm) Then

                            Pts(i) = Vp / (Symm) * angle + Offset
                        ElseIf (angle >= Symm And angle <= 360 - Symm) Then
                            ' The middle piece falls from Vp at Symm to -Vp at 360-Symm. With Symm
                            ' 90, the result is a triangle peaking at 90° and bottoming at 270°.
                            Pts(i) = (360 / (360 - 2 * Symm)) * Vp - (2 * Symm / (360 - 2 * Symm)) * Vp / (Symm) * angle + Offset

                        ElseIf (angle >= 360 - Symm And angle <= 360) Then
                            Pts(i) = -(360 / Symm) * Vp + Vp / (Symm) * angle + Offset

                        End If
                    Next
                    Pts(UBound(Pts)) = 0
                Case "noise"
                    For i = 0 To UBound(Pts)
                        angle = (i * 360 / Pts.Length) Mod 360
                        ' Rnd() is in [0,1), so the samples lie in [Offset-Vp, Offset+Vp).
                        Pts(i) = 2 * Vp * (Rnd() - 0.5) + Offset
                    Next
            End Select


        Catch ex As Exception
            ' Any error is only shown to the user, and Pts keeps whatever samples were already
            ' written.
            MsgBox(ex.ToString())
        End Try

    End Sub

    Private Sub Pic1_Paint(sender As System.Object, e As System.Windows.Forms.PaintEventArgs) Handles Pic1.Paint
        ' The second argument tells DrawPic which of the two boxes it is drawing.
        DrawPic(e.Graphics, 1)
    End Sub
    Private Sub Pic2_Paint(sender As System.Object, e As System.Windows.Forms.PaintEventArgs) Handles Pic2.Paint
        DrawPic(e.Graphics, 2)
    End Sub
End Class
