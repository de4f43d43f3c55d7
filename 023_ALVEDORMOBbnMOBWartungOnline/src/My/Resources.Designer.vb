Option Strict On
Option Explicit On

Namespace My.Resources

    ''' <summary>Strongly typed access to the part's images (My/Resources.resx, blank placeholders).</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(),
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Private resourceCulture As Global.System.Globalization.CultureInfo

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("ALVEDOR.MOB.bnMOBWartungOnline.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set(ByVal value As Global.System.Globalization.CultureInfo)
                resourceCulture = value
            End Set
        End Property

        Friend ReadOnly Property document_time() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("document_time", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property element_delete() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("element_delete", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property element_ok() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("element_ok", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property home() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("home", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property id_card() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("id_card", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property index() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("index", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property index_delete() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("index_delete", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property index_down() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("index_down", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property navigate_plus() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("navigate_plus", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property note_pinned() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("note_pinned", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property nut_and_bolt() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("nut_and_bolt", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property oszillograph() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("oszillograph", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property pen_blue() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("pen_blue", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property text_marked() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("text_marked", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
