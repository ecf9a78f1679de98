''' <summary>
''' Drives the main window through start-up, the context menu, mouse modes, wheel zoom, pan,
''' rectangle selection, resize and the About box. It raises control events directly and checks the
''' labels, modes, shared bounds and mosaic that result. Waits poll with the message loop pumping,
''' since zoom and pan finish after the event that starts them.
''' </summary>
Public Class ViewerTests
    Inherits UiTest

    <Fact>
    Public Sub Start_OpensTheMainWindowWithItsHint()
        Main.Dispose()
        Dim title As String = Nothing, hint As String = Nothing
        ' Main is disposed so that Application.Run builds a new main form; the timer reads and
        ' closes that form once it is visible, which ends Run.
        WhenShown("天地图 2.0- Viewer", Sub(f)
                                           title = f.Text
                                           hint = CType(f, Form1).ToolStripStatusLabel1.Text
                                           f.Close()
                                       End Sub)
        ColRowNum.My.MyProject.Application.Run(New String() {})
        Assert.Equal("天地图 2.0- Viewer", title)
        Assert.Equal("显示区鼠标右键,选择""设置中心点坐标""开始", hint)
    End Sub

    <Fact>
    Public Sub RightClick_OpensTheMenuAndLeavesPanAndRectangleModes()
        Main.MnuPan.PerformClick()
        Main.DrawRect.PerformClick()
        Dim at As IntPtr = New IntPtr(100 << 16 Or 200)
        ' 0x204 and 0x205 are WM_RBUTTONDOWN and WM_RBUTTONUP with MK_RBUTTON; lParam holds y =
        ' 100 in the high word and x = 200 in the low one, and WndProc handles them as if the
        ' system had sent them.
        For Each msg As Integer In {&H204, &H205}
            Dim m As Message = Message.Create(Main.WebPic.Handle, msg, New IntPtr(2), at)
            GetType(Control).GetMethod("WndProc", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(Main.WebPic, {m})
        Next
        Application.DoEvents()
        Assert.True(Main.ContextMenuStrip1.Visible)
        Assert.Equal({"设置中心点坐标", "默认", "移动", "画矩形", "下载", "读取坐标文件", "关于"}, Main.ContextMenuStrip1.Items.Cast(Of ToolStripItem).Select(Function(i) i.Text))
        Assert.Equal({"读取", "清除点"}, Main.OpenPnt.DropDownItems.Cast(Of ToolStripItem).Select(Function(i) i.Text))
        Assert.False(Main.PanIs)
        Assert.False(Main.RectangleIs)
        Main.ContextMenuStrip1.Close()
    End Sub

    <Fact>
    Public Sub Default_LeavesPanAndRectangleModes()
        LoadRest(15)
        Main.MnuPan.PerformClick()
        Main.DrawRect.PerformClick()
        Main.MnuDefault.PerformClick()
        ' After Default, a drag must neither start the pan timer nor draw a rectangle, so the
        ' south bound read here stays unchanged.
        Dim before As Double = downMinY
        Drag(100, 100, 300, 200)
        Assert.False(Main.Timer2.Enabled)
        Assert.False(Main.RectangleIs)
        Assert.Equal(before, downMinY)
    End Sub

    <Fact>
    Public Sub MouseMove_ShowsLongitudeAndLatitude()
        LoadRest(15)
        Mouse("OnMouseMove", Main.WebPic.Width \ 2, Main.WebPic.Height \ 2)
        Dim shown As String() = Main.labXY.Text.Replace("经纬度坐标:", "").Split(","c)
        Assert.StartsWith("经纬度坐标:", Main.labXY.Text)
        Assert.InRange(CDbl(shown(0)), 120.28 - TileDegrees(), 120.28 + TileDegrees())
        Assert.InRange(CDbl(shown(1)), 31.922 - TileDegrees(), 31.922 + TileDegrees())
    End Sub

    <Fact>
    Public Sub Wheel_ZoomsOncePerBurstAroundTheCursorWithinLevels1To19()
        LoadRest(15)
        Dim lon, lat As Double
        MapPoint(600, 150, lon, lat)
        Dim shown As New List(Of String)
        AddHandler Main.labLevel.TextChanged, Sub() shown.Add(Main.labLevel.Text)
        ' Three ticks in quick succession are expected to change the label once, straight from 15
        ' to 18, with one reload around the point under the cursor.
        For i As Integer = 1 To 3
            Mouse("OnMouseWheel", 600, 150, -120)
        Next
        WaitUntil(Function() Main.labLevel.Text = "显示级别：18")
        Assert.Equal({"显示级别：18"}, shown)
        AssertMosaic(RestTile, lon, lat, 18)
        For i As Integer = 1 To 3
            Mouse("OnMouseWheel", 600, 150, -120)
        Next
        WaitUntil(Function() Main.labLevel.Text = "显示级别：19")
        ' ZoomLevelInt is set directly to reach the bottom: three ticks out from 2 are expected to
        ' end at 1, as three more in from 18 end at 19.
        ZoomLevelInt = 2
        For i As Integer = 1 To 3
            Mouse("OnMouseWheel", 600, 150, 120)
        Next
        WaitUntil(Function() Main.labLevel.Text = "显示级别：1")
    End Sub

    <Fact>
    Public Sub Pan_ReloadsWithTheDraggedPointUnderTheCursor()
        LoadRest(15)
        Mouse("OnMouseMove", 200, 100)
        Mouse("OnMouseWheel", 200, 100, -120)
        WaitUntil(Function() Main.labLevel.Text = "显示级别：16")
        Main.MnuPan.PerformClick()
        Dim lon, lat As Double
        MapPoint(300, 200, lon, lat)
        Dim before As Image = Main.WebPic.Image
        Drag(300, 200, 460, 290)
        WaitUntil(Function() Not Main.Timer2.Enabled AndAlso Main.WebPic.Image IsNot before)
        Dim lon2, lat2 As Double
        MapPoint(460, 290, lon2, lat2)
        ' The dragged point must end under the drop point within half a tile plus one pixel each
        ' way, which is 129 pixels of pPicPix degrees.
        Assert.InRange(lon2, lon - TileDegrees() / 2 - pPicPix, lon + TileDegrees() / 2 + pPicPix)
        Assert.InRange(lat2, lat - TileDegrees() / 2 - pPicPix, lat + TileDegrees() / 2 + pPicPix)
    End Sub

    <Fact>
    Public Sub Rectangle_ThenDoubleClickInsideOpensTheDownloadDialogWithItsBounds()
        LoadRest(15)
        Main.DrawRect.PerformClick()
        Drag(200, 150, 500, 350)
        Assert.False(Main.RectangleIs)
        Assert.True(downMinX < downmaxX AndAlso downMinY < downmaxY)
        ' A double-click outside the drawn box opens no download dialog; one inside it does.
        Mouse("OnMouseDown", 600, 400)
        Raise(Main.WebPic, "OnDoubleClick", EventArgs.Empty)
        Assert.Empty(Application.OpenForms.OfType(Of DownLoadFrm)())
        Mouse("OnMouseDown", 300, 250)
        Raise(Main.WebPic, "OnDoubleClick", EventArgs.Empty)
        Dim dialog As DownLoadFrm = Application.OpenForms.OfType(Of DownLoadFrm)().Single()
        ' The bounds appear cut to 9 characters of longitude and 8 of latitude, for example
        ' 120.27283 and 31.93176.
        Assert.Equal(Left(downMinX.ToString, 9), dialog.TxtLonMin.Text)
        Assert.Equal(Left(downmaxX.ToString, 9), dialog.TxtLonMax.Text)
        Assert.Equal(Left(downMinY.ToString, 8), dialog.TxtLatMin.Text)
        Assert.Equal(Left(downmaxY.ToString, 8), dialog.TxtLatMax.Text)
        Dim west, north As Double
        MapPoint(200, 150, west, north)
        ' The drag began at the box's top-left corner, whose longitude is the west bound and whose
        ' latitude is the north bound.
        Assert.Equal(west, downMinX)
        Assert.Equal(north, downmaxY)
    End Sub

    <Fact>
    Public Sub Resize_ReloadsTheView()
        LoadRest(15)
        Dim before As Image = Main.WebPic.Image
        ' Widening the window by 600 pixels must produce a new, wider mosaic that still starts on
        ' the right tile around the same centre.
        Main.Width += 600
        Application.DoEvents()
        Assert.NotSame(before, Main.WebPic.Image)
        Assert.True(Main.WebPic.Image.Width > before.Width)
        AssertMosaic(RestTile, 120.28, 31.922, 15)
    End Sub

    <Fact>
    Public Sub About_ShowsTheCopyright()
        Dim said As Func(Of String) = AnswerMessage("天地图2.0 Viewer")
        Main.About.PerformClick()
        Assert.Equal("版权@示例用户", said())
    End Sub
End Class
