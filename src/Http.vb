' Posts form-encoded key/value pairs to a URL and hands back either the response body or a
' negative error code. SendAsPost builds the body, writes it with a ten-second timeout, reads the
' reply, and maps each failure onto a WebexError member. OperationCode is declared alongside it
' for callers.
Imports System.IO
Imports System.Net
Imports System.Text
Imports System.Web
Public Class Http
    Public Enum OperationCode
        RequestGsinfo = 2008
        RequestLicense = 3001
        RegisterNewGames = 3002
        GameLogin = 3003
        TicketSearch = 3004
    End Enum

    Public Enum WebexError
        WEBEX_REQUEST_TIME_OUT = -1003
        WEBEX_CONNECTION_DOWN = -1001
        WEBEX_ERROR_CONTACTING_SERVER = -1002
        WEBEX_ERROR_REMOTE_LOGIN = -101

        WEBEX_ERROR_PAGE_NOT_FOUND = -404
    End Enum


    ''' <summary>
    ''' No return type is declared, so the result is an Object: the body text on success, or a
    ''' WebexError member on failure. Callers must check which one they got before using it as a
    ''' string.
    ''' </summary>
    Public Function SendAsPost(ByVal _url As String, ByVal _data As Dictionary(Of String, String))
        Dim request As HttpWebRequest = Nothing
        Dim response As HttpWebResponse = Nothing
        Dim requestStream As Stream = Nothing

        Dim responseString As String = String.Empty
        Dim requestSent As Boolean = False

        ' Each pair is URL-encoded and joined with '&', and Left then drops the trailing '&'. For
        ' example, {a: 1, b: 'x y'} gives 'a=1&b=x+y&' and then 'a=1&b=x+y'. An empty dictionary
        ' makes Left get -1 and throw ArgumentException outside the Try.
        Dim postData = String.Empty
        For Each d In _data
            postData &= HttpUtility.UrlEncode(d.Key) & "=" & HttpUtility.UrlEncode(d.Value) & "&"
        Next
        postData = Left(postData, postData.Length - 1)
        Dim byteArray As Byte() = Encoding.UTF8.GetBytes(postData)

        Try
            request = CType(WebRequest.Create(_url), HttpWebRequest)
            ' Setting Proxy to Nothing sends the request directly rather than through the default
            ' system proxy.
            request.Proxy = Nothing
            request.ContentLength = byteArray.Length
            request.PreAuthenticate = True
            request.Method = "POST"
            request.Timeout = 10000
            request.ContentType = "application/x-www-form-urlencoded"

            requestStream = request.GetRequestStream()
            requestStream.Write(byteArray, 0, byteArray.Length)
            ' Marks that the whole body was written, so the WebException handler can tell a
            ' failure after sending from one before it.
            requestSent = True

            response = CType(request.GetResponse(), HttpWebResponse)

            'get cookies
            Dim cookieJar As CookieContainer = Nothing

            Dim responseStream As Stream = response.GetResponseStream()
            Dim responseStreamReader As New StreamReader(responseStream)
            'move all the cookies from the response to our new cookieJar
            For Each c As System.Net.Cookie In response.Cookies
                cookieJar.Add(c)
            Next
            request.CookieContainer = cookieJar


            responseString = responseStreamReader.ReadToEnd()

            responseStream.Close()
            responseStreamReader.Close()
            requestStream.Close()
            response.Close()
            request.Abort()
            Return responseString
        Catch webEx As WebException
            ' A WebException after the body was written maps to WEBEX_REQUEST_TIME_OUT (-1003),
            ' and one before it maps to WEBEX_CONNECTION_DOWN (-1001).
            If requestSent Then
                Return WebexError.WEBEX_REQUEST_TIME_OUT
            Else
                Return WebexError.WEBEX_CONNECTION_DOWN
            End If
        Catch ex As Exception
            Return WebexError.WEBEX_ERROR_CONTACTING_SERVER
        Finally
            ' Runs after both success and failure, and closes only when a response was actually
            ' obtained.
            If response IsNot Nothing Then
                requestStream.Close()
                response.Close()
            End If
        End Try
    End Function
End Class
