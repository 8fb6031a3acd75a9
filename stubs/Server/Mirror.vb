' Stand-in for the vendor's web servers: the download mirror (files of mirror/, zipped on request),
' the sign-in service behind the membership provider (Authentication_JSON_AppService.axd) and the
' /_state hooks for tests, on an HttpListener.
Public Module Mirror

    Public Sub Serve(listener As Net.HttpListener)
        Do
            Dim ctx = listener.GetContext()
            Threading.ThreadPool.QueueUserWorkItem(Sub() Handle(ctx))
        Loop
    End Sub

    Private Sub Handle(ctx As Net.HttpListenerContext)
        Dim status As Integer = 200
        Dim body As Byte() = Nothing
        Dim path As String = Uri.UnescapeDataString(ctx.Request.Url.AbsolutePath)
        Try
            If ctx.Request.HttpMethod = "POST" AndAlso path.EndsWith("/Authentication_JSON_AppService.axd", StringComparison.OrdinalIgnoreCase) Then
                Dim form As String = New StreamReader(ctx.Request.InputStream).ReadToEnd()
                body = Text.Encoding.UTF8.GetBytes(SignIn(form))
            ElseIf path.StartsWith("/_state/") Then
                body = Text.Encoding.UTF8.GetBytes(StateHook(path.Substring(8), ctx.Request.QueryString, status))
            Else
                body = MirrorFile(path.TrimStart("/"c))
                If body Is Nothing Then status = 404
            End If
        Catch ex As Exception
            status = 500
            body = Text.Encoding.UTF8.GetBytes(ex.Message)
        End Try
        Log("HTTP " & ctx.Request.HttpMethod & " " & ctx.Request.Url.PathAndQuery & " " & status)
        Try
            ctx.Response.StatusCode = status
            If body IsNot Nothing Then
                ctx.Response.ContentLength64 = body.Length
                ctx.Response.OutputStream.Write(body, 0, body.Length)
            End If
            ctx.Response.Close()
        Catch
        End Try
    End Sub

    ' Form body username=..&password=.. -> "true"/"false"; logout=<user> -> "true".
    Private Function SignIn(form As String) As String
        Dim values As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        For Each pair In form.Split("&"c)
            Dim kv = pair.Split(New Char() {"="c}, 2)
            If kv.Length = 2 Then values(Net.WebUtility.UrlDecode(kv(0))) = Net.WebUtility.UrlDecode(kv(1))
        Next
        SyncLock Lock
            If values.ContainsKey("logout") Then
                SignedIn.Remove(values("logout"))
                Return "true"
            End If
            Dim u = If(values.ContainsKey("username"), User(values("username")), Nothing)
            If u Is Nothing OrElse Not values.ContainsKey("password") OrElse CStr(u("Lozinka")) <> values("password") Then Return "false"
            SignedIn.Add(u("Login"))
            Return "true"
        End SyncLock
    End Function

    Private Function StateHook(what As String, query As Specialized.NameValueCollection, ByRef status As Integer) As String
        SyncLock Lock
            Select Case what
                Case "authcode"
                    Dim login = If(query("user"), "")
                    If LastCode.ContainsKey(login) Then Return LastCode(login)
                    status = 404
                    Return ""
                Case "notice"
                    Notice = If(query("text"), "")
                    Return Notice
            End Select
        End SyncLock
        status = 404
        Return ""
    End Function

    ' The file mirror/<path>; for "<x>.zip" with no such file, mirror/<x> (file or folder) or else the
    ' file mirror/<x>.<ext> (Aplikacije.zip holds Aplikacije.xml) zipped.
    Private Function MirrorFile(relative As String) As Byte()
        If relative = "" OrElse Array.IndexOf(relative.Split("/"c), "..") >= 0 Then Return Nothing
        Dim full = Path.Combine(DataFolder, "mirror", relative.Replace("/"c, Path.DirectorySeparatorChar))
        If File.Exists(full) Then Return File.ReadAllBytes(full)
        If Not full.EndsWith(".zip", StringComparison.OrdinalIgnoreCase) Then Return Nothing
        Dim source = full.Substring(0, full.Length - 4)
        If Not File.Exists(source) AndAlso Not Directory.Exists(source) AndAlso Directory.Exists(Path.GetDirectoryName(source)) Then
            Dim withExt = Directory.GetFiles(Path.GetDirectoryName(source), Path.GetFileName(source) & ".*")
            If withExt.Length > 0 Then source = withExt(0)
        End If
        Dim files As String()
        Dim root As String
        If File.Exists(source) Then
            files = {source}
            root = Path.GetDirectoryName(source)
        ElseIf Directory.Exists(source) Then
            files = Directory.GetFiles(source, "*", SearchOption.AllDirectories)
            root = source
        Else
            Return Nothing
        End If
        Using ms As New MemoryStream
            Using zip As New Compression.ZipArchive(ms, Compression.ZipArchiveMode.Create, True)
                For Each f In files
                    Dim name = f.Substring(root.Length).TrimStart(Path.DirectorySeparatorChar).Replace(Path.DirectorySeparatorChar, "/"c)
                    Using entry = zip.CreateEntry(name).Open(), input = File.OpenRead(f)
                        input.CopyTo(entry)
                    End Using
                Next
            End Using
            Return ms.ToArray()
        End Using
    End Function

End Module
