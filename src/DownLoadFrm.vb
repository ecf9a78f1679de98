''' <summary>
''' A form for choosing a longitude/latitude rectangle, a zoom level and a save path for the image
''' shown in Form1.WebPic. Loading fills the four coordinate boxes from shared bounds and fills the
''' level list according to shared flags. Button3 stores the chosen path in pathSave, which Button1
''' reads. Button1 then sends the rectangle's centre and the level to SetLonLat.DownloadWebImg.
''' Button4 only estimates the file size for the same rectangle and level.
''' </summary>
Public Class DownLoadFrm

    Private Sub DownLoadFrm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load


        If Form1.WebPic.Image IsNot Nothing Then
            ' Both calls get the same grid origin and pixel size, one with the mouse-down position
            ' and one with the mouse-up position.
            AWDxyMin(pColXminNum, pRowYmaxNum, pPicPix, m_MousePosX, m_MousePosY, Form1.WebPic)
            AWDxyMax(pColXminNum, pRowYmaxNum, pPicPix, UpX, UpY, Form1.WebPic)
        End If

        ' Comparing a Double with Nothing compares it with 0, so the boxes stay unfilled when the
        ' maximum longitude is exactly zero.
        If downmaxX <> Nothing And Form1.WebPic.Image IsNot Nothing Then
            ' Left truncates rather than rounds, e.g. latitude 28.87123456 becomes "28.87123" and
            ' longitude 105.4423891 becomes "105.44238".
            TxtLatMax.Text = Microsoft.VisualBasic.Left(downmaxY.ToString, 8)
            TxtLatMin.Text = Microsoft.VisualBasic.Left(downMinY.ToString, 8)
            TxtLonMax.Text = Microsoft.VisualBasic.Left(downmaxX.ToString, 9)
            TxtLonMin.Text = Microsoft.VisualBasic.Left(downMinX.ToString, 9)
        Else

        End If

        ' This branch returns early, so the VIP list below is never built.
        If GetPixCountry = True Then
            ComboBox1.Items.Clear()
            For i As Integer = 8 To 20
                ComboBox1.Items.Add(i.ToString())
            Next i
            Exit Sub
        End If
        
        ' Any grade other than the two listed leaves the list empty after Clear.
        If VipRadioSelIs = True Then
            ComboBox1.Items.Clear()
            Select Case GradeString
                Case "泸州市"
                    For i As Integer = 3 To 18
                        ComboBox1.Items.Add(i.ToString())
                    Next i
                Case "四川省"
                    For i As Integer = 3 To 18
                        ComboBox1.Items.Add(i.ToString())
                    Next i
                Case Else

            End Select
        Else


        End If


    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        Dim latitude, longitude As Double
        Dim LevelComb As String
        LevelComb = Trim(ComboBox1.Text)
        Dim minX As Double
        Dim minY As Double
        Dim maxX As Double
        Dim maxY As Double

        If Form1.WebPic.Image Is Nothing Then
            MessageBox.Show("地图读取没有初始化！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        ' Non-numeric box or level text throws, and the Catch shows the whole exception.
        Try
            minX = CDbl(TxtLonMin.Text)
            minY = CDbl(TxtLatMin.Text)
            maxX = CDbl(TxtLonMax.Text)
            maxY = CDbl(TxtLatMax.Text)

            ' Longitudes 105.0 and 106.0 give a centre of 105.5.
            longitude = (minX + maxX) / 2
            latitude = (minY + maxY) / 2

            ' The chosen path's extension after its last dot, in lower case: tif, tiff, jpg or jpeg.
            FileFormat = LCase(Mid(pathSave, InStrRev(pathSave, ".") + 1))

            ZoomLevelInt = CInt(LevelComb)

            SetLonLat.DownloadWebImg(Form1.WebPic, longitude, latitude, strURL, CStr(ZoomLevelInt))
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try

    End Sub


    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click

        Try


            With SaveFileDialog1
                .Title = "选择保存位置..."
                .Filter = "Tiff文件(*.tif)|*.tif|Jpg文件(*.jpg)|*.jpg"
                .ShowDialog()
                ' The dialog result is not checked, so pathSave takes FileName even after Cancel.
                pathSave = .FileName
                txtSavepath.Text = .FileName
            End With

        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        '关闭。
        Me.Close()

    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        ' This local hides the shared ZoomLevelInt, so an estimate leaves the download level
        ' unchanged.
        Dim ZoomLevelInt As Integer
        Try
            ZoomLevelInt = Convert.ToInt32(ComboBox1.Text)
            Dim minX, maxX, minY, maxY As Double
            Dim colMin, colMax As Long
            Dim rowMin, rowMax As Long

            minX = CDbl(TxtLonMin.Text)
            maxY = CDbl(TxtLatMax.Text)
            maxX = CDbl(TxtLonMax.Text)
            minY = CDbl(TxtLatMin.Text)

            ' The corners are passed top-left (minX, maxY) first, then bottom-right (maxX, minY).
            getDownXY(minX, maxY, maxX, minY, colMin, rowMin, colMax, rowMax, ZoomLevelInt)

            ' Each cell counts as 256×256 pixels at 3 bytes. Rows 10–12 and columns 5–8 give 12
            ' cells, 2359296 bytes, shown as 2.25M.
            Label6.Text = "文件大小预计：" & Format(((Math.Abs(rowMax - rowMin) + 1) * (Math.Abs(colMax - colMin) + 1) * 3 * 256 * 256) / 1024 / 1024, "0.00") & "M"
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try

    End Sub


End Class
