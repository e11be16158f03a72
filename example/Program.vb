''' <summary>
''' Plays the calling program: tells the user that the stored authorisation is no longer valid, links the account
''' anew when asked to, and prints what frmAuth hands back.
''' </summary>
Module Program
    Sub Main()
        If New frmExpiry("Example account").ShowDialog() = DialogResult.OK Then
            Dim f As New frmAuth("Example account")
            Console.WriteLine("DialogResult: " & f.ShowDialog().ToString())
            Console.WriteLine("GotAuth: " & f.GotAuth)
            Console.WriteLine("OAuthToken: " & f.OAuthToken)
            Console.WriteLine("OAuthSecret: " & f.OAuthSecret)
        End If
    End Sub
End Module
