Namespace My.Resources
    'Strongly-typed access to My Project\Resources.resx.
    <Global.Microsoft.VisualBasic.HideModuleName()>
    Friend Module Resources
        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then
                    resourceMan = New Global.System.Resources.ResourceManager("OGG_Decoder.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property favicon() As Global.System.Drawing.Icon
            Get
                Return CType(ResourceManager.GetObject("favicon"), Global.System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property folder() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("folder"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property high_volume() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("high_volume"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property mail() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("mail"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property start() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("start"), Global.System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
