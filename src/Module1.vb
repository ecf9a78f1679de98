' Holds the shared state and helpers for fetching map tiles in a plain longitude/latitude grid and
' saving the result as a georeferenced image. A zoom level picks a degrees-per-pixel value
' (pPicPix) from one of three tables, chosen by GetPixCountry, TxtRadioSelIs and VipRadioSelIs.
' From that value the code derives how many 256-pixel tiles span 360 degrees of longitude and 180
' degrees of latitude, and stores them in LonNumAll and LatNumAll. The conversions between
' longitude/latitude and tile column/row all read those module fields, so a scale method and the
' tile counts must be set before any conversion runs. SaveImg writes the picture, then a world
' file built from the same fields; httpPostdata posts form data and shows the reply.
Imports System.IO
Imports System.Net
Imports System.Text
Module Module1
    ''' <summary>
    ''' Tile column and row of the window's corners. They are set by GetColRowNumMin and
    ''' GetColRowNumMax, which store the Double result in a Long, so it is rounded to the nearest
    ''' tile and not floored.
    ''' </summary>
    Public pColXminNum As Long
    Public pRowYminNum As Long
    Public pColXmaxNum As Long
    Public pRowYmaxNum As Long
    ''' <summary>
    ''' Set by GetpScaleCountry, SiChuanScale and GetpScale. pPicPix is degrees per pixel: it is
    ''' multiplied by pixel counts to get degrees and is written as the pixel size in the world
    ''' file.
    ''' </summary>
    Public pScale As Double
    Public pPicPix As Double

    Public m_MousePosX As Integer '鼠标当前点X坐标
    Public m_MousePosY As Integer '鼠标当前点Y坐标
    Public m_DeltaX As Integer '鼠标移动量X
    Public m_DeltaY As Integer '鼠标移动量Y
    ''' <summary>
    ''' Offset at which picturemove draws the image inside the PictureBox.
    ''' </summary>
    Public m_Leftx As Integer = 0 '初始化X坐标
    Public m_Lefty As Integer = 0 '初始化Y坐标
    Public CenterLon As Double '获取图片中心点经度
    Public CenterLat As Double '获取图片中心点纬度
    Public ChooseLevel As String '获取选择的层级

    Public ZoomLevelInt As Integer '层级
    Public NumLon As Double '输入的中心点经度
    Public NumLat As Double '输入的中心点纬度
    Public Err404Int As Integer = 0 '获取服务器返回代码

    Public strURL As String   '地图服务地址
    Public StringURLLine() As String    '无用的代码
    Public UpX As Integer     '点击后判断鼠标在图片中的位置，为了保存坐标文件计算用
    Public UpY As Integer
    Public L_x As Double       '由图片的col,row转换成的经纬度
    Public L_y As Double
    Public GetPixCountry As Boolean = False '判断是不是全国的比例尺
    Public Xmin As Double '点击MinXY的经度
    Public Ymin As Double '点击MinXY的纬度
    Public Xmax As Double '点击MaxXY的经度
    Public Ymax As Double '点击MaxXY的纬度
    ''' <summary>
    ''' These counts are set by the last GetColRowNumMin, GetColRowNumMax or getDownXY call and
    ''' reused by every col,row to degree conversion. A level change must recompute them first.
    ''' </summary>
    Public LonNumAll As Long '总的列数
    Public LatNumAll As Long '总的行数
    Public downMinX As Double '下载时需要的MinX
    Public downMinY As Double '下载时需要的MinY
    Public downmaxX As Double '下载时需要的MaxX
    Public downmaxY As Double '下载时需要的MaxY
    Public ServiceTxtPart As String = Nothing
    Public ServiceType As String = Nothing
    Public RealURL As String = Nothing
    Public ErrinfMsg As String = Nothing
    Public ReadTxtXY() As String
    Public noInterNetLink As String = Nothing
    Public Flag As Boolean = False
    Public MouseNum As Integer = 0
    ''' <summary>
    ''' Tile column and row of the saved image's upper-left corner, which WriteCoordTxtFile turns
    ''' into degrees.
    ''' </summary>
    Public CoodXminNum As Double
    Public CoodYmaxNum As Double
    Public IsDrawPicture As Boolean = True
    Public ZoomXlon As Double
    Public ZoomYlat As Double
    Public FileFormat As String = Nothing '保存图片的文件格式
    Public pathSave As String = Nothing
    Public TxtRadioSelIs As Boolean = False
    Public VipRadioSelIs As Boolean = False
    Public GradeString As String = Nothing
    Public SelectUrlName As String = Nothing
    Public GeoSerName As String = Nothing
    '将post的数据送到服务器
    Public Sub httpPostdata(ByVal url As String, ByVal Str As String, ByVal encoding As String)
        ' Any failure is shown in a message box and not rethrown. This includes an unknown
        ' encoding name, a connection error or an HTTP error status.
        Try
            '将URL编码后的字符串转化为字节
            Dim encoder As System.Text.Encoding = System.Text.Encoding.GetEncoding(encoding)
            Dim bys As Byte() = encoder.GetBytes(Str)
            '把URL加入Web请求
            Dim myRequest As HttpWebRequest = DirectCast(WebRequest.Create(url), HttpWebRequest)
            myRequest.Method = "POST"
            myRequest.ContentType = "application/x-www-form-urlencoded"
            ' The length has to be set before GetRequestStream and must match the bytes written
            ' next.
            myRequest.ContentLength = bys.Length
            Dim newStream As Stream = myRequest.GetRequestStream()
            newStream.Write(bys, 0, bys.Length)
            newStream.Close()
            '得到服务器的回应数据
            Dim myResponse As HttpWebResponse = DirectCast(myRequest.GetResponse(), HttpWebResponse)
            Dim postreqreaderstream As Stream = myResponse.GetResponseStream()
            encoder = System.Text.Encoding.GetEncoding(encoding)
            Dim postreqreader As New StreamReader(postreqreaderstream, encoder)
            ' The buffer holds 257 chars, but each read asks for at most 256. A read of 0 marks
            ' the end of the response and ends the loop.
            Dim readBuffer As [Char]() = New [Char](256) {}
            Dim count As Integer = postreqreader.Read(readBuffer, 0, 256)
            Dim resultBuild As New StringBuilder()
            Do While count > 0
                Dim outputData As New [String](readBuffer, 0, count)
                resultBuild.Append(outputData)
                count = postreqreader.Read(readBuffer, 0, 256)
            Loop
            myResponse.Close()
            postreqreader.Close()
            '通过运行结果观察执行结果。
            MessageBox.Show(resultBuild.ToString())

        Catch exp As Exception
            MessageBox.Show(exp.ToString())
        End Try
    End Sub


    '根据鼠标动态改变显示窗口
    Public Sub picturemove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs, ByVal Pb As PictureBox)
        Try
            ' With no image there is nothing to redraw, and the Bitmap constructor would fail on
            ' Nothing.
            If Pb.Image Is Nothing Then Exit Sub
            ' The copy is drawn, not the original. It is disposed right after drawing, while
            ' Pb.Image stays owned by the PictureBox.
            Dim mBmp As New System.Drawing.Bitmap(Pb.Image) '建立内存画布
            Dim mG As System.Drawing.Graphics = Pb.CreateGraphics '建立显示画布
            ' The drawing goes straight onto the control surface, so the next repaint of the
            ' PictureBox replaces it.
            mG.Clear(Pb.BackColor)
            mG.DrawImage(mBmp, m_Leftx, m_Lefty, mBmp.Width, mBmp.Height)
            mBmp.Dispose()
            mG.Dispose()
        Catch oe As Exception
            MessageBox.Show(oe.ToString)
        End Try
    End Sub


    '由col,row 求图片的经纬度
    Public Sub getPixXY(ByVal colMin As Long, ByVal RowMin As Long, ByVal Pix As Double, ByVal Pb As PictureBox, ByVal Lx As Double, _
                    ByVal Ly As Double, ByRef PixX As Integer, ByRef PixY As Integer)


        Dim MinX As Double
        Dim MinY As Double

        ' col/LonNumAll*360-180 gives the west edge of tile column colMin. For example, with
        ' LonNumAll=4 and colMin=2 it gives 0. Rows count down from latitude 90 in the same way.
        MinX = (colMin / LonNumAll) * 360 - 180 '求图片中心点经纬度
        MinY = 90 - (RowMin / LatNumAll) * 180


        ' The degree offset from that edge is divided by the pixel size. The half-pixel added
        ' before the implicit Integer conversion shifts where the rounding falls.
        PixX = (Lx - MinX + (0.5 * Pix)) / Pix '图片中心点在新窗口中的位置
        PixY = (MinY - Ly + (0.5 * Pix)) / Pix

    End Sub


    '求col，row 256*256
    Public Function GetColRowNumMin(ByVal Lon As Double, ByVal Lat As Double, ByVal Level As Integer) As Boolean
        ' If the conversions below overflow, Exit Function returns the Boolean default, False.
        ' This happens, for example, when pPicPix is still 0 because no table set it, since 360/0
        ' is Infinity and cannot become a Long.
        Try
            ' If GetPixCountry is False and neither radio flag is set, no table runs, and pScale
            ' and pPicPix keep their values from the previous call.
            If GetPixCountry = False Then '不是全国地图
                If TxtRadioSelIs Then
                    GetpScale(Level) '获取各个层级的pScale,pPicPix
                ElseIf VipRadioSelIs Then
                    SiChuanScale(Level)
                End If
            End If

            If GetPixCountry Then '全国范围
                GetpScaleCountry(Level) '获取各个层级的pScale,pPicPix
            End If
            ' Each tile spans pPicPix*256 degrees. At country level 1, 0.703125*256 = 180, so
            ' there are 2 columns and 1 row. At level 2 there are 4 columns and 2 rows.
            LonNumAll = Math.Ceiling(360 / (pPicPix * 256)) '适量列的个数
            LatNumAll = Math.Ceiling(180 / (pPicPix * 256)) '适量行的个数

            ' Worked example at country level 2: Lon=0 gives 4*180/360 = column 2, and Lat=0 gives
            ' 2*90/180 = row 1.
            pColXminNum = LonNumAll * (Lon + 180) / 360 '列数
            pRowYminNum = LatNumAll * (90 - Lat) / 180 '行数

            Return True

        Catch ex As Exception
            Exit Function

        End Try

    End Function

    '由col,row,Level求图片坐标
    Public Sub getPtXYByColRowNUM(ByVal colMin As Long, ByVal RowMin As Long, ByVal Pix As Double, _
                     ByVal Pb As PictureBox, ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Dim MinX As Double
        Dim MinY As Double
        ' This is the inverse of getPixXY. It starts from the west and north edges of the given
        ' tile, then moves by the click's pixel offset times Pix, less half a pixel.
        MinX = (colMin / LonNumAll) * 360 - 180 '窗口首张图片中心点经纬度
        MinY = 90 - (RowMin / LatNumAll) * 180


        L_x = MinX + e.X * Pix - 0.5 * Pix     '鼠标所点击的坐标
        L_y = MinY - e.Y * Pix + 0.5 * Pix

    End Sub

    Public Sub AWDxyMin(ByVal colMin As Long, ByVal RowMin As Long, ByVal pix As Double, ByVal x As Double, _
                       ByVal y As Double, ByVal pb As PictureBox)
        Dim MinX As Double
        Dim MinY As Double
        ' The point becomes the upper-left corner of the selection box. The y pixel axis grows
        ' downward, so a smaller y means a larger latitude, which is stored in Ymax.
        MinX = (colMin / LonNumAll) * 360 - 180 '窗口首张图片中心点经纬度
        MinY = 90 - (RowMin / LatNumAll) * 180


        Xmin = MinX + x * pix - 0.5 * pix    '鼠标所点击的坐标
        Ymax = MinY - y * pix + 0.5 * pix

    End Sub

    '鼠标滑动时获取经纬度
    Public Sub AWDxyMax(ByVal colMin As Long, ByVal RowMin As Long, ByVal pix As Double, ByVal x As Double, _
                       ByVal y As Double, ByVal pb As PictureBox)

        Dim MinX As Double
        Dim MinY As Double
        ' Same conversion as AWDxyMin, but the point fills the lower-right corner: Xmax and Ymin.
        MinX = (colMin / LonNumAll) * 360 - 180 '窗口首张图片中心点经纬度
        MinY = 90 - (RowMin / LatNumAll) * 180


        Xmax = MinX + x * pix - 0.5 * pix    '鼠标所移动的位置
        Ymin = MinY - y * pix + 0.5 * pix
    End Sub

    '求col，row 256*256
    Public Function GetColRowNumMax(ByVal Lon As Double, ByVal Lat As Double, ByVal Level As Integer) As Boolean
        Try
            If GetPixCountry = False Then '不是全国地图
                If TxtRadioSelIs Then
                    GetpScale(Level) '获取各个层级的pScale,pPicPix
                ElseIf VipRadioSelIs Then
                    SiChuanScale(Level)
                End If
            End If

            If GetPixCountry Then '全国范围
                GetpScaleCountry(Level) '获取各个层级的pScale,pPicPix
            End If
            LonNumAll = Math.Ceiling(360 / (pPicPix * 256)) '适量列的个数
            LatNumAll = Math.Ceiling(180 / (pPicPix * 256)) '适量行的个数

            ' Same calculation as GetColRowNumMin, but it writes the max fields. It recomputes
            ' LonNumAll and LatNumAll too, so both methods leave the same counts for one level.
            pColXmaxNum = LonNumAll * (Lon + 180) / 360 '列数
            pRowYmaxNum = LatNumAll * (90 - Lat) / 180 '行数

            Return True
        Catch ex As Exception
            Exit Function
        End Try


    End Function

    '求中国全国地图的比例尺，共20级
    Public Sub GetpScaleCountry(ByVal LevelId As Integer) '获取各个层级的pScale,pPicPix
        ' Each level halves pPicPix and pScale of the level before it. A level outside 1 to 20
        ' matches no case and leaves both fields unchanged.
        Select Case LevelId
            Case 1
                pScale = 295497593.05875003
                pPicPix = 0.7031250000000002
            Case 2
                pScale = 147748796.52937502
                pPicPix = 0.3515625000000001
            Case 3
                pScale = 73874398.26468751
                pPicPix = 0.17578125000000006
            Case 4
                pScale = 36937199.132343754
                pPicPix = 0.08789062500000003
            Case 5
                pScale = 18468599.566171877
                pPicPix = 0.043945312500000014
            Case 6
                pScale = 9234299.783085939
                pPicPix = 0.021972656250000007
            Case 7
                pScale = 4617149.891542969
                pPicPix = 0.010986328125000003
            Case 8
                pScale = 2308574.9457714846
                pPicPix = 0.005493164062500002
            Case 9
                pScale = 1154287.4728857423
                pPicPix = 0.002746582031250001
            Case 10
                pScale = 577143.7364428712
                pPicPix = 0.0013732910156250004
            Case 11
                pScale = 288571.8682214356
                pPicPix = 0.0006866455078125002
            Case 12
                pScale = 144285.9341107178
                pPicPix = 0.0003433227539062501
            Case 13
                pScale = 72142.9670553589
                pPicPix = 0.00017166137695312505
            Case 14
                pScale = 36071.48352767945
                pPicPix = 0.00008583068847656253
            Case 15
                pScale = 18035.741763839724
                pPicPix = 0.000042915344238281264
            Case 16
                pScale = 9017.870881919862
                pPicPix = 0.000021457672119140632
            Case 17
                pScale = 4508.935440959931
                pPicPix = 0.000010728836059570316
            Case 18
                pScale = 2254.4677204799655
                pPicPix = 0.000005364418029785158
            Case 19
                pScale = 1127.2338602399827
                pPicPix = 0.000002682209014892579
            Case 20
                pScale = 563.6169301199914
                pPicPix = 0.0000013411045074462895

        End Select

    End Sub
    '求四川地图的比例尺，第3至18级
    Public Sub SiChuanScale(ByVal LevelId As Integer) '获取各个层级的pScale,pPicPix

        ' Only levels 3 to 18 are listed. Any other level leaves pScale and pPicPix as they were.
        Select Case LevelId
            Case 3
                pScale = 73957338.8625
                pPicPix = 0.17578125
            Case 4
                pScale = 36978669.43125
                pPicPix = 0.087890625
            Case 5
                pScale = 18489334.715625
                pPicPix = 0.0439453125
            Case 6
                pScale = 9244667.3578125
                pPicPix = 0.02197265625
            Case 7
                pScale = 4622333.67890625
                pPicPix = 0.010986328125
            Case 8
                pScale = 2311166.83945312
                pPicPix = 0.0054931640625
            Case 9
                pScale = 1155583.41972656
                pPicPix = 0.00274658203125
            Case 10
                pScale = 577791.70986328
                pPicPix = 0.001373291015625
            Case 11
                pScale = 288895.85493164
                pPicPix = 0.0006866455078125
            Case 12
                pScale = 144447.92746582
                pPicPix = 0.00034332275390625
            Case 13
                pScale = 72223.96373291
                pPicPix = 0.000171661376953125
            Case 14
                pScale = 36111.98186646
                pPicPix = 0.0000858306884765625
            Case 15
                pScale = 18055.99093323
                pPicPix = 0.0000429153442382813
            Case 16
                pScale = 9027.99546661
                pPicPix = 0.0000214576721191406
            Case 17
                pScale = 4513.99773331
                pPicPix = 0.0000107288360595703
            Case 18
                pScale = 2256.99886665
                pPicPix = 0.00000536441802978516
        End Select
    End Sub


    '获取每个层级的比例尺
    Public Sub GetpScale(ByVal LevelId As Integer) '获取各个层级的pScale,pPicPix
        ' Level n here holds the same values as level n+1 in GetpScaleCountry, for levels 1 to 19.
        Select Case LevelId
            Case 1
                pScale = 147748796.52937502
                pPicPix = 0.3515625000000001
            Case 2
                pScale = 73874398.26468751
                pPicPix = 0.17578125000000006
            Case 3
                pScale = 36937199.132343754
                pPicPix = 0.08789062500000003
            Case 4
                pScale = 18468599.566171877
                pPicPix = 0.043945312500000014
            Case 5
                pScale = 9234299.783085939
                pPicPix = 0.021972656250000007
            Case 6
                pScale = 4617149.891542969
                pPicPix = 0.010986328125000003
            Case 7
                pScale = 2308574.9457714846
                pPicPix = 0.005493164062500002
            Case 8
                pScale = 1154287.4728857423
                pPicPix = 0.002746582031250001
            Case 9
                pScale = 577143.7364428712
                pPicPix = 0.0013732910156250004
            Case 10
                pScale = 288571.8682214356
                pPicPix = 0.0006866455078125002
            Case 11
                pScale = 144285.9341107178
                pPicPix = 0.0003433227539062501
            Case 12
                pScale = 72142.9670553589
                pPicPix = 0.00017166137695312505
            Case 13
                pScale = 36071.48352767945
                pPicPix = 0.00008583068847656253
            Case 14
                pScale = 18035.741763839724
                pPicPix = 0.000042915344238281264
            Case 15
                pScale = 9017.870881919862
                pPicPix = 0.000021457672119140632
            Case 16
                pScale = 4508.935440959931
                pPicPix = 0.000010728836059570316
            Case 17
                pScale = 2254.4677204799655
                pPicPix = 0.000005364418029785158
            Case 18
                pScale = 1127.2338602399827
                pPicPix = 0.000002682209014892579
            Case 19
                pScale = 563.6169301199914
                pPicPix = 0.0000013411045074462895
        End Select

    End Sub

    '由窗口中心点经纬度和层级求窗口的col,row范围
    Public Sub getWindowXY(ByVal Pbox As PictureBox, ByVal LonCenter As Double, ByVal LatCenter As Double, ByVal LevelId As Integer)
        Dim MaxLon As Double
        Dim MinLon As Double
        Dim MaxLat As Double
        Dim MinLat As Double

        If GetPixCountry = False Then '不是全国地图
            If TxtRadioSelIs Then
                GetpScale(LevelId) '获取各个层级的pScale,pPicPix
            ElseIf VipRadioSelIs Then
                SiChuanScale(LevelId)
            End If
        End If

        If GetPixCountry Then '全国范围
            GetpScaleCountry(LevelId) '获取各个层级的pScale,pPicPix
        End If

        ' Half the box width and half its height are each turned into degrees with the same
        ' pPicPix, which gives a box centred on the given point.
        MinLon = LonCenter - Pbox.Width / 2 * pPicPix
        MinLat = LatCenter - Pbox.Height / 2 * pPicPix
        MaxLon = LonCenter + Pbox.Width / 2 * pPicPix
        MaxLat = LatCenter + Pbox.Height / 2 * pPicPix

        ' Rows grow southward, so MinLat gives the larger row number in pRowYminNum and MaxLat the
        ' smaller one in pRowYmaxNum. Both calls recompute the scale themselves, and their Boolean
        ' results are not checked.
        GetColRowNumMin(MinLon, MinLat, LevelId)
        GetColRowNumMax(MaxLon, MaxLat, LevelId)
    End Sub

    '将每个层级的col,row写入jgw,tfw文件中
    Public Sub WriteCoordTxtFile(ByVal FilePath As String)
        ' The extension after the last dot is compared in lower case. Only jpg, jpeg, tif and tiff
        ' get a world file name. For any other name WorldFileName stays Nothing and the StreamWriter
        ' below throws.
        Dim FileExt As String 'path的扩展名
        Dim ie As Long '文件名中的点开始计数
        Dim WorldFileName As String = Nothing
        Dim ZuoShangX As Double  '左上角经纬度坐标
        Dim ZuoShangY As Double
        ' With no dot, InStrRev returns 0, so the extension becomes the whole lower-cased path and
        ' no world file name is chosen. For "a.jpg", ie=2 and the name becomes "a.jgw".
        ie = InStrRev(FilePath, ".")  '文件中最后一个点
        FileExt = LCase(Mid(FilePath, ie + 1))
        Select Case FileExt '判断文件格式
            Case "jpg", "jpeg" '与图像同名，格式为jgw
                WorldFileName = Microsoft.VisualBasic.Left(FilePath, ie) & "jgw"
            Case "tif", "tiff" '与图像同名，格式为tfw
                WorldFileName = Microsoft.VisualBasic.Left(FilePath, ie) & "tfw"
        End Select

        '求经纬度
        ZuoShangX = (CoodXminNum / LonNumAll) * 360 - 180 '左上角经纬度
        ZuoShangY = 90 - (CoodYmaxNum / LatNumAll) * 180

        Dim WorldFile As IO.StreamWriter = New IO.StreamWriter(WorldFileName)
        ' The six lines follow the world-file order: x pixel size, two rotation terms, negative y
        ' pixel size (rows go south), then the x and y of the upper-left corner.
        WorldFile.WriteLine(pPicPix)
        WorldFile.WriteLine("0.0000000000")
        WorldFile.WriteLine("0.0000000000")
        WorldFile.WriteLine(pPicPix * -1)
        WorldFile.WriteLine(ZuoShangX)
        WorldFile.WriteLine(ZuoShangY)
        WorldFile.Flush()
        WorldFile.Close()

        WorldFile = Nothing

    End Sub


    '保存图片
    Public Sub SaveImg(ByVal Path As String, ByVal FileFormat As String, ByVal Pb As PictureBox)
        Dim mBmp As System.Drawing.Bitmap
        ' Pb.Image must not be Nothing here. The copy is what gets saved and then disposed.
        mBmp = New System.Drawing.Bitmap(Pb.Image)

        ' Formats other than jpg, jpeg, tif and tiff save nothing and show no message.
        Select Case FileFormat
            Case "jpg", "jpeg"
                mBmp.Save(Path, System.Drawing.Imaging.ImageFormat.Jpeg)

                WriteCoordTxtFile(Path) '写Txt文件

                MessageBox.Show("下载完成", "提示", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Case "tif", "tiff"
                mBmp.Save(Path, System.Drawing.Imaging.ImageFormat.Tiff)

                WriteCoordTxtFile(Path) '写Txt文件

                MessageBox.Show("下载完成", "提示", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Select
        mBmp.Dispose()

    End Sub

    '将经纬度坐标转换为当前窗口的col,row
    Public Sub getDownXY(ByRef Xmin As Double, ByRef Ymin As Double, ByRef Xmax As Double, ByRef Ymax As Double, ByRef pRowMin As Long, ByRef pColMin As Long, _
                    ByRef pRowMax As Long, ByRef pColMax As Long, ByRef Level As Integer)


        ' The ByRef parameters Xmin to Ymax hide the module fields of the same names, so the
        ' caller's variables are read here and not the module fields.
        If GetPixCountry = False Then '不是全国地图
            If TxtRadioSelIs Then
                GetpScale(Level) '获取各个层级的pScale,pPicPix
            ElseIf VipRadioSelIs Then
                SiChuanScale(Level)
            End If
        End If

        If GetPixCountry Then '全国范围
            GetpScaleCountry(Level) '获取各个层级的pScale,pPicPix
        End If

        ' The tile counts are recomputed for this level. They overwrite the module fields that
        ' later col,row-to-degree conversions read.
        LonNumAll = Math.Ceiling(360 / (pPicPix * 256)) '适量列的个数
        LatNumAll = Math.Ceiling(180 / (pPicPix * 256)) '适量行的个数

        ' Rows count from latitude 90 downwards, so the top row comes from Ymax and the bottom row
        ' from Ymin. Each index is floored to the tile that holds that edge, so the tiles cover the
        ' whole box.
        pRowMin = Math.Floor(LatNumAll * (90 - Ymax) / 180) '行数   Ymax
        pColMin = Math.Floor(LonNumAll * (Xmin + 180) / 360)  '列数   Min

        pRowMax = Math.Floor(LatNumAll * (90 - Ymin) / 180) '行数   Ymin
        pColMax = Math.Floor(LonNumAll * (Xmax + 180) / 360)  '列数 Max

    End Sub

End Module
