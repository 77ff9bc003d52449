Namespace My.Resources

    ''' <summary>
    ''' The button images of Resources.resx.
    ''' </summary>
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then
                    resourceMan = New Global.System.Resources.ResourceManager("A3StitchingApp.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property scan_48() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("scan_48"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property save_48() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("save_48"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Config() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Config"), System.Drawing.Bitmap)
            End Get
        End Property

    End Module

End Namespace
