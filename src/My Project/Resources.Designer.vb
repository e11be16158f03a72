Namespace My.Resources

    ''' <summary>
    ''' The project's images, from My Project\Resources.resx.
    ''' </summary>
    Friend Module Resources
        Private mResourceManager As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If mResourceManager Is Nothing Then
                    mResourceManager = New Global.System.Resources.ResourceManager("TwitterClient.Resources", GetType(Resources).Assembly)
                End If
                Return mResourceManager
            End Get
        End Property

        Friend ReadOnly Property LogOff() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("LogOff"), Global.System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
