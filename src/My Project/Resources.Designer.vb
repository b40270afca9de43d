' The ribbon's images (blank placeholders), read from the project's own Resources.resx.
Namespace My.Resources
    Friend Module Resources
        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then
                    resourceMan = New Global.System.Resources.ResourceManager("priteTor.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property compstui_45() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("compstui_45"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property compstui_46() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("compstui_46"), Global.System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
