' Stand-in web sites, not the real ones, which can't be reached here: an HTTP proxy on this machine
' (port as its argument) that answers any address with a page made from that address.
Module Websites

    Sub Main(args As String())
        Dim listener As New HttpListener()
        listener.Prefixes.Add("http://*:" & args(0) & "/")
        listener.Start()
        Do
            Dim context = listener.GetContext()
            Dim address = context.Request.Url
            Dim page = "<html><head><title>" & address.Host & "</title></head><body><h1>" & address.Host & "</h1><p>" & WebUtility.HtmlEncode(address.PathAndQuery) & "</p></body></html>"
            Dim bytes = Text.Encoding.UTF8.GetBytes(page)
            context.Response.ContentType = "text/html; charset=utf-8"
            context.Response.OutputStream.Write(bytes, 0, bytes.Length)
            context.Response.Close()
        Loop
    End Sub
End Module
