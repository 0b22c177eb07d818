' Stand-in for the operator's skin site, a server this machine lacks. It answers a form POST to
' "/" that carries an operation code ("op") with a short text naming the host it was asked for and
' that code; any other request gets 404. Usage: SkinSite [port], 80 when none.
Imports System.IO
Imports System.Net

Module SkinSite

    Sub Main(ByVal args As String())
        Dim listener As New HttpListener
        listener.Prefixes.Add("http://*:" & If(args.Length > 0, args(0), "80") & "/")
        listener.Start()
        While True
            Dim context = listener.GetContext()
            Dim request = context.Request
            Dim form = Web.HttpUtility.ParseQueryString(New StreamReader(request.InputStream).ReadToEnd())
            If request.HttpMethod = "POST" AndAlso request.Url.AbsolutePath = "/" AndAlso form("op") IsNot Nothing Then
                Dim reply = Text.Encoding.UTF8.GetBytes("skin " & request.Url.Host & " op " & form("op"))
                context.Response.OutputStream.Write(reply, 0, reply.Length)
            Else
                context.Response.StatusCode = 404
            End If
            context.Response.Close()
        End While
    End Sub
End Module
