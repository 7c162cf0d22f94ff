' Handles three jobs for the two-channel generator's main window: it swallows title-bar
' double-clicks, builds command strings handed to AFG.SendCMD, and writes default values or stored
' arbitrary-waveform settings into shared state and controls. NewLoad fills both channels'
' settings objects with the same defaults. LoadARB1 and LoadARB2 then copy one channel's ARB
' record into the same set of controls. IsSendOK is cleared while those controls are being filled
' and set again once they are done.
Imports System.IO.Ports

Partial Public Class MDIParentForm
    Inherits System.Windows.Forms.Form

#Region "Preventing the form being maximised over the MenuStrip"
    '##This section prevents the form being maximised over the MenuStrip
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        ' &HA3 is WM_NCLBUTTONDBLCLK, so only a double-click on the title bar is swallowed. The
        ' maximise button, the system menu and every other message still reach MyBase.WndProc.
        If m.WParam.ToInt64 = HTCAPTION Then ' Is the click on the title bar?
            If m.Msg = &HA3 Then
                ' If a double-click, cancel it. The form remains in its current state.
                Return
            End If
        End If

        ' Invoke the default window procedure.
        MyBase.WndProc(m)
    End Sub


#End Region


#Region "Sending Commands"
    ''' <summary>
    ''' The command is the source prefix, then ":FUNC ", then the waveform name, so Source "X" and
    ''' Wave "SIN" produce "X:FUNC SIN". Neither argument is checked, so an empty Source yields a
    ''' string starting with ":FUNC".
    ''' </summary>
    Public Sub SendWaveform(ByVal Source As String, ByVal Wave As String)
        AFG.SendCMD(Source & ":FUNC " & Wave)
    End Sub

    Public Sub Preset()
        ' "*RST" is the IEEE 488.2 common reset command. It resets the instrument itself; the
        ' settings held in this form are left as they are.
        AFG.SendCMD("*RST")
    End Sub

#End Region

#Region "New File"
    Public Sub NewLoad()
        ' Channel two below receives exactly the same values as channel one, so a default changed
        ' here must be changed in the second block too, or the channels will start out different.
        ChannelOne.Freq = 1000
        ChannelOne.Ampl = 3
        ChannelOne.Offset = 0
        ChannelOne.Phase = 0 'DEGREE
        ChannelOne.OUTPutLoad = "50 OHM"
        ChannelOne.Output = False
        ChannelOne.Waveform = "Sin"
        ChannelOne.SquDuty = 50
        ChannelOne.PulseWidth = 50    'Pulse Width
        ChannelOne.RampSYMM = 50      'Symmetry

        ' Select1 is set to zero alongside the channel defaults, and Select2 gets the same
        ' treatment for channel two.
        Select1 = 0

        '#Modulation
        Mod1.State = "AM"
        Mod1.ModAM.Source = "INT"
        Mod1.ModAM.Shape = "SIN"
        Mod1.ModAM.Depth = 100
        Mod1.ModAM.AmFreq = 100

        Mod1.ModFM.Source = "INT"
        Mod1.ModFM.Shape = "SIN"
        Mod1.ModFM.FmFreq = 100
        Mod1.ModFM.FreqDev = 100

        Mod1.ModFSK.Source = "INT"
        Mod1.ModFSK.HopFreq = 100
        Mod1.ModFSK.FSKRate = 10

        Mod1.ModPM.Source = "INT"
        Mod1.ModPM.Shape = "SIN"
        Mod1.ModPM.PhaseDev = 180
        Mod1.ModPM.PmFreq = 100

        Mod1.ModSUM.Source = "INT"
        Mod1.ModSUM.Shape = "SIN"
        Mod1.ModSUM.SumAmpl = 50
        Mod1.ModSUM.SumFreq = 100

        '#Sweep
        Sweep1.Marker = 550
        ' Both the marker and the infinite-burst flags are stored as 0 or 1, not as Booleans.
        Sweep1.MarkerON = 0
        Sweep1.Source = "INT"
        Sweep1.StartValue = 100
        Sweep1.StopValue = 1000
        Sweep1.SweepTime = 1
        Sweep1.Type = "Linear"

        '#Burst
        Burst1.Cycles = 1
        Burst1.Delay = 0
        Burst1.Infinite = 0
        Burst1.Period = 0.01
        Burst1.Phase = 0
        Burst1.Source = "INT"
        Burst1.SourceEXT = "Rise"
        Burst1.TRIGout = "Rise"
        Burst1.TRIGoutON = 1

        '#ARB
        ARB1.ARBFreq = 10000
        ARB1.ARBStart = 0
        ARB1.ARBLength = 2
        ARB1.ARBRate = 20000

        '###----------------------------------------------
        ChannelTwo.Freq = 1000
        ChannelTwo.Ampl = 3
        ChannelTwo.Offset = 0
        ChannelTwo.Phase = 0 'DEGREE
        ChannelTwo.OUTPutLoad = "50 OHM"
        ChannelTwo.Output = False
        ChannelTwo.Waveform = "Sin"
        ChannelTwo.SquDuty = 50
        ChannelTwo.PulseWidth = 50    'Pulse Width
        ChannelTwo.RampSYMM = 50      'Symmetry

        Select2 = 0


        '#Modulation
        Mod2.State = "AM"
        Mod2.ModAM.Source = "INT"
        Mod2.ModAM.Shape = "SIN"
        Mod2.ModAM.Depth = 100
        Mod2.ModAM.AmFreq = 100

        Mod2.ModFM.Source = "INT"
        Mod2.ModFM.Shape = "SIN"
        Mod2.ModFM.FmFreq = 100
        Mod2.ModFM.FreqDev = 100

        Mod2.ModFSK.Source = "INT"
        Mod2.ModFSK.HopFreq = 100
        Mod2.ModFSK.FSKRate = 10

        Mod2.ModPM.Source = "INT"
        Mod2.ModPM.Shape = "SIN"
        Mod2.ModPM.PhaseDev = 180
        Mod2.ModPM.PmFreq = 100

        Mod2.ModSUM.Source = "INT"
        Mod2.ModSUM.Shape = "SIN"
        Mod2.ModSUM.SumAmpl = 50
        Mod2.ModSUM.SumFreq = 100

        '#Sweep
        Sweep2.Marker = 550
        Sweep2.MarkerON = 0
        Sweep2.Source = "INT"
        Sweep2.StartValue = 100
        Sweep2.StopValue = 1000
        Sweep2.SweepTime = 1
        Sweep2.Type = "Linear"

        '#Burst
        Burst2.Cycles = 1
        Burst2.Delay = 0
        Burst2.Infinite = 0
        Burst2.Period = 0.01
        Burst2.Phase = 0
        Burst2.Source = "INT"
        Burst2.SourceEXT = "Rise"
        Burst2.TRIGout = "Rise"
        Burst2.TRIGoutON = 1

        '#ARB
        ARB2.ARBFreq = 10000
        ARB2.ARBStart = 0
        ARB2.ARBLength = 2
        ARB2.ARBRate = 20000

    End Sub
#End Region

#Region "Arbitrary"

#Region "ARB Channel One"

    Public Sub LoadARB1()
        ' IsSendOK stays False until the last assignment. If a stored value falls outside a
        ' NumericUpDown's Minimum–Maximum range, setting Value throws ArgumentOutOfRangeException,
        ' and the flag is then never restored.
        IsSendOK = False
        ' Each unit combo box is set to index 2 before its numeric value is written, so the stored
        ' numbers are always shown against that entry, whatever was selected before.
        ARBcobFreq.SelectedIndex = 2

        ARBnumFREQ.Value = ARB1.ARBFreq
        '###Rate

        ARBcobRate.SelectedIndex = 2
        ARBnumRate.Value = ARB1.ARBRate
        '###Max Value
        '120000
        ARBnumStart.Value = ARB1.ARBStart
        '###
        ARBnumLength.Value = ARB1.ARBLength


        IsSendOK = True
    End Sub

#End Region

#Region "ARB Channel Two"
    ''' <summary>
    ''' Writes into the same ARB controls as LoadARB1, so the controls hold only the channel that
    ''' was loaded most recently.
    ''' </summary>
    Public Sub LoadARB2()
        IsSendOK = False
        ARBcobFreq.SelectedIndex = 2

        ARBnumFREQ.Value = ARB2.ARBFreq
        '###Rate

        ARBcobRate.SelectedIndex = 2
        ARBnumRate.Value = ARB2.ARBRate
        '###Max Value
        '120000
        ARBnumStart.Value = ARB2.ARBStart
        '###
        ARBnumLength.Value = ARB2.ARBLength


        IsSendOK = True
    End Sub
#End Region


#End Region



End Class
