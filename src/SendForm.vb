Public Class SendForm
    Dim LastCMD As String = "*IDN?" '執行Read時的前一個指令
    ''' <summary>
    ''' Set to False while an operation runs and back to True after each Try, so a click arriving
    ''' meanwhile does nothing.
    ''' </summary>
    Dim IsSendOK As Boolean = True
    ''' <summary>
    ''' Operation counter, raised once per write and once per read, so one Query uses two numbers.
    ''' </summary>
    Dim I As Integer = 0

    Private Sub buttWrite_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttWrite.Click
        Try
            If (IsSendOK = True) Then
                IsSendOK = False

                I = I + 1
                ' Inserting at 0, then 1, then 2 stacks each operation as header, result and blank
                ' line above older entries.
                ListBox1.Items.Insert(0, I & ". Write Operation(" & LastCMD & ")")
                AFG.Write(LastCMD & vbCrLf)

                ListBox1.Items.Insert(1, "No Error")
            End If
        Catch Ex As Exception
            ListBox1.Items.Insert(0, Err.Description)
        End Try
        ' Reset outside the Try so an exception does not leave every button ignored.
        IsSendOK = True

        ListBox1.Items.Insert(2, "")
    End Sub

    Private Sub ButtQuery_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtQuery.Click
        Dim str As String = ""
        Dim before As Long
        Dim timeout As Double = 2000
        Dim eos As Char = vbCr
        Dim timeoutflag As Boolean = False

        Try
            If (IsSendOK = True) Then
                IsSendOK = False

                I = I + 1
                ListBox1.Items.Insert(0, I & ". Write Operation(" & LastCMD & ")")
                AFG.Write(LastCMD & vbCrLf)

                ListBox1.Items.Insert(1, "No Error")
                ListBox1.Items.Insert(2, "")
                '----------------------------------------------------------------
                I = I + 1
                ListBox1.Items.Insert(0, I & ". Read Operation")
                ' Gives the device time to answer before the first read.
                AFG.Delay(100)
                str = AFG.ReadExisting()
                before = timeGetTime()

                ' Ends once the buffer holds a carriage return, for example "ABC" plus vbCr. The
                ' flag is only tested here, so after the timeout one more wait and read run before
                ' the loop exits.
                Do Until ((InStr(str, eos) > 0) Or (timeoutflag = True))
                    If (timeGetTime() - before >= timeout) Then
                        timeoutflag = True
                    Else
                        timeoutflag = False
                    End If

                    AFG.Delay(50)
                    str = str & AFG.ReadExisting()
                Loop

                ' Picks up bytes that arrived after the terminator.
                str = str & AFG.ReadExisting()
                ' Slot 1 lies just under the read header inserted at 0.
                ListBox1.Items.Insert(1, str)
            End If
        Catch ex As Exception
            ListBox1.Items.Insert(0, Err.Description)
        End Try

        IsSendOK = True

        ListBox1.Items.Insert(2, "")

    End Sub
    Private Sub SendForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        TextCMD.Text = "*IDN?"
        ListBox1.Items.Clear()
    End Sub

    Private Sub TextCMD_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextCMD.TextChanged
        LastCMD = TextCMD.Text
    End Sub

    Private Sub ButtRead_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtRead.Click
        Dim str As String = ""
        Dim before As Long
        Dim timeout As Double = 2000
        Dim eos As Char = vbCr
        Dim timeoutflag As Boolean = False

        Try
            If (IsSendOK = True) Then
                IsSendOK = False

                I = I + 1
                ListBox1.Items.Insert(0, I & ". Read Operation")
                ' Unlike Query, nothing is written and there is no first delay; this reads
                ' whatever AFG already holds.
                str = AFG.ReadExisting()
                before = timeGetTime()

                Do Until ((InStr(str, eos) > 0) Or (timeoutflag = True))
                    If (timeGetTime() - before >= timeout) Then
                        timeoutflag = True
                    Else
                        timeoutflag = False
                    End If

                    AFG.Delay(50)
                    str = str & AFG.ReadExisting()
                Loop

                str = str & AFG.ReadExisting()
                ListBox1.Items.Insert(1, str)

            End If
        Catch ex As Exception
            ListBox1.Items.Insert(0, Err.Description)
        End Try

        IsSendOK = True

        ListBox1.Items.Insert(2, "")
    End Sub

    Private Sub ButtClear_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtClear.Click
        ListBox1.Items.Clear()
    End Sub
End Class
