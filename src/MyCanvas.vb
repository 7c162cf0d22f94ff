''' <summary>
''' An off-screen bitmap drawn in its own coordinates: CustomLeft and CustomTop are the values at
''' the top-left pixel, and CustomWidth and CustomHeight the spans across the bitmap (a negative
''' height makes y grow upwards).
''' </summary>
Public Class MyCanvas
    Public Mybmp As Bitmap
    Public MyGraphic As Graphics
    Public CustomLeft As Double = 0
    Public CustomTop As Double = 0
    Public CustomWidth As Double = 1
    Public CustomHeight As Double = 1

    Public Sub New(ByVal width As Integer, ByVal height As Integer, ByVal backColor As Color)
        Mybmp = New Bitmap(width, height)
        MyGraphic = Graphics.FromImage(Mybmp)
        MyGraphic.Clear(backColor)
    End Sub

    Public Function CXtoPix(ByVal x As Double) As Integer
        Return CInt((x - CustomLeft) / CustomWidth * Mybmp.Width)
    End Function

    Public Function CYtoPix(ByVal y As Double) As Integer
        Return CInt((y - CustomTop) / CustomHeight * Mybmp.Height)
    End Function
End Class
