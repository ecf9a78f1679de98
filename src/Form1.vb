''' <summary>
''' Shows a map image in WebPic and lets the user zoom, pan, outline a download area and plot points
''' from a text file. The mouse handlers call getPtXYByColRowNUM and then read L_x and L_y as the
''' map coordinate under the pointer. The mode flags RectangleIs and PanIs decide what a mouse
''' release does. Wheel notches only change ZoomLevelInt, and Timer1 later clamps it and fetches the
''' image through SetLonLat.getWebImg. A pan release sets CenterLon and CenterLat, and Timer2
''' fetches the recentred image, while MouseWheelNow replots loaded points after each zoom while
''' DrawPnt is set.
''' </summary>
Public Class Form1
    Private iwheel As Integer = 0
    '移动
    Public PanIs As Boolean = False
    '默认事件
    Public MeDefault As Boolean = True
    ''画矩形
    '定义开始点的xy
    Dim Rect As Rectangle

    Public StartX As Integer
    '定义开始点的xy
    Public StartY As Integer
    '定义结束点的xy
    Public EndX As Integer
    '定义结束点的xy
    Public EndY As Integer
    ''' <summary>
    ''' Set by the DrawRect menu item. It is cleared by a right-click, by the default menu item, or
    ''' once MouseUp has finished one rectangle, so each rectangle needs the menu item again.
    ''' </summary>
    Public RectangleIs As Boolean = False
    Public BeginPan As Boolean = False
    ''' <summary>
    ''' While True and a file path is held, every zoom redraws the file's points.
    ''' </summary>
    Public DrawPnt As Boolean = False
    Public txtFilePath As String = Nothing
    ''' <summary>
    ''' Count of lines held in ReadTxtXY. The array is filled from index 1, so index 0 is never
    ''' read.
    ''' </summary>
    Public Iline As Integer = 0

    Public Sub New()
        InitializeComponent()
        ' MouseUp is attached here rather than with Handles, so adding a Handles clause to
        ' WebPic_MouseUp would make it run twice per release.
        AddHandler WebPic.MouseUp, AddressOf WebPic_MouseUp
    End Sub

    '设置中心点坐标
    Private Sub SetlonLatNum_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SetlonLatNum.Click
        Dim SetLonLat As New SetLonLat
        SetLonLat.Show(Me)
    End Sub
    Public Sub getMousePxy(ByVal X1 As Integer, ByVal Y1 As Integer, ByVal X2 As Integer, ByVal Y2 As Integer)
    End Sub


    Private Sub WebPic_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles WebPic.DoubleClick
        '获取矩形对象中的点是否包含指定的坐标，如果包含返回ture ，否则返回false
        If Rect.Contains(m_MousePosX, m_MousePosY) = True Then
            DownLoadFrm.StartPosition = FormStartPosition.CenterScreen
            DownLoadFrm.Show(Me)
        End If

    End Sub

    Private Sub WebPic_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles WebPic.MouseDown
        ' Cancels a recentre fetch still pending from the previous pan, so a new press is not
        ' overtaken by an older reload.
        Timer2.Enabled = False
        m_MousePosX = e.X
        m_MousePosY = e.Y

        '单击左键 
        If e.Button() = Windows.Forms.MouseButtons.Left Then
            If RectangleIs = True Then
                ' The press corner's map coordinates become the area's minimum X and maximum Y.
                ' MouseUp supplies the other two.
                getPtXYByColRowNUM(pColXminNum, pRowYmaxNum, pPicPix, WebPic, sender, e)
                downMinX = L_x
                downmaxY = L_y
            End If

            '单击右键
        ElseIf e.Button = Windows.Forms.MouseButtons.Right Then

            RectangleIs = False
            PanIs = False
        End If
    End Sub

    Private Sub WebPic_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        If WebPic.Image Is Nothing Then Exit Sub
        If RectangleIs = True Then
            ' The release gives the area's maximum X and minimum Y; the rectangle ends the mode.
            getPtXYByColRowNUM(pColXminNum, pRowYmaxNum, pPicPix, WebPic, sender, e)
            downmaxX = L_x
            downMinY = L_y
            UpX = e.X
            UpY = e.Y
            StartX = m_MousePosX
            StartY = m_MousePosY
            EndX = e.X
            EndY = e.Y
            ' Width and height come from the drag. For example, a press at (50,40) and a release
            ' at (250,140) give a 200 by 100 rectangle at (50,40).
            Rect = New Rectangle(StartX, StartY, EndX - StartX, EndY - StartY)
            Dim g As Graphics = WebPic.CreateGraphics
            g.DrawRectangle(Pens.Red, Rect)
            g.Dispose()
            RectangleIs = False
        ElseIf PanIs = True Then
            m_DeltaX = e.X - m_MousePosX
            m_DeltaY = e.Y - m_MousePosY
            ' A non-zero offset here tells WebPic_SizeChanged to reload around CenterLon and
            ' CenterLat instead of NumLon and NumLat.
            m_Leftx = m_DeltaX
            m_Lefty = m_DeltaY
            picturemove(sender, e, WebPic)
            ' The new centre is the point of the shown view that the drag brings to the middle.
            getPtXYByColRowNUM(pColXminNum, pRowYmaxNum, pPicPix, WebPic, sender, _
                New MouseEventArgs(e.Button, 0, WebPic.Width \ 2 - m_DeltaX, WebPic.Height \ 2 - m_DeltaY, 0))
            ' For example, in an 800 by 600 view, a drag of 100 right and 50 down reads the map
            ' point at (300,250), which the shift has moved to the middle.
            CenterLon = L_x
            CenterLat = L_y
            ' The reload is delayed until Timer2 ticks, and a new press before then cancels it.
            Timer2.Start()
        End If
    End Sub

    Public Sub MouseWheelNow()
        If WebPic.Image Is Nothing = False Then
            ' GetPixCountry chooses the highest allowed level: 19 when False, 20 when True.
            If GetPixCountry = False Then

                ' The fetch centres on ZoomXlon and ZoomYlat, which MouseMove last set to the
                ' pointer's map position. A clamped level is written back, so further notches
                ' start from the limit. For example, 22 becomes 20 when GetPixCountry is True.
                If ZoomLevelInt > 0 And ZoomLevelInt <= 19 Then
                    SetLonLat.getWebImg(WebPic, ZoomXlon, ZoomYlat, strURL, ZoomLevelInt)
                ElseIf ZoomLevelInt <= 0 Then
                    ZoomLevelInt = 1
                    SetLonLat.getWebImg(WebPic, ZoomXlon, ZoomYlat, strURL, ZoomLevelInt)
                ElseIf ZoomLevelInt > 19 Then
                    ZoomLevelInt = 19
                    SetLonLat.getWebImg(WebPic, ZoomXlon, ZoomYlat, strURL, ZoomLevelInt)
                End If
                labLevel.Text = "显示级别：" & ZoomLevelInt.ToString

            ElseIf GetPixCountry = True Then

                If ZoomLevelInt > 0 And ZoomLevelInt <= 20 Then
                    SetLonLat.getWebImg(WebPic, ZoomXlon, ZoomYlat, strURL, ZoomLevelInt)
                ElseIf ZoomLevelInt <= 0 Then
                    ZoomLevelInt = 1
                    SetLonLat.getWebImg(WebPic, ZoomXlon, ZoomYlat, strURL, ZoomLevelInt)
                ElseIf ZoomLevelInt > 20 Then
                    ZoomLevelInt = 20
                    SetLonLat.getWebImg(WebPic, ZoomXlon, ZoomYlat, strURL, ZoomLevelInt)
                End If
                labLevel.Text = "显示级别：" & ZoomLevelInt.ToString
            End If
            ' Points are painted on the control surface, not into the image, so they are plotted
            ' again after each new image.
            If txtFilePath <> "" And DrawPnt = True Then
                ReadXYForMovePic()
            End If
        End If
    End Sub
    Private Sub WebPic_MouseWheel(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles WebPic.MouseWheel
        WebPic.Focus()
        If WebPic.Image Is Nothing = False Then

            ' Only the tick fetches an image, and it disables the timer. Notches that arrive
            ' before the tick add up into a single fetch.
            Timer1.Enabled = True
            Timer1.Start()
            Timer1.Interval = 300

            ' Wheel up lowers ZoomLevelInt and wheel down raises it.
            If e.Delta > 0 Then
                ZoomLevelInt -= 1

            ElseIf e.Delta < 0 Then
                ZoomLevelInt += 1
            End If
        End If
    End Sub

    Private Sub WebPic_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles WebPic.Click




    End Sub
    Private Sub About_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles About.Click
        MessageBox.Show("版权@示例用户", "天地图2.0 Viewer", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub MnuDefault_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuDefault.Click
        RectangleIs = False
        PanIs = False
    End Sub

    Private Sub MnuPan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuPan.Click
        PanIs = True
    End Sub

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        WebPic.Focus()
        Me.Cursor = System.Windows.Forms.Cursors.Arrow
        Timer1.Enabled = False
    End Sub

    Private Sub DrawRect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DrawRect.Click
        RectangleIs = True


    End Sub

    Private Sub WebPic_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles WebPic.MouseMove

        '有图片
        If WebPic.Image Is Nothing = False Then
            getPtXYByColRowNUM(pColXminNum, pRowYmaxNum, pPicPix, WebPic, sender, e)
            labXY.Text = "经纬度坐标:" & L_x.ToString & "," & L_y.ToString
            ' Keeping the pointer's map position here is what makes the next zoom centre on it.
            ZoomXlon = L_x
            ZoomYlat = L_y
        End If

    End Sub

    Private Sub DownloadData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DownloadData.Click
        DownLoadFrm.Show()


    End Sub

    Private Sub WebPic_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles WebPic.SizeChanged
        If WebPic.Image Is Nothing = False Then
            ' Both offsets are zero until a pan moves the view, so until then the size change
            ' reloads around NumLon and NumLat.
            If m_Leftx = 0 And m_Lefty = 0 Then
                getWindowXY(WebPic, NumLon, NumLat, ZoomLevelInt)
                SetLonLat.getWebImg(WebPic, NumLon, NumLat, strURL, ZoomLevelInt)
            Else
                getWindowXY(WebPic, CenterLon, CenterLat, ZoomLevelInt)
                SetLonLat.getWebImg(WebPic, CenterLon, CenterLat, strURL, ZoomLevelInt)
            End If
        End If

    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' Stops the timer before fetching, so one burst of wheel input causes one fetch.
        Timer1.Enabled = False
        Timer1.Stop()
        MouseWheelNow()

    End Sub

    Private Sub ToolStripStatusLabel1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripStatusLabel1.Click

    End Sub
    Public Sub ReadXYForMovePic()
        '已读取行数
        Dim i As Integer = 0

        Dim arrXY() As String
        Dim ptX As Double
        Dim ptY As Double
        Dim sColPiexl As Integer
        Dim sRowPiexl As Integer
        Dim sName As String

        ' A short or non-numeric line stops the plot with a message, and later zooms plot nothing
        ' until a file is read again.
        Try
            ' Each line is split on commas. For example, "A,x,116.4,39.9" plots a point named A at
            ' X 116.4 and Y 39.9, and the second field is not used.
            For i = 1 To Iline
                '将第i行按","分割数组，第一部分为点名称，第三部分为经度，第四部分为纬度
                arrXY = Split(ReadTxtXY(i), ",")
                ptX = Convert.ToDouble(arrXY(2))
                ptY = Convert.ToDouble(arrXY(3))
                sName = arrXY(0)
                ' getPixXY turns the map coordinate into the pixel column and row that
                ' DrawPointOnMap receives.
                getPixXY(pColXminNum, pRowYmaxNum, pPicPix, Me.WebPic, ptX, ptY, sColPiexl, sRowPiexl)
                DrawPointOnMap(i, sName, sColPiexl, sRowPiexl)
            Next
        Catch ex As Exception
            DrawPnt = False
            MessageBox.Show(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Paints a 10 by 10 red dot whose top-left corner is at (X,Y), with the name 5 pixels below
    ''' that corner. The drawing lasts only until the control paints again.
    ''' </summary>
    Public Sub DrawPointOnMap(ByRef i As Integer, ByRef Name As String, ByRef X As Integer, ByRef Y As Integer)

        Dim brush As Brush
        Dim font As Font
        Dim gPic As Graphics = Me.WebPic.CreateGraphics
        font = New Font("宋体", 20, FontStyle.Regular, GraphicsUnit.Pixel)
        gPic.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
        brush = New SolidBrush(Drawing.Color.Red)
        gPic.FillEllipse(brush, X, Y, 10, 10)
        gPic.DrawString(Name, font, brush, X, Y + 5)
        gPic.Save()
        gPic.Dispose()
        font.Dispose()
        brush.Dispose()
    End Sub

    Private Sub ReadXYFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ReadXYFile.Click
        Try
            If WebPic.Image Is Nothing = False Then
                ' DrawPnt is set before the dialog, so cancelling keeps any earlier path and flag
                ' as they were.
                DrawPnt = True
                With OpenFileDialog1
                    .Title = "打开坐标文件，坐标系同卫星影像"
                    .Filter = "文本文件(*.TXT)|*.txt"
                    If .ShowDialog() <> DialogResult.OK Then Exit Sub
                    txtFilePath = .FileName
                End With

                '获取文本文件路径
                If txtFilePath <> "" Then
                    DrawPnt = True

                    Dim StreamReader As New System.IO.StreamReader(txtFilePath) '创建文本文件流对象、打开文本文件
                    Dim i As Integer = 0
                    Dim n As Integer = 0
                    Dim nextline As String = Nothing   '定义一个读取文本的变量

                    Do While StreamReader.Peek() <> -1 '如果文本文件没有读取完
                        i = i + 1
                        nextline = StreamReader.ReadLine()
                        ' Grows the array by one slot for each line read, keeping earlier lines.
                        ' An empty file leaves Iline at 0, and nothing is plotted.
                        ReDim Preserve ReadTxtXY(i)
                        ReadTxtXY(i) = nextline
                    Loop
                    StreamReader.Close() '关闭

                    Iline = i
                    ReadXYForMovePic()
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    Private Sub ClosePntFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ClosePntFile.Click
        ' Only stops later zooms from replotting. Points already painted are left on the surface.
        DrawPnt = False
    End Sub

    Private Sub ContextMenuStrip1_Opening(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStrip1.Opening

    End Sub

    Private Sub DownloadData_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DownloadData.MouseUp

    End Sub

    Private Sub Timer2_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer2.Tick
        ' The 800 ms interval takes effect from the next Start. The first reload uses whatever
        ' interval Timer2 already had.
        Timer2.Interval = 800
        Timer2.Stop()
        SetLonLat.getWebImg(WebPic, CenterLon, CenterLat, strURL, ZoomLevelInt)

    End Sub
End Class
