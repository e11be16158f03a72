Public Class frmExpiry

    Public Sub New(ByVal CallerApp As String)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.lblCaption.Text = "Authentication for " & CallerApp

    End Sub

    Private Sub frmExpiry_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    ''' <summary>
    ''' OK only signals that the user wants a new PIN. Getting it is left to the caller.
    ''' </summary>
    Private Sub btnGetPIN_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGetPIN.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' Esc also closes with Cancel, because btnCancel is the form's CancelButton.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
End Class
