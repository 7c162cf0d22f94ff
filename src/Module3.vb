''' <summary>
''' The state every MDIParentForm part shares: the serial link to the generator and the stored
''' settings of both channels, which NewLoad sets to their defaults and the readers fill from the
''' instrument.
''' </summary>
Public Module Module3

    Public Structure ChannelSettings
        Public Freq As Double
        Public Ampl As Double
        Public Offset As Double
        Public Phase As Double
        Public OUTPutLoad As String
        Public Output As Boolean
        Public Waveform As String
        Public SquDuty As Double
        Public PulseWidth As Double
        Public RampSYMM As Double
    End Structure

    Public Structure AMSettings
        Public Source As String
        Public Shape As String
        Public Depth As Double
        Public AmFreq As Double
    End Structure

    Public Structure FMSettings
        Public Source As String
        Public Shape As String
        Public FmFreq As Double
        Public FreqDev As Double
    End Structure

    Public Structure FSKSettings
        Public Source As String
        Public HopFreq As Double
        Public FSKRate As Double
    End Structure

    Public Structure PMSettings
        Public Source As String
        Public Shape As String
        Public PhaseDev As Double
        Public PmFreq As Double
    End Structure

    Public Structure SUMSettings
        Public Source As String
        Public Shape As String
        Public SumAmpl As Double
        Public SumFreq As Double
    End Structure

    ''' <summary>
    ''' State is the modulation type in use: AM, FM, FSK, PM or SUM.
    ''' </summary>
    Public Structure ModSettings
        Public State As String
        Public ModAM As AMSettings
        Public ModFM As FMSettings
        Public ModFSK As FSKSettings
        Public ModPM As PMSettings
        Public ModSUM As SUMSettings
    End Structure

    Public Structure SweepSettings
        Public State As Boolean
        Public Source As String
        Public Type As String
        Public StartValue As Double
        Public StopValue As Double
        Public SweepTime As Double
        Public Marker As Double
        Public MarkerON As Integer
    End Structure

    Public Structure BurstSettings
        Public State As Boolean
        Public Source As String
        Public SourceEXT As String
        Public TRIGout As String
        Public TRIGoutON As Integer
        Public Phase As Double
        Public Cycles As Integer
        Public Infinite As Integer
        Public Period As Double
        Public Delay As Double
    End Structure

    Public Structure ARBSettings
        Public ARBFreq As Double
        Public ARBRate As Double
        Public ARBStart As Double
        Public ARBLength As Double
    End Structure

    Public AFG As New AFGPort
    Public IsConnect As Boolean = False

    Public ChannelOne As ChannelSettings
    Public ChannelTwo As ChannelSettings
    Public Mod1 As ModSettings
    Public Mod2 As ModSettings
    Public Sweep1 As SweepSettings
    Public Sweep2 As SweepSettings
    Public Burst1 As BurstSettings
    Public Burst2 As BurstSettings
    Public ARB1 As ARBSettings
    Public ARB2 As ARBSettings

    ''' <summary>
    ''' The mode each channel is in: 0 plain, 1 modulation, 2 sweep, 3 burst, 4 arbitrary.
    ''' </summary>
    Public Select1 As Integer
    Public Select2 As Integer

    ''' <summary>
    ''' Milliseconds since the system started, for timing the replies.
    ''' </summary>
    Public Function timeGetTime() As Long
        Return Diagnostics.Stopwatch.GetTimestamp() \ (Diagnostics.Stopwatch.Frequency \ 1000)
    End Function

End Module
