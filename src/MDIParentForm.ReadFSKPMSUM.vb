' Reads the current FSK, PM and SUM modulation settings for source 1 or source 2 of the instrument
' through AFG.SendQuery. It copies each value both into the modulation panel controls and into the
' Mod1 or Mod2 settings object for that channel. Every routine follows the same order: call
' AFG.Delay(200), query the depth-like value, then query the modulation source, and only when the
' trimmed reply is exactly "INT" query the internal rate, shape or frequency. Replies pass through
' the form-level strings strDepth, strSour, strShape and strFreq, so each one is used right after
' its query and before the next query overwrites it.
Partial Public Class MDIParentForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads the channel 1 FSK hop frequency into the depth control and, for an internal source,
    ''' the FSK rate into the frequency control; the shape box is enabled but no shape is queried
    ''' for FSK.
    ''' </summary>
    Sub ReadFSK1()
        Call AFG.Delay(200)
        Call AFG.SendQuery("sour1:fsk:freq?", strDepth)

        ' FSK is the only mode in these routines that sets ModcobDev to index 2 before the hop
        ' frequency is shown in ModnumDepth.
        ModcobDev.SelectedIndex = 2
        ' Val parses the leading number of the reply, so "1.5E+3" gives 1500 and a reply with no
        ' leading digits gives 0.
        ModnumDepth.Value = Val(strDepth)
        Mod1.ModFSK.HopFreq = Val(strDepth)
        Call AFG.Delay(200)
        Call AFG.SendQuery("sour1:fsk:sour?", strSour)
        ' The comparison is exact and case-sensitive after trimming, so any other reply, including
        ' an empty one, falls into the EXT branch.
        If strSour.Trim = "INT" Then
            Mod1.ModFSK.Source = "INT"
            ModrbINT.Checked = True 'Press the INT button
            ModcobShape.Enabled = True
            ModnumFreq.Enabled = True
            ModcobFreq.Enabled = True
            Call AFG.Delay(200)
            ' The rate is queried only once the source is known to be internal, with its own delay
            ' before the query.
            Call AFG.SendQuery("sour1:fsk:int:rate?", strFreq)
            ModnumFreq.Value = Val(strFreq)
            ModcobFreq.SelectedIndex = 1
            Mod1.ModFSK.FSKRate = Val(strFreq)
        Else
            Mod1.ModFSK.Source = "EXT"
            ModrbEXT.Checked = True 'Press the EXT button
            ' With an external source the internal-source controls are disabled and no rate is
            ' queried, so Mod1.ModFSK.FSKRate keeps its earlier value.
            ModcobShape.Enabled = False
            ModnumFreq.Enabled = False
            ModcobFreq.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Same steps as ReadFSK1, but it queries sour2 and writes into Mod2.
    ''' </summary>
    Sub ReadFSK2()
        Call AFG.Delay(200)
        Call AFG.SendQuery("sour2:fsk:freq?", strDepth)

        ModcobDev.SelectedIndex = 2
        ModnumDepth.Value = Val(strDepth)
        Mod2.ModFSK.HopFreq = Val(strDepth)
        Call AFG.Delay(200)
        Call AFG.SendQuery("sour2:fsk:sour?", strSour)
        If strSour.Trim = "INT" Then
            Mod2.ModFSK.Source = "INT"
            ModrbINT.Checked = True 'Press the INT button
            ModcobShape.Enabled = True
            ModnumFreq.Enabled = True
            ModcobFreq.Enabled = True
            Call AFG.Delay(200)
            Call AFG.SendQuery("sour2:fsk:int:rate?", strFreq)
            ModnumFreq.Value = Val(strFreq)
            ModcobFreq.SelectedIndex = 1
            Mod2.ModFSK.FSKRate = Val(strFreq)
        Else
            Mod2.ModFSK.Source = "EXT"
            ModrbEXT.Checked = True 'Press the EXT button
            ModcobShape.Enabled = False
            ModnumFreq.Enabled = False
            ModcobFreq.Enabled = False
        End If

    End Sub


    ''' <summary>
    ''' Reads the channel 1 phase deviation and, for an internal source, also the modulating
    ''' function and frequency; ModcobDev is not changed here.
    ''' </summary>
    Sub ReadPM1()
        Call AFG.Delay(200)
        Call AFG.SendQuery("sour1:pm:dev?", strDepth)

        ModnumDepth.Value = Val(strDepth)
        Mod1.ModPM.PhaseDev = Val(strDepth)
        Call AFG.Delay(200)
        Call AFG.SendQuery("sour1:pm:sour?", strSour)
        If strSour.Trim = "INT" Then
            Mod1.ModPM.Source = "INT"
            ModrbINT.Checked = True 'Press the INT button
            ModcobShape.Enabled = True
            ModnumFreq.Enabled = True
            ModcobFreq.Enabled = True
            Call AFG.Delay(200)
            Call AFG.SendQuery("sour1:pm:int:func?", strShape)
            ModcobShape.Text = strShape.Trim
            ' Shape is taken from ModcobShape.Text after the assignment, not directly from
            ' strShape.
            Mod1.ModPM.Shape = ModcobShape.Text
            Call AFG.Delay(200)
            Call AFG.SendQuery("sour1:pm:int:freq?", strFreq)
            ModnumFreq.Value = Val(strFreq)
            ' ModcobFreq is set to index 1 after every read, whatever the size of the reply, so
            ' ModnumFreq is always shown against that fixed selection.
            ModcobFreq.SelectedIndex = 1
            Mod1.ModPM.PmFreq = Val(strFreq)
        Else
            Mod1.ModPM.Source = "EXT"
            ModrbEXT.Checked = True 'Press the EXT button
            ModcobShape.Enabled = False
            ModnumFreq.Enabled = False
            ModcobFreq.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Channel 2 counterpart of ReadPM1, writing into Mod2.ModPM.
    ''' </summary>
    Sub ReadPM2()
        Call AFG.Delay(200)
        Call AFG.SendQuery("sour2:pm:dev?", strDepth)

        ModnumDepth.Value = Val(strDepth)
        Mod2.ModPM.PhaseDev = Val(strDepth)
        Call AFG.Delay(200)
        Call AFG.SendQuery("sour2:pm:sour?", strSour)
        If strSour.Trim = "INT" Then
            Mod2.ModPM.Source = "INT"
            ModrbINT.Checked = True 'Press the INT button
            ModcobShape.Enabled = True
            ModnumFreq.Enabled = True
            ModcobFreq.Enabled = True
            Call AFG.Delay(200)
            Call AFG.SendQuery("sour2:pm:int:func?", strShape)
            ModcobShape.Text = strShape.Trim
            Mod2.ModPM.Shape = ModcobShape.Text
            Call AFG.Delay(200)
            Call AFG.SendQuery("sour2:pm:int:freq?", strFreq)
            ModnumFreq.Value = Val(strFreq)
            ModcobFreq.SelectedIndex = 1
            Mod2.ModPM.PmFreq = Val(strFreq)
        Else
            Mod2.ModPM.Source = "EXT"
            ModrbEXT.Checked = True 'Press the EXT button
            ModcobShape.Enabled = False
            ModnumFreq.Enabled = False
            ModcobFreq.Enabled = False
        End If

    End Sub


    ''' <summary>
    ''' Reads the channel 1 SUM amplitude into the depth control and, for an internal source, the
    ''' sum function and frequency, in the same order as ReadPM1.
    ''' </summary>
    Sub ReadSUM1()
        Call AFG.Delay(200)
        Call AFG.SendQuery("sour1:sum:ampl?", strDepth)

        ModnumDepth.Value = Val(strDepth)
        Mod1.ModSUM.SumAmpl = Val(strDepth)
        Call AFG.Delay(200)
        Call AFG.SendQuery("sour1:sum:sour?", strSour)
        If strSour.Trim = "INT" Then
            Mod1.ModSUM.Source = "INT"
            ModrbINT.Checked = True 'Press the INT button
            ModcobShape.Enabled = True
            ModnumFreq.Enabled = True
            ModcobFreq.Enabled = True
            Call AFG.Delay(200)
            Call AFG.SendQuery("sour1:sum:int:func?", strShape)
            ModcobShape.Text = strShape.Trim
            Mod1.ModSUM.Shape = ModcobShape.Text
            Call AFG.Delay(200)
            Call AFG.SendQuery("sour1:sum:int:freq?", strFreq)
            ModnumFreq.Value = Val(strFreq)
            ModcobFreq.SelectedIndex = 1
            Mod1.ModSUM.SumFreq = Val(strFreq)
        Else
            Mod1.ModSUM.Source = "EXT"
            ModrbEXT.Checked = True 'Press the EXT button
            ModcobShape.Enabled = False
            ModnumFreq.Enabled = False
            ModcobFreq.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Channel 2 counterpart of ReadSUM1, writing into Mod2.ModSUM.
    ''' </summary>
    Sub ReadSUM2()
        Call AFG.Delay(200)
        Call AFG.SendQuery("sour2:sum:ampl?", strDepth)

        ModnumDepth.Value = Val(strDepth)
        Mod2.ModSUM.SumAmpl = Val(strDepth)
        Call AFG.Delay(200)
        Call AFG.SendQuery("sour2:sum:sour?", strSour)
        If strSour.Trim = "INT" Then
            Mod2.ModSUM.Source = "INT"
            ModrbINT.Checked = True 'Press the INT button
            ModcobShape.Enabled = True
            ModnumFreq.Enabled = True
            ModcobFreq.Enabled = True
            Call AFG.Delay(200)
            Call AFG.SendQuery("sour2:sum:int:func?", strShape)
            ModcobShape.Text = strShape.Trim
            Mod2.ModSUM.Shape = ModcobShape.Text
            Call AFG.Delay(200)
            Call AFG.SendQuery("sour2:sum:int:freq?", strFreq)
            ModnumFreq.Value = Val(strFreq)
            ModcobFreq.SelectedIndex = 1
            Mod2.ModSUM.SumFreq = Val(strFreq)
        Else
            ' As in the other EXT branches, Shape and SumFreq on Mod2.ModSUM are not changed.
            Mod2.ModSUM.Source = "EXT"
            ModrbEXT.Checked = True 'Press the EXT button
            ModcobShape.Enabled = False
            ModnumFreq.Enabled = False
            ModcobFreq.Enabled = False
        End If

    End Sub

End Class
