' Stands in for the TweetSharp library: the tokens of Twitter's OAuth 1.0a PIN flow.

''' <summary>
''' Request token and its secret, from TwitterService.GetRequestToken. Both are empty when the server refused.
''' </summary>
Public Class OAuthRequestToken
    Public Property Token As String
    Public Property TokenSecret As String
End Class

''' <summary>
''' Access token and its secret, from TwitterService.GetAccessToken. Both are empty when the server refused.
''' </summary>
Public Class OAuthAccessToken
    Public Property Token As String
    Public Property TokenSecret As String
End Class
