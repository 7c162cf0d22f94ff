''' <summary>
''' The rules, branches and error paths the jobs rest on.
''' </summary>
Public Class RuleTests
    Inherits Bench

    ''' <summary>
    ''' Changing a unit combo only rescales the field: 1000 Hz becomes 1 at index 3, and 3 V becomes
    ''' 3000 at index 3. Nothing is sent, as the unchanged log length shows. Values typed afterwards
    ''' are converted back, 2 to 2000 Hz and 1500 to 1.5 V.
    ''' </summary>
    <Fact>
    Public Sub UnitChangeRescalesTheShownValueAndSendsNothing()
        Connect()
        Dim sent As Integer = Received().Length
        Main.Ch1cobFreq.SelectedIndex = 3
        Main.Ch1cobAmpl.SelectedIndex = 3
        Assert.Equal({1D, 3000D}, {Main.Ch1FreqNum.Value, Main.Ch1AmplNum.Value})
        Assert.Equal(sent, Received().Length)
        Main.Ch1FreqNum.Value = 2
        Main.Ch1AmplNum.Value = 1500
        Assert.Equal({2000.0, 1.5}, {Val(Query("sour1:freq?")), Val(Query("sour1:amp?"))})
        Assert.Equal(1500.0, CDbl(Main.Ch1AmplNum.Value), 2)
    End Sub

    <Fact>
    Public Sub PulseAndNoiseAreRefusedWhereTheModeForbidsThem()
        ' FM (type index 1) refuses pulse and AM (index 0) refuses noise, leaving Sin selected. AM
        ' accepts pulse, but type index 2 is then refused, falling back to AM with FSK off. Type
        ' index 4 accepts noise.
        Connect()
        Main.TabControl2.SelectedIndex = 1
        Main.ModcobType.SelectedIndex = 1
        Main.CH1cobWaveform.SelectedIndex = 3
        Assert.Equal("Sin", Main.CH1cobWaveform.Text)
        Main.ModcobType.SelectedIndex = 0
        Main.CH1cobWaveform.SelectedIndex = 4
        Assert.Equal("Sin", Main.CH1cobWaveform.Text)
        Main.CH1cobWaveform.SelectedIndex = 3
        Assert.Equal("PULS", Query("sour1:func?"))
        Main.ModcobType.SelectedIndex = 2
        Assert.Equal({"AM", "0"}, {Main.ModcobType.Text, Query("sour1:fsk:stat?")})
        Main.ModcobType.SelectedIndex = 4
        Main.CH1cobWaveform.SelectedIndex = 4
        Assert.Equal("NOIS", Query("sour1:func?"))
        ' The state after these steps is checked: mode tab 1, pulse kept, and sweep and burst off.
        ' Starting again from sine, the sweep tab refuses pulse.
        Main.TabControl2.SelectedIndex = 2
        Main.CH1cobWaveform.SelectedIndex = 3
        Main.TabControl2.SelectedIndex = 3
        Assert.Equal({"1", "PULS", "0", "0"}, {CStr(Main.TabControl2.SelectedIndex), Query("sour1:func?"), Query("sour1:sweep:stat?"), Query("sour1:burst:stat?")})
        Main.CH1cobWaveform.SelectedIndex = 0
        Main.TabControl2.SelectedIndex = 2
        Main.CH1cobWaveform.SelectedIndex = 3
        Assert.Equal({"Sin", "SIN"}, {Main.CH1cobWaveform.Text, Query("sour1:func?")})
    End Sub

    <Fact>
    Public Sub ReadSourcePicksTheUnitByMagnitude()
        ' Connect picks each field's unit by the size of the value read. 5000 Hz shows as 5 at
        ' index 3, 0.5 Hz as 500 at index 1, and 0.5 V as 500 at index 3, while the stored
        ' frequency keeps 0.5 Hz.
        Prepare("sour1:freq 5000", "sour2:freq 0.5", "sour1:volt:unit VRMS", "sour1:amp 2", "sour1:dco -1", "sour2:amp 0.5")
        Connect()
        Assert.Equal({3, 1, 1, 3}, {Main.Ch1cobFreq.SelectedIndex, Main.Ch2cobFreq.SelectedIndex, Main.Ch1cobAmpl.SelectedIndex, Main.Ch2cobAmpl.SelectedIndex})
        Assert.Equal({5D, 707D, -1D, 500D, 500D}, {Main.Ch1FreqNum.Value, Main.Ch1AmplNum.Value, Main.Ch1DCNum.Value, Main.Ch2FreqNum.Value, Main.Ch2AmplNum.Value})
        Assert.Equal(0.5, ChannelTwo.Freq)
    End Sub

    ''' <summary>
    ''' Square duty 25 puts sample 500 high (top row within the top 20%) and sample 2000 low (within
    ''' the bottom 20%), and duty 75 makes 2000 high. For a ramp, the column with the highest trace
    ''' pixel must lie within 3 columns of sample symm/360 × 4000, which is 1000 for symmetry 90.
    ''' </summary>
    <Fact>
    Public Sub PreviewFollowsSquareDutyAndRampSymmetry()
        Connect()
        Dim high As Integer = CInt(Main.Pic1.Height * 0.2), low As Integer = CInt(Main.Pic1.Height * 0.8)
        Main.CH1cobWaveform.SelectedIndex = 1
        Main.ch1DutySymmNum.Value = 25
        Dim bmp As Bitmap = Preview(1)
        Assert.InRange(TopOf(bmp, Column(500), Color.Yellow), 0, high)
        Assert.InRange(TopOf(bmp, Column(2000), Color.Yellow), low, bmp.Height)
        Main.ch1DutySymmNum.Value = 75
        Assert.InRange(TopOf(Preview(1), Column(2000), Color.Yellow), 0, high)

        Main.CH1cobWaveform.SelectedIndex = 2
        For Each symm As Integer In {30, 90}
            Main.ch1DutySymmNum.Value = symm
            bmp = Preview(1)
            Dim peak As Integer = Column(0)
            For x As Integer = Column(0) To Column(3999)
                If TopOf(bmp, x, Color.Yellow) < TopOf(bmp, peak, Color.Yellow) Then peak = x
            Next
            Assert.InRange(peak, Column(symm / 360 * 4000) - 3, Column(symm / 360 * 4000) + 3)
        Next
    End Sub

    <Fact>
    Public Sub ConnectWithoutAnAnswerStaysDisconnected()
        ' socat makes a pseudo terminal at silent whose other end only runs sleep, so the port
        ' opens but never answers. The loop waits for the link to appear before connecting.
        Dim silent As String = Port & "silent"
        Dim quiet As Process = Process.Start("socat", "pty,link=" & silent & ",raw,echo=0 EXEC:""sleep 30""")
        Do Until IO.File.Exists(silent)
            Threading.Thread.Sleep(50)
        Loop
        Assert.StartsWith("No answer", Connect(silent))
        quiet.Kill()
        ' A path with no device behind it must not connect either. Afterwards nothing is left
        ' open, connected or enabled.
        Assert.DoesNotContain("Connected", Connect(Port & "missing"))
        Assert.False(IsConnect Or AFG.IsOpen Or Main.TabControl1.Enabled Or Main.SendCommandsToolStripMenuItem.Enabled)
    End Sub

    <Fact>
    Public Sub HandlersKeepWorkingAfterASendFails()
        ' After Connect to a missing port, each mode type change and frequency change brings up a
        ' dialog. Modal(Of Form) treats it as expected, so Bench does not count it, and closes it.
        ' The cursor must end as Default after the failed sends.
        Connect()
        Main.TabControl2.SelectedIndex = 1
        Connect(Port & "missing")
        For Each type As Integer In {1, 2}
            Assert.True(Modal(Of Form)(Sub() Main.ModcobType.SelectedIndex = type, Sub(box) box.Close()))
            Assert.True(Modal(Of Form)(Sub() Main.Ch1FreqNum.Value = type * 100, Sub(box) box.Close()))
        Next
        Assert.Equal(Cursors.Default, Main.Cursor)
    End Sub

    <Fact>
    Public Sub ArbitraryEditorRefusesAnEmptyList()
        ' A list holding only an empty line and "x" yields no points. The editor reports "No
        ' points", and no DATA line reaches the instrument log.
        Connect()
        Dim status As String = ""
        Modal(Of mdiMain)(AddressOf Main.ARBToolStripMenuItem.PerformClick,
                          Sub(ed)
                              ed.TextPoints.Text = vbCrLf & "x"
                              ed.buttSend.PerformClick()
                              status = ed.Label1.Text
                          End Sub)
        Assert.StartsWith("No points", status)
        Assert.DoesNotContain(Received(), Function(l) l.StartsWith("DATA"))
    End Sub
End Class
