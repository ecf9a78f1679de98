''' <summary>
''' Drives the centre dialog through its input, custom and WMS modes, then checks the viewer's
''' shared state: the level label, the mosaic, RealURL and pPicPix. Each message-box answer is armed
''' before the click that shows the box, because the modal box returns only once the timer closes
''' it.
''' </summary>
Public Class CentreTests
    Inherits UiTest

    <Fact>
    Public Sub InputMode_LoadsTheRestTilesAroundTheCentre()
        LoadRest(15)
        AssertMosaic(RestTile, 120.28, 31.922, 15)
    End Sub

    <Fact>
    Public Sub InputMode_KeepsAnHttpsAddressAsTyped()
        Dim d As SetLonLat = OpenCentreDialog()
        d.TextUrl.Text = "https://mapserver.jiangyin.gov.cn"
        d.Button1.PerformClick()
        ' Only the start of RealURL is checked: the typed https scheme and host must carry into
        ' the level-15 tile URL.
        Assert.StartsWith("https://mapserver.jiangyin.gov.cn/arcgis/rest/services/jyyx/MapServer/tile/15/", RealURL)
    End Sub

    <Theory>
    <InlineData(0, "http://www.luzhoumap.cn/imap/iMapServer/DefaultRest/services/lz2000dom/tile/{0}/{1}/{2}", 105.438, 28.874)>
    <InlineData(1, "http://www.scgis.net.cn/imap/iMapServer/DefaultRest/services/newtianditudom/tile/{0}/{1}/{2}", 104.064, 30.665)>
    Public Sub CustomMode_LoadsTheIMapTilesOfTheChosenSite(ByVal site As Integer, ByVal urlFormat As String, ByVal lon As Double, ByVal lat As Double)
        Dim d As SetLonLat = OpenCentreDialog()
        d.VipRadioSel.Checked = True
        d.VipNetSelect.SelectedIndex = site
        d.ComboBox1.Text = "14"
        d.Button1.PerformClick()
        AssertMosaic(urlFormat, lon, lat, 14)
        ' This is 360 / 2^22 degrees a pixel: at level 14, 2^14 tiles of 256 pixels span 360
        ' degrees.
        Assert.Equal(0.0000858306884765625, pPicPix)
    End Sub

    ' 设置中心点坐标 on the WMS格式 tab with 无锡市 at level 14.
    Private Function LoadWuxi() As SetLonLat
        Dim d As SetLonLat = OpenCentreDialog()
        d.Tabcontrol1.SelectedTab = d.Geoserver
        d.ComboBox2.SelectedIndex = 0
        d.ComboBox1.Text = "14"
        d.Button1.PerformClick()
        Return d
    End Function

    <Fact>
    Public Sub WmsTab_LoadsTheWmtsTilesOfWuxi()
        LoadWuxi()
        AssertMosaic("http://203.0.113.10/wmtsservice/wuxi_raster?FORMAT=image%2Fpng&service=WMTS&VERSION=1%2E0%2E0&STYLE=jsvector" & _
                     "&TILECOL={2}&TILEMATRIXSET=sss&REQUEST=GetTile&LAYER=0&TILEROW={1}&TILEMATRIX={0}", 120.28, 31.4929, 14)
        Assert.Equal(0.00008583068847656253, pPicPix)
        ' ZoomLevelInt is set directly, so two wheel ticks are expected to reach level 20 without
        ' stepping through every level.
        ZoomLevelInt = 19
        Mouse("OnMouseWheel", 400, 200, -120)
        Mouse("OnMouseWheel", 400, 200, -120)
        WaitUntil(Function() Main.labLevel.Text = "显示级别：20")
    End Sub

    <Fact>
    Public Sub NewDialogAfterTheWmsTab_LoadsTheRestTilesInInputMode()
        ' The dialog is closed while still on the WMS tab; the fresh dialog from LoadRest must
        ' start again in input mode with the REST service.
        LoadWuxi().Close()
        Application.DoEvents()
        LoadRest(15)
        AssertMosaic(RestTile, 120.28, 31.922, 15)
    End Sub

    <Fact>
    Public Sub EmptyAddressIsRefused_EmptyCentreShowsTheError_AndToBeAddedDoesNothing()
        Dim d As SetLonLat = OpenCentreDialog()
        Dim address As String = d.TextUrl.Text
        d.TextUrl.Text = ""
        Dim said As Func(Of String) = AnswerMessage("天地图 2.0 Viewer")
        d.Button1.PerformClick()
        Assert.StartsWith("下载网址不能为空", said())
        Assert.Null(Main.WebPic.Image)
        d.TextUrl.Text = address
        d.TxtLon.Text = ""
        said = AnswerMessage("")
        d.Button1.PerformClick()
        Assert.Contains("InvalidCastException", said())
        Assert.Null(Main.WebPic.Image)
        d.Tabcontrol1.SelectedTab = d.Geoserver
        ' With the second WMS entry chosen, the click is expected to draw nothing and to leave the
        ' level label empty.
        d.ComboBox2.SelectedIndex = 1
        d.Button1.PerformClick()
        Assert.Null(Main.WebPic.Image)
        Assert.Equal("", Main.labLevel.Text)
    End Sub
End Class
