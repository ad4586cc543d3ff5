' Stand-in for Wikipedia's API, as there is no internet here: answers GET /w/api.php with
' action=query and generator=random by an article of articles/*.txt (first line the title, the
' rest the extract) in MediaWiki's XML form, and 404 otherwise. Usage: mono wikipedia.exe <port>
Module wikipedia

    Sub Main(ByVal args() As String)
        Dim files() As String = IO.Directory.GetFiles(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "articles"), "*.txt")
        Dim rnd As New Random
        Dim listener As New Net.HttpListener
        listener.Prefixes.Add("http://*:" & args(0) & "/")
        listener.Start()
        Do
            Dim ctx As Net.HttpListenerContext = listener.GetContext()
            Dim q As Specialized.NameValueCollection = ctx.Request.QueryString
            If ctx.Request.Url.AbsolutePath = "/w/api.php" AndAlso q("action") = "query" AndAlso q("generator") = "random" Then
                Dim n As Integer = rnd.Next(files.Length)
                Dim lines() As String = IO.File.ReadAllLines(files(n))
                Dim page As XElement = <api><query><pages><page pageid=<%= n + 1 %> ns="0" title=<%= lines(0) %>>
                    <extract xml:space="preserve"><%= String.Join(vbLf, lines, 1, lines.Length - 1) %></extract>
                </page></pages></query></api>
                Dim body() As Byte = Text.Encoding.UTF8.GetBytes(page.ToString())
                ctx.Response.ContentType = "text/xml; charset=utf-8"
                ctx.Response.OutputStream.Write(body, 0, body.Length)
            Else
                ctx.Response.StatusCode = 404
            End If
            ctx.Response.Close()
        Loop
    End Sub

End Module
