Imports System.IO
Imports System.Net

Public Class SkinTests

    ''' <summary>Starts the skin site stand-in on a free loopback port and waits until it listens.</summary>
    Private Function StartSite(ByRef port As Integer) As Process
        ' Port 0 makes the system choose a free loopback port, which is read and then released so
        ' SkinSite.exe can listen on it.
        Dim free As New Sockets.TcpListener(IPAddress.Loopback, 0)
        free.Start()
        port = CType(free.LocalEndpoint, IPEndPoint).Port
        free.Stop()
        Dim site = Process.Start(New ProcessStartInfo(Path.Combine(Path.GetDirectoryName(GetType(SkinTests).Assembly.Location), "SkinSite.exe"), port.ToString) With {.UseShellExecute = False})
        ' Tries a TCP connect up to 100 times, 100 ms apart, about ten seconds in all; if none
        ' succeeds the process is still returned.
        For attempt = 1 To 100
            Try
                Using client As New Sockets.TcpClient("localhost", port)
                    Return site
                End Using
            Catch ex As Sockets.SocketException
                Threading.Thread.Sleep(100)
            End Try
        Next
        Return site
    End Function

    <Fact>
    Public Sub CheckSkinUrl_IsTrueOnlyWhenTheSiteAnswers()
        Dim port As Integer
        Dim site = StartSite(port)
        Try
            Assert.True(SetupManager.Instance.CheckSkinUrl("localhost:" & port))
        Finally
            site.Kill()
            site.WaitForExit()
        End Try
        ' The site has been killed and has exited, so nothing listens on the port and the same
        ' check must now give False.
        Assert.False(SetupManager.Instance.CheckSkinUrl("localhost:" & port))
    End Sub

    <Fact>
    Public Sub SendAsPost_ReturnsTheReplyOrAnErrorCode()
        Dim port As Integer
        Dim site = StartSite(port)
        Dim data As New Dictionary(Of String, String) From {{"op", "2008"}}
        Try
            ' The reply names the host from the URL and echoes op, which shows that the form field
            ' reached the site.
            Assert.Equal("skin localhost op 2008", New Http().SendAsPost("http://localhost:" & port & "/", data))
            ' Plus, space, ampersand and equals must be encoded by SendAsPost, or the site would
            ' parse a different op value or an extra field.
            data("op") = "20+08 &x=1"
            Assert.Equal("skin localhost op 20+08 &x=1", New Http().SendAsPost("http://localhost:" & port & "/", data))
            ' A path other than "/" gets 404 from the site, which SendAsPost is expected to report
            ' as WEBEX_REQUEST_TIME_OUT instead of text.
            Assert.Equal(Http.WebexError.WEBEX_REQUEST_TIME_OUT, New Http().SendAsPost("http://localhost:" & port & "/other", data))
        Finally
            site.Kill()
            site.WaitForExit()
        End Try
        ' With the site gone the connection is refused, and the expected result is
        ' WEBEX_CONNECTION_DOWN.
        Assert.Equal(Http.WebexError.WEBEX_CONNECTION_DOWN, New Http().SendAsPost("http://localhost:" & port & "/", data))
    End Sub

    <Fact>
    Public Sub SkinCheck_ShowsSkinErrorForADomainNotNameDotTld()
        Dim form = Ui.Form
        GoToStep(1)
        Run(Sub()
                form.txtUrl.Text = "http://www.myskin"
                form.btn_skincheck.PerformClick()
                form.btn_skincheck.PerformClick()
            End Sub)
        ' The status is compared with skin_error in the current language, so the check does not
        ' depend on English.
        WaitUntil(Function() form.lbl_status.Text = LanguageManager.getString("skin_error"))
        ' Both values are read in one UI-thread call: Next stays disabled and the status is drawn
        ' in Firebrick.
        Assert.Equal({False, Color.Firebrick.ToArgb}, Run(Function() New Object() {form.Btn_next.Enabled, form.lbl_status.ForeColor.ToArgb}))
    End Sub
End Class
