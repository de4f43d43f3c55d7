Namespace My.Resources

    ' Typed access to My/Resources.resx (the designer file was not shipped).
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager
        Private resourceCulture As Global.System.Globalization.CultureInfo

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then resourceMan = New Global.System.Resources.ResourceManager("ALVEDOR.MOB.bnMOBBrowser.Resources", GetType(Resources).Assembly)
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property earth_view() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("earth_view", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property houses() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("houses", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property navigate_cross1() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("navigate_cross1", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property wrench() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("wrench", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
