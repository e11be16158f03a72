' Stands in for Twitter's OAuth endpoints (OAuth 1.0a, out of band PIN) on 127.0.0.1, at the port given as the
' only argument. It knows the one consumer of its .config, keeps its tokens in memory and prints each one it issues.

Module Program
    Private mConsumerKey As String = ConfigurationManager.AppSettings("ConsumerKey")
    Private mConsumerSecret As String = ConfigurationManager.AppSettings("ConsumerSecret")
    ''' <summary>
    ''' Request token -> {its secret, the PIN its authorisation page showed last}.
    ''' </summary>
    Private mRequestTokens As New Dictionary(Of String, String())
    Private mRandom As New Random()

    Sub Main(ByVal args() As String)
        Dim l As New HttpListener()
        l.Prefixes.Add("http://127.0.0.1:" & args(0) & "/")
        l.Start()
        Console.WriteLine("Listening on http://127.0.0.1:" & args(0) & "/")
        Do
            Dim c As HttpListenerContext = l.GetContext()
            Dim body As String
            Try
                Try
                    body = Answer(c)
                Catch ex As UnauthorizedAccessException
                    c.Response.StatusCode = 401
                    body = ex.Message
                End Try
                Dim b() As Byte = Encoding.UTF8.GetBytes(body)
                c.Response.ContentType = If(c.Request.Url.AbsolutePath = "/oauth/authorize", "text/html", "text/plain")
                c.Response.OutputStream.Write(b, 0, b.Length)
                c.Response.Close()
            Catch ex As Exception
                ' A request that broke off, or that HttpListener already answered; the next one is served.
                Console.Error.WriteLine(ex.Message)
            End Try
        Loop
    End Sub

    ''' <summary>
    ''' The answer to one request; UnauthorizedAccessException stands for a 401 with its message.
    ''' </summary>
    Private Function Answer(ByVal c As HttpListenerContext) As String
        Dim token As String, secret As String
        Select Case c.Request.HttpMethod & " " & c.Request.Url.AbsolutePath
            Case "POST /oauth/request_token"
                Verify(c.Request, OAuthHeader(c.Request), "")
                token = Fresh()
                secret = Fresh()
                mRequestTokens(token) = {secret, Nothing}
                Console.WriteLine("request_token " & token & " " & secret)
                Return "oauth_token=" & token & "&oauth_token_secret=" & secret & "&oauth_callback_confirmed=true"
            Case "GET /oauth/authorize"
                Dim t() As String = Known(c.Request.QueryString("oauth_token"))
                t(1) = mRandom.Next(10000000).ToString("D7")
                Return "<html><body><h1>Authorize the application</h1><p>Type this PIN into the program: <b>" & t(1) & "</b></p></body></html>"
            Case "POST /oauth/access_token"
                Dim p As NameValueCollection = OAuthHeader(c.Request)
                Dim t() As String = Known(p("oauth_token"))
                Verify(c.Request, p, t(0))
                If Not String.Equals(p("oauth_verifier"), t(1)) Then Throw New UnauthorizedAccessException("Wrong PIN.")
                mRequestTokens.Remove(p("oauth_token"))
                token = Fresh()
                secret = Fresh()
                Console.WriteLine("access_token " & token & " " & secret)
                Return "oauth_token=" & token & "&oauth_token_secret=" & secret & "&screen_name=user" & mRandom.Next(100000)
        End Select
        c.Response.StatusCode = 404
        Return "Not found."
    End Function

    Private Function Fresh() As String
        Return Guid.NewGuid().ToString("N")
    End Function

    ''' <summary>
    ''' The request token's entry, for a token that was issued and not yet spent.
    ''' </summary>
    Private Function Known(ByVal token As String) As String()
        If token Is Nothing OrElse Not mRequestTokens.ContainsKey(token) Then Throw New UnauthorizedAccessException("Unknown or spent token.")
        Return mRequestTokens(token)
    End Function

    ''' <summary>
    ''' The parameters of the request's Authorization: OAuth header, decoded; a missing one reads as Nothing.
    ''' </summary>
    Private Function OAuthHeader(ByVal r As HttpListenerRequest) As NameValueCollection
        Dim p As New NameValueCollection()
        For Each m As Match In Regex.Matches(If(r.Headers("Authorization"), ""), "([\w.~-]+)=""([^""]*)""")
            p(Uri.UnescapeDataString(m.Groups(1).Value)) = Uri.UnescapeDataString(m.Groups(2).Value)
        Next
        Return p
    End Function

    ''' <summary>
    ''' Checks the consumer key and the HMAC-SHA1 signature (RFC 5849, section 3.4) of the OAuth parameters p,
    ''' signed with the consumer secret and tokenSecret.
    ''' </summary>
    Private Sub Verify(ByVal r As HttpListenerRequest, ByVal p As NameValueCollection, ByVal tokenSecret As String)
        If p("oauth_consumer_key") <> mConsumerKey Then Throw New UnauthorizedAccessException("Unknown consumer key.")
        Dim pairs = From k In p.AllKeys Where k <> "oauth_signature" Select Uri.EscapeDataString(k) & "=" & Uri.EscapeDataString(p(k))
        Dim base As String = r.HttpMethod & "&" & Uri.EscapeDataString(r.Url.GetLeftPart(UriPartial.Path)) & "&" &
            Uri.EscapeDataString(String.Join("&", pairs.OrderBy(Function(s) s, StringComparer.Ordinal)))
        Dim key() As Byte = Encoding.ASCII.GetBytes(Uri.EscapeDataString(mConsumerSecret) & "&" & Uri.EscapeDataString(tokenSecret))
        Dim expected As String = Convert.ToBase64String(New HMACSHA1(key).ComputeHash(Encoding.ASCII.GetBytes(base)))
        If p("oauth_signature") <> expected Then Throw New UnauthorizedAccessException("Bad signature.")
    End Sub
End Module
