Imports System.IO

' The area of columns 54663..54666 and rows 10571..10574 at level 15.
Public Class DownloadTests
    Inherits UiTest

    ''' <summary>
    ''' A new folder name for each test instance under the temp path, created only when
    ''' ChooseSavePath runs.
    ''' </summary>
    Private ReadOnly folder As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString())

    Private Function OpenDownload(ByVal lonMin As String, ByVal lonMax As String, ByVal latMin As String, ByVal latMax As String) As DownLoadFrm
        Main.DownloadData.PerformClick()
        Dim d As DownLoadFrm = Application.OpenForms.OfType(Of DownLoadFrm)().Single()
        d.TxtLonMin.Text = lonMin : d.TxtLonMax.Text = lonMax
        d.TxtLatMin.Text = latMin : d.TxtLatMax.Text = latMax
        d.ComboBox1.Text = "15"
        Return d
    End Function

    Private Function ChooseSavePath(ByVal d As DownLoadFrm, ByVal name As String) As String
        Directory.CreateDirectory(folder)
        Dim file As String = Path.Combine(folder, name)
        ' This is armed before Button3 is clicked because the save dialog is modal: the click
        ' returns only after the timer has typed the path and pressed save.
        AnswerFileDialog(d.SaveFileDialog1, "选择保存位置...", file)
        d.Button3.PerformClick()
        Assert.Equal(file, d.txtSavepath.Text)
        Return file
    End Function

    ' The west edge lies in the first or in the second half of column 54663; either way that column is the first.
    <Theory>
    <InlineData("area.tif", "area.tfw", "120.2742")>
    <InlineData("area.jpg", "area.jgw", "120.2770")>
    <InlineData("AREA.TIFF", "AREA.tfw", "120.2742")>
    Public Sub Download_SavesTheStitchedAreaWithItsWorldFile(ByVal name As String, ByVal worldName As String, ByVal west As String)
        LoadRest(15)
        Dim d As DownLoadFrm = OpenDownload(west, "120.2907", "31.9139", "31.9304")
        Dim file As String = ChooseSavePath(d, name)
        Dim said As Func(Of String) = AnswerMessage("提示")
        d.Button1.PerformClick()
        Assert.Equal("下载完成", said())
        Using saved As New Bitmap(file)
            ' Columns 54663..54666 by rows 10571..10574 make four tiles each way, and at 256
            ' pixels a tile that gives 1024 x 1024.
            Assert.Equal(New Size(1024, 1024), saved.Size)
        End Using
        AssertSameTile(String.Format(RestTile, 15, 10571, 54663), Main.WebPic.Image, 0, 0)
        ' A world file's six lines hold the pixel width, two rotation terms, the negative pixel
        ' height, then the west and north edges of the top-left pixel.
        Dim world As Double() = IO.File.ReadAllLines(Path.Combine(folder, worldName)).Select(Function(l) CDbl(l)).ToArray()
        ' A level-15 tile spans 360/65536 = 0.0054931640625 degrees, so column 54663 starts near
        ' 120.27283 and row 10571 near 31.93176; both west inputs fall inside that column.
        Dim tile As Double = 360.0 / 65536
        Assert.Equal({tile / 256, 0, 0, -tile / 256, 54663 * tile - 180, 90 - 10571 * tile}, world, New Tolerance())
    End Sub

    <Fact>
    Public Sub FileSize_EstimatesThreeBytesAPixel()
        OpenCentreDialog()
        Dim d As DownLoadFrm = OpenDownload("120.2742", "120.2907", "31.9139", "31.9304")
        d.Button4.PerformClick()
        ' 1024 x 1024 pixels at three bytes each is 3,145,728 bytes, shown as 3.00M.
        Assert.Equal("文件大小预计：3.00M", d.Label6.Text)
    End Sub

    <Fact>
    Public Sub Download_WithoutAMapIsRefused_AndAnEmptyBoxShowsTheError()
        Dim d As DownLoadFrm = OpenDownload("120.2742", "120.2907", "31.9139", "31.9304")
        Dim said As Func(Of String) = AnswerMessage("提示")
        d.Button1.PerformClick()
        Assert.Equal("地图读取没有初始化！", said())
        LoadRest(15)
        d.TxtLonMin.Text = ""
        ' With the west box empty, both the download and the size estimate are expected to show an
        ' InvalidCastException in an uncaptioned message box.
        For Each button As Button In {d.Button1, d.Button4}
            said = AnswerMessage("")
            button.PerformClick()
            Assert.Contains("InvalidCastException", said())
        Next
    End Sub

    <Fact>
    Public Sub UnregisteredCopy_RefusesMoreThanTenTilesAcross()
        LoadRest(15)
        ' 120.2742 to 120.3291 covers columns 54663 to 54673, eleven tiles across, so the download
        ' is refused and no file is written.
        Dim d As DownLoadFrm = OpenDownload("120.2742", "120.3291", "31.9139", "31.9139")
        Dim file As String = ChooseSavePath(d, "wide.tif")
        Dim said As Func(Of String) = AnswerMessage("提示")
        d.Button1.PerformClick()
        Assert.Equal("未注册版本，下载范围过大", said())
        Assert.False(IO.File.Exists(file))
    End Sub

    <Fact>
    Public Sub LevelList_FollowsTheMode_AndCancelCloses()
        Dim c As SetLonLat = OpenCentreDialog()
        c.VipRadioSel.Checked = True
        c.VipNetSelect.SelectedIndex = 0
        Main.DownloadData.PerformClick()
        Dim d As DownLoadFrm = Application.OpenForms.OfType(Of DownLoadFrm)().Single()
        ' Custom mode offers levels 3 to 18; after the centre dialog switches to the WMS tab, a
        ' new download dialog offers 8 to 20.
        Assert.Equal(Enumerable.Range(3, 16).Select(Function(i) i.ToString()), d.ComboBox1.Items.Cast(Of String))
        d.Button2.PerformClick()
        Assert.Empty(Application.OpenForms.OfType(Of DownLoadFrm)())
        c.Tabcontrol1.SelectedTab = c.Geoserver
        Main.DownloadData.PerformClick()
        d = Application.OpenForms.OfType(Of DownLoadFrm)().Single()
        Assert.Equal(Enumerable.Range(8, 13).Select(Function(i) i.ToString()), d.ComboBox1.Items.Cast(Of String))
    End Sub

    Private Class Tolerance
        Implements IEqualityComparer(Of Double)
        Public Overloads Function Equals(ByVal x As Double, ByVal y As Double) As Boolean Implements IEqualityComparer(Of Double).Equals
            ' A 1e-9 tolerance absorbs rounding in world-file values parsed back from text.
            Return Math.Abs(x - y) < 0.000000001
        End Function
        ''' <summary>
        ''' Every value hashes to 0, so values the tolerance calls equal never hash differently.
        ''' </summary>
        Public Overloads Function GetHashCode(ByVal obj As Double) As Integer Implements IEqualityComparer(Of Double).GetHashCode
            Return 0
        End Function
    End Class
End Class
