''' <summary>
''' The arbitrary waveform editor: the points typed in TextPoints, one integer a line, are drawn in
''' PicWave and sent to the instrument's arbitrary memory from address 0.
''' </summary>
Public Class mdiMain

    Private Function Points() As List(Of Integer)
        Dim pts As New List(Of Integer)
        For Each line As String In TextPoints.Lines
            If IsNumeric(line) Then pts.Add(CInt(line))
        Next
        Return pts
    End Function

    Private Sub TextPoints_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextPoints.TextChanged
        PicWave.Invalidate()
    End Sub

    ''' <summary>
    ''' Draws the points as steps, one a unit wide, between the lowest and the highest point.
    ''' </summary>
    Private Sub PicWave_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PicWave.Paint
        Dim pts As List(Of Integer) = Points()
        Dim MP As New MyCanvas(PicWave.Width, PicWave.Height, PicWave.BackColor)
        If pts.Count > 0 Then
            Dim Hi As Integer = pts(0), Lo As Integer = pts(0)
            For Each p As Integer In pts
                If p > Hi Then Hi = p
                If p < Lo Then Lo = p
            Next
            MP.CustomLeft = 0
            MP.CustomWidth = pts.Count
            MP.CustomTop = Hi + 1
            MP.CustomHeight = Lo - Hi - 2
            Dim mLines(pts.Count * 2 - 1) As Point
            For i As Integer = 0 To pts.Count - 1
                mLines(i * 2) = New Point(MP.CXtoPix(i), MP.CYtoPix(pts(i)))
                mLines(i * 2 + 1) = New Point(MP.CXtoPix(i + 1), MP.CYtoPix(pts(i)))
            Next
            MP.MyGraphic.DrawLines(Pens.Yellow, mLines)
        End If
        e.Graphics.DrawImage(MP.Mybmp, 0, 0)
    End Sub

    Private Sub buttSend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttSend.Click
        Dim pts As List(Of Integer) = Points()
        If pts.Count = 0 Then
            Label1.Text = "No points to send: enter one integer a line."
            Exit Sub
        End If
        AFG.SendCMD("DATA:DAC VOLATILE,0," & String.Join(",", pts))
        Label1.Text = pts.Count & " points sent."
    End Sub
End Class
