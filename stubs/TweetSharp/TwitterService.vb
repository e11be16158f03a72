' Stands in for the TweetSharp library: only the OAuth 1.0a PIN flow (RFC 5849, HMAC-SHA1) that frmAuth calls.

''' <summary>
''' Talks to Twitter's OAuth endpoints under https://api.twitter.com, or under the address that the calling
''' program's .config names in the appSettings key TwitterApi.
''' </summary>
Public Class TwitterService
    Private mConsumerKey As String
    Private mConsumerSecret As String
    Private mApi As String
    Private mToken As String
    Private mTokenSecret As String

    Public Sub New(ByVal consumerKey As String, ByVal consumerSecret As String)
        mConsumerKey = consumerKey
        mConsumerSecret = consumerSecret
        mApi = If(ConfigurationManager.AppSettings("TwitterApi"), "https://api.twitter.com")
    End Sub

    Public Function GetRequestToken() As OAuthRequestToken
        Dim a As NameValueCollection = Post("request_token", "", "oauth_callback", "oob")
        Return New OAuthRequestToken With {.Token = a("oauth_token") & "", .TokenSecret = a("oauth_token_secret") & ""}
    End Function

    Public Function GetAuthorizationUri(ByVal requestToken As OAuthRequestToken) As Uri
        Return New Uri(mApi & "/oauth/authorize?oauth_token=" & Uri.EscapeDataString(requestToken.Token))
    End Function

    ''' <summary>
    ''' Exchanges the request token and the PIN (verifier) that Twitter showed for it for an access token.
    ''' </summary>
    Public Function GetAccessToken(ByVal requestToken As OAuthRequestToken, ByVal verifier As String) As OAuthAccessToken
        Dim a As NameValueCollection = Post("access_token", requestToken.TokenSecret, "oauth_token", requestToken.Token, "oauth_verifier", verifier)
        Return New OAuthAccessToken With {.Token = a("oauth_token") & "", .TokenSecret = a("oauth_token_secret") & ""}
    End Function

    ''' <summary>
    ''' Keeps the access token and secret that sign this service's later requests.
    ''' </summary>
    Public Sub AuthenticateWith(ByVal token As String, ByVal tokenSecret As String)
        mToken = token
        mTokenSecret = tokenSecret
    End Sub

    ''' <summary>
    ''' POSTs to {api}/oauth/{path} with the OAuth parameters (extra ones given as name, value pairs) signed by
    ''' the consumer secret and tokenSecret in the Authorization header, and returns the decoded fields of the answer.
    ''' An HTTP error status gives an empty answer; no connection at all throws.
    ''' </summary>
    Private Function Post(ByVal path As String, ByVal tokenSecret As String, ByVal ParamArray extra() As String) As NameValueCollection
        Dim url As String = mApi & "/oauth/" & path
        Dim p As New SortedDictionary(Of String, String)(StringComparer.Ordinal) From {
            {"oauth_consumer_key", mConsumerKey},
            {"oauth_nonce", Guid.NewGuid().ToString("N")},
            {"oauth_signature_method", "HMAC-SHA1"},
            {"oauth_timestamp", CLng((DateTime.UtcNow - New DateTime(1970, 1, 1)).TotalSeconds).ToString()},
            {"oauth_version", "1.0"}}
        For i As Integer = 0 To extra.Length - 1 Step 2
            p(extra(i)) = extra(i + 1)
        Next
        Dim base As String = "POST&" & Encode(url) & "&" & Encode(String.Join("&", p.Select(Function(kv) Encode(kv.Key) & "=" & Encode(kv.Value))))
        Using h As New HMACSHA1(Encoding.ASCII.GetBytes(Encode(mConsumerSecret) & "&" & Encode(tokenSecret)))
            p("oauth_signature") = Convert.ToBase64String(h.ComputeHash(Encoding.ASCII.GetBytes(base)))
        End Using
        Using w As New WebClient()
            w.Headers(HttpRequestHeader.Authorization) = "OAuth " & String.Join(", ", p.Select(Function(kv) Encode(kv.Key) & "=""" & Encode(kv.Value) & """"))
            Dim answer As New NameValueCollection()
            Try
                For Each pair As String In w.UploadString(url, "").Split("&"c)
                    Dim kv() As String = pair.Split("="c)
                    answer.Add(Uri.UnescapeDataString(kv(0)), Uri.UnescapeDataString(kv.Last()))
                Next
            Catch ex As WebException When ex.Status = WebExceptionStatus.ProtocolError
            End Try
            Return answer
        End Using
    End Function

    Private Shared Function Encode(ByVal s As String) As String
        Return Uri.EscapeDataString(s)
    End Function
End Class
