''' <summary>
''' Instrument stand-in: a simulated two-channel arbitrary function generator, so that AFG2225 can
''' be tried and tested with no generator attached. It is not the device: it only keeps the
''' settings of both channels and answers the SCPI queries from them.
'''
''' Commands come on standard input, one a line ending CR LF; each query's reply goes to standard
''' output ending CR LF. start-instrument.sh puts it behind a pseudo serial port with socat.
''' Headers are case-insensitive; a node names a keyword by the whole keyword or a leading part of
''' it, 3 letters at least, and a channel digit belongs to its node (sour1, outp2). A header it does
''' not know is refused, changes nothing and is reported on standard error. When AFG_STANDIN_LOG
''' names a file, every line received is appended to it.
''' </summary>
Module Instrument

    ' The keywords in long form; the leading capitals are the short form.
    Private ReadOnly Keywords() As String = {"SOURce", "OUTPut", "FUNCtion", "FREQuency", "AMPLitude",
        "VOLTage", "UNIT", "DCOffset", "PHASe", "SQUare", "DCYCle", "RAMP", "SYMMetry", "PULSe", "WIDTh",
        "AM", "FM", "FSKey", "PM", "SUM", "STATe", "DEPTh", "DEViation", "INTernal", "RATE", "SWEep",
        "SPACing", "TIME", "STARt", "STOP", "MARKer", "BURSt", "MODe", "NCYCles", "TRIGger", "DELay",
        "SLOPe", "PERiod", "ARB", "LOAD", "DATA", "DAC"}
    Private ReadOnly Waves() As String = {"SINusoid", "SQUare", "RAMP", "PULSe", "NOISe", "USER"}

    ' The power-on settings of a channel, under SOURce<n> and OUTPut<n>.
    Private ReadOnly SourcePowerOn(,) As String = {
        {"FUNCTION", "SIN"}, {"FREQUENCY", "1000"}, {"AMPLITUDE", "3"}, {"VOLTAGE:UNIT", "VPP"},
        {"DCOFFSET", "0"}, {"PHASE", "0"}, {"SQUARE:DCYCLE", "50"}, {"RAMP:SYMMETRY", "50"},
        {"PULSE:WIDTH", "50"},
        {"AM:STATE", "0"}, {"AM:SOURCE", "INT"}, {"AM:INTERNAL:FUNCTION", "SIN"}, {"AM:DEPTH", "100"},
        {"AM:INTERNAL:FREQUENCY", "100"},
        {"FM:STATE", "0"}, {"FM:SOURCE", "INT"}, {"FM:INTERNAL:FUNCTION", "SIN"}, {"FM:DEVIATION", "100"},
        {"FM:INTERNAL:FREQUENCY", "100"},
        {"FSKEY:STATE", "0"}, {"FSKEY:SOURCE", "INT"}, {"FSKEY:FREQUENCY", "100"}, {"FSKEY:INTERNAL:RATE", "10"},
        {"PM:STATE", "0"}, {"PM:SOURCE", "INT"}, {"PM:INTERNAL:FUNCTION", "SIN"}, {"PM:DEVIATION", "180"},
        {"PM:INTERNAL:FREQUENCY", "100"},
        {"SUM:STATE", "0"}, {"SUM:SOURCE", "INT"}, {"SUM:INTERNAL:FUNCTION", "SIN"}, {"SUM:AMPLITUDE", "50"},
        {"SUM:INTERNAL:FREQUENCY", "100"},
        {"SWEEP:STATE", "0"}, {"SWEEP:SOURCE", "IMM"}, {"SWEEP:SPACING", "LIN"}, {"SWEEP:TIME", "1"},
        {"FREQUENCY:START", "100"}, {"FREQUENCY:STOP", "1000"}, {"MARKER", "0"}, {"MARKER:FREQUENCY", "550"},
        {"BURST:STATE", "0"}, {"BURST:MODE", "TRIG"}, {"BURST:NCYCLES", "1"}, {"BURST:PHASE", "0"},
        {"BURST:INTERNAL:PERIOD", "0.01"}, {"BURST:TRIGGER:SOURCE", "IMM"}, {"BURST:TRIGGER:DELAY", "0"},
        {"BURST:TRIGGER:SLOPE", "POS"}, {"BURST:OUTPUT:TRIGGER:SLOPE", "POS"},
        {"ARB:RATE", "20000"}, {"ARB:OUTPUT", "0,2"}}
    Private ReadOnly OutputPowerOn(,) As String = {{"", "0"}, {":LOAD", "DEF"}, {":TRIGGER", "1"}}

    Private ReadOnly Settings As New Dictionary(Of String, String)
    Private ReadOnly Memory(4095) As Integer
    Private DefaultChannel As String = "1"

    Sub Main()
        Dim LogFile As String = Environment.GetEnvironmentVariable("AFG_STANDIN_LOG")
        PowerOn()
        Dim line As String = Console.In.ReadLine()
        Do While line IsNot Nothing
            If LogFile <> "" Then IO.File.AppendAllText(LogFile, line & vbLf)
            Dim reply As String = Execute(line.Trim)
            If reply IsNot Nothing Then
                Console.Out.Write(reply & vbCrLf)
                Console.Out.Flush()
            End If
            line = Console.In.ReadLine()
        Loop
    End Sub

    Private Sub PowerOn()
        Settings.Clear()
        For Each ch As String In {"1", "2"}
            For i As Integer = 0 To SourcePowerOn.GetUpperBound(0)
                Settings("SOURCE" & ch & ":" & SourcePowerOn(i, 0)) = SourcePowerOn(i, 1)
            Next
            For i As Integer = 0 To OutputPowerOn.GetUpperBound(0)
                Settings("OUTPUT" & ch & OutputPowerOn(i, 0)) = OutputPowerOn(i, 1)
            Next
        Next
        Array.Clear(Memory, 0, Memory.Length)
        DefaultChannel = "1"
    End Sub

    ''' <summary>
    ''' Carries out one command line; returns the reply of a query, or Nothing.
    ''' </summary>
    Private Function Execute(ByVal text As String) As String
        If text = "" Then Return Nothing
        Dim sp As Integer = text.IndexOf(" "c)
        Dim header As String = If(sp < 0, text, text.Substring(0, sp))
        Dim param As String = If(sp < 0, "", text.Substring(sp + 1).Trim)
        Dim query As Boolean = header.EndsWith("?")
        If query Then header = header.Substring(0, header.Length - 1)

        If String.Equals(header, "*IDN", StringComparison.OrdinalIgnoreCase) And query Then
            Return "Instrument stand-in,two-channel function generator,0,1.0"
        End If
        If String.Equals(header, "*RST", StringComparison.OrdinalIgnoreCase) And Not query Then
            PowerOn()
            Return Nothing
        End If

        Dim key As String = KeyOf(header)
        If key = "DATA:DAC" Then Return Dac(text, query, param)
        If (key = "SOURCE1" Or key = "SOURCE2") And Not query And param = "" Then
            DefaultChannel = key.Substring(6)
            Return Nothing
        End If
        If key Is Nothing OrElse Not Settings.ContainsKey(key) Then Return Refuse(text, "unknown header")
        If query Then Return Settings(key)
        If param = "" Then Return Refuse(text, "missing parameter")

        If key Like "SOURCE#:FUNCTION" Then
            Dim wave As String = Match(param, Waves)
            If wave Is Nothing Then Return Refuse(text, "unknown waveform")
            param = ShortForm(wave)
        ElseIf String.Equals(param, "ON", StringComparison.OrdinalIgnoreCase) Then
            param = "1"
        ElseIf String.Equals(param, "OFF", StringComparison.OrdinalIgnoreCase) Then
            param = "0"
        End If
        ' A channel runs one mode at a time: switching one on switches the other six off.
        If param = "1" And key Like "SOURCE#:*:STATE" Then
            For Each mode As String In {"AM", "FM", "FSKEY", "PM", "SUM", "SWEEP", "BURST"}
                Settings(key.Substring(0, 8) & mode & ":STATE") = "0"
            Next
        End If
        Settings(key) = param
        Return Nothing
    End Function

    ''' <summary>
    ''' The settings key of a header, such as "SOURCE1:FREQUENCY" for "sour1:freq", or Nothing when
    ''' a node names no keyword. A root SOURce or OUTPut without a digit takes the default channel.
    ''' </summary>
    Private Function KeyOf(ByVal header As String) As String
        Dim nodes() As String = header.TrimStart(":"c).Split(":"c)
        For i As Integer = 0 To nodes.Length - 1
            Dim digits As String = ""
            Dim node As String = nodes(i)
            Do While node.Length > 0 AndAlso Char.IsDigit(node(node.Length - 1))
                digits = node(node.Length - 1) & digits
                node = node.Substring(0, node.Length - 1)
            Loop
            Dim word As String = Match(node, Keywords)
            If word Is Nothing Then Return Nothing
            word = word.ToUpperInvariant()
            If i = 0 And (word = "SOURCE" Or word = "OUTPUT") And digits = "" Then digits = DefaultChannel
            nodes(i) = word & digits
        Next
        Return String.Join(":", nodes)
    End Function

    ''' <summary>
    ''' The keyword that node names: the whole keyword or a leading part of it, 3 letters at least.
    ''' </summary>
    Private Function Match(ByVal node As String, ByVal words() As String) As String
        For Each w As String In words
            If String.Equals(node, w, StringComparison.OrdinalIgnoreCase) OrElse
               (node.Length >= 3 AndAlso w.StartsWith(node, StringComparison.OrdinalIgnoreCase)) Then
                Return w
            End If
        Next
        Return Nothing
    End Function

    Private Function ShortForm(ByVal word As String) As String
        Dim n As Integer = 0
        Do While n < word.Length AndAlso Char.IsUpper(word(n))
            n += 1
        Loop
        Return word.Substring(0, n)
    End Function

    ''' <summary>
    ''' DATA:DAC VOLATILE,start,points... stores the points in the arbitrary memory from start;
    ''' DATA:DAC? VOLATILE,start,length answers them.
    ''' </summary>
    Private Function Dac(ByVal text As String, ByVal query As Boolean, ByVal param As String) As String
        Dim parts() As String = param.Split(","c)
        If parts.Length < 3 OrElse Match(parts(0).Trim, {"VOLATile"}) Is Nothing Then Return Refuse(text, "expected VOLATILE,start,...")
        Dim values(parts.Length - 2) As Integer
        For i As Integer = 1 To parts.Length - 1
            If Not Integer.TryParse(parts(i).Trim, values(i - 1)) Then Return Refuse(text, "not an integer: " & parts(i))
        Next
        Dim start As Integer = values(0)
        If query And parts.Length <> 3 Then Return Refuse(text, "expected VOLATILE,start,length")
        Dim count As Integer = If(query, values(1), values.Length - 1)
        If start < 0 Or count < 1 Or start + count > Memory.Length Then Return Refuse(text, "outside the memory")
        If query Then Return String.Join(",", Array.ConvertAll(Memory, Function(v) CStr(v)), start, count)
        Array.Copy(values, 1, Memory, start, count)
        Return Nothing
    End Function

    Private Function Refuse(ByVal text As String, ByVal why As String) As String
        Console.Error.WriteLine("refused: " & text & " (" & why & ")")
        Return Nothing
    End Function

End Module
