' Tile server stand-in: a small local replacement for the tile services that the viewer reads
' (ArcGIS REST MapServer tiles, iMapServer DefaultRest tiles and WMTS GetTile), which can't be
' reached here. It listens on 127.0.0.1 only; the viewer reaches it through http_proxy.
' Usage: TileServer.exe [port]   (default 18080)
Imports System.Drawing
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports System.Text.RegularExpressions

Module TileServer
    ' {type}/MapServer/tile/{level}/{row}/{col} and DefaultRest/services/{type}/tile/{level}/{row}/{col}
    Private ReadOnly RestTile As New Regex("/([^/]+)/MapServer/tile/(-?\d+)/(-?\d+)/(-?\d+)$")
    Private ReadOnly IMapTile As New Regex("/DefaultRest/services/([^/]+)/tile/(-?\d+)/(-?\d+)/(-?\d+)$")
    Private ReadOnly Drawing As New Object

    Sub Main(ByVal args As String())
        Dim port As Integer = If(args.Length > 0, CInt(args(0)), 18080)
        Dim listener As New TcpListener(IPAddress.Loopback, port)
        listener.Start()
        Console.WriteLine("tile server stand-in listening on 127.0.0.1:" & port)
        Do
            Dim client As TcpClient = listener.AcceptTcpClient()
            Dim worker As New Threading.Thread(Sub() Serve(client))
            worker.IsBackground = True
            worker.Start()
        Loop
    End Sub

    Private Sub Serve(ByVal client As TcpClient)
        Using client
            Dim stream As NetworkStream = client.GetStream()
            Dim reader As New StreamReader(stream, Encoding.ASCII)
            ' The connection is kept open for the client's next request, as these servers do.
            Dim requestLine As String = reader.ReadLine()
            Do While requestLine IsNot Nothing
                Dim header As String = reader.ReadLine()
                Do While Not String.IsNullOrEmpty(header)
                    header = reader.ReadLine()
                Loop
                Answer(stream, requestLine)
                requestLine = reader.ReadLine()
            Loop
        End Using
    End Sub

    Private Sub Answer(ByVal stream As NetworkStream, ByVal requestLine As String)
        Dim parts As String() = requestLine.Split(" "c)
        Dim status As String = "404 Not Found"
        Dim contentType As String = "text/plain; charset=utf-8"
        Dim body As Byte() = Encoding.UTF8.GetBytes("not found")
        If parts.Length >= 2 AndAlso parts(0) = "GET" Then
            ' The proxy form names the whole URL, the plain form only its path.
            Dim target As String = parts(1)
            Dim url As New Uri(If(target.StartsWith("/"), "http://localhost" & target, target))
            Dim tile As String() = FindTile(url)
            If tile IsNot Nothing Then
                status = "200 OK"
                If CInt(tile(2)) < 0 OrElse CInt(tile(3)) < 0 Then
                    ' These servers answer a tile they lack with a page, not an error status.
                    contentType = "text/html; charset=utf-8"
                    body = Encoding.UTF8.GetBytes("<html><body>未能找到路径 " & url.AbsolutePath & "</body></html>")
                Else
                    contentType = "image/png"
                    body = DrawTile(tile(0), CInt(tile(1)), CInt(tile(2)), CInt(tile(3)))
                End If
            End If
        End If
        Dim head As Byte() = Encoding.ASCII.GetBytes("HTTP/1.1 " & status & vbCrLf & "Content-Type: " & contentType & vbCrLf & _
            "Content-Length: " & body.Length & vbCrLf & vbCrLf)
        Dim answer As Byte() = head.Concat(body).ToArray()
        stream.Write(answer, 0, answer.Length)
        Console.WriteLine(requestLine & " -> " & status)
    End Sub

    ' The tile a URL names, as {type, level, row, col}, or Nothing.
    Private Function FindTile(ByVal url As Uri) As String()
        For Each pattern As Regex In {RestTile, IMapTile}
            Dim m As Match = pattern.Match(url.AbsolutePath)
            If m.Success Then Return {m.Groups(1).Value, m.Groups(2).Value, m.Groups(3).Value, m.Groups(4).Value}
        Next
        Dim query As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        For Each pair As String In url.Query.TrimStart("?"c).Split("&"c)
            Dim kv As String() = pair.Split("="c)
            If kv.Length = 2 Then query(kv(0)) = Uri.UnescapeDataString(kv(1))
        Next
        If query.ContainsKey("REQUEST") AndAlso query("REQUEST") = "GetTile" Then
            Dim level, row, col As Integer
            If query.ContainsKey("TILEMATRIX") AndAlso Integer.TryParse(query("TILEMATRIX"), level) AndAlso _
               query.ContainsKey("TILEROW") AndAlso Integer.TryParse(query("TILEROW"), row) AndAlso _
               query.ContainsKey("TILECOL") AndAlso Integer.TryParse(query("TILECOL"), col) Then
                Return {url.Segments.Last().Trim("/"c), level.ToString(), row.ToString(), col.ToString()}
            End If
        End If
        Return Nothing
    End Function

    ' A 256x256 PNG: a colour and a label from the tile's type, level, row and column, and its border.
    Private Function DrawTile(ByVal type As String, ByVal level As Integer, ByVal row As Integer, ByVal col As Integer) As Byte()
        Dim typeCode As Integer = 0
        For Each c As Char In type
            typeCode = (typeCode * 31 + AscW(c)) Mod 997
        Next
        Dim fill As Color = Color.FromArgb(96 + (col * 53 + typeCode) Mod 160, 96 + (row * 71 + level * 13) Mod 160, 96 + (level * 97 + typeCode) Mod 160)
        SyncLock Drawing
            Using bmp As New Bitmap(256, 256), g As Graphics = Graphics.FromImage(bmp), out As New MemoryStream()
                g.Clear(fill)
                g.DrawRectangle(Pens.Black, 0, 0, 255, 255)
                Using font As New Font(FontFamily.GenericSansSerif, 14)
                    g.DrawString(type & vbLf & "L" & level & " R" & row & " C" & col, font, Brushes.Black, 8, 8)
                End Using
                bmp.Save(out, Imaging.ImageFormat.Png)
                Return out.ToArray()
            End Using
        End SyncLock
    End Function
End Module
