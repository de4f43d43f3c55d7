Namespace My.Resources

    ' Typed access to My/Resources.resx (the designer file was not shipped).
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager
        Private resourceCulture As Global.System.Globalization.CultureInfo

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then resourceMan = New Global.System.Resources.ResourceManager("ALVEDOR.MOB.bnMOBProjektOnline.Resources", GetType(Resources).Assembly)
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property element_delete() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("element_delete", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property element_down() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("element_down", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property houses() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("houses", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
