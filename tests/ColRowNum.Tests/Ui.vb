Imports System.Net
Imports System.Reflection

' Drives the program in-process as the framework would: raises control events, answers message
' boxes and file dialogs from a timer, and pumps the message loop while it waits.
Public MustInherit Class UiTest
    Protected Const RestTile As String = "http://mapserver.jiangyin.gov.cn/arcgis/rest/services/jyyx/MapServer/tile/{0}/{1}/{2}"

    Protected Sub New()
        ' Every request goes through the tile server stand-in, never to the addresses in the code.
        Dim proxy As String = Environment.GetEnvironmentVariable("http_proxy")
        If proxy Is Nothing OrElse Not proxy.StartsWith("http://127.0.0.1:") Then
            Throw New InvalidOperationException("http_proxy must point at the tile server stand-in")
        End If
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            f.Dispose()
        Next
        ' The display's own pointer stays off the map, so that only the test moves the mouse there.
        Cursor.Position = New Point(0, 0)
        GetPixCountry = False
        m_Leftx = 0 : m_Lefty = 0
        downmaxX = 0
        Main.Show()
        Application.DoEvents()
    End Sub

    Protected ReadOnly Property Main As Form1
        Get
            Return ColRowNum.My.MyProject.Forms.Form1
        End Get
    End Property

    Protected Shared Function Field(ByVal owner As Object, ByVal name As String, Optional ByVal type As Type = Nothing) As Object
        Return If(type, owner.GetType()).GetField(name, BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(owner)
    End Function

    Protected Shared Sub Raise(ByVal target As Control, ByVal method As String, ByVal args As EventArgs)
        GetType(Control).GetMethod(method, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(target, {args})
    End Sub

    Protected Sub Mouse(ByVal method As String, ByVal x As Integer, ByVal y As Integer, Optional ByVal delta As Integer = 0)
        Raise(Main.WebPic, method, New MouseEventArgs(MouseButtons.Left, 1, x, y, delta))
    End Sub

    Protected Sub Drag(ByVal x1 As Integer, ByVal y1 As Integer, ByVal x2 As Integer, ByVal y2 As Integer)
        Mouse("OnMouseDown", x1, y1)
        Mouse("OnMouseUp", x2, y2)
    End Sub

    Protected Shared Sub WaitUntil(ByVal done As Func(Of Boolean))
        Dim limit As Date = Date.Now.AddSeconds(30)
        Do Until done()
            If Date.Now > limit Then Throw New TimeoutException()
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop
    End Sub

    ' Runs act, from a timer, on the next visible form with this caption, so a modal call returns.
    Protected Shared Sub WhenShown(ByVal caption As String, ByVal act As Action(Of Form))
        Dim t As New Timer With {.Interval = 50}
        AddHandler t.Tick, Sub()
                               Dim f As Form = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(o) o.Text = caption AndAlso o.Visible)
                               If f Is Nothing Then Return
                               t.Stop()
                               act(f)
                           End Sub
        t.Start()
    End Sub

    ' Closes the next message box with this caption and hands back its text.
    Protected Shared Function AnswerMessage(ByVal caption As String) As Func(Of String)
        Dim text As String = Nothing
        WhenShown(caption, Sub(f)
                               text = Field(f, "msgbox_text")
                               f.Close()
                           End Sub)
        Return Function() text
    End Function

    ' Types a path into the file dialog when it shows and presses its open/save button.
    Protected Shared Sub AnswerFileDialog(ByVal dialog As FileDialog, ByVal title As String, ByVal path As String)
        WhenShown(title, Sub(f)
                             CType(Field(dialog, "fileNameComboBox", GetType(FileDialog)), ComboBox).Text = path
                             CType(Field(dialog, "openSaveButton", GetType(FileDialog)), Button).PerformClick()
                         End Sub)
    End Sub

    Protected Function OpenCentreDialog() As SetLonLat
        Main.SetlonLatNum.PerformClick()
        Return Application.OpenForms.OfType(Of SetLonLat)().Last()
    End Function

    ' 设置中心点坐标 in input mode with the dialog's own address, service and centre.
    Protected Sub LoadRest(ByVal level As Integer)
        Dim d As SetLonLat = OpenCentreDialog()
        d.ComboBox1.Text = level.ToString()
        d.Button1.PerformClick()
        d.Close()
        Application.DoEvents()
    End Sub

    ' Longitude and latitude under a point of the shown view.
    Protected Sub MapPoint(ByVal x As Integer, ByVal y As Integer, ByRef lon As Double, ByRef lat As Double)
        Mouse("OnMouseMove", x, y)
        lon = L_x : lat = L_y
    End Sub

    Protected Shared Function TileDegrees() As Double
        Return 256 * pPicPix
    End Function

    ' The view holds a whole mosaic and its first tile is the one the server gives for the URL.
    Protected Sub AssertMosaic(ByVal urlFormat As String, ByVal lon As Double, ByVal lat As Double, ByVal level As Integer)
        Assert.Equal("显示级别：" & level, Main.labLevel.Text)
        Dim view As Bitmap = Main.WebPic.Image
        Assert.Equal(256 * (pColXmaxNum - pColXminNum + 3), view.Width)
        AssertSameTile(String.Format(urlFormat, level, pRowYmaxNum, pColXminNum), view, 0, 0)
        Dim centreLon, centreLat As Double
        MapPoint(Main.WebPic.Width \ 2, Main.WebPic.Height \ 2, centreLon, centreLat)
        Assert.InRange(centreLon, lon - TileDegrees(), lon + TileDegrees())
        Assert.InRange(centreLat, lat - TileDegrees(), lat + TileDegrees())
    End Sub

    Protected Shared Sub AssertSameTile(ByVal url As String, ByVal image As Bitmap, ByVal left As Integer, ByVal top As Integer)
        Using client As New WebClient With {.Proxy = New WebProxy(Environment.GetEnvironmentVariable("http_proxy"))}
            Using tile As New Bitmap(New IO.MemoryStream(client.DownloadData(url)))
                For x As Integer = 5 To 255 Step 25
                    For y As Integer = 5 To 255 Step 25
                        Assert.Equal(tile.GetPixel(x, y).ToArgb(), image.GetPixel(left + x, top + y).ToArgb())
                    Next
                Next
            End Using
        End Using
    End Sub
End Class
