''' <summary>
''' The consumer key and secret that Twitter issued to the calling program, read from that program's .config
''' (appSettings ConsumerKey and ConsumerSecret).
''' </summary>
Public Class clsSettings
    Public Shared Function CONSUMER_KEY() As String
        Return Configuration.ConfigurationManager.AppSettings("ConsumerKey")
    End Function

    Public Shared Function CONSUMER_SECRET() As String
        Return Configuration.ConfigurationManager.AppSettings("ConsumerSecret")
    End Function
End Class
