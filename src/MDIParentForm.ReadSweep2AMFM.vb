' Reads the instrument's channel sweep and AM/FM modulation settings back through AFG queries,
' writing each reply both into the form's sweep or modulation controls and into the Sweep2, Mod1
' and Mod2 settings objects. Every query is preceded by AFG.Delay(200). Replies are parsed with
' Val, so text that is not numeric becomes 0. The four AM/FM readers fill one shared set of
' modulation controls, so whichever runs last decides what that panel shows.
Option Strict Off

Imports System
Imports System.IO.Ports
Imports System.Math
Partial Public Class MDIParentForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True only when the channel 2 sweep-state reply is 1 and every later read succeeds.
    ''' IsSendOK is False only while this runs, because each exit path, the Catch included, sets it
    ''' back to True.
    ''' </summary>
    Public Function ReadSweep2() As Boolean
        Try
            Dim strON As String
            Dim strMarkON As String
            Dim strMarkPoint As String
            Dim strStart As String
            Dim strStop As String
            Dim strSWPTime As String
            Dim strSour As String


            IsSendOK = False
            AFG.Delay(200)
            AFG.SendQuery("sour2:sweep:stat?", strON)
            AFG.Delay(200)
            ' A reply of "0", an empty reply or any non-numeric reply gives Val = 0 and takes the
            ' Else branch, which marks Sweep2 off without touching the sweep controls.
            If Val(strON) = 1 Then
                TabControl2.SelectedIndex = 2
                Select2 = 2

                Sweep2.State = True
                AFG.SendQuery("sour2:sweep:sour?", strSour)
                ' A reply other than IMM, EXT or MAN leaves the combo's earlier selection in
                ' place, so Sweep2.Source copies whatever text it already showed.
                Select Case strSour.Trim
                    Case "IMM"
                        Me.SweepcobSource.SelectedIndex = 0
                    Case "EXT"
                        Me.SweepcobSource.SelectedIndex = 1
                    Case "MAN"
                        Me.SweepcobSource.SelectedIndex = 2

                End Select
                Sweep2.Source = Me.SweepcobSource.Text

                AFG.Delay(200)
                Dim strType1 As String
                AFG.SendQuery("sour2:sweep:spac?", strType1)
                ' As with the source, an unknown spacing reply keeps the previous selection, and
                ' Sweep2.Type copies that text.
                Select Case strType1.Trim
                    Case "LIN"
                        Me.SweepcobType.SelectedIndex = 0
                    Case "LOG"
                        Me.SweepcobType.SelectedIndex = 1
                End Select

                Sweep2.Type = Me.SweepcobType.Text

                AFG.Delay(200)
                AFG.SendQuery("sour2:freq:start?", strStart)
                ' The reply is stored unscaled, with the unit selector fixed at index 2. Stop uses
                ' index 2 as well and sweep time uses index 1.
                Me.SweepcobStart.SelectedIndex = 2
                ' NumericUpDown.Value throws when the number lies outside its Minimum/Maximum. The
                ' Catch then reports the error and returns False, with Sweep2 already partly
                ' updated.
                Me.SweepnumStart.Value = Val(strStart)
                Sweep2.StartValue = Val(strStart)
                AFG.Delay(200)
                AFG.SendQuery("sour2:freq:stop?", strStop)
                Me.SweepcobStop.SelectedIndex = 2
                Me.SweepnumStop.Value = Val(strStop)

                Sweep2.StopValue = Val(strStop)
                AFG.Delay(200)
                AFG.SendQuery("sour2:sweep:time?", strSWPTime)
                Me.SweepcobSWPTime.SelectedIndex = 1
                Me.SweepnumSWPTime.Value = Val(strSWPTime)

                Sweep2.SweepTime = Val(strSWPTime)
                AFG.Delay(200)

                AFG.SendQuery("sour2:mark?", strMarkON)
                AFG.Delay(200)
                ' The marker frequency is queried only when the marker is on.
                If Val(strMarkON) = 1 Then

                    Sweep2.MarkerON = 1

                    Me.SweeprbMarker.Checked = True
                    Me.SweeprbMarker.Text = "ON"
                    Me.SweeprbMarker.ForeColor = Color.Green

                    AFG.SendQuery("sour2:mark:freq?", strMarkPoint)
                    Me.SweepcobMarker.SelectedIndex = 2
                    Me.SweepnumMarker.Value = Val(strMarkPoint)

                    Sweep2.Marker = Val(strMarkPoint)
                Else
                    Sweep2.MarkerON = 0

                    Me.SweeprbMarker.Checked = False
                    Me.SweeprbMarker.Text = "OFF"
                    Me.SweeprbMarker.ForeColor = Color.Red

                End If
                IsSendOK = True
                Return True
            Else


                IsSendOK = True
                Sweep2.State = False
                Return False
            End If
        Catch ex As Exception
            ' Err.Number and Err.Description here describe the exception that was just caught.
            MsgBox("Error Occured. Error=" & vbTab & Err.Number & " , " & Err.Description)
            IsSendOK = True
            Sweep2.State = False
            Return False
        End Try
    End Function


    ''' <summary>
    ''' Channel 1 AM reader. It has no Try, so any query or range failure reaches the caller.
    ''' strDepth, strSour, strShape and strFreq are not local, so each reply overwrites what the
    ''' previous reader left in them.
    ''' </summary>
    Public Sub ReadAM1()
        AFG.Delay(200)
        AFG.SendQuery("sour1:am:dept?", strDepth)
        ModnumDepth.Value = Val(strDepth)
        Mod1.ModAM.Depth = Val(strDepth)

        AFG.Delay(200)
        AFG.SendQuery("sour1:am:sour?", strSour)
        ' Any source reply that is not exactly "INT" after trimming, an empty reply included, is
        ' treated as external.
        If strSour.Trim = "INT" Then
            Mod1.ModAM.Source = "INT"
            ModrbINT.Checked = True
            ModcobShape.Enabled = True
            ModnumFreq.Enabled = True
            ModcobFreq.Enabled = True

            AFG.Delay(200)
            AFG.SendQuery("sour1:am:int:func?", strShape)
            ' The shape reply goes into the combo's text, and Mod1.ModAM.Shape then copies the
            ' control's text rather than the raw reply.
            ModcobShape.Text = strShape.Trim
            Mod1.ModAM.Shape = ModcobShape.Text

            AFG.Delay(200)
            AFG.SendQuery("sour1:am:int:freq?", strFreq)
            ModnumFreq.Value = Val(strFreq)
            ' The internal frequency is stored unscaled, with the unit selector fixed at index 1.
            ModcobFreq.SelectedIndex = 1

            Mod1.ModAM.AmFreq = Val(strFreq)

        Else
            ' In the external case shape and frequency are not queried, so Mod1.ModAM keeps its
            ' earlier Shape and AmFreq, and only the controls are disabled.
            Mod1.ModAM.Source = "EXT"
            ModrbEXT.Checked = True

            ModcobShape.Enabled = False
            ModnumFreq.Enabled = False
            ModcobFreq.Enabled = False
        End If
    End Sub


    ''' <summary>
    ''' Same sequence as ReadAM1, for channel 2 and storing into Mod2. Because the controls are
    ''' shared, calling both leaves the panel showing whichever ran second.
    ''' </summary>
    Public Sub ReadAM2()
        AFG.Delay(200)
        AFG.SendQuery("sour2:am:dept?", strDepth)
        ModnumDepth.Value = Val(strDepth)
        Mod2.ModAM.Depth = Val(strDepth)

        AFG.Delay(200)
        AFG.SendQuery("sour2:am:sour?", strSour)
        If strSour.Trim = "INT" Then
            Mod2.ModAM.Source = "INT"
            ModrbINT.Checked = True
            ModcobShape.Enabled = True
            ModnumFreq.Enabled = True
            ModcobFreq.Enabled = True

            AFG.Delay(200)
            AFG.SendQuery("sour2:am:int:func?", strShape)
            ModcobShape.Text = strShape.Trim
            Mod2.ModAM.Shape = ModcobShape.Text

            AFG.Delay(200)
            AFG.SendQuery("sour2:am:int:freq?", strFreq)
            ModnumFreq.Value = Val(strFreq)
            ModcobFreq.SelectedIndex = 1

            Mod2.ModAM.AmFreq = Val(strFreq)

        Else
            Mod2.ModAM.Source = "EXT"
            ModrbEXT.Checked = True

            ModcobShape.Enabled = False
            ModnumFreq.Enabled = False
            ModcobFreq.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Channel 1 FM reader. The deviation reply is shown in ModnumDepth, the same numeric control
    ''' that AM uses for depth, with ModcobDev fixed at index 2.
    ''' </summary>
    Public Sub ReadFM1()
        AFG.Delay(200)
        AFG.SendQuery("sour1:fm:dev?", strDepth)
        ModcobDev.SelectedIndex = 2
        ModnumDepth.Value = Val(strDepth)
        Mod1.ModFM.FreqDev = Val(strDepth)

        AFG.Delay(200)
        AFG.SendQuery("sour1:fm:sour?", strSour)
        If strSour.Trim = "INT" Then
            Mod1.ModFM.Source = "INT"
            ModrbINT.Checked = True
            ModcobShape.Enabled = True
            ModnumFreq.Enabled = True
            ModcobFreq.Enabled = True

            AFG.Delay(200)
            AFG.SendQuery("sour1:fm:int:func?", strShape)
            ModcobShape.Text = strShape.Trim
            Mod1.ModFM.Shape = ModcobShape.Text

            AFG.Delay(200)
            AFG.SendQuery("sour1:fm:int:freq?", strFreq)
            ModnumFreq.Value = Val(strFreq)
            ModcobFreq.SelectedIndex = 1

            Mod1.ModFM.FmFreq = Val(strFreq)

        Else
            ' As with AM, the external case leaves Mod1.ModFM's Shape and FmFreq unchanged.
            Mod1.ModFM.Source = "EXT"
            ModrbEXT.Checked = True

            ModcobShape.Enabled = False
            ModnumFreq.Enabled = False
            ModcobFreq.Enabled = False
        End If
    End Sub


    ''' <summary>
    ''' Channel 2 counterpart of ReadFM1, storing into Mod2.ModFM and sharing the same controls and
    ''' reply variables.
    ''' </summary>
    Public Sub ReadFM2()
        AFG.Delay(200)
        AFG.SendQuery("sour2:fm:dev?", strDepth)
        ModcobDev.SelectedIndex = 2
        ModnumDepth.Value = Val(strDepth)
        Mod2.ModFM.FreqDev = Val(strDepth)

        AFG.Delay(200)
        AFG.SendQuery("sour2:fm:sour?", strSour)
        If strSour.Trim = "INT" Then
            Mod2.ModFM.Source = "INT"
            ModrbINT.Checked = True
            ModcobShape.Enabled = True
            ModnumFreq.Enabled = True
            ModcobFreq.Enabled = True

            AFG.Delay(200)
            AFG.SendQuery("sour2:fm:int:func?", strShape)
            ModcobShape.Text = strShape.Trim
            Mod2.ModFM.Shape = ModcobShape.Text

            AFG.Delay(200)
            AFG.SendQuery("sour2:fm:int:freq?", strFreq)
            ModnumFreq.Value = Val(strFreq)
            ModcobFreq.SelectedIndex = 1

            Mod2.ModFM.FmFreq = Val(strFreq)

        Else
            Mod2.ModFM.Source = "EXT"
            ModrbEXT.Checked = True

            ModcobShape.Enabled = False
            ModnumFreq.Enabled = False
            ModcobFreq.Enabled = False
        End If
    End Sub


End Class
