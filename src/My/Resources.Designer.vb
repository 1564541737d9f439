Namespace My.Resources

    ''' <summary>
    ''' The program's images (My\Resources.resx), read through one resource manager.
    ''' </summary>
    <Global.Microsoft.VisualBasic.HideModuleName()> _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then
                    resourceMan = New Global.System.Resources.ResourceManager("Acquisition.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property _1306674169_france() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("1306674169_france"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _1306674263_Spain() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("1306674263_Spain"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _1306674336_Australia() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("1306674336_Australia"), System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
