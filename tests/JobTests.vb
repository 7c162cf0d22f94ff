''' <summary>
''' One test a job of ../shared/JOBS.md, through the program's own forms and handlers, against the
''' instrument stand-in.
''' </summary>
Public Class JobTests
    Inherits Bench

    ''' <summary>
    ''' Checks the start-up state before any Connect. Both channel panels hold their default values,
    ''' the channel and mode tabs and the send-commands item are disabled, and both previews are
    ''' already drawn.
    ''' </summary>
    <Fact>
    Public Sub Job01_StartShowsDefaultsDisabledAndLabelledPreviews()
        Assert.Equal("Sin", Main.CH1cobWaveform.Text)
        Assert.Equal(1000D, Main.Ch2FreqNum.Value)
        Assert.Equal(3D, Main.Ch1AmplNum.Value)
        Assert.Equal(0D, Main.Ch2DCNum.Value)
        Assert.Equal(0D, Main.Ch1PhaseNum.Value)
        Assert.Equal("50 OHM", Main.Ch2cobLoad.Text)
        Assert.False(Main.TabControl1.Enabled Or Main.TabControl2.Enabled Or Main.SendCommandsToolStripMenuItem.Enabled)
        ' DrawToBitmap captures each preview as painted. Column 8, near the left edge, must hold a
        ' pixel within TopOf's colour distance of 120 (the sum of the R, G and B differences) from
        ' yellow for channel 1 and from yellow-green for channel 2.
        Dim shot As New Bitmap(Main.Pic1.Width, Main.Pic1.Height)
        Main.Pic1.DrawToBitmap(shot, New Rectangle(0, 0, shot.Width, shot.Height))
        Assert.NotEqual(-1, TopOf(shot, 8, Color.Yellow))
        Main.Pic2.DrawToBitmap(shot, New Rectangle(0, 0, shot.Width, shot.Height))
        Assert.NotEqual(-1, TopOf(shot, 8, Color.YellowGreen))
    End Sub

    <Fact>
    Public Sub Job02_ConnectReadsBothChannelsFromTheInstrument()
        ' Prepare leaves channel 2 as a square wave at 2500 Hz, 2 V and 0.5 V offset, with AM and
        ' FM both on and its output on, and leaves channel 1 sweeping. It then closes the port, so
        ' Connect has to read all of this back.
        Prepare("sour2:func squ", "sour2:freq 2500", "sour2:amp 2", "sour2:dco 0.5", "sour2:am:stat on", "sour2:fm:stat on", "sour1:sweep:stat on", "outp2 on")
        Assert.StartsWith("Connected", Connect())
        Assert.True(IsConnect)
        Assert.True(Main.TabControl1.Enabled And Main.TabControl2.Enabled And Main.SendCommandsToolStripMenuItem.Enabled)
        Assert.Equal(0, Main.TabControl1.SelectedIndex)
        Assert.Equal("Square", Main.CH2cobWaveform.Text)
        ' The 2500 Hz frequency reads back as 2.5, so channel 2's frequency field counts in
        ' thousands of hertz. The same scale turns the value 3 set below into "3000" on the
        ' instrument.
        Assert.Equal({2.5D, 2D, 0.5D}, {Main.Ch2FreqNum.Value, Main.Ch2AmplNum.Value, Main.Ch2DCNum.Value})
        Assert.True(ChannelTwo.Output)
        ' Channel 1's tab stays selected, so the mode tab shows channel 1's sweep (index 2).
        Assert.Equal(2, Main.TabControl2.SelectedIndex)
        Assert.True(Sweep1.State)
        ' Channel 2 had both AM and FM on, and its stored mode is expected to be FM. Channel 1's
        ' FM must still be off, so reading one channel does not carry its mode over to the other.
        Assert.Equal({"FM", "0"}, {Mod2.State, Query("sour1:fm:stat?")})
        Main.Ch2FreqNum.Value = 3
        Assert.Equal("3000", Query("sour2:freq?"))
        ' These commands go straight through AFG, bypassing the form. The second Connect, made
        ' while already connected, must read them again, including the ramp symmetry into the
        ' duty/symmetry field.
        AFG.SendCMD("sour2:func ramp")
        AFG.SendCMD("sour2:ramp:symm 100")
        Connect()
        Assert.Equal({"Ramp", "100"}, {Main.CH2cobWaveform.Text, CStr(Main.ch2DutySymmNum.Value)})
    End Sub

    <Fact>
    Public Sub Job03_WaveformFromComboToolbarAndMenu()
        ' Each route to a waveform acts on the channel whose tab is selected. The combo box acts
        ' on channel 1, and the toolbar button and menu item act on channel 2 after the tab
        ' switch.
        Connect()
        Main.CH1cobWaveform.SelectedIndex = 1
        Assert.Equal("SQU", Query("sour1:func?"))
        ' Index 1 is square, whose extra parameter is labelled DUTY. Ramp relabels it SYMM, and
        ' pulse shows the width unit combo.
        Assert.Equal("DUTY", Main.ch1LabDutySymm.Text)
        Assert.True(Main.ch1DutySymmNum.Visible)
        Main.TabControl1.SelectedIndex = 1
        Main.RampToolStripButton.PerformClick()
        Assert.Equal("RAMP", Query("sour2:func?"))
        Assert.Equal("SYMM", Main.ch2LabDutySymm.Text)
        Main.PulseToolStripMenuItem.PerformClick()
        Assert.Equal("PULS", Query("sour2:func?"))
        Assert.True(Main.CH2cobWidth.Visible)
    End Sub

    <Fact>
    Public Sub Job04_FrequencyAmplitudeOffsetPhaseAreSentAndReadBack()
        ' Sets all four values on both channels, then queries each back. Val turns each reply into
        ' a number, so the comparison does not depend on how the reply text is formatted.
        Connect()
        Main.Ch1FreqNum.Value = 2500
        Main.Ch1AmplNum.Value = 2
        Main.Ch1DCNum.Value = 0.5D
        Main.Ch1PhaseNum.Value = 90
        Main.TabControl1.SelectedIndex = 1
        Main.Ch2FreqNum.Value = 123
        Main.Ch2AmplNum.Value = 1.5D
        Main.Ch2DCNum.Value = -1
        Main.Ch2PhaseNum.Value = -45
        Assert.Equal({2500.0, 2, 0.5, 90, 123, 1.5, -1, -45},
                     Array.ConvertAll({"sour1:freq?", "sour1:amp?", "sour1:dco?", "sour1:phase?", "sour2:freq?", "sour2:amp?", "sour2:dco?", "sour2:phase?"},
                                      Function(q) Val(Query(q))))
        ' The stored channel settings must follow the form as well as the instrument.
        Assert.Equal(2500.0, ChannelOne.Freq)
        Assert.Equal(-1.0, ChannelTwo.Offset)
        ' Unit index 4 makes the field count in millions of hertz, so 12.345678 becomes 12345678
        ' Hz.
        Main.Ch1cobFreq.SelectedIndex = 4
        Main.Ch1FreqNum.Value = 12.345678D
        Assert.Equal("12345678", Query("sour1:freq?"))
    End Sub

    <Fact>
    Public Sub Job05_LoadIsSentAndRescalesAmplitudeAndOffset()
        ' Switching channel 1 to load index 1 sends INF and doubles the shown amplitude and
        ' offset, from 3 to 6 V and from 1 to 2 V. Switching back sends DEF and halves them again,
        ' and the stored amplitude is back at 3 V.
        Connect()
        Main.Ch1DCNum.Value = 1
        Main.Ch1cobLoad.SelectedIndex = 1
        Assert.Equal("INF", Query("outp1:load?"))
        Assert.Equal({6D, 2D}, {Main.Ch1AmplNum.Value, Main.Ch1DCNum.Value})
        Main.Ch1cobLoad.SelectedIndex = 0
        Assert.Equal("DEF", Query("outp1:load?"))
        Assert.Equal({3D, 1D}, {Main.Ch1AmplNum.Value, Main.Ch1DCNum.Value})
        Assert.Equal(3.0, ChannelOne.Ampl)
    End Sub

    <Fact>
    Public Sub Job06_DutySymmetryAndPulseWidthWithItsUnit()
        ' The duty/symmetry field is shared by square (index 1), ramp (2) and pulse (3). Each
        ' waveform's value goes to its own command, and all three are checked together once all
        ' are set.
        Connect()
        Main.CH1cobWaveform.SelectedIndex = 1
        Main.ch1DutySymmNum.Value = 25
        Main.CH1cobWaveform.SelectedIndex = 2
        Main.ch1DutySymmNum.Value = 30
        Main.CH1cobWaveform.SelectedIndex = 3
        Main.ch1DutySymmNum.Value = 7
        ' With the default width unit, 7 in the field reads back as 7E-06 s. Unit index 2 turns
        ' the next value, 5, into 0.005 s, and the field still shows 5 afterwards.
        Assert.Equal("7E-06", Query("sour1:pulse:width?"))
        Main.CH1cobWidth.SelectedIndex = 2
        Main.ch1DutySymmNum.Value = 5
        Assert.Equal({25.0, 30, 0.005}, Array.ConvertAll({"sour1:squ:dcyc?", "sour1:ramp:symm?", "sour1:pulse:width?"}, Function(q) Val(Query(q))))
        Assert.Equal(5.0, CDbl(Main.ch1DutySymmNum.Value), 3)

        ' On channel 2 the test sets ramp symmetry 100 and pulse width 500 in unit index 0, then
        ' cycles through square, pulse, square and ramp. The field must come back to 100 for ramp
        ' and 500 for pulse, so each waveform's value is kept and restored when that waveform is
        ' chosen again.
        Main.TabControl1.SelectedIndex = 1
        Main.CH2cobWaveform.SelectedIndex = 2
        Main.ch2DutySymmNum.Value = 100
        Main.CH2cobWaveform.SelectedIndex = 3
        Main.CH2cobWidth.SelectedIndex = 0
        Main.ch2DutySymmNum.Value = 500
        For Each wave As Integer In {1, 3, 1, 2}
            Main.CH2cobWaveform.SelectedIndex = wave
        Next
        Assert.Equal(100D, Main.ch2DutySymmNum.Value)
        Main.CH2cobWaveform.SelectedIndex = 3
        Assert.Equal(500.0, CDbl(Main.ch2DutySymmNum.Value), 3)
    End Sub

    <Fact>
    Public Sub Job07_OutputButtonSwitchesTheActiveChannel()
        ' The output button toggles the output of the channel whose tab is selected. The first
        ' press turns channel 1 on, the second turns channel 2 on, and the third turns channel 2
        ' off while leaving channel 1 on.
        Connect()
        Main.OUTPToolStripButton.PerformClick()
        Assert.Equal("1", Query("outp1?"))
        Main.TabControl1.SelectedIndex = 1
        Main.OUTPToolStripButton.PerformClick()
        Assert.Equal("1", Query("outp2?"))
        Main.OUTPToolStripButton.PerformClick()
        Assert.Equal({"0", "1"}, {Query("outp2?"), Query("outp1?")})
        Assert.False(ChannelTwo.Output)
    End Sub

    <Fact>
    Public Sub Job08_ChannelTabSelectsSourceOutputStateAndModePanels()
        ' Channel 2 is left with its output on and sweeping from 200 Hz, while channel 1 keeps its
        ' defaults.
        Prepare("outp2 on", "sour2:sweep:stat on", "sour2:freq:start 200")
        Connect()
        ' The output button's checked state and the mode tab follow the selected channel: off and
        ' no mode for channel 1, on and sweep (index 2) for channel 2.
        Assert.False(Main.OUTPToolStripButton.Checked)
        Main.TabControl1.SelectedIndex = 1
        Assert.True(Main.OUTPToolStripButton.Checked)
        Assert.Equal(2, Main.TabControl2.SelectedIndex)
        ' The shared sweep fields show and send the selected channel's values. The start of 200
        ' and the new stop of 3000 belong to channel 2, and going back to channel 1 shows its
        ' start of 100.
        Assert.Equal(200D, Main.SweepnumStart.Value)
        Main.SweepnumStop.Value = 3000
        Assert.Equal("3000", Query("sour2:freq:stop?"))
        Main.TabControl1.SelectedIndex = 0
        Assert.False(Main.OUTPToolStripButton.Checked)
        Assert.Equal(0, Main.TabControl2.SelectedIndex)
        Assert.Equal(100D, Main.SweepnumStart.Value)
    End Sub

    <Fact>
    Public Sub Job09_ModeTabsSwitchTheModeAndThePreviousOneOff()
        ' Selecting a mode tab turns that mode on for the active channel and turns the previous
        ' mode off. The sequence runs sweep (2), then burst (3) with sweep off, then modulation
        ' (1) with burst off and AM on, then none (0) with AM off and Select1 at 0.
        Connect()
        Main.TabControl2.SelectedIndex = 2
        Assert.Equal("1", Query("sour1:sweep:stat?"))
        Main.TabControl2.SelectedIndex = 3
        Assert.Equal({"0", "1"}, {Query("sour1:sweep:stat?"), Query("sour1:burst:stat?")})
        Main.TabControl2.SelectedIndex = 1
        Assert.Equal({"0", "1"}, {Query("sour1:burst:stat?"), Query("sour1:am:stat?")})
        Main.TabControl2.SelectedIndex = 0
        Assert.Equal("0", Query("sour1:am:stat?"))
        Assert.Equal(0, Select1)
    End Sub

    <Fact>
    Public Sub Job10_ModulationTypeSourceShapeDeviationAndFrequency()
        ' Type index 1 is FM. Choosing the external source sends EXT, going back to internal sends
        ' INT, and shape index 2 reads back as TRI.
        Connect()
        Main.TabControl2.SelectedIndex = 1
        Main.ModcobType.SelectedIndex = 1
        Main.ModrbEXT.Checked = True
        Assert.Equal({"1", "EXT"}, {Query("sour1:fm:stat?"), Query("sour1:fm:sour?")})
        Main.ModrbINT.Checked = True
        Main.ModcobShape.SelectedIndex = 2
        ' Deviation unit index 3 makes the depth field count in kilohertz, so 1.5 becomes a 1500
        ' Hz deviation on the instrument and in Mod1.ModFM.
        Main.ModcobDev.SelectedIndex = 3
        Main.ModnumDepth.Value = 1.5D
        Main.ModnumFreq.Value = 50
        Assert.Equal({"INT", "TRI"}, {Query("sour1:fm:sour?"), Query("sour1:fm:int:func?")})
        Assert.Equal({1500.0, 50}, {Val(Query("sour1:fm:dev?")), Val(Query("sour1:fm:int:freq?"))})
        Assert.Equal(1500.0, Mod1.ModFM.FreqDev)
    End Sub

    <Fact>
    Public Sub Job11_SweepSettingsReachTheInstrument()
        ' Each sweep control is set once, and every matching query is compared as text. Source
        ' index 1 is EXT, type index 1 is LOG, and checking the marker button sends the marker on
        ' with its 600 Hz frequency.
        Connect()
        Main.TabControl2.SelectedIndex = 2
        Main.SweepcobSource.SelectedIndex = 1
        Main.SweepcobType.SelectedIndex = 1
        Main.SweepnumStart.Value = 150
        Main.SweepnumStop.Value = 2000
        Main.SweepnumSWPTime.Value = 2
        Main.SweeprbMarker.Checked = True
        Main.SweepnumMarker.Value = 600
        Assert.Equal({"EXT", "LOG", "150", "2000", "2", "1", "600"},
                     Array.ConvertAll({"sour1:sweep:sour?", "sour1:sweep:spac?", "sour1:freq:start?", "sour1:freq:stop?", "sour1:sweep:time?", "sour1:mark?", "sour1:mark:freq?"}, AddressOf Query))
        Assert.Equal(2.0, Sweep1.SweepTime)
    End Sub

    <Fact>
    Public Sub Job12_BurstSettingsOnEitherChannel()
        ' Channel 2 starts with a 0.05 s burst period, so the later check shows that channel's own
        ' period rather than channel 1's.
        Prepare("sour2:burst:int:per 0.05")
        Connect()
        Main.TabControl2.SelectedIndex = 3
        ' Both slope combos at index 1 read back as NEG, and unchecking the trigger-out button
        ' turns outp1:trig off.
        Main.BurstcobSource.SelectedIndex = 1
        Main.BurstcobEXT.SelectedIndex = 1
        Main.BurstcobTrigOUT.SelectedIndex = 1
        Main.BurstnumPhase.Value = 90
        Main.BurstnumCycle.Value = 5
        Main.BurstrbTrigOUT.Checked = False
        Assert.Equal({"EXT", "NEG", "NEG", "90", "5", "0"},
                     Array.ConvertAll({"sour1:burst:trig:sour?", "sour1:burst:trig:slop?", "sour1:burst:outp:trig:slop?", "sour1:burst:phase?", "sour1:burst:ncyc?", "outp1:trig?"}, AddressOf Query))
        ' Period unit index 0 shows channel 1's period as 10000, which matches the 0.01 s default
        ' counted in microseconds.
        Main.BurstcobPeriod.SelectedIndex = 0
        Assert.Equal(10000D, Main.BurstnumPeriod.Value)
        ' CheckBox1 makes the cycle count infinite, and clearing it sends the field's 5 again.
        Main.CheckBox1.Checked = True
        Assert.Equal("INF", Query("sour1:burst:ncyc?"))
        Main.CheckBox1.Checked = False
        Assert.Equal("5", Query("sour1:burst:ncyc?"))

        ' On channel 2, source index 2 is manual and index 0 is immediate. The delay 0.002 s reads
        ' back as given, and delay unit index 0 shows it as 2000000, a factor of 1e9.
        Main.TabControl1.SelectedIndex = 1
        Main.TabControl2.SelectedIndex = 3
        Main.BurstcobSource.SelectedIndex = 2
        Assert.Equal("MAN", Query("sour2:burst:trig:sour?"))
        Main.BurstcobSource.SelectedIndex = 0
        Main.BurstnumDelay.Value = 0.002D
        Assert.Equal({"IMM", "0.002"}, {Query("sour2:burst:trig:sour?"), Query("sour2:burst:trig:del?")})
        Main.BurstcobDelay.SelectedIndex = 0
        Assert.Equal(2000000.0, CDbl(Main.BurstnumDelay.Value), 0)
        ' Channel 2's period field shows the prepared 0.05 s read at Connect, and the stored burst
        ' settings of both channels are checked.
        Assert.Equal(0.05D, Main.BurstnumPeriod.Value)
        Assert.Equal({"INT", "MAN"}, {Burst2.Source, Burst1.Source})
        Assert.Equal(0.05, Burst2.Period)
    End Sub

    <Fact>
    Public Sub Job13_ArbTabFrequencyAndRateTogetherClampedAndOutput()
        ' The arbitrary tab selects the USER function. Frequency and rate are linked by a factor
        ' of two: 300000 Hz shows a rate of 600000, and a rate of 500 shows 250 Hz. The instrument
        ' keeps 300000 Hz and rate 500, so the linked field changes on the form only.
        Connect()
        Main.TabControl2.SelectedIndex = 4
        Assert.Equal("USER", Query("sour1:func?"))
        Main.ARBnumFREQ.Value = 300000
        Assert.Equal(600000D, Main.ARBnumRate.Value)
        Main.ARBnumRate.Value = 500
        Assert.Equal(250D, Main.ARBnumFREQ.Value)
        Assert.Equal({"300000", "500"}, {Query("sour1:freq?"), Query("sour1:arb:rate?")})
        ' Zero is raised to the frequency field's lower limit, 0.0000005.
        Main.ARBnumFREQ.Value = 0
        Assert.Equal(0.0000005, CDbl(Main.ARBnumFREQ.Value), 12)
        Main.ARBnumStart.Value = 3
        Main.ARBnumLength.Value = 10
        ' The output button sends start point 3 and length 10 as "3,10", and the length is kept in
        ' ARB1.
        Main.buttOUTP.PerformClick()
        Assert.Equal("3,10", Query("sour1:arb:outp?"))
        Assert.Equal(10.0, ARB1.ARBLength)
    End Sub

    <Fact>
    Public Sub Job14_ArbitraryPointsAreDrawnAndSent()
        ' Button1 on the arbitrary tab opens the point editor modally. The test types three
        ' points, 10, -20 and 30, captures the drawing and sends the points.
        Connect()
        Main.TabControl2.SelectedIndex = 4
        Dim drawn As Bitmap = Nothing
        Assert.True(Modal(Of mdiMain)(AddressOf Main.Button1.PerformClick,
                                      Sub(ed)
                                          ed.TextPoints.Text = "10" & vbCrLf & "-20" & vbCrLf & "30"
                                          drawn = New Bitmap(ed.PicWave.Width, ed.PicWave.Height)
                                          ed.PicWave.DrawToBitmap(drawn, New Rectangle(0, 0, drawn.Width, drawn.Height))
                                          ed.buttSend.PerformClick()
                                      End Sub))
        ' DATA:DAC? with VOLATILE,0,3 reads back the first three stored points.
        Assert.Equal("10,-20,30", Query("DATA:DAC? VOLATILE,0,3"))
        ' With three points spread over the width, the middle column shows the -20 point in the
        ' lowest tenth of the rows. The column at one sixth of the width shows the 10 point
        ' between 30% and 50% of the height.
        Assert.InRange(TopOf(drawn, drawn.Width \ 2, Color.Yellow), drawn.Height * 0.9, drawn.Height)
        Assert.InRange(TopOf(drawn, drawn.Width \ 6, Color.Yellow), drawn.Height * 0.3, drawn.Height * 0.5)
        ' The Arb menu item opens the same editor, and closing it at once is enough.
        Assert.True(Modal(Of mdiMain)(AddressOf Main.ARBToolStripMenuItem.PerformClick, Sub(ed) Return))
    End Sub

    <Fact>
    Public Sub Job15_SendCommandsWriteQueryReadAndClear()
        ' In the send dialog, Write sends a command, Query sends and reads, and Read fetches the
        ' reply to the written *IDN?. The list gathers numbered operation lines, the error status
        ' and the replies, and Clear empties it.
        Connect()
        Dim lines As New List(Of String)
        Dim cleared As Integer = -1
        Assert.True(Modal(Of SendForm)(AddressOf Main.SendCommandsToolStripMenuItem.PerformClick,
                                       Sub(s)
                                           s.TextCMD.Text = "sour1:freq 1234"
                                           s.buttWrite.PerformClick()
                                           s.TextCMD.Text = "sour1:freq?"
                                           s.ButtQuery.PerformClick()
                                           s.TextCMD.Text = "*IDN?"
                                           s.buttWrite.PerformClick()
                                           s.ButtRead.PerformClick()
                                           For Each item As Object In s.ListBox1.Items
                                               lines.Add(CStr(item))
                                           Next
                                           s.ButtClear.PerformClick()
                                           cleared = s.ListBox1.Items.Count
                                       End Sub))
        Assert.Contains("1. Write Operation(sour1:freq 1234)", lines)
        Assert.Contains("No Error", lines)
        ' The frequency reply is listed with its carriage return, so it is matched by its start.
        Assert.Contains(lines, Function(l) l.StartsWith("1234" & vbCr))
        Assert.Contains(lines, Function(l) l.StartsWith("Instrument stand-in"))
        Assert.Equal(0, cleared)
        ' The write from the dialog reached the instrument, not only the list.
        Assert.Equal("1234", Query("sour1:freq?"))
    End Sub

    <Fact>
    Public Sub Job16_PreviewDrawsEachWaveform()
        ' Each of the five waveforms is drawn in channel 1's preview and sampled at six sample
        ' positions. Every column must hold a trace pixel, and the five traces must all differ at
        ' those points.
        Connect()
        Dim traces As New List(Of String)
        For w As Integer = 0 To 4
            Main.CH1cobWaveform.SelectedIndex = w
            Dim bmp As Bitmap = Preview(1)
            traces.Add(String.Join(",", Array.ConvertAll({300, 700, 1300, 2100, 2900, 3600}, Function(i) TopOf(bmp, Column(i), Color.Yellow))))
        Next
        Assert.DoesNotContain(traces, Function(t) t.Contains("-1"))
        Assert.Equal(5, New HashSet(Of String)(traces).Count)
    End Sub

    <Fact>
    Public Sub Job17_NewOpenSaveAsRunAndExitDisconnects()
        ' New opens one MDI child, while Open and Save As must each bring up some dialog, matched
        ' as any Form and closed unused. Exit closes the main form and the port, after which
        ' Bench's Dispose skips closing Main.
        Connect()
        Main.NewToolStripButton.PerformClick()
        Assert.Single(Main.MdiChildren)
        Assert.True(Modal(Of Form)(AddressOf Main.OpenToolStripMenuItem.PerformClick, Sub(d) Return))
        Assert.True(Modal(Of Form)(AddressOf Main.SaveToolStripButton.PerformClick, Sub(d) Return))
        Main.ExitToolStripMenuItem.PerformClick()
        Assert.True(Main.IsDisposed)
        Assert.False(AFG.IsOpen)
    End Sub

    <Fact>
    Public Sub Job18_PresetResetsTheInstrumentAndNewLoadTheStoredSettings()
        ' Preset resets the instrument, so channel 1 reads 1000 Hz again. NewLoad then replaces
        ' the changed stored settings with the values it loads: 1000 Hz, AM for channel 2 and a
        ' 0.01 s burst period.
        Connect()
        Main.Ch1FreqNum.Value = 2500
        Main.Preset()
        Assert.Equal("1000", Query("sour1:freq?"))
        ChannelOne.Freq = 5
        Mod2.State = "FM"
        Burst2.Period = 1
        Main.NewLoad()
        Assert.Equal(1000.0, ChannelOne.Freq)
        Assert.Equal("AM", Mod2.State)
        Assert.Equal(0.01, Burst2.Period)
    End Sub
End Class
