Namespace My.Resources
    Friend Module Resources
        Private resourceMan As New Global.System.Resources.ResourceManager("Wallpaper.Resources", GetType(Resources).Assembly)
        Friend ReadOnly Property Wallpaper() As System.Drawing.Icon
            Get
                Return CType(resourceMan.GetObject("Wallpaper"), System.Drawing.Icon)
            End Get
        End Property
    End Module
End Namespace
