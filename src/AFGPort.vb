''' <summary>
''' The serial link to the generator. Commands go out ending in CR LF; a reply counts as complete
''' at its first CR.
''' </summary>
Public Class AFGPort
    Inherits IO.Ports.SerialPort

    Public Sub SendCMD(ByVal cmd As String)
        Write(cmd & vbCrLf)
    End Sub

    ''' <summary>
    ''' Sends the query and reads until a CR arrives or about 2 s pass; reply is "" when nothing came.
    ''' </summary>
    Public Sub SendQuery(ByVal cmd As String, ByRef reply As String)
        Dim before As Long
        SendCMD(cmd)
        reply = ReadExisting()
        before = timeGetTime()
        Do Until InStr(reply, vbCr) > 0 Or timeGetTime() - before >= 2000
            Threading.Thread.Sleep(5)
            reply = reply & ReadExisting()
        Loop
        reply = reply & ReadExisting()
    End Sub

    ''' <summary>
    ''' Waits ms milliseconds while the windows keep repainting.
    ''' </summary>
    Public Sub Delay(ByVal ms As Integer)
        Dim before As Long = timeGetTime()
        Do While timeGetTime() - before < ms
            Application.DoEvents()
            Threading.Thread.Sleep(5)
        Loop
    End Sub

    ''' <summary>
    ''' What has arrived, or "" at once when nothing has: Mono's SerialPort.ReadExisting waits for
    ''' a byte when its buffer is empty.
    ''' </summary>
    Public Shadows Function ReadExisting() As String
        If BytesToRead = 0 Then Return ""
        Return MyBase.ReadExisting()
    End Function

    Public Sub Disconnect()
        If IsOpen Then Close()
    End Sub
End Class
