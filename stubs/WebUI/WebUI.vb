' Stand-in for the two torrent web interfaces that tSpeed reads, the Azureus HTML WebUI and the
' µTorrent WebUI, written from what modMain's RefreshData and GetPage read. It is neither server.
'
' Usage: WebUI.exe PORT USERNAME PASSWORD LISTFILE
' LISTFILE holds one torrent a line: name, download rate and upload rate in bytes per second. It is
' read again on every request.

Public Module modWebUI

    Private Token As String = Guid.NewGuid().ToString("N")

    Public Sub Main(ByVal args() As String)
        Dim listener As New HttpListener
        listener.Prefixes.Add("http://127.0.0.1:" & args(0) & "/")
        listener.Start()
        Console.WriteLine("Listening on http://127.0.0.1:" & args(0) & "/")

        Do
            Dim context As HttpListenerContext = listener.GetContext()
            Try
                Answer(context, args(1), args(2), args(3))
            Catch ex As Exception
                context.Response.StatusCode = 500
                Console.WriteLine(ex.Message)
            End Try
            context.Response.Close()
        Loop
    End Sub

    Private Sub Answer(ByVal context As HttpListenerContext, ByVal user As String, ByVal password As String, ByVal listFile As String)
        Dim request As HttpListenerRequest = context.Request
        Dim response As HttpListenerResponse = context.Response

        ' GetPage's NetworkCredential is sent only after a Basic challenge.
        If request.Headers("Authorization") <> "Basic " & Convert.ToBase64String(Encoding.UTF8.GetBytes(user & ":" & password)) Then
            response.StatusCode = 401
            response.AddHeader("WWW-Authenticate", "Basic realm=""WebUI""")
            Exit Sub
        End If

        Dim body As String
        Select Case request.Url.AbsolutePath
            Case "/", "/index.tmpl"
                body = AzureusPage(ReadList(listFile))
            Case "/gui/token.html"
                body = "<html><div id='token' style='display:none;'>" & Token & "</div></html>"
            Case "/gui/"
                If request.QueryString("token") <> Token Then
                    response.StatusCode = 400
                    Exit Sub
                End If
                body = TorrentList(ReadList(listFile))
            Case Else
                response.StatusCode = 404
                Exit Sub
        End Select

        Dim bytes() As Byte = Encoding.UTF8.GetBytes(body)
        response.ContentType = "text/html; charset=utf-8"
        response.OutputStream.Write(bytes, 0, bytes.Length)
    End Sub

    ''' <summary>
    ''' Each torrent as {name, download rate, upload rate}; the rates are the last two words of a line.
    ''' </summary>
    Private Function ReadList(ByVal listFile As String) As List(Of String())
        Dim torrents As New List(Of String())
        For Each line As String In IO.File.ReadAllLines(listFile)
            Dim words() As String = line.Split(New Char() {" "c, ControlChars.Tab}, StringSplitOptions.RemoveEmptyEntries)
            If words.Length >= 3 Then
                torrents.Add(New String() {String.Join(" ", words, 0, words.Length - 2), CStr(CLng(words(words.Length - 2))), CStr(CLng(words(words.Length - 1)))})
            End If
        Next
        Return torrents
    End Function

    ''' <summary>
    ''' RefreshData reads the span up to the first "up": the download rate before "down", the upload
    ''' rate in parentheses.
    ''' </summary>
    Private Function AzureusPage(ByVal torrents As List(Of String())) As String
        Dim down As Long = 0, up As Long = 0
        For Each torrent As String() In torrents
            down += CLng(torrent(1))
            up += CLng(torrent(2))
        Next
        Return "<html><head><title>Azureus HTML WebUI</title></head><body>" & vbLf & _
            "<span class=totals>" & Rate(down) & " down (" & Rate(up) & ") up</span>" & vbLf & _
            "</body></html>"
    End Function

    Private Function Rate(ByVal bytes As Long) As String
        Dim units() As String = {"B/s", "kB/s", "MB/s", "GB/s", "TB/s"}
        Dim value As Double = bytes, unit As Integer = 0
        While value >= 1024 And unit < units.Length - 1
            value /= 1024
            unit += 1
        End While
        Return value.ToString("0.0", CultureInfo.InvariantCulture) & " " & units(unit)
    End Function

    ''' <summary>
    ''' One array a line with the list's 19 fields: hash, status, name, size, percent progress,
    ''' downloaded, uploaded, ratio, upload speed, download speed, eta, label, peers connected, peers in
    ''' swarm, seeds connected, seeds in swarm, availability, queue order, remaining.
    ''' </summary>
    Private Function TorrentList(ByVal torrents As List(Of String())) As String
        Dim rows As New List(Of String)
        For i As Integer = 0 To torrents.Count - 1
            rows.Add("[""" & (i + 1).ToString("X40") & """,201,""" & torrents(i)(0) & """,0,0,0,0,0," & _
                torrents(i)(2) & "," & torrents(i)(1) & ",0,"""",0,0,0,0,0," & CStr(i + 1) & ",0]")
        Next
        Dim list As String = String.Join("," & vbLf, rows)
        If rows.Count > 0 Then list &= vbLf
        Return "{""build"":1,""label"": [],""torrents"": [" & vbLf & list & "],""torrentc"": """ & CStr(Environment.TickCount) & """}"
    End Function

End Module
