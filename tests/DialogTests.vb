''' <summary>
''' Drives frmExpiry and frmAuth as a calling program does: New, then ShowDialog, the user's part played once the
''' dialog is shown. Each message box that opens meanwhile is closed, its caption and text kept in mBoxes.
''' </summary>
Public Class DialogTests
    ''' <summary>
    ''' Each entry is a closed message box's caption, ": ", then the value of its non-public
    ''' instance field msgbox_text.
    ''' </summary>
    Private mBoxes As New List(Of String)

    ''' <summary>
    ''' Shows f modally and plays the user inside its own message loop, so the test body needs no
    ''' second thread; it returns the dialog's result and rethrows whatever the user action threw.
    ''' </summary>
    Private Function Run(ByVal f As Form, ByVal user As Action) As DialogResult
        Dim err As Exception = Nothing
        Dim t As New Timer With {.Interval = 100}
        ' Ticks run on the UI thread even while a message box blocks a button click in its own
        ' modal loop, so closing the box here lets that click return.
        AddHandler t.Tick, Sub()
                               ' ToArray takes a snapshot because Close changes
                               ' Application.OpenForms during the loop.
                               For Each b As Form In Application.OpenForms.Cast(Of Form).ToArray()
                                   If b IsNot f Then
                                       mBoxes.Add(b.Text & ": " & CStr(b.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(b)))
                                       b.Close()
                                   End If
                               Next
                           End Sub
        ' An exception here would stay inside the form's event and be lost; it is kept and thrown
        ' once ShowDialog has returned and the timer is gone.
        AddHandler f.Shown, Sub()
                                Try
                                    user()
                                Catch ex As Exception
                                    err = ex
                                End Try
                                ' If the user action did not end the dialog, it is closed so that
                                ' ShowDialog returns and the test cannot hang.
                                If f.DialogResult = DialogResult.None Then f.Close()
                            End Sub
        t.Start()
        Run = f.ShowDialog()
        t.Dispose()
        If err IsNot Nothing Then Throw err
    End Function

    Private Shared Sub Click(ByVal f As Form, ByVal button As String)
        ' Looks the button up by its control name; a name that is missing or not a Button throws,
        ' which Run then rethrows.
        CType(f.Controls(button), Button).PerformClick()
    End Sub

    <Fact>
    Public Sub ExpiryShowsCallerAndClosesWithOKOrCancel()
        Dim caption As String = Nothing
        Dim f As New frmExpiry("Alice's account")
        Assert.Equal(DialogResult.OK, Run(f, Sub()
                                                 caption = f.Controls("lblCaption").Text
                                                 Click(f, "btnGetPIN")
                                             End Sub))
        Assert.Equal("Authentication for Alice's account", caption)
        ' Each run ends with its form closed, so every case needs a new form.
        f = New frmExpiry("Alice's account")
        Assert.Equal(DialogResult.Cancel, Run(f, Sub() Click(f, "btnCancel")))
        f = New frmExpiry("Alice's account")
        Assert.Equal(DialogResult.Cancel, Run(f, Sub() SendKeys.SendWait("{ESC}")))
    End Sub

    <Fact>
    Public Sub AuthCancelLeavesNoCredentials()
        Dim f As New frmAuth("Alice's account")
        Assert.Equal(DialogResult.Cancel, Run(f, Sub() Click(f, "btnCancel")))
        Assert.False(f.GotAuth)
        Assert.Null(f.OAuthToken)
        Assert.Null(f.OAuthSecret)
    End Sub

    <Fact>
    Public Sub SaveWithoutPinAsksForOne()
        Dim stillOpen As Boolean
        Dim f As New frmAuth("Alice's account")
        Run(f, Sub()
                   Click(f, "btnSave")
                   ' Read right after the click, before Run closes the form.
                   stillOpen = f.DialogResult = DialogResult.None
               End Sub)
        Assert.Equal({"No PIN: You must obtain a PIN from the Twitter website."}, mBoxes)
        Assert.True(stillOpen)
        Assert.False(f.GotAuth)
    End Sub

    <Fact>
    Public Sub GetPinWithoutServerReportsError()
        Dim f As New frmAuth("Alice's account")
        Run(f, Sub() Click(f, "btnGetPIN"))
        Assert.Single(mBoxes)
        Assert.StartsWith("Error: An error occurred while trying to open your web browser", mBoxes(0))
    End Sub

    ''' <summary>
    ''' Get PIN against the stand-in server, with a stand-in xdg-open that records the URL; then a wrong PIN and the
    ''' PIN that the page shows.
    ''' </summary>
    <Fact>
    Public Sub GetPinThenSavePinLinksTheAccount()
        Dim dir As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(dir)
        File.WriteAllText(dir & "/xdg-open", "#!/bin/sh" & vbLf & "echo ""$1"" > """ & dir & "/url.new"" && mv """ & dir & "/url.new"" """ & dir & "/url""" & vbLf)
        Process.Start("chmod", "+x " & dir & "/xdg-open").WaitForExit()
        ' The ':' separator and the shell script make this test need a Unix-like system with mono.
        Environment.SetEnvironmentVariable("PATH", dir & ":" & Environment.GetEnvironmentVariable("PATH"))
        Dim api As String = ConfigurationManager.AppSettings("TwitterApi")
        Dim server As Process = Process.Start(New ProcessStartInfo("mono", Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "TwitterServer.exe") & " " & New Uri(api).Port) With {.UseShellExecute = False, .RedirectStandardOutput = True})
        Dim url As String = Nothing, wrongPinOpen As Boolean, printed As String
        Dim f As New frmAuth("Alice's account")
        Try
            ' Blocks until the server prints its first line, after its listener has started, so
            ' the form's requests cannot reach the port first.
            server.StandardOutput.ReadLine() ' Listening on ...
            Assert.Equal(DialogResult.OK, Run(f, Sub()
                                                     Click(f, "btnGetPIN")
                                                     Dim deadline As Date = Now.AddSeconds(10)
                                                     ' After ten seconds ReadAllText throws on the
                                                     ' missing file, and that fails the test through Run.
                                                     Do Until File.Exists(dir & "/url") OrElse Now > deadline
                                                         Threading.Thread.Sleep(50)
                                                     Loop
                                                     url = File.ReadAllText(dir & "/url").Trim()
                                                     ' The PIN exists only after this GET of the
                                                     ' authorisation page; the server writes it as seven
                                                     ' digits, for example 42 as 0000042, which is why
                                                     ' the pattern is \d{7}.
                                                     Dim pin As String = Regex.Match(New WebClient().DownloadString(url), "\b\d{7}\b").Value
                                                     ' The server refuses this PIN with a 401, so the
                                                     ' form must stay open without credentials and show
                                                     ' exactly one box.
                                                     f.Controls("txtPIN").Text = "wrong"
                                                     Click(f, "btnSave")
                                                     wrongPinOpen = f.DialogResult = DialogResult.None AndAlso Not f.GotAuth
                                                     f.Controls("txtPIN").Text = pin
                                                     Click(f, "btnSave")
                                                 End Sub))
        Finally
            ' Killing the server first lets ReadToEnd return everything it printed.
            server.Kill()
            printed = server.StandardOutput.ReadToEnd()
            Directory.Delete(dir, True)
        End Try
        ' The server prints "request_token <token> <secret>", so the first group is the request
        ' token.
        Dim requestToken As String = Regex.Match(printed, "request_token (\w+)").Groups(1).Value
        Assert.Equal(api & "/oauth/authorize?oauth_token=" & requestToken, url)
        Assert.Single(mBoxes)
        Assert.StartsWith("Invalid PIN: The PIN code you have entered does not appear to be correct.", mBoxes(0))
        Assert.True(wrongPinOpen)
        Assert.True(f.GotAuth)
        ' The trailing \s requires the whole secret to match, up to the line break.
        Assert.Matches("access_token " & f.OAuthToken & " " & f.OAuthSecret & "\s", printed)
    End Sub
End Class
