' Downloads map tiles and stitches them into one bitmap, either around a chosen centre for display
' in Form1.WebPic or over a bounding box that is then saved to a file. Button1_Click and
' DownloadWebImg depend on shared state that the form's handlers set: GetPixCountry picks the tab
' mode, TxtRadioSelIs and VipRadioSelIs pick the URL style, and ServiceTxtPart, ServiceType,
' SelectUrlName and GeoSerName supply the URL parts. getWindowXY or getDownXY first fills the tile
' bounds. For each tile, one of three builders then writes RealURL, and getErr404 and ErrorInfo
' probe it and report through Err404Int, ErrinfMsg and Flag. Only after that is the tile
' downloaded and drawn, or a placeholder image drawn in its place.
Imports System.IO
Imports System.Net

Public Class SetLonLat
    ''' <summary>
    ''' Counts the tiles handled in the current grid for the title-bar progress; both tile loops
    ''' reset it to zero before they start.
    ''' </summary>
    Dim Oknum As Integer = 0
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Clears the previous map and the error state of an earlier run, so the next run does not
        ' start with a stale Flag.
        Form1.WebPic.Image = Nothing
        Err404Int = 0
        Flag = False
        ' On the ArcGIS tab (GetPixCountry False) both the URL and the service type are required,
        ' and their parts are copied into the shared fields that the URL builders read. On the
        ' Geoserver tab the placeholder entry has no case in GetGeoserverURL, so nothing is
        ' fetched.
        If Not GetPixCountry Then
            If TextUrl.Text = "" Or ComboBoxServiceType.Text = "" Then
                MessageBox.Show("下载网址不能为空" & vbLf & vbCr & "选择输入模式或定制模式", "天地图 2.0 Viewer", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            ServiceTxtPart = Trim(ComboBox3.Text)
            ServiceType = Trim(ComboBoxServiceType.Text)
        ElseIf GetPixCountry Then
            If ComboBox2.Text = "待添加" Then
                Exit Sub
            End If

        End If

        ' A centre or level that is not a number, such as an empty box, throws here and is shown
        ' by the Catch.
        Try
            CenterLon = TxtLon.Text
            CenterLat = TxtLat.Text
            ChooseLevel = ComboBox1.Text
            ZoomLevelInt = CInt(ChooseLevel)
            NumLon = TxtLon.Text
            NumLat = TxtLat.Text
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
            Exit Sub
        End Try
        ' Picks the base address: the typed URL in text mode, or a fixed site for the two known
        ' names in the other mode; any other name leaves strURL as it was. In Geoserver mode the
        ' base goes unused, because GetGeoserverURL builds the whole address.
        If TxtRadioSelIs = True Then
            strURL = Trim(TextUrl.Text)
        ElseIf VipRadioSelIs = True Then
            Dim StrSelectUrl As String
            StrSelectUrl = VipNetSelect.Text
            If StrSelectUrl = "泸州市" Then
                strURL = "http://www.luzhoumap.cn"
            ElseIf StrSelectUrl = "四川省" Then
                strURL = "http://www.scgis.net.cn"
            End If
        End If
        getWebImg(Form1.WebPic, NumLon, NumLat, strURL, ZoomLevelInt)
        Form1.labLevel.Text = "显示级别：" + ZoomLevelInt.ToString
    End Sub
    ''' <summary>
    ''' Fills a grid around the centre. getWindowXY fills the shared bounds pColXminNum..pColXmaxNum
    ''' and pRowYmaxNum..pRowYminNum, and one extra tile is fetched on every side of them. Tiles use
    ''' ZoomLevelInt and are drawn into Form1.WebPic, whatever Pb and LevelId are.
    ''' </summary>
    Public Sub getWebImg(ByVal Pb As PictureBox, ByVal lon As Double, ByVal Lat As Double, ByVal URL As String, ByVal LevelId As Integer)
        ' A failing statement, such as a download that throws, is skipped and execution resumes at
        ' the next one, so one bad tile does not stop the grid.
        On Error Resume Next
        Dim Client As New WebClient
        Dim AppPath As String
        Dim Bmp As Bitmap
        Dim g As Graphics
        Dim HNum As Integer
        Dim pColX, pRowY, xt, yt As Long
        Dim m As IO.MemoryStream
        pColX = 0 : pRowY = 0 : xt = 0 : yt = 0
        Pb.Image = Nothing
        AppPath = My.Application.Info.DirectoryPath
        getWindowXY(Form1.WebPic, lon, Lat, ZoomLevelInt)
        ' Example: columns 10 to 12, pRowYmaxNum 40 and pRowYminNum 41 give WNum = 12 - 10 + 3 = 5
        ' and HNum = 1 + 3 = 4. That makes a 1280 by 1024 bitmap, matching the loops over columns
        ' 9 to 13 and rows 39 to 42.
        Dim WNum As Integer = pColXmaxNum - pColXminNum + 3
        HNum = Math.Abs(pRowYmaxNum - pRowYminNum) + 3
        Bmp = New Bitmap(256 * WNum, 256 * HNum)
        g = System.Drawing.Graphics.FromImage(Bmp)
        If Not GetPixCountry Then
            ' A scheme is added only to typed bases, because the Geoserver builder supplies a full
            ' address.
            If Not URL.ToLower.StartsWith("http://") And Not URL.ToLower.StartsWith("https://") Then
                URL = "http://" & URL
            End If
        End If
        Oknum = 0
        xt = 0
        For pColX = pColXminNum - 1 To pColXmaxNum + 1
            yt = 0
            ' Rows count upward from pRowYmaxNum, so the inner loop only runs when that bound is
            ' the smaller row number.
            For pRowY = pRowYmaxNum - 1 To pRowYminNum + 1
                If Not GetPixCountry Then
                    If TxtRadioSelIs Then
                        getArcServerURL(URL, pColX, pRowY, ZoomLevelInt)
                    ElseIf VipRadioSelIs = True Then
                        VipWebUrl(URL, pColX, pRowY, ZoomLevelInt, VipNetSelect.Text)
                    End If
                ElseIf GetPixCountry Then
                    GetGeoserverURL(pColX, pRowY, GeoSerName, ZoomLevelInt)
                End If
                Err404Int = 0
                getErr404(RealURL)
                ErrorInfo(ErrinfMsg)
                ' A second request reads the body as UTF-8 text to look for the missing-path
                ' phrase, and a third request fetches the image itself.
                Dim aData() As Byte = Client.DownloadData(RealURL) '地址有404图片没提示
                Dim sHtml As String = System.Text.Encoding.UTF8.GetString(aData)
                Dim ValueNum As Integer = InStr(sHtml, "未能找到路径")
                ' Not-found probes and missing-path bodies both get ept.jpg from the application
                ' folder. Otherwise the tile is drawn one tile up and left of its loop slot, so xt
                ' = 2, yt = 0 lands at (256, -256). Assigning Bmp after each tile lets the picture
                ' fill in as tiles arrive.
                If Err404Int = 0 Then
                    If ValueNum = 0 Then
                        m = New IO.MemoryStream(Client.DownloadData(RealURL))
                        g.DrawImage(System.Drawing.Image.FromStream(m), (xt - 1) * 256, (yt - 1) * 256)
                        Form1.WebPic.Image = Bmp
                    ElseIf ValueNum > 0 Then
                        g.DrawImage(System.Drawing.Image.FromFile(AppPath & "/ept.jpg"), (xt - 1) * 256, (yt - 1) * 256)
                        Form1.WebPic.Image = Bmp
                    End If
                ElseIf Err404Int > 0 Then

                    g.DrawImage(System.Drawing.Image.FromFile(AppPath & "/ept.jpg"), (xt - 1) * 256, (yt - 1) * 256)

                    Form1.WebPic.Image = Bmp
                End If

                Oknum = Oknum + 1
                yt = yt + 1
                ' DoEvents repaints the form between tiles. The title shows Oknum / (WNum × HNum),
                ' so 10 of 20 tiles gives 50.00%.
                Application.DoEvents()
                Form1.Text = "天地图2.0-Viewer  " & Format(Oknum / WNum / HNum, "0.00%")
            Next
            xt = xt + 1
        Next
        g.Dispose()
        Client.Dispose()

    End Sub
    ''' <summary>
    ''' Probes a URL with GetData and keeps only the outcome, discarding the body. On an exception
    ''' the message goes to ErrinfMsg, and Err404Int takes the 1-based position of the not-found
    ''' phrase, or 0 when it is absent. The phrases are Chinese, so this matches only where
    ''' exception messages come in that language.
    ''' </summary>
    Public Sub getErr404(ByRef url As String)
        ' Cleared first, so a tile that loads does not repeat the error of an earlier one.
        ErrinfMsg = Nothing
        Try
            GetData(url)
        Catch ex As Exception
            Dim s As String = ex.Message
            ErrinfMsg = s
            Err404Int = InStr(s, "未找到")
        End Try
    End Sub
    ''' <summary>
    ''' Shows a message for failures other than not-found. It compares the first nine characters of
    ''' the message with two nine-character prefixes, a remote server error and an unresolved host
    ''' name, and both set Flag, which DownloadWebImg checks. Input of Nothing gives 0 from InStr
    ''' and an empty prefix, so it falls to Case Else silently.
    ''' </summary>
    Public Sub ErrorInfo(ByVal Str As String)
        Dim ValueNum As Integer = 0
        ValueNum = InStr(Str, "未找到")
        If ValueNum = 0 Then
            Dim Str1 As String
            Str1 = Trim(Microsoft.VisualBasic.Left(Str, 9))
            Select Case Str1
                Case "远程服务器返回错误"
                    MessageBox.Show("无法访问远程地图服务或远程服务处于关闭状态！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Flag = True
                Case "无法解析此远程名称"
                    MessageBox.Show("无法访问计算机网络！请检查连接", "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Flag = True
                Case Else

            End Select

        Else
            Exit Sub
        End If
    End Sub
    ''' <summary>
    ''' 获取Html文本流
    ''' </summary>
    Public Shared Function GetData(ByVal url As String) As String
        ' Issues a plain GET and returns the body as text. A non-success status or an unreachable
        ' host makes GetResponse throw a WebException, and getErr404 relies on that.
        Dim req As HttpWebRequest = HttpWebRequest.Create(url)
        req.Method = "GET"
        ' Closing the reader closes the response, which frees its connection for the next request.
        Using ser As StreamReader = New StreamReader(req.GetResponse().GetResponseStream())
            Return ser.ReadToEnd
        End Using
    End Function

    ''' <summary>
    ''' Starts the form in ArcGIS text mode and restores the last chosen level. Checking TxtRadioSel
    ''' runs its CheckedChanged handler when the check changes, which fills the default centre and
    ''' service list.
    ''' </summary>
    Private Sub SetLonLat_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        RealURL = ""
        If ChooseLevel <> "" Then
            ComboBox1.Text = ChooseLevel
        End If
        GetPixCountry = False
        TxtRadioSel.Checked = True

    End Sub
    ''' <summary>
    ''' Chooses its case from SelectUrlName, which is set when VipNetSelect changes, not from the
    ''' urlName argument. Both cases give base &amp; ServiceTxtPart &amp;
    ''' DefaultRest/services/type/tile/level/row/column, and for any other name RealURL keeps its
    ''' last value.
    ''' </summary>
    Public Sub VipWebUrl(ByRef url As String, ByRef i As Integer, ByRef J As Integer, ByRef LevelId As Integer, ByRef urlName As String)
        Dim Token As String = "?returnTipTile=true&token=YOUR_TOKEN"
        Select Case SelectUrlName
            Case "泸州市"
                RealURL = url & "" & ServiceTxtPart & "" & "DefaultRest/services/" & ServiceType & "/tile/" & Convert.ToString(LevelId) & "/" & Convert.ToString(J) & "/" & Convert.ToString(i)
            Case "四川省"
                RealURL = url & "" & ServiceTxtPart & "" & "DefaultRest/services/" & ServiceType & "/tile/" & Convert.ToString(LevelId) & "/" & Convert.ToString(J) & "/" & Convert.ToString(i)
        End Select
    End Sub
    ''' <summary>
    ''' Concatenates without adding separators, so the base and ServiceTxtPart must carry their own
    ''' slashes. For example, level 5, row 12, column 25 ends in /MapServer/tile/5/12/25.
    ''' </summary>
    Public Sub getArcServerURL(ByRef url As String, ByRef i As Integer, ByRef J As Integer, ByRef LevelId As Integer)
        RealURL = url & "" & ServiceTxtPart & "" & ServiceType & "/MapServer/tile/" & LevelId.ToString & "/" & J.ToString & "/" & i.ToString
    End Sub

    ''' <summary>
    ''' Builds a WMTS GetTile request for the one known service name, with TILECOL from the column,
    ''' TILEROW from the row and TILEMATRIX from the level; other names leave RealURL unchanged.
    ''' </summary>
    Public Sub GetGeoserverURL(ByRef i As Integer, ByRef J As Integer, ByRef SerName As String, ByRef LevelId As Integer)
        Select Case SerName
            Case "无锡市"
                RealURL = "http://203.0.113.10/wmtsservice/wuxi_raster?FORMAT=image%2Fpng&service=WMTS&VERSION=1%2E0%2E0&STYLE=jsvector&TILECOL=" & i.ToString & "&TILEMATRIXSET=sss&REQUEST=GetTile&LAYER=0&TILEROW=" & J.ToString & "&TILEMATRIX=" & LevelId.ToString
        End Select

    End Sub

    ''' <summary>
    ''' The Geoserver tab sets GetPixCountry and disables the ArcGIS inputs. The Arcserver tab
    ''' clears it and re-checks text mode, whose handler re-enables TextUrl when the check changes.
    ''' </summary>
    Private Sub Tabcontrol1_Selected(ByVal sender As Object, ByVal e As System.Windows.Forms.TabControlEventArgs) Handles Tabcontrol1.Selected
        If e.TabPage.Name = "Geoserver" Then
            TxtRadioSel.Checked = False
            VipRadioSel.Checked = False
            VipNetSelect.Enabled = False
            GetPixCountry = True
            TxtRadioSel.Enabled = False
            VipRadioSel.Enabled = False
            TextUrl.Enabled = False
            ComboBox2.Text = "选择地址"
        ElseIf e.TabPage.Name = "Arcserver" Then
            TxtRadioSel.Checked = True
            VipNetSelect.Enabled = False
            GetPixCountry = False
            TxtRadioSel.Enabled = True
            VipRadioSel.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' Downloads every tile of the box given on DownLoadFrm into one bitmap and saves it, going
    ''' from the top-left corner (minimum longitude, maximum latitude) to the bottom-right. Unlike
    ''' getWebImg it adds no border tiles, draws each tile at its exact slot and shows the picture
    ''' only at the end.
    ''' </summary>
    Public Sub DownloadWebImg(ByVal Pb As PictureBox, ByVal lon As Double, ByVal Lat As Double, ByRef URL As String, ByVal LevelId As String)
        On Error Resume Next
        Dim Client As New WebClient
        Dim AppPath As String
        Dim Bmp As Bitmap
        Dim gr As Graphics
        Dim HNum As Integer
        Dim pColX, pRowY, pRowYMin As Long
        Dim m As IO.MemoryStream
        pColX = 0 : pRowY = 0
        Form1.WebPic.Image = Nothing
        Pb.Image = Nothing
        AppPath = My.Application.Info.DirectoryPath

        Dim pColXminNum, pColXmaxNum, pRowYmaxNum As Long
        Dim lon1 As Double
        Dim Lat1 As Double
        lon1 = DownLoadFrm.TxtLonMin.Text
        Lat1 = DownLoadFrm.TxtLatMax.Text
        Dim lon2, Lat2 As Double
        lon2 = DownLoadFrm.TxtLonMax.Text
        Lat2 = DownLoadFrm.TxtLatMin.Text
        ' getDownXY fills the four tile bounds by reference and takes its level from LevelId,
        ' while the tile URLs below use the shared ZoomLevelInt.
        getDownXY(lon1, Lat1, lon2, Lat2, pRowYMin, pColXminNum, pRowYmaxNum, pColXmaxNum, LevelId)

        CoodXminNum = pColXminNum
        CoodYmaxNum = pRowYmaxNum
        ' Example: columns 100 to 103 and rows 40 to 42 give WNum 4 and HNum 3, a 1024 by 768
        ' bitmap.
        Dim WNum As Integer = Math.Abs(pColXminNum - pColXmaxNum) + 1
        HNum = Math.Abs(pRowYmaxNum - pRowYMin) + 1
        Shell.AddSerNo()
        Shell.GetTxtSer()
        ' When Shell.getStr differs from Shell.keyStr, a box more than 10 tiles across or down is
        ' refused before anything is downloaded.
        If Shell.getStr <> Shell.keyStr Then
            If WNum > 10 Or HNum > 10 Then
                MessageBox.Show("未注册版本，下载范围过大", "提示", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

        End If

        Bmp = New Bitmap(256 * WNum, 256 * HNum)
        gr = System.Drawing.Graphics.FromImage(Bmp)
        Oknum = 0
        If Not GetPixCountry Then
            If Not URL.ToLower.StartsWith("http://") And Not URL.ToLower.StartsWith("https://") Then
                URL = "http://" & URL
            End If
        End If
        Dim xt As Long = 0

        For pColX = pColXminNum To pColXmaxNum
            Dim yt As Long = 0
            ' As in getWebImg, rows run upward from pRowYmaxNum, so the loop only runs when it is
            ' the smaller row number.
            For pRowY = pRowYmaxNum To pRowYMin
                If Not GetPixCountry Then
                    If TxtRadioSelIs Then
                        getArcServerURL(URL, pColX, pRowY, ZoomLevelInt)
                    ElseIf VipRadioSelIs = True Then
                        VipWebUrl(URL, pColX, pRowY, ZoomLevelInt, VipNetSelect.Text)
                    End If
                ElseIf GetPixCountry Then
                    GetGeoserverURL(pColX, pRowY, GeoSerName, ZoomLevelInt)
                End If
                Err404Int = 0
                getErr404(RealURL)
                ErrorInfo(ErrinfMsg)
                Dim aData() As Byte = Client.DownloadData(RealURL)
                Dim sHtml As String = System.Text.Encoding.UTF8.GetString(aData)
                Dim ValueNum As Integer = InStr(sHtml, "未能找到路径")
                ' Flag, set by ErrorInfo for a server or network failure, ends the export at once,
                ' and nothing is shown or saved.
                If Flag Then
                    gr.Dispose()
                    Client.Dispose()
                    Exit Sub
                End If
                ' Tiles land at (xt*256, yt*256) with no offset, so column 0, row 0 is the
                ' top-left corner.
                If Err404Int = 0 Then
                    If ValueNum = 0 Then
                        m = New IO.MemoryStream(Client.DownloadData(RealURL))
                        gr.DrawImage(System.Drawing.Image.FromStream(m), xt * 256, yt * 256)
                    ElseIf ValueNum > 0 Then
                        gr.DrawImage(System.Drawing.Image.FromFile(AppPath & "/ept.jpg"), xt * 256, yt * 256)
                    End If
                ElseIf Err404Int > 0 Then
                    gr.DrawImage(System.Drawing.Image.FromFile(AppPath & "/ept.jpg"), xt * 256, yt * 256)
                End If
                Oknum = Oknum + 1
                yt = yt + 1
                Application.DoEvents()
                Form1.Text = "天地图2.0-Viewer  " & Format(Oknum / WNum / HNum, "0.00%")
            Next
            xt = xt + 1
        Next

        ' The finished bitmap is shown and then saved through SaveImg with pathSave and
        ' FileFormat.
        Form1.WebPic.Image = Bmp
        SaveImg(pathSave, FileFormat, Form1.WebPic)

        gr.Dispose()
        Client.Dispose()
    End Sub
    ''' <summary>
    ''' Presets the centre for the known Geoserver service and clears it for the placeholder;
    ''' GeoSerName is the value GetGeoserverURL switches on.
    ''' </summary>
    Private Sub ComboBox2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox2.SelectedIndexChanged
        Dim StrCountry As String = ComboBox2.Text
        Select Case StrCountry
            Case "无锡市"
                TxtLon.Text = "120.280"
                TxtLat.Text = "31.4929"
            Case "待添加"
                TxtLon.Text = ""
                TxtLat.Text = ""
        End Select
        GeoSerName = ComboBox2.Text
    End Sub

    ''' <summary>
    ''' Text mode resets the centre and offers a single service type. Setting SelectedIndex after
    ''' Clear moves it from -1 to 0, which raises ComboBoxServiceType_SelectedIndexChanged and
    ''' updates the data-type label.
    ''' </summary>
    Private Sub TxtRadioSel_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtRadioSel.CheckedChanged
        If TxtRadioSel.Checked = True Then
            TxtRadioSelIs = True
            VipRadioSelIs = False
            TxtLon.Text = "120.280"
            TxtLat.Text = "31.922"
            ComboBoxServiceType.Items.Clear()
            ComboBoxServiceType.Items.Add("jyyx")
            ComboBoxServiceType.SelectedIndex = 0
            ComboBox3.SelectedIndex = 0
            VipNetSelect.Enabled = False
            TextUrl.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' The centre preset after End If runs whether the button was checked or unchecked, keyed on
    ''' the current VipNetSelect text.
    ''' </summary>
    Private Sub VipRadioSel_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VipRadioSel.CheckedChanged
        Dim StrSelectUrl As String
        If VipRadioSel.Checked = True Then
            VipNetSelect.Enabled = True
            VipRadioSelIs = True
            TxtRadioSelIs = False
            TextUrl.Enabled = False
        End If
        StrSelectUrl = VipNetSelect.Text
        If StrSelectUrl = "泸州市" Then
            TxtLon.Text = 105.438
            TxtLat.Text = 28.874
        ElseIf StrSelectUrl = "四川省" Then
            TxtLon.Text = 104.064
            TxtLat.Text = 30.665
        End If

    End Sub
    ''' <summary>
    ''' Each fixed site gets its own two service types and centre. ComboBox3 moves to its third
    ''' entry, whose text becomes ServiceTxtPart on the next Button1_Click.
    ''' </summary>
    Private Sub VipNetSelect_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles VipNetSelect.SelectedIndexChanged
        Dim StrSelectUrl As String
        Dim ValueInt As Integer = 0
        StrSelectUrl = VipNetSelect.Text
        If StrSelectUrl = "泸州市" Then
            ComboBox3.SelectedIndex = 2
            ComboBoxServiceType.Items.Clear()
            ComboBoxServiceType.Items.Add("lz2000dom")
            ComboBoxServiceType.Items.Add("lz2000dlg")
            ComboBoxServiceType.SelectedIndex = 0


            TxtLon.Text = 105.438
            TxtLat.Text = 28.874
        ElseIf StrSelectUrl = "四川省" Then
            ComboBox3.SelectedIndex = 2
            ComboBoxServiceType.Items.Clear()
            ComboBoxServiceType.Items.Add("newtianditudom")
            ComboBoxServiceType.Items.Add("newtianditudlg")
            ComboBoxServiceType.SelectedIndex = 0

            TxtLon.Text = 104.064
            TxtLat.Text = 30.665
        End If
        GradeString = VipNetSelect.Text
    End Sub
    ''' <summary>
    ''' Labels the selected service type as satellite imagery tiles (dom, jyyx) or as vector data
    ''' rendered into raster tiles (dlg).
    ''' </summary>
    Private Sub ComboBoxServiceType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxServiceType.SelectedIndexChanged
        Dim StrDataTypeSel As String
        StrDataTypeSel = ComboBoxServiceType.Text
        Select Case StrDataTypeSel
            Case "lz2000dom"
                LabelServiceType.Text = "数据类型：卫星影像切片"
            Case "lz2000dlg"
                LabelServiceType.Text = "数据类型：矢量数据栅格切片"
            Case "jyyx"
                LabelServiceType.Text = "数据类型：卫星影像切片"
            Case "newtianditudom"
                LabelServiceType.Text = "数据类型：卫星影像切片"
            Case "newtianditudlg"
                LabelServiceType.Text = "数据类型：矢量数据栅格切片"
        End Select
    End Sub

    ''' <summary>
    ''' Keeps SelectUrlName in step with the list, because VipWebUrl reads it to choose its case.
    ''' </summary>
    Private Sub VipNetSelect_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VipNetSelect.SelectedValueChanged
        SelectUrlName = VipNetSelect.Text
    End Sub

    Private Sub TxtLat_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtLat.TextChanged

    End Sub
End Class
