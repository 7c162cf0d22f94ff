' Reads channel 2's settings back from the generator through AFG queries and mirrors them into
' ChannelTwo and the channel 2 controls. It also handles the file, window and connection menus,
' and applies a modulation type picked in ModcobType. ReadSource2 and
' ModcobType_SelectedIndexChanged share the IsSendOK flag: each clears it while working and sets
' it again before leaving, and the modulation handler does nothing while it is clear. The Able*
' methods only change visibility, enabled state, label text and ranges of the duty/symmetry,
' frequency and width controls, and the range they leave decides which values the numeric box can
' hold. ConForm is both the connection dialog the menus open and the place where ReadSource2 posts
' the name of each query in progress.
Partial Public Class MDIParentForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Queries channel 2 one setting at a time in a fixed order: waveform first, since it decides
    ''' which extra parameter is read and which controls are usable, then frequency, amplitude,
    ''' amplitude unit, DC offset, output state and load. Replies are parsed with Val, which takes
    ''' the leading number and gives 0 for text that does not start with one, so an empty or garbled
    ''' reply shows up as zero instead of raising.
    ''' </summary>
    Public Sub ReadSource2()
        ' Reply buffers for the square duty and ramp symmetry queries; only the branch for the
        ' waveform read fills one of them.
        Dim strDuty As String = ""
        Dim strSymm As String = ""

        'Waveform
        Try
            ' IsSendOK doubles as a busy flag, and ModcobType_SelectedIndexChanged does nothing
            ' while it is False. It returns to True on every exit, an exception included.
            IsSendOK = False

            'Read Waveform
            ConForm.Label1.Text = "Read Source2:Func"

            ' Trim strips surrounding whitespace so the reply can match the short names below; a
            ' reply matching no case leaves the waveform list as it was, and the read carries on
            ' with frequency.
            AFG.SendQuery("source2:func?", Waveform)
            Select Case Waveform.Trim
                Case "SIN"
                    ' The list order set here is 0 sine, 1 square, 2 ramp, 3 pulse, 4 noise, 5
                    ' arbitrary; ModcobType_SelectedIndexChanged tests indexes 3 and 4 of this
                    ' list.
                    CH2cobWaveform.SelectedIndex = 0
                    AbleSine2()
                Case "SQU"
                    CH2cobWaveform.SelectedIndex = 1
                    ConForm.Label1.Text = "Read Source2:SQU:DCYC"
                    AFG.SendQuery("sour2:squ:dcyc?", strDuty)
                    ' The duty goes into the box before AbleSquare2 sets 1..99, so it is checked
                    ' against the range the previous waveform left; a reply of 50 fits every range
                    ' these methods set, and afterwards the 1..99 range can move a stored 0 up to
                    ' 1.
                    ch2DutySymmNum.Value = Val(strDuty)
                    ch2Duty = Val(strDuty)
                    AbleSquare2()
                Case "RAMP"
                    CH2cobWaveform.SelectedIndex = 2
                    ConForm.Label1.Text = "Read Source2:RAMP:SYMM"
                    AFG.SendQuery("sour2:ramp:symm?", strSymm)
                    ' AbleRamp2 sets 0..100 first, so a symmetry the previous waveform's range
                    ' leaves out (0 or 100 after square) still fits.
                    AbleRamp2()
                    ch2DutySymmNum.Value = Val(strSymm)
                    ch2Symm = Val(strSymm)
                Case "PULS"
                    CH2cobWaveform.SelectedIndex = 3
                    AblePulse2()
                Case "NOIS"
                    CH2cobWaveform.SelectedIndex = 4
                    AbleNoise2()
                Case "ARB"
                    CH2cobWaveform.SelectedIndex = 5
                    AbleARB()
                    ' ARB ends the read here: frequency, amplitude, offset, output and load are
                    ' not queried and ChannelTwo.Waveform is not updated, so the flag has to be
                    ' restored before leaving.
                    IsSendOK = True
                    Exit Sub
            End Select

            ' The stored name is the list's display text, not the instrument's short reply.
            ChannelTwo.Waveform = CH2cobWaveform.Text
            'Delay
            AFG.Delay(200)

            'Freq
            ConForm.Label1.Text = "Read Source2:Freq"
            AFG.SendQuery("source2:freq?", Freq)
            ChannelTwo.Freq = Val(Freq)
            ' The box gets the frequency divided by FreqUnit2 as it stands before the unit index
            ' below is chosen.
            Ch2FreqNum.Value = ChannelTwo.Freq / FreqUnit2

            ' Unit index from the frequency: below 0.001 gives 0, below 1 gives 1, above 1000 and
            ' below 1,000,000 gives 3, above 1,000,000 gives 4, and the rest gives 2. The tests
            ' are strict, so 2500 gives 2.5 and index 3, exactly 1000 gives index 2, and exactly
            ' 1,000,000 gives 1000, which passes neither test and also falls to index 2.
            Ch2cobFreq.SelectedIndex = 2
            If ChannelTwo.Freq < 1 / 1000 Then
                Ch2cobFreq.SelectedIndex = 0
            ElseIf ChannelTwo.Freq < 1 Then
                Ch2cobFreq.SelectedIndex = 1
            ElseIf (ChannelTwo.Freq / 1000 > 1) And (ChannelTwo.Freq / 1000 < 1000) Then
                Ch2cobFreq.SelectedIndex = 3
            ElseIf (ChannelTwo.Freq / 1000 > 1000) Then
                Ch2cobFreq.SelectedIndex = 4
            Else
                Ch2cobFreq.SelectedIndex = 2
            End If

            'Delay
            AFG.Delay(200)

            'Ampl
            ConForm.Label1.Text = "Read Source2:AMP"
            AFG.SendQuery("source2:amp?", Ampl)
            ' Amplitude is read before its unit so that the VRMS and VPP branches below can
            ' compare its size.
            ChannelTwo.Ampl = Val(Ampl)
            'Delay
            AFG.Delay(200)

            'AmplUnit
            ConForm.Label1.Text = "Read Source2:VOLT:UNIT"
            AFG.SendQuery("source2:volt:unit?", AmplUnit)
            ' The unit index also encodes magnitude. DBM gives 0. VRMS gives 2 when Ampl times
            ' 0.3535 exceeds 1 and 1 otherwise, so a reply of 4 gives 1.414 and index 2, while 2
            ' gives 0.707 and index 1. VPP gives 4 above 1 and 3 at or below 1. Any other reply
            ' leaves the index unchanged.
            Select Case AmplUnit.Trim
                Case "DBM"
                    Ch2cobAmpl.SelectedIndex = 0
                Case "VRMS"
                    If ChannelTwo.Ampl * 0.3535 > 1 Then
                        Ch2cobAmpl.SelectedIndex = 2
                    Else
                        Ch2cobAmpl.SelectedIndex = 1
                    End If
                Case "VPP"
                    If ChannelTwo.Ampl > 1 Then
                        Ch2cobAmpl.SelectedIndex = 4
                    Else
                        Ch2cobAmpl.SelectedIndex = 3
                    End If
            End Select
            'Delay
            AFG.Delay(200)

            'Offset
            ConForm.Label1.Text = "Read Source2:DCO"
            AFG.SendQuery("source2:dco?", DcOffset)
            ChannelTwo.Offset = Val(DcOffset)
            ' The offset goes into the box unscaled; a value outside the box's range raises
            ' ArgumentOutOfRangeException and ends the read in the Catch.
            Ch2DCNum.Value = ChannelTwo.Offset
            'Delay
            AFG.Delay(200)

            'Output
            ConForm.Label1.Text = "Read OUTP2"
            AFG.SendQuery("outp2?", OUTP)
            ' A reply of 1 becomes True and 0 becomes False; text without a leading number, such
            ' as ON, parses to 0 and gives False.
            ChannelTwo.Output = CBool(Val(OUTP))
            'Delay
            AFG.Delay(200)

            'OUTPLoad
            ConForm.Label1.Text = "Read OUTP2:LOAD"
            AFG.SendQuery("outp2:load?", OUTPLoad)
            ' Only the exact reply DEF selects index 0; any other reply, a numeric load included,
            ' selects index 1, and ChannelTwo.OUTPutLoad then takes that item's text, not the
            ' reply.
            Select Case OUTPLoad.Trim
                Case "DEF"
                    Ch2cobLoad.SelectedIndex = 0
                Case Else
                    Ch2cobLoad.SelectedIndex = 1
            End Select
            ChannelTwo.OUTPutLoad = Ch2cobLoad.Text
            'Delay
            AFG.Delay(300)

            ' Restored before the two unit handlers run, so any check they make on IsSendOK sees
            ' the normal state.
            IsSendOK = True
            ' The unit handlers show the values read in the units picked above; they send nothing.
            Ch2cobFreq_SelectedIndexChanged(Nothing, Nothing)
            Ch2cobAmpl_SelectedIndexChanged(Nothing, Nothing)
        Catch ex As Exception
            ' The read stops at the failing step: settings already read stay updated and the rest
            ' keep their previous values.
            MsgBox("Error Occured. Error=" & vbTab & Err.Number & " , " & Err.Description)
            IsSendOK = True
        End Try
    End Sub

    '-----------------------------------------------------------------------------------
    ' Subroutine:      AbleSine1
    '
    ' Inputs: 	    none
    ' Outputs: 	    none
    '-----------------------------------------------------------------------------------
    Public Sub AbleSine1()
        ' Sine needs no extra parameter, so the duty/symmetry label, its box and the width unit
        ' list are hidden. The frequency box and unit list are enabled again, since AbleNoise1
        ' disables them.
        ch1LabDutySymm.Visible = False
        ch1DutySymmNum.Visible = False
        Ch1FreqNum.Enabled = True
        Ch1cobFreq.Enabled = True
        CH1cobWidth.Visible = False
    End Sub
    '-----------------------------------------------------------------------------------
    ' Subroutine:      AbleSine2
    '
    ' Inputs: 	    none
    ' Outputs: 	    none
    '-----------------------------------------------------------------------------------

    Public Sub AbleSine2()
        ' Changes the same controls as AbleSine1, for channel 2; the different order of
        ' assignments does not change the result.
        CH2cobWidth.Visible = False
        ch2LabDutySymm.Visible = False
        ch2DutySymmNum.Visible = False
        Ch2FreqNum.Enabled = True
        Ch2cobFreq.Enabled = True
    End Sub

    '------------------------------------------------------------------------------------------
    ' Subroutine:      AbleSquare1
    '
    ' Inputs: 	    none
    ' Outputs: 	    none
    '------------------------------------------------------------------------------------------

    Public Sub AbleSquare1()
        ' Setting Minimum before Maximum lets NumericUpDown pull the current value into 1..99 step
        ' by step: a 0 left by ramp rises to 1, and a pulse width of 5000 is capped at 99.
        ch1LabDutySymm.Visible = True
        ch1DutySymmNum.Visible = True
        ch1LabDutySymm.Text = "DUTY"
        ch1DutySymmNum.Minimum = 1
        ch1DutySymmNum.Maximum = 99
        Ch1FreqNum.Enabled = True
        Ch1cobFreq.Enabled = True
        CH1cobWidth.Visible = False
    End Sub

    '------------------------------------------------------------------------------------------
    ' Subroutine:      AbleSquare2
    '
    ' Inputs: 	    none
    ' Outputs: 	    none
    '------------------------------------------------------------------------------------------
    Public Sub AbleSquare2()
        ' ReadSource2 calls this after storing the duty, so the clamping here can still change the
        ' duty it just wrote.
        CH2cobWidth.Visible = False
        ch2LabDutySymm.Visible = True
        ch2DutySymmNum.Visible = True
        ch2LabDutySymm.Text = "DUTY"
        ch2DutySymmNum.Minimum = 1
        ch2DutySymmNum.Maximum = 99
        Ch2FreqNum.Enabled = True
        Ch2cobFreq.Enabled = True
    End Sub

    '-------------------------------------------------------------------------------------------
    ' Subroutine:      AblePulse1
    '
    ' Inputs: 	    none
    ' Outputs: 	    none
    '-------------------------------------------------------------------------------------------

    Public Sub AblePulse1()
        ' The duty/symmetry box is reused for pulse width with a range of 0 to 2,000,000,000,000,
        ' and the width unit list is shown beside it. Maximum is raised before Minimum is lowered,
        ' so a value already in the box is kept.
        ch1LabDutySymm.Visible = True
        ch1DutySymmNum.Visible = True
        ch1LabDutySymm.Text = "Width"
        ch1DutySymmNum.Maximum = 2000000000000D
        ch1DutySymmNum.Minimum = 0
        Ch1FreqNum.Enabled = True
        Ch1cobFreq.Enabled = True
        CH1cobWidth.Visible = True
    End Sub
    '--------------------------------------------------------------------------------------------
    ' Subroutine:      AblePulse2
    '
    ' Inputs: 	    none
    ' Outputs: 	    none
    '--------------------------------------------------------------------------------------------
    Public Sub AblePulse2()
        ' ReadSource2 reads no width for pulse, so the box keeps whatever number it held before.
        CH2cobWidth.Visible = True

        ch2LabDutySymm.Visible = True
        ch2DutySymmNum.Visible = True
        ch2LabDutySymm.Text = "Width"
        ch2DutySymmNum.Maximum = 2000000000000D
        ch2DutySymmNum.Minimum = 0
        Ch2FreqNum.Enabled = True
        Ch2cobFreq.Enabled = True

    End Sub
    '--------------------------------------------------------------------------------------------
    ' Subroutine:      ableRAMP1
    '
    ' Inputs: 	    none
    ' Outputs: 	    none
    '--------------------------------------------------------------------------------------------
    Public Sub AbleRamp1()
        ' Under the 0..100 symmetry range, a width above 100 left by pulse is cut to 100, while
        ' duty values 1..99 are kept.
        ch1LabDutySymm.Visible = True
        ch1DutySymmNum.Visible = True
        ch1LabDutySymm.Text = "SYMM"
        ch1DutySymmNum.Minimum = 0
        ch1DutySymmNum.Maximum = 100
        Ch1FreqNum.Enabled = True
        Ch1cobFreq.Enabled = True
        CH1cobWidth.Visible = False
    End Sub
    '-------------------------------------------------------------------------------------------
    ' Subroutine:      ableRAMP2
    '
    ' Inputs: 	    none
    ' Outputs: 	    none
    '-------------------------------------------------------------------------------------------
    Public Sub AbleRamp2()
        ' ReadSource2 calls this before storing the symmetry it read.
        CH2cobWidth.Visible = False
        ch2LabDutySymm.Visible = True
        ch2DutySymmNum.Visible = True
        ch2LabDutySymm.Text = "SYMM"
        ch2DutySymmNum.Minimum = 0
        ch2DutySymmNum.Maximum = 100
        Ch2FreqNum.Enabled = True
        Ch2cobFreq.Enabled = True
    End Sub
    '-------------------------------------------------------------------------------------------
    ' Subroutine:      ableNOISE1
    '
    ' Inputs: 	    none
    ' Outputs: 	    none
    '-------------------------------------------------------------------------------------------
    Public Sub AbleNoise1()
        ' Noise takes no frequency, so the frequency box and unit list are disabled rather than
        ' hidden. They stay disabled until the sine, square, pulse or ramp method for this channel
        ' runs; AbleARB changes nothing.
        ch1LabDutySymm.Visible = False
        ch1DutySymmNum.Visible = False
        Ch1FreqNum.Enabled = False
        Ch1cobFreq.Enabled = False
        CH1cobWidth.Visible = False

    End Sub
    '------------------------------------------------------------------------------------------
    ' Subroutine:      ableNOISE2
    '
    ' Inputs: 	    none
    ' Outputs: 	    none
    '------------------------------------------------------------------------------------------
    Public Sub AbleNoise2()
        ' ReadSource2 still reads and shows the frequency for noise; only the controls are
        ' disabled.
        CH2cobWidth.Visible = False

        ch2LabDutySymm.Visible = False
        ch2DutySymmNum.Visible = False
        Ch2FreqNum.Enabled = False
        Ch2cobFreq.Enabled = False
    End Sub

    ''' <summary>
    ''' Has no body, so selecting ARB keeps the controls exactly as the previous waveform left them.
    ''' </summary>
    Public Sub AbleARB()
    End Sub

    ''' <summary>
    ''' Opens an empty generic Form as an MDI child each time the New item or button is clicked,
    ''' titled with a running number.
    ''' </summary>
    Private Sub ShowNewForm(ByVal sender As Object, ByVal e As EventArgs) Handles NewToolStripMenuItem.Click, NewToolStripButton.Click
        ' Create a new instance of the form to be created.

        Dim ChildForm As New System.Windows.Forms.Form

        ' Make it a child of this MDI form before showing it.
        ChildForm.MdiParent = Me

        ' The counter only grows in this code, so closing a window does not free its number: after
        ' three windows, closing one and opening another gives the fourth number.
        m_ChildFormNumber += 1
        ChildForm.Text = "窗口 " & m_ChildFormNumber

        ChildForm.Show()
    End Sub
    ''--------------------------------------------------------------------------------------------
    '' Subroutine:      Open File
    ''
    '' Inputs: 	    none
    '' Outputs: 	none
    ''------------------------------------------------------------------------------------------
    Private Sub OpenFile(ByVal sender As Object, ByVal e As EventArgs) Handles OpenToolStripMenuItem.Click, OpenToolStripButton.Click
        ' The dialog starts in the user's Documents folder. The filter string pairs each
        ' description with a pattern, giving a text-file entry, shown first, and an all-files
        ' entry.
        Dim OpenFileDialog As New OpenFileDialog
        OpenFileDialog.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments
        OpenFileDialog.Filter = "文本文件(*.txt)|*.txt|所有文件(*.*)|*.*"

        ' Only a confirmed OK reads the chosen path; cancelling leaves everything unchanged.
        If (OpenFileDialog.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK) Then
            Dim FileName As String = OpenFileDialog.FileName
        End If
    End Sub
    ''--------------------------------------------------------------------------------------------
    '' Subroutine:      Save As
    ''
    '' Inputs: 	    none
    '' Outputs: 	none
    ''------------------------------------------------------------------------------------------
    Private Sub SaveAsToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles SaveAsToolStripMenuItem.Click, SaveToolStripButton.Click
        ' Uses the same starting folder and filter as OpenFile; SaveFileDialog prompts before
        ' overwriting an existing file by default.
        Dim SaveFileDialog As New SaveFileDialog
        SaveFileDialog.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments
        SaveFileDialog.Filter = "文本文件(*.txt)|*.txt|所有文件(*.*)|*.*"

        If (SaveFileDialog.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK) Then
            Dim FileName As String = SaveFileDialog.FileName
        End If
    End Sub
    ''--------------------------------------------------------------------------------------------
    '' Subroutine:      Exit
    ''
    '' Inputs: 	    none
    '' Outputs: 	none
    ''------------------------------------------------------------------------------------------
    Private Sub ExitToolsStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ExitToolStripMenuItem.Click
        ' Closing the MDI parent also closes its child windows, and each child gets its closing
        ' events first.
        Me.Close()
    End Sub
    ''--------------------------------------------------------------------------------------------
    '' Subroutine:      Cut
    ''
    '' Inputs: 	    none
    '' Outputs: 	none
    ''------------------------------------------------------------------------------------------
    Private Sub CutToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' 使用 My.Computer.Clipboard 在 MDI 子窗体中不能正常工作。
    End Sub
    ''--------------------------------------------------------------------------------------------
    '' Subroutine:      Copy
    ''
    '' Inputs: 	    none
    '' Outputs: 	none
    ''------------------------------------------------------------------------------------------
    Private Sub CopyToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' 使用 My.Computer.Clipboard 在 MDI 子窗体中不能正常工作。
    End Sub
    ''--------------------------------------------------------------------------------------------
    '' Subroutine:      Paste
    ''
    '' Inputs: 	    none
    '' Outputs: 	none
    ''------------------------------------------------------------------------------------------
    Private Sub PasteToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' 使用 My.Computer.Clipboard 在 MDI 子窗体中不能正常工作。
    End Sub
    ''--------------------------------------------------------------------------------------------
    '' Subroutine:      ToolBar
    ''
    '' Inputs: 	    none
    '' Outputs: 	none
    ''------------------------------------------------------------------------------------------
    Private Sub ToolBarToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs)

    End Sub
    ''--------------------------------------------------------------------------------------------
    '' Subroutine:      Status Bar
    ''
    '' Inputs: 	    none
    '' Outputs: 	none
    ''------------------------------------------------------------------------------------------
    Private Sub StatusBarToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs)

    End Sub
    ''--------------------------------------------------------------------------------------------
    '' Subroutine:      Cascade
    ''
    '' Inputs: 	    none
    '' Outputs: 	none
    ''------------------------------------------------------------------------------------------
    Private Sub CascadeToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' The four layout handlers differ only in the MdiLayout value passed to LayoutMdi, which
        ' repositions the current MDI children.
        Me.LayoutMdi(MdiLayout.Cascade)
    End Sub
    ''--------------------------------------------------------------------------------------------
    '' Subroutine:      TileVertical
    ''
    '' Inputs: 	    none
    '' Outputs: 	none
    ''------------------------------------------------------------------------------------------
    Private Sub TileVerticalToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs)
        Me.LayoutMdi(MdiLayout.TileVertical)
    End Sub
    ''--------------------------------------------------------------------------------------------
    '' Subroutine:      TileHorizontal
    ''
    '' Inputs: 	    none
    '' Outputs: 	none
    ''------------------------------------------------------------------------------------------
    Private Sub TileHorizontalToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs)
        Me.LayoutMdi(MdiLayout.TileHorizontal)
    End Sub
    ''--------------------------------------------------------------------------------------------
    '' Subroutine:      ArrangeIcons
    ''
    '' Inputs: 	    none
    '' Outputs: 	none
    ''------------------------------------------------------------------------------------------
    Private Sub ArrangeIconsToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' ArrangeIcons affects only minimized children, lining their icons up inside the parent.
        Me.LayoutMdi(MdiLayout.ArrangeIcons)
    End Sub
    ''--------------------------------------------------------------------------------------------
    '' Subroutine:      Close All
    ''
    '' Inputs: 	    none
    '' Outputs: 	none
    ''------------------------------------------------------------------------------------------
    Private Sub CloseAllToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' 关闭所有子窗体

        For Each ChildForm As Form In Me.MdiChildren
            ' MdiChildren returns an array of the current children, so closing them one by one
            ' does not alter what the loop walks over; a child that cancels its closing stays
            ' open.
            ChildForm.Close()
        Next
    End Sub
    ''--------------------------------------------------------------------------------------------
    '' Subroutine:      Grop 1
    ''
    '' Inputs: 	    none
    '' Outputs: 	none
    ''------------------------------------------------------------------------------------------
    Private Sub Grop1ToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs)

    End Sub
    ''--------------------------------------------------------------------------------------------
    '' Subroutine:      Paint
    ''
    '' Inputs: 	    none
    '' Outputs: 	none
    ''------------------------------------------------------------------------------------------
    Private Sub TableLayoutPanel1_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles TableLayoutPanel1.Paint

    End Sub
    ''--------------------------------------------------------------------------------------------
    '' Subroutine:      Connect
    ''
    '' Inputs: 	    none
    '' Outputs: 	none
    ''------------------------------------------------------------------------------------------
    Private Sub ConnectToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConnectToolStripMenuItem.Click
        ' ShowDialog with Me as owner blocks here until the dialog closes. The same ConForm
        ' instance is reused, so it is hidden rather than disposed and keeps its values between
        ' openings.
        ConForm.ShowDialog(Me)
    End Sub
    ''--------------------------------------------------------------------------------------------
    '' Subroutine:      Setup
    ''
    '' Inputs: 	    none
    '' Outputs: 	none
    ''------------------------------------------------------------------------------------------
    Private Sub SetupToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SetupToolStripButton.Click
        ' Opens the same connection dialog as the Connect menu item.
        ConForm.ShowDialog(Me)
    End Sub
    ''--------------------------------------------------------------------------------------------
    '' Subroutine:      Mod Type
    ''
    '' Inputs: 	    none
    '' Outputs: 	none
    ''------------------------------------------------------------------------------------------
    Private Sub ModcobType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ModcobType.SelectedIndexChanged

        ' Applies the modulation type chosen in ModcobType to the channel of the selected tab: tab
        ' 0 is channel 1 and any other tab is channel 2. It refuses types the current waveform
        ' does not allow and rebuilds the unit list and labels for the chosen type. It then
        ' switches that modulation on at the instrument, records it in Mod1.State or Mod2.State,
        ' calls LoadMod1 or LoadMod2, and finally sets the box text back to the recorded state.
        Try
            Dim LoadStr As String
            ' The flag is cleared first because this handler sets ModcobType.Text itself, which
            ' can raise SelectedIndexChanged again; the nested call finds the flag False and
            ' returns at once.
            If IsSendOK = True Then
                IsSendOK = False

                If TabControl1.SelectedIndex = 0 Then
                    ' With waveform index 3, pulse in the order ReadSource2 uses, types 1 and 2
                    ' are refused; with index 4, noise, every type but 4 is refused. A refused
                    ' choice restores the stored state text before the flag is set back, so the
                    ' change event that causes is ignored.
                    Select Case CH1cobWaveform.SelectedIndex
                        Case 3
                            If (ModcobType.SelectedIndex = 1 Or ModcobType.SelectedIndex = 2) Then
                                ModcobType.Text = Mod1.State
                                IsSendOK = True
                                Exit Sub
                            End If
                        Case 4
                            If ModcobType.SelectedIndex <> 4 Then
                                ModcobType.Text = Mod1.State
                                IsSendOK = True
                                Exit Sub
                            End If
                    End Select
                Else
                    ' Same rules as for channel 1, checked against channel 2's waveform and
                    ' restored from Mod2.State.
                    Select Case CH2cobWaveform.SelectedIndex
                        Case 3
                            If (ModcobType.SelectedIndex = 1 Or ModcobType.SelectedIndex = 2) Then
                                ModcobType.Text = Mod2.State
                                IsSendOK = True
                                Exit Sub
                            End If
                        Case 4
                            If ModcobType.SelectedIndex <> 4 Then
                                ModcobType.Text = Mod2.State
                                IsSendOK = True
                                Exit Sub
                            End If
                    End Select
                End If

                Me.Cursor = Cursors.WaitCursor
                ' Clearing the items also clears the selection, so no unit is chosen afterwards;
                ' mHz, Hz and kHz are the base list, and only FSK adds MHz.
                ModcobFreq.Items.Clear()
                ModcobFreq.Items.Add("mHz")
                ModcobFreq.Items.Add("Hz")
                ModcobFreq.Items.Add("kHz")
                Label16.Visible = True
                ModcobShape.Visible = True

                ' The branch follows the displayed text, not the index. A text other than AM, FM,
                ' FSK, PM or SUM matches no case: nothing is sent, the state is unchanged, and the
                ' text is set back to the stored state.
                LoadStr = ModcobType.Text

                Select Case LoadStr
                    Case "AM"

                        ModlabDepth.Text = "Depth"
                        ModcobDev.Visible = False
                        ModlabFreq.Text = "AM Freq"

                        If TabControl1.SelectedIndex = 0 Then
                            ' The command is sent before the state is recorded, so a failed send
                            ' leaves Mod1.State at its old value; LoadMod1 runs last, once the
                            ' state already says AM.
                            AFG.SendCMD("sour1:am:stat on")
                            Mod1.State = "AM"
                            LoadMod1()
                        Else
                            AFG.SendCMD("sour2:am:stat on")
                            Mod2.State = "AM"
                            LoadMod2()
                        End If

                    Case "FM"

                        ' FM, FSK and PM reuse the depth label for their own deviation or hop
                        ' value, and only FM and FSK show ModcobDev.
                        ModlabDepth.Text = "Freq Dev"
                        ModcobDev.Visible = True
                        ModlabFreq.Text = "FM Freq"
                        If TabControl1.SelectedIndex = 0 Then
                            AFG.SendCMD("sour1:fm:stat on")
                            Mod1.State = "FM"
                            LoadMod1()
                        Else
                            AFG.SendCMD("sour2:fm:stat on")
                            Mod2.State = "FM"
                            LoadMod2()
                        End If

                    Case "FSK"
                        ModlabDepth.Text = "Hop Freq"
                        ModcobDev.Visible = True
                        ModlabFreq.Text = "FSK Rate"

                        ' FSK is the only type that adds MHz and hides Label16 and ModcobShape.
                        ModcobFreq.Items.Add("MHz")

                        Label16.Visible = False
                        ModcobShape.Visible = False
                        If TabControl1.SelectedIndex = 0 Then
                            AFG.SendCMD("sour1:fsk:stat on")
                            Mod1.State = "FSK"
                            LoadMod1()
                        Else
                            AFG.SendCMD("sour2:fsk:stat on")
                            Mod2.State = "FSK"
                            LoadMod2()
                        End If

                    Case "PM"

                        ModlabDepth.Text = "Phase Dev"
                        ModcobDev.Visible = False
                        ModlabFreq.Text = "PM Freq"
                        If TabControl1.SelectedIndex = 0 Then
                            AFG.SendCMD("sour1:pm:stat on")
                            Mod1.State = "PM"

                            LoadMod1()
                        Else
                            AFG.SendCMD("sour2:pm:stat on")
                            Mod2.State = "PM"
                            LoadMod2()
                        End If

                    Case "SUM"
                        ModlabDepth.Text = "SUM Ampl"
                        ModcobDev.Visible = False
                        ModlabFreq.Text = "SUM Freq"

                        If TabControl1.SelectedIndex = 0 Then
                            AFG.SendCMD("sour1:sum:stat on")
                            Mod1.State = "SUM"
                            LoadMod1()
                        Else
                            AFG.SendCMD("sour2:sum:stat on")
                            Mod2.State = "SUM"
                            LoadMod2()
                        End If
                End Select

                Me.Cursor = Cursors.Default

                ' Whatever LoadMod1 or LoadMod2 did to ModcobType, the box ends on the recorded
                ' state, and because the flag is still False the change event this can raise is
                ' ignored.
                If TabControl1.SelectedIndex = 0 Then
                    ModcobType.Text = Mod1.State
                Else
                    ModcobType.Text = Mod2.State
                End If

                IsSendOK = True


            End If


        Catch ex As Exception
            ' An exception from a send or from LoadMod1 or LoadMod2 can leave the state already
            ' updated while the box text was never set back to it.
            MsgBox("Error Occured. Error=" & vbTab & Err.Number & " , " & Err.Description)
            Me.Cursor = Cursors.Default
            IsSendOK = True
        End Try
    End Sub

End Class
