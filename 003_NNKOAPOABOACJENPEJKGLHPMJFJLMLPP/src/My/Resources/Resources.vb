' The project's resources (My.Resources), read from Resources.resx; the art is blank placeholder images.
Namespace My.Resources
    <Global.Microsoft.VisualBasic.HideModuleName()>
    Friend Module Resources
        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then resourceMan = New Global.System.Resources.ResourceManager("UniverseSandbox.My.Resources.Resources", GetType(Resources).Assembly)
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property ajax_loader() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ajax_loader"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property downarrow() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("downarrow"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property GreenCheck() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("GreenCheck"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property RedX() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("RedX"), Global.System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
