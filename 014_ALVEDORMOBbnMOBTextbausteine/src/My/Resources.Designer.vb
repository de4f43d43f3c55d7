Namespace My.Resources

    ' Typed access to My/Resources.resx (the designer file was not shipped).
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager
        Private resourceCulture As Global.System.Globalization.CultureInfo

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then resourceMan = New Global.System.Resources.ResourceManager("ALVEDOR.MOB.bnMOBTextbausteine.Resources", GetType(Resources).Assembly)
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property navigate_cross() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("navigate_cross", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property text_marked() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("text_marked", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property text_ok_24() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("text_ok_24", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
