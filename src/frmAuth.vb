' Runs a PIN-based Twitter OAuth sign-in through TweetSharp as a modal dialog. Get PIN fetches a
' request token, keeps it in mTempToken and opens Twitter's authorization page in the browser.
' Save then exchanges that same request token, plus the PIN the user typed, for an access token.
' On success it stores the token and secret, sets GotAuth and closes with OK, so the caller reads
' OAuthToken and OAuthSecret after the dialog returns.
Imports TweetSharp

Public Class frmAuth
    Private mCaller As String
    Private mPassbackToken As String
    Private mPassbackSecret As String
    ''' <summary>
    ''' Set to True only on a successful Save; it stays False after Cancel or any failed attempt.
    ''' </summary>
    Private mGotAuth As Boolean
    Private mRequestToken As String
    ''' <summary>
    ''' Each Get PIN click replaces this token, so Save pairs the PIN with the most recently opened
    ''' authorization page.
    ''' </summary>
    Private mTempToken As OAuthRequestToken

    Public Sub New(ByVal Caller As String)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        mCaller = Caller
        Me.lblCaption.Text = "Authentication for " & mCaller
    End Sub


    Private Sub frmAuth_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    End Sub

    Private Sub GetUrlPart2()
    End Sub

    Private Sub btnGetPIN_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGetPIN.Click
        Dim s As TwitterService
        Dim u As String
        Try
            s = New TweetSharp.TwitterService(clsSettings.CONSUMER_KEY(), clsSettings.CONSUMER_SECRET())
            mTempToken = s.GetRequestToken()
            u = s.GetAuthorizationUri(mTempToken).ToString
            ' Raising here sends a blank URL into the Catch below, so the user gets the error box
            ' instead of a silent no-op.
            If u = "" Then
                Err.Raise(1234, , "Blank Twitter URL for authentication")
            End If
            If Environment.OSVersion.Platform = PlatformID.Unix Then
                ' Mono on Linux does not hand a bare URL on to the desktop's browser, so xdg-open is asked directly.
                Process.Start("xdg-open", u)
            Else
                Process.Start(u)
            End If
        Catch EX As Exception
            MsgBox("An error occurred while trying to open your web browser to display the Twitter website:" & vbCrLf & vbCrLf & EX.Message, MsgBoxStyle.Critical, "Error")
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim s As TwitterService

        If txtPIN.Text = "" Then
            MsgBox("You must obtain a PIN from the Twitter website.", MsgBoxStyle.Exclamation, "No PIN")
        Else
            Try
                Dim OA As OAuthAccessToken

                ' A fresh service is built here because the only state carried over from Get PIN
                ' is mTempToken.
                s = New TwitterService(clsSettings.CONSUMER_KEY(), clsSettings.CONSUMER_SECRET())

                ' Exchange the Request Token for an Access Token.
                OA = s.GetAccessToken(mTempToken, Me.txtPIN.Text)

                s.AuthenticateWith(OA.Token, OA.TokenSecret)

                ' An empty token or secret is reported as a wrong PIN, and the dialog stays open
                ' so the user can retry.
                If OA.Token = "" Or OA.TokenSecret = "" Then
                    MsgBox("The PIN code you have entered does not appear to be correct. Please check it. If necessary, use the 'Get PIN' button to re-open your browser and obtain a new PIN.", MsgBoxStyle.Exclamation, "Invalid PIN")
                Else
                    mPassbackToken = OA.Token
                    mPassbackSecret = OA.TokenSecret
                    mGotAuth = True
                    Me.DialogResult = Windows.Forms.DialogResult.OK
                    Me.Close()
                End If
            Catch EX As Exception
                MsgBox("An error occurred while trying to validate the PIN:" & vbCrLf & vbCrLf & EX.Message, MsgBoxStyle.Critical, "Error")
            End Try
        End If

    End Sub

    ''' <summary>
    ''' OAuthToken and OAuthSecret stay Nothing unless this is True.
    ''' </summary>
    Public ReadOnly Property GotAuth() As Boolean
        Get
            Return mGotAuth
        End Get
    End Property
    Public ReadOnly Property OAuthToken() As String
        Get
            Return mPassbackToken
        End Get
    End Property
    Public ReadOnly Property OAuthSecret() As String
        Get
            Return mPassbackSecret
        End Get
    End Property
End Class
