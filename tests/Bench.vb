<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Each test gets its own instrument stand-in on a fresh pseudo serial port (started by
''' stubs/start-instrument.sh, which logs every line it receives) and a shown MDIParentForm, and
''' closes both at the end. Dialogs the test did not ask for (a MsgBox from an error path) are
''' closed and fail the test.
''' </summary>
Public MustInherit Class Bench
    Implements IDisposable

    Private Shared Count As Integer
    Private Shared ReadOnly Root As String = FindRoot(AppDomain.CurrentDomain.BaseDirectory)
    Protected ReadOnly Port As String
    Protected ReadOnly Main As MDIParentForm
    Private ReadOnly Watch As New Timer With {.Interval = 500}
    Private ReadOnly Unexpected As New List(Of String)
    Private Expected As Type

    Protected Sub New()
        Count += 1
        Port = IO.Path.Combine(IO.Path.GetTempPath(), "ttyAFGtest" & Process.GetCurrentProcess().Id & "_" & Count)
        Run("bash", """" & Root & "/stubs/start-instrument.sh"" " & Port)
        AddHandler Watch.Tick, AddressOf CloseUnexpected
        Watch.Start()
        Main = New MDIParentForm()
        Main.Show()
        Application.DoEvents()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Watch.Dispose()
        If Not Main.IsDisposed Then Main.Close()
        AFG.Disconnect()
        Run("pkill", "-f ""link=" & Port & ",""")
        IO.File.Delete(Port & ".log")
        Assert.Empty(Unexpected)
    End Sub

    Private Shared Function FindRoot(ByVal dir As String) As String
        Do Until IO.File.Exists(IO.Path.Combine(dir, "stubs", "start-instrument.sh"))
            dir = IO.Path.GetDirectoryName(dir.TrimEnd("/"c))
        Loop
        Return dir
    End Function

    Private Sub Run(ByVal file As String, ByVal args As String)
        Dim info As New ProcessStartInfo(file, args) With {.UseShellExecute = False}
        info.EnvironmentVariables("AFG_STANDIN_LOG") = Port & ".log"
        Process.Start(info).WaitForExit()
    End Sub

    Private Sub CloseUnexpected(ByVal sender As Object, ByVal e As EventArgs)
        For Each f As Form In Application.OpenForms
            If f.Visible And f IsNot Main And f.MdiParent Is Nothing And (Expected Is Nothing OrElse Not Expected.IsInstanceOfType(f)) Then
                Unexpected.Add(f.Text & ": " & String.Join(" ", AllText(f)))
                f.BeginInvoke(New Action(AddressOf f.Close))
            End If
        Next
    End Sub

    Private Shared Function AllText(ByVal c As Control) As List(Of String)
        Dim texts As New List(Of String) From {c.Text}
        For Each child As Control In c.Controls
            texts.AddRange(AllText(child))
        Next
        Return texts
    End Function

    ''' <summary>
    ''' Runs open, which shows a T modally, and act on that dialog once it is up; the dialog is
    ''' closed afterwards if act left it open. Returns whether it came up.
    ''' </summary>
    Protected Function Modal(Of T As Form)(ByVal open As Action, ByVal act As Action(Of T)) As Boolean
        Dim seen As T = Nothing
        Dim tick As New Timer With {.Interval = 50}
        AddHandler tick.Tick, Sub()
                                  For Each f As Form In Application.OpenForms
                                      If TypeOf f Is T And f.Visible And f IsNot Main And f.MdiParent Is Nothing Then seen = CType(f, T)
                                  Next
                                  If seen Is Nothing Then Return
                                  tick.Stop()
                                  act(seen)
                                  If seen.Visible Then seen.Close()
                              End Sub
        Expected = GetType(T)
        tick.Start()
        open()
        tick.Dispose()
        Expected = Nothing
        Return seen IsNot Nothing
    End Function

    ''' <summary>
    ''' Action > Connect, the port typed in ConForm, Connect; returns what ConForm.Label1 shows.
    ''' </summary>
    Protected Function Connect(Optional ByVal portName As String = Nothing) As String
        Dim status As String = ""
        Modal(Of ConForm)(AddressOf Main.ConnectToolStripMenuItem.PerformClick,
                          Sub(dlg)
                              dlg.cobPort.Text = If(portName, Port)
                              dlg.buttConnect.PerformClick()
                              status = dlg.Label1.Text
                          End Sub)
        Return status
    End Function

    ''' <summary>
    ''' Commands sent to the instrument before the program connects, as another user would leave it.
    ''' </summary>
    Protected Sub Prepare(ByVal ParamArray commands() As String)
        AFG.PortName = Port
        AFG.Open()
        For Each c As String In commands
            AFG.SendCMD(c)
        Next
        AFG.Delay(300)
        AFG.Disconnect()
    End Sub

    Protected Function Query(ByVal cmd As String) As String
        Dim reply As String = ""
        AFG.SendQuery(cmd, reply)
        Return reply.Trim
    End Function

    ''' <summary>
    ''' The lines the instrument has received so far.
    ''' </summary>
    Protected Function Received() As String()
        Return IO.File.ReadAllLines(Port & ".log")
    End Function

    ''' <summary>
    ''' The preview of channel ch as DrawPic draws it, on a bitmap the size of Pic1.
    ''' </summary>
    Protected Function Preview(ByVal ch As Integer) As Bitmap
        Dim bmp As New Bitmap(Main.Pic1.Width, Main.Pic1.Height)
        Main.DrawPic(Graphics.FromImage(bmp), ch)
        Return bmp
    End Function

    ''' <summary>
    ''' The preview column of sample i of the 4000 that DrawPic draws (canvas left -384, width 4480).
    ''' </summary>
    Protected Function Column(ByVal i As Double) As Integer
        Return CInt((i + 384) / 4480 * Main.Pic1.Width)
    End Function

    ''' <summary>
    ''' The highest row of column x that holds a pixel like the colour given, or -1.
    ''' </summary>
    Protected Shared Function TopOf(ByVal bmp As Bitmap, ByVal x As Integer, ByVal shade As Color) As Integer
        For y As Integer = 0 To bmp.Height - 1
            Dim p As Color = bmp.GetPixel(x, y)
            If Math.Abs(CInt(p.R) - shade.R) + Math.Abs(CInt(p.G) - shade.G) + Math.Abs(CInt(p.B) - shade.B) < 120 Then Return y
        Next
        Return -1
    End Function
End Class
