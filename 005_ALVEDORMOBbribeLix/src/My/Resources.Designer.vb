' Stark typisierter Zugriff auf My\Resources.resx (Bilder als leere Platzhalter, siehe Resources/blank.png).
Namespace My.Resources

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then
                    resourceMan = New Global.System.Resources.ResourceManager("ALVEDOR.MOB.bribeLix.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property box() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("box"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property box_add() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("box_add"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property box_closed() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("box_closed"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property box_delete() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("box_delete"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property box_new() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("box_new"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property box_out() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("box_out"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property box_preferences() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("box_preferences"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property box_view() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("box_view"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property calendar() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("calendar"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property cam() As Global.System.IO.UnmanagedMemoryStream
            Get
                Return ResourceManager.GetStream("cam")
            End Get
        End Property

        Friend ReadOnly Property camera2() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("camera2"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property chart() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("chart"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property clock_1() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("clock_1"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property clock_pause() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("clock_pause"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property clock_reset() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("clock_reset"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property clock_run() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("clock_run"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property clock_stop() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("clock_stop"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property delete2() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("delete2"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property disk_blue() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("disk_blue"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property document() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("document"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property document_add() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("document_add"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property document_attachment() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("document_attachment"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property document_delete() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("document_delete"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property document_dirty() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("document_dirty"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property document_down() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("document_down"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property document_edit() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("document_edit"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property document_exchange() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("document_exchange"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property document_lock() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("document_lock"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property document_new() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("document_new"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property document_ok() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("document_ok"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property document_time() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("document_time"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property document_up() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("document_up"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property document_view() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("document_view"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property documents() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("documents"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property documents_new() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("documents_new"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property earth_view() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("earth_view"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property element_add() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("element_add"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property element_delete() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("element_delete"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property element_into() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("element_into"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property element_into_input() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("element_into_input"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property element_new_before() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("element_new_before"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property element_ok() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("element_ok"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property element_selection() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("element_selection"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property element_up() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("element_up"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property element_view() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("element_view"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property elements_selection() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("elements_selection"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property folder() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("folder"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property folder_into() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("folder_into"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property folders() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("folders"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property gear() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("gear"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property gear_delete() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("gear_delete"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property gear_ok() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("gear_ok"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property gear_replace() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("gear_replace"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property graphics_tablet() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("graphics_tablet"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property id_card_view() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("id_card_view"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property index() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("index"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property leiste_links_weiss() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("leiste_links_weiss"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property leiste_mitte_weiss() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("leiste_mitte_weiss"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property leiste_rechts_weiss() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("leiste_rechts_weiss"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property leiste_trennstrich() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("leiste_trennstrich"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property lock_ok() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("lock_ok"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property lock_open() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("lock_open"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property lock_time() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("lock_time"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property lock_warning() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("lock_warning"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property media_pause() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("media_pause"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property media_play_green() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("media_play_green"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property media_stop_red() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("media_stop_red"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property message() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("message"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property message_add() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("message_add"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property navigate_cross() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("navigate_cross"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property navigate_down() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("navigate_down"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property navigate_left() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("navigate_left"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property navigate_minus() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("navigate_minus"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property navigate_plus() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("navigate_plus"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property navigate_right() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("navigate_right"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property navigate_up() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("navigate_up"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property no_pic() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("no_pic"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property paperclip() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("paperclip"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property pen_blue() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("pen_blue"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property photo_scenery() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("photo_scenery"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property pin_green() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("pin_green"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property pin_grey() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("pin_grey"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property pin_red() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("pin_red"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property printer_1() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("printer_1"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property replace2() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("replace2"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property shoppingcart() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("shoppingcart"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property shoppingcart_full() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("shoppingcart_full"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property star_red_32() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("star_red_32"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property strassenkarte() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("strassenkarte"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property text() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("text"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property text_marked() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("text_marked"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property text_rich_marked() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("text_rich_marked"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property text_tree() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("text_tree"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property text_view() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("text_view"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property transparent_1x1() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("transparent_1x1"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property window_preferences() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("window_preferences"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property wrench() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("wrench"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property zoom_in() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("zoom_in"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property zoom_out() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("zoom_out"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Fehler_beim_Konvertieren_der_Pausenzeitentabelle() As String
            Get
                Return ResourceManager.GetString("Fehler_beim_Konvertieren_der_Pausenzeitentabelle")
            End Get
        End Property

        ''' <summary>Formular (List &amp; Label-Projekt) des Materialabholscheins, leerer Platzhalter.</summary>
        Friend ReadOnly Property MobMont_Materialabaholschein_01() As Byte()
            Get
                Return CType(ResourceManager.GetObject("MobMont_Materialabaholschein_01"), Byte())
            End Get
        End Property

        ''' <summary>Treiber-Zeichenfolge des PriraVo-Unterschriftenpads (leer für den Stand-in).</summary>
        Friend ReadOnly Property alvedor() As String
            Get
                Return ResourceManager.GetString("alvedor")
            End Get
        End Property

    End Module
End Namespace
