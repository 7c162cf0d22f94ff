' Copies the stored settings of two modulation, sweep and burst records into the form's shared
' modulation, sweep and burst controls, and renders a waveform preview for one channel. Each Load
' routine sets IsSendOK to False first and back to True only after its last control assignment, so
' the flag is False during every control change it makes. The paired routines differ only in which
' record they read (Mod1 or Mod2, Sweep1 or Sweep2, Burst1 or Burst2), because both fill the same
' controls. DrawPic sets Duty and Symm from the chosen channel and calls FunctionGen to fill the
' 4000-sample Pts buffer. It then draws that buffer as a stepped trace with annotation lines on an
' off-screen MyCanvas and copies the bitmap onto the given Graphics.
Imports System.Drawing.Imaging
Imports System.Drawing.Drawing2D
Partial Public Class MDIParentForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills the modulation panel from Mod1, choosing the labels, visible controls and source
    ''' values by Mod1.State. A State matching none of the five cases changes only ModcobType, the
    ''' unit list and the shape controls' visibility. Every other label and number keeps what the
    ''' previous load left, and the unit combo has no selection after the Clear.
    ''' </summary>
    Public Sub LoadMod1()
        'Mod1 System Setup
        IsSendOK = False
        ModcobType.Text = Mod1.State 'Modulation Type
        ' The unit list is rebuilt on every call so the extra "MHz" entry added for FSK does not
        ' stay when another type is loaded. After the three Adds, index 0 is "mHz", 1 is "Hz" and
        ' 2 is "kHz".
        ModcobFreq.Items.Clear()
        ModcobFreq.Items.Add("mHz")
        ModcobFreq.Items.Add("Hz")
        ModcobFreq.Items.Add("kHz")
        ' These are shown again here because the FSK branch hides them, and a later non-FSK load
        ' must bring them back.
        Label16.Visible = True
        ModcobShape.Visible = True
        Select Case Mod1.State
            Case "AM"
                'AM Leb setup
                ModlabDepth.Text = "Depth"
                ModcobDev.Visible = False
                ModlabFreq.Text = "AM Freq"
                'AM rb setup
                If Mod1.ModAM.Source = "INT" Then ModrbINT.Checked = True Else ModrbEXT.Checked = True
                'AM cob setup
                ModcobShape.Text = Mod1.ModAM.Shape
                'AM num setup
                ModnumDepth.Value = Mod1.ModAM.Depth
                ' Index 2 is "kHz", so the unit is chosen before the stored number is placed in
                ' ModnumFreq. The same order is used in every branch.
                ModcobFreq.SelectedIndex = 2
                ModnumFreq.Value = Mod1.ModAM.AmFreq
            Case "FM"
                'FM Leb setup
                ModlabDepth.Text = "Freq Dev"
                ModcobDev.Visible = True
                ModlabFreq.Text = "FM Freq"
                'FM rb setup
                If Mod1.ModFM.Source = "INT" Then ModrbINT.Checked = True Else ModrbEXT.Checked = True
                'FM cob setup
                ModcobShape.Text = Mod1.ModFM.Shape
                'FM num setup
                ModcobDev.SelectedIndex = 2
                ModnumDepth.Value = Mod1.ModFM.FreqDev
                ModcobFreq.SelectedIndex = 2
                ModnumFreq.Value = Mod1.ModFM.FmFreq
            Case "FSK"
                'FSK Leb fsk setup
                ModlabDepth.Text = "Hop Freq"
                ModcobDev.Visible = True
                ModlabFreq.Text = "FSK Rate"
                ' FSK gets a fourth unit at index 3, but the rate below still selects index 2,
                ' which is "kHz".
                ModcobFreq.Items.Add("MHz")
                Label16.Visible = False 'shape label
                ModcobShape.Visible = False
                'FSK rb setup
                If Mod1.ModFSK.Source = "INT" Then ModrbINT.Checked = True Else ModrbEXT.Checked = True
                'FSK cob
                ModcobDev.SelectedIndex = 2   'not shape
                'FSK num setup
                ModnumDepth.Value = Mod1.ModFSK.HopFreq
                ModcobFreq.SelectedIndex = 2
                ModnumFreq.Value = Mod1.ModFSK.FSKRate
            Case "PM"
                'PM Leb setup
                ModlabDepth.Text = "Phase Dev"
                ModcobDev.Visible = False
                ModlabFreq.Text = "PM Freq"
                'PM rb setup
                If Mod1.ModPM.Source = "INT" Then ModrbINT.Checked = True Else ModrbEXT.Checked = True
                'PM cob setup
                ModcobShape.Text = Mod1.ModPM.Shape
                'PM num setup
                ModnumDepth.Value = Mod1.ModPM.PhaseDev
                ModcobFreq.SelectedIndex = 2
                ModnumFreq.Value = Mod1.ModPM.PmFreq
            Case "SUM"
                'SUM Leb setup
                ModlabDepth.Text = "SUM Ampl"
                ModcobDev.Visible = False
                ModlabFreq.Text = "SUM Freq"
                'Sum rb setup
                If Mod1.ModSUM.Source = "INT" Then ModrbINT.Checked = True Else ModrbEXT.Checked = True
                'Sum cob setup
                ModcobShape.Text = Mod1.ModSUM.Shape
                'Sum num setup
                ModnumDepth.Value = Mod1.ModSUM.SumAmpl
                ModcobFreq.SelectedIndex = 2
                ModnumFreq.Value = Mod1.ModSUM.SumFreq
        End Select
        ' Set back to True only after all controls hold Mod1's values.
        IsSendOK = True
    End Sub
    ''' <summary>
    ''' Same steps as LoadMod1, reading Mod2 instead. Both routines write the same controls, so
    ''' whichever runs last decides what the panel shows.
    ''' </summary>
    Public Sub LoadMod2()
        'Mod2 System Setup
        IsSendOK = False
        ModcobType.Text = Mod2.State 'Modulation Type
        ' Rebuilt for the same reason as in LoadMod1: a previous FSK load may have left "MHz" at
        ' index 3.
        ModcobFreq.Items.Clear()
        ModcobFreq.Items.Add("mHz")
        ModcobFreq.Items.Add("Hz")
        ModcobFreq.Items.Add("kHz")
        Label16.Visible = True
        ModcobShape.Visible = True
        Select Case Mod2.State
            Case "AM"
                'AM Leb setup
                ModlabDepth.Text = "Depth"
                ModcobDev.Visible = False
                ModlabFreq.Text = "AM Freq"
                'AM rb setup
                If Mod2.ModAM.Source = "INT" Then ModrbINT.Checked = True Else ModrbEXT.Checked = True
                'AM cob setup
                ModcobShape.Text = Mod2.ModAM.Shape
                'AM num setup
                ModnumDepth.Value = Mod2.ModAM.Depth
                ModcobFreq.SelectedIndex = 2
                ModnumFreq.Value = Mod2.ModAM.AmFreq
            Case "FM"
                'FM Leb setup
                ModlabDepth.Text = "Freq Dev"
                ModcobDev.Visible = True
                ModlabFreq.Text = "FM Freq"
                'FM rb setup
                If Mod2.ModFM.Source = "INT" Then ModrbINT.Checked = True Else ModrbEXT.Checked = True
                'FM cob setup
                ModcobShape.Text = Mod2.ModFM.Shape
                'FM num setup
                ModcobDev.SelectedIndex = 2
                ModnumDepth.Value = Mod2.ModFM.FreqDev
                ModcobFreq.SelectedIndex = 2
                ModnumFreq.Value = Mod2.ModFM.FmFreq
            Case "FSK"
                'FSK Leb fsk setup
                ModlabDepth.Text = "Hop Freq"
                ModcobDev.Visible = True
                ModlabFreq.Text = "FSK Rate"
                ' As for Mod1, the FSK unit list gains "MHz" at index 3 while index 2 stays
                ' selected.
                ModcobFreq.Items.Add("MHz")
                Label16.Visible = False 'shape label
                ModcobShape.Visible = False
                'FSK rb setup
                If Mod2.ModFSK.Source = "INT" Then ModrbINT.Checked = True Else ModrbEXT.Checked = True
                'FSK cob
                ModcobDev.SelectedIndex = 2   'not shape
                'FSK num setup
                ModnumDepth.Value = Mod2.ModFSK.HopFreq
                ModcobFreq.SelectedIndex = 2
                ModnumFreq.Value = Mod2.ModFSK.FSKRate
            Case "PM"
                'PM Leb setup
                ModlabDepth.Text = "Phase Dev"
                ModcobDev.Visible = False
                ModlabFreq.Text = "PM Freq"
                'PM rb setup
                If Mod2.ModPM.Source = "INT" Then ModrbINT.Checked = True Else ModrbEXT.Checked = True
                'PM cob setup
                ModcobShape.Text = Mod2.ModPM.Shape
                'PM num setup
                ModnumDepth.Value = Mod2.ModPM.PhaseDev
                ModcobFreq.SelectedIndex = 2
                ModnumFreq.Value = Mod2.ModPM.PmFreq
            Case "SUM"
                'SUM Leb setup
                ModlabDepth.Text = "SUM Ampl"
                ModcobDev.Visible = False
                ModlabFreq.Text = "SUM Freq"
                'Sum rb setup
                If Mod2.ModSUM.Source = "INT" Then ModrbINT.Checked = True Else ModrbEXT.Checked = True
                'Sum cob setup
                ModcobShape.Text = Mod2.ModSUM.Shape
                'Sum num setup
                ModnumDepth.Value = Mod2.ModSUM.SumAmpl
                ModcobFreq.SelectedIndex = 2
                ModnumFreq.Value = Mod2.ModSUM.SumFreq
        End Select
        IsSendOK = True
    End Sub
    ''' <summary>
    ''' Fills the sweep panel from Sweep1. The unit combos are set to fixed indexes before each
    ''' number: index 2 for the start and stop values and index 1 for the sweep time.
    ''' </summary>
    Public Sub LoadSweep1()
        IsSendOK = False
        SweepcobSource.Text = Sweep1.Source
        SweepcobType.Text = Sweep1.Type
        SweepcobStart.SelectedIndex = 2
        SweepnumStart.Value = Sweep1.StartValue
        SweepcobStop.SelectedIndex = 2
        SweepnumStop.Value = Sweep1.StopValue
        SweepcobSWPTime.SelectedIndex = 1
        SweepnumSWPTime.Value = Sweep1.SweepTime
        ' Only a MarkerON of exactly 1 counts as on. Any other value takes the OFF branch, which
        ' also disables the marker unit and value controls.
        If Sweep1.MarkerON = 1 Then
            SweeprbMarker.Checked = True
            SweeprbMarker.Text = "ON"
            SweeprbMarker.ForeColor = Color.Green
            SweepcobMarker.Enabled = True
            SweepnumMarker.Enabled = True
        Else
            SweeprbMarker.Checked = False
            SweeprbMarker.Text = "OFF"
            SweeprbMarker.ForeColor = Color.Red
            SweepcobMarker.Enabled = False
            SweepnumMarker.Enabled = False
        End If
        ' The marker unit and value are loaded even when the marker is off, so the disabled
        ' controls still show Sweep1's stored marker.
        SweepcobMarker.SelectedIndex = 2
        SweepnumMarker.Value = Sweep1.Marker
        IsSendOK = True
    End Sub
    ''' <summary>
    ''' Same steps as LoadSweep1, reading Sweep2 into the same sweep controls.
    ''' </summary>
    Public Sub LoadSweep2()
        IsSendOK = False
        SweepcobSource.Text = Sweep2.Source
        SweepcobType.Text = Sweep2.Type
        SweepcobStart.SelectedIndex = 2
        SweepnumStart.Value = Sweep2.StartValue
        SweepcobStop.SelectedIndex = 2
        SweepnumStop.Value = Sweep2.StopValue
        SweepcobSWPTime.SelectedIndex = 1
        SweepnumSWPTime.Value = Sweep2.SweepTime
        ' As in LoadSweep1, only a MarkerON of 1 enables the marker controls.
        If Sweep2.MarkerON = 1 Then
            SweeprbMarker.Checked = True
            SweeprbMarker.Text = "ON"
            SweeprbMarker.ForeColor = Color.Green
            SweepcobMarker.Enabled = True
            SweepnumMarker.Enabled = True
        Else
            SweeprbMarker.Checked = False
            SweeprbMarker.Text = "OFF"
            SweeprbMarker.ForeColor = Color.Red
            SweepcobMarker.Enabled = False
            SweepnumMarker.Enabled = False
        End If
        SweepcobMarker.SelectedIndex = 2
        SweepnumMarker.Value = Sweep2.Marker
        IsSendOK = True
    End Sub
    ''' <summary>
    ''' Fills the burst panel from Burst1. Source and trigger combos are set by Text, so a value
    ''' missing from their lists is not selected as an item.
    ''' </summary>
    Public Sub LoadBurst1()
        IsSendOK = False
        BurstcobSource.Text = Burst1.Source 'System combo1
        BurstcobEXT.Text = Burst1.SourceEXT 'External combo2
        ' Only a TRIGoutON of 1 shows the trigger output as ON. Any other value shows OFF in red.
        If Burst1.TRIGoutON = 1 Then
            BurstrbTrigOUT.Checked = True 'Trig OUT radio button
            BurstrbTrigOUT.Text = "ON"
            BurstrbTrigOUT.ForeColor = Color.Green
        Else
            BurstrbTrigOUT.Checked = False
            BurstrbTrigOUT.Text = "OFF"
            BurstrbTrigOUT.ForeColor = Color.Red
        End If
        BurstcobTrigOUT.Text = Burst1.TRIGout 'Trig OUT combo
        BurstnumPhase.Value = Burst1.Phase 'Start Phase number
        ' Infinite uses the opposite test from the ON flags above: only 0 clears the box, and any
        ' nonzero value checks it.
        If Burst1.Infinite = 0 Then CheckBox1.Checked = False Else CheckBox1.Checked = True
        BurstnumCycle.Value = Burst1.Cycles
        BurstcobPeriod.SelectedIndex = 2 'create cob period index =2
        BurstnumPeriod.Value = Burst1.Period
        ' The delay unit uses index 3, while the period unit above uses index 2. Each is chosen
        ' before its number is set.
        BurstcobDelay.SelectedIndex = 3
        BurstnumDelay.Value = Burst1.Delay
        IsSendOK = True
    End Sub
    ''' <summary>
    ''' Same steps as LoadBurst1, reading Burst2 into the same burst controls.
    ''' </summary>
    Public Sub LoadBurst2()
        IsSendOK = False
        BurstcobSource.Text = Burst2.Source 'System combo1
        BurstcobEXT.Text = Burst2.SourceEXT 'External combo2
        If Burst2.TRIGoutON = 1 Then
            BurstrbTrigOUT.Checked = True 'Trig OUT radio button
            BurstrbTrigOUT.Text = "ON"
            BurstrbTrigOUT.ForeColor = Color.Green
        Else
            BurstrbTrigOUT.Checked = False
            BurstrbTrigOUT.Text = "OFF"
            BurstrbTrigOUT.ForeColor = Color.Red
        End If
        BurstcobTrigOUT.Text = Burst2.TRIGout 'Trig OUT combo
        BurstnumPhase.Value = Burst2.Phase 'Start Phase number
        ' As for Burst1, only 0 clears the Infinite box.
        If Burst2.Infinite = 0 Then CheckBox1.Checked = False Else CheckBox1.Checked = True
        BurstnumCycle.Value = Burst2.Cycles
        BurstcobPeriod.SelectedIndex = 2 'create cob period index =2
        BurstnumPeriod.Value = Burst2.Period
        BurstcobDelay.SelectedIndex = 3
        BurstnumDelay.Value = Burst2.Delay
        IsSendOK = True
    End Sub
    ''' <summary>
    ''' Draws channel CH's preview. CH = 1 selects channel 1 and any other value selects channel 2.
    ''' The trace and the annotations appear only while IsConnect is True. Trace coordinates run 0
    ''' to 4000 across, and levels run from Yinterval - Yspan = -500 up to Yinterval = 500.
    ''' </summary>
    Public Sub DrawPic(ByVal Pic As Graphics, ByVal CH As Integer)
        Dim PreCursor As Cursor
        ' Yspan is the vertical span of the trace in canvas units.
        Dim Yspan, Xbase, Yinterval, Xinterval As Integer
        Dim Br As Brush
        Dim myPen As New Pen(Color.Black)
        Dim FontSize As Integer = 11
        Dim Ratio As Double = 0.12
        Dim Ms As Double
        Dim mFont As Font
        Dim LY, myY As Double
        Dim buf As Double
        Dim mPoints() As Point, mLines() As Point

        'Start the Graph
        Try
            'Change to Wait Cursor
            PreCursor = Me.Cursor
            Me.Cursor = Cursors.WaitCursor
            Yspan = 1000
            Xinterval = 4000  'pic1
            Yinterval = 500  'pic1
            Xbase = 0        'pic1

            If Yspan = 0 Or Xinterval = 0 Then Exit Sub
            'Result Buffer
            ReDim Pts(3999)
            'Constructing the MyCanvas with on Picture's Height/Width Ratio
            Ms = Me.Width / Pic1.Width
            ' The font follows the smaller of the two form-to-picture size ratios. For example, a
            ' 1200 by 900 form over a 600 by 300 Pic1 gives Ms = 2 and buf = 3, so FontSize = 22.
            buf = Me.Height / Pic1.Height
            If Ms <= buf Then
                ' Assigning the Double product to the Integer FontSize rounds it. A ratio of 0.3
                ' gives 3.3, which becomes 3 and is then raised to the minimum of 4 below.
                FontSize = 11 * Ms
            Else
                FontSize = 11 * buf
            End If
            If FontSize < 4 Then FontSize = 4
            mFont = New Font("Arial", FontSize)
            ReDim mPoints(3999)
            ' The canvas takes Pic1's size and colour, whatever Graphics was passed as Pic. The
            ' bitmap is later drawn onto Pic at 0,0 without scaling.
            MP = New MyCanvas(Pic1.Width, Pic1.Height, Pic1.BackColor)
            MP.MyGraphic.Clear(Pic1.BackColor)
            ' With Yspan = 1000, Xinterval = 4000 and Ratio = 0.12, the canvas has left -384, width
            ' 4480, top 550 and height -1150. That leaves margin around the 0..4000 trace for the
            ' labels.
            MP.CustomHeight = -1 * Yspan * 1.15
            MP.CustomWidth = Xinterval * (Ratio + 1)
            MP.CustomLeft = -1 * Xinterval * 0.8 * Ratio
            MP.CustomTop = Yinterval + Yspan * 0.05
            myPen.Color = Color.Yellow
            ' Duty and Symm are assigned before FunctionGen runs, so the chosen channel's values
            ' are in place when Pts is filled.
            If CH = 1 Then
                Duty = ch1Duty
                Symm = ch1Symm
                FunctionGen((CH1cobWaveform.Text))

                Br = New SolidBrush(Color.Yellow)
                MP.MyGraphic.DrawString("CH1", mFont, Br, MP.CXtoPix(Xbase - Xinterval / 10), MP.CYtoPix(Yinterval + Yspan / 20))
            Else
                Duty = ch2Duty
                Symm = ch2Symm
                FunctionGen((CH2cobWaveform.Text))
                Br = New SolidBrush(Color.YellowGreen)
                MP.MyGraphic.DrawString("CH2", mFont, Br, MP.CXtoPix(Xbase - Xinterval / 10), MP.CYtoPix(Yinterval + Yspan / 20))
            End If
            ' Two points per sample: 4000 samples give 8000 points.
            ReDim mLines(mPoints.Length * 2 - 1)
            ' The channel-coloured brush is released here, and Br is reused in white for the
            ' annotation text.
            Br.Dispose()
            Br = New SolidBrush(Color.White)
            ' When not connected, the bitmap keeps only the cleared background and the channel
            ' label.
            If IsConnect = True Then
                'Display Result
                For i As Integer = 0 To UBound(Pts)
                    mPoints(i).X = MP.CXtoPix(i + Xbase)
                    mPoints(i).Y = MP.CYtoPix((Pts(i + Xbase)))
                    ' Each sample contributes a point at its own x and a point one unit to the
                    ' right at the same level. DrawLines therefore draws a flat step per sample
                    ' and a vertical jump between adjacent samples of different value.
                    mLines(i * 2).X = MP.CXtoPix(i + Xbase)
                    mLines(i * 2).Y = MP.CYtoPix((Pts(i + Xbase)))
                    mLines(i * 2 + 1).X = MP.CXtoPix(i + 1 + Xbase)
                    mLines(i * 2 + 1).Y = mLines(i * 2).Y
                Next
                MP.MyGraphic.DrawLines(myPen, mLines)
                myPen.Color = Color.White
                myPen.DashStyle = Drawing2D.DashStyle.Dot
                ' LY works out to 0, the middle of the -500..500 range. The dotted line runs from
                ' x = -200 to 4200, a twentieth of the width past each end of the trace.
                LY = Yinterval - Yspan + Yspan / 2
                MP.MyGraphic.DrawLine(myPen, MP.CXtoPix(Xbase - Xinterval / 20), MP.CYtoPix(LY), MP.CXtoPix(Xinterval + Xbase + Xinterval / 20), MP.CYtoPix(LY))
                myPen.DashStyle = Drawing2D.DashStyle.Solid
                'Cycle Line
                myY = Yinterval - Yspan - Yspan / 10
                ' The period marker sits at level -600, 100 below the lowest trace level. It is
                ' drawn as two segments, 0..1333.3 and 2666.7..4000, and the gap holds the
                ' "1/FREQ" text placed at x = 1600.
                MP.MyGraphic.DrawLine(myPen, MP.CXtoPix(Xbase), MP.CYtoPix(myY), MP.CXtoPix((Xinterval + Xbase) / 3), MP.CYtoPix(myY))
                MP.MyGraphic.DrawLine(myPen, MP.CXtoPix((Xinterval + Xbase) * 2 / 3), MP.CYtoPix(myY), MP.CXtoPix(Xinterval + Xbase), MP.CYtoPix(myY))
                MP.MyGraphic.DrawString("1/FREQ", mFont, Br, MP.CXtoPix((Xinterval + Xbase) * 2 / 5), MP.CYtoPix(Yinterval - Yspan - Yspan / 20))
                LY = Xbase
                ' End ticks for the period marker. The left one runs from -250 down to about
                ' -666.7, and the right one runs from -500 down to the same depth.
                MP.MyGraphic.DrawLine(myPen, MP.CXtoPix(LY), MP.CYtoPix(Yinterval - Yspan + Yspan / 4), MP.CXtoPix(LY), MP.CYtoPix(Yinterval - Yspan - Yspan / 6))
                LY = Xbase + Xinterval
                MP.MyGraphic.DrawLine(myPen, MP.CXtoPix(LY), MP.CYtoPix(Yinterval - Yspan), MP.CXtoPix(LY), MP.CYtoPix(Yinterval - Yspan - Yspan / 6))
                LY = Xbase + Xinterval + Xinterval / 10
                ' The amplitude bar stands at x = 4400. It is split into 500..166.7 and
                ' -166.7..-500 so that the middle third stays open for the "Ampl" and "DC Offset"
                ' text.
                MP.MyGraphic.DrawLine(myPen, MP.CXtoPix(LY), MP.CYtoPix(Yinterval), MP.CXtoPix(LY), MP.CYtoPix(Yinterval - Yspan + Yspan * 2 / 3))
                MP.MyGraphic.DrawLine(myPen, MP.CXtoPix(LY), MP.CYtoPix(Yinterval - Yspan + Yspan * 1 / 3), MP.CXtoPix(LY), MP.CYtoPix(Yinterval - Yspan))
                MP.MyGraphic.DrawString("Ampl", mFont, Br, MP.CXtoPix(Xbase + Xinterval + Xinterval / 15), MP.CYtoPix(Yinterval - Yspan + Yspan * 2 / 3))
                MP.MyGraphic.DrawString("DC Offset", mFont, Br, MP.CXtoPix(Xbase + Xinterval + Xinterval / 25), MP.CYtoPix(Yinterval - Yspan + Yspan / 2))
                myY = Yinterval
                ' Short caps at the top (500) and bottom (-500) trace levels, spanning x = 4266.7
                ' to 4533.3, mark the ends of the amplitude bar.
                MP.MyGraphic.DrawLine(myPen, MP.CXtoPix(Xbase + Xinterval + Xinterval / 15), MP.CYtoPix(myY), MP.CXtoPix(Xbase + Xinterval + Xinterval / 7.5), MP.CYtoPix(myY))
                myY = Yinterval - Yspan
                MP.MyGraphic.DrawLine(myPen, MP.CXtoPix(Xbase + Xinterval + Xinterval / 15), MP.CYtoPix(myY), MP.CXtoPix(Xbase + Xinterval + Xinterval / 7.5), MP.CYtoPix(myY))
            End If
            ' Copies the finished off-screen bitmap in a single call.
            Pic.DrawImage(MP.Mybmp, 0, 0)
        Catch ex As Exception
            ' Any failure during drawing is reported in a message box rather than passed to the
            ' caller. The Finally block still restores the cursor and releases the pen, font and
            ' brush.
            MsgBox(ex.ToString)
        Finally
            ' The cursor captured before the wait cursor was set is put back. The other checks
            ' skip the font and brush when they were never created.
            If Not PreCursor Is Nothing Then Me.Cursor = PreCursor
            myPen.Dispose()
            If Not mFont Is Nothing Then mFont.Dispose()
            If Not Br Is Nothing Then Br.Dispose()
        End Try
    End Sub
End Class
