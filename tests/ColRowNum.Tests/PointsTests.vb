Imports System.IO

Public Class PointsTests
    Inherits UiTest

    Private Function ScreenColor(ByVal x As Integer, ByVal y As Integer) As Color
        ' This reads the pixel actually on screen, not WebPic.Image, so whatever is painted onto
        ' the control is seen; the window has to be visible and uncovered.
        Using shot As New Bitmap(1, 1), g As Graphics = Graphics.FromImage(shot)
            g.CopyFromScreen(Main.WebPic.PointToScreen(New Point(x, y)), Point.Empty, New Size(1, 1))
            Return shot.GetPixel(0, 0)
        End Using
    End Function

    ' The point's 10x10 dot has its top-left corner at the point's place in the view.
    Private Function DotShown(ByVal lon As Double, ByVal lat As Double) As Boolean
        Dim x, y As Integer
        ' getPixXY maps lon/lat to view pixels from the current first column, top row and pixel
        ' size, so the check follows each reload.
        getPixXY(pColXminNum, pRowYmaxNum, pPicPix, Main.WebPic, lon, lat, x, y)
        Return ScreenColor(x + 5, y + 5).ToArgb() = Color.Red.ToArgb()
    End Function

    Private Sub Zoom(ByVal level As Integer)
        Mouse("OnMouseWheel", 400, 200, -120)
        WaitUntil(Function() Main.labLevel.Text = "显示级别：" & level)
    End Sub

    <Fact>
    Public Sub ReadPoints_DrawsThemAndRedrawsAfterAZoom_UntilCleared()
        LoadRest(15)
        Dim lon, lat As Double
        MapPoint(300, 200, lon, lat)
        Dim file As String = Path.GetTempFileName()
        ' Each line holds a name, a number, a longitude and a latitude; the second point lies
        ' 0.001 degree east, about 23 pixels at level 15's 360/2^23 degrees a pixel.
        IO.File.WriteAllLines(file, {"A,1," & lon & "," & lat, "B,2," & (lon + 0.001) & "," & lat})
        AnswerFileDialog(Main.OpenFileDialog1, "打开坐标文件，坐标系同卫星影像", file)
        Main.ReadXYFile.PerformClick()
        Assert.Equal(2, Main.Iline)
        Assert.True(DotShown(lon, lat))
        Assert.True(DotShown(lon + 0.001, lat))
        Zoom(16)
        Assert.True(DotShown(lon, lat))
        Main.ClosePntFile.PerformClick()
        ' After the points are cleared, the reload for this zoom must no longer draw them.
        Zoom(17)
        Assert.False(DotShown(lon, lat))
    End Sub

    <Fact>
    Public Sub ReadPoints_WithABlankLine_ShowsTheError_AndZoomsWithoutThem()
        LoadRest(15)
        Dim file As String = Path.GetTempFileName()
        IO.File.WriteAllLines(file, {"A,1,120.28,31.922", ""})
        AnswerFileDialog(Main.OpenFileDialog1, "打开坐标文件，坐标系同卫星影像", file)
        Dim said As Func(Of String) = AnswerMessage("")
        Main.ReadXYFile.PerformClick()
        Assert.Contains("IndexOutOfRangeException", said())
        Zoom(16)
        ' The blank line fails the read, and point drawing is expected to stay off after the next
        ' reload.
        Assert.False(Main.DrawPnt)
    End Sub
End Class
