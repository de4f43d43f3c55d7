' Captures a handwritten signature for an assembly order, from either the fitter or the customer,
' using an ink collector attached to a group box. The constructor takes the existing signature
' item (or Nothing) and creates the collector. Load restores any stored strokes into it. The
' activate button saves changed strokes as a GIF and as serialized ink, inserts or updates the
' item, writes an order log entry and closes the form. Closing with unsaved strokes asks whether
' to save and then reuses that same button handler.
Option Strict Off
Option Explicit On

Imports ALVEDOR.MOB.melriTix
Imports ALVEDOR.MOB.melriTix.clsFunctions
Public Class frmUnterschriftTouchpad
    Private _Base64ItemUnt As cls_Base64Item
    Private _objSettings As clsSettings
    Private _objAuftrag As cls_Auftrag
    ''' <summary>
    ''' Passed through unchanged to every insert, update and log call.
    ''' </summary>
    Private _iHistoryDaten As Integer = 0
    Private WithEvents icUnterschrift As Microsoft.Ink.InkCollector
    ''' <summary>
    ''' Set to True only after LoadInk has created and enabled the collector. It is cleared on
    ''' failure and in FormClosed.
    ''' </summary>
    Private InkColEnabled As Boolean = False
    Enum Unterschriftsart
        Monteur
        Kunde
    End Enum
    ''' <summary>
    ''' The constructor always overwrites this default.
    ''' </summary>
    Private _Unterschriftsart As Unterschriftsart = Unterschriftsart.Monteur

    Public Sub New(ByRef objBase64ItemUnt As cls_Base64Item, ByRef objSettings As clsSettings, ByRef objAuftrag As cls_Auftrag, ByVal eUnterschriftsart As Unterschriftsart, ByVal iHistoryDaten As Integer)

        InitializeComponent()

        _Unterschriftsart = eUnterschriftsart
        _Base64ItemUnt = objBase64ItemUnt
        _objSettings = objSettings
        _objAuftrag = objAuftrag
        _iHistoryDaten = iHistoryDaten

        ' Runs after InitializeComponent because the collector needs the group box window handle.
        LoadInk()
    End Sub

    Private Sub frmUnterschriftTouchpad_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Restores window placement under the same key that FormClosing writes back.
        bnMOBBasis.clsRegistry.FormFromRegistry(Me, "bribeLix_frmUnterschriftTouchpad", True)
        Try
            'Prüfen, ob Oberfläche mit Stift aktiviert ist
            If InkColEnabled = True Then
                'Bilddaten in Control schreiben
                If _Base64ItemUnt IsNot Nothing Then
                    Dim objEnc As New System.Text.UTF8Encoding
                    Dim myInk As New Microsoft.Ink.Ink
                    ' The stored ink text is turned back into bytes with UTF-8, mirroring the
                    ' UTF-8 decoding used when saving.
                    myInk.Load(objEnc.GetBytes(_Base64ItemUnt.ItemInkBase64))
                    ' The collector is disabled while its Ink is swapped, because the Ink library
                    ' does not allow replacing Ink on an enabled collector.
                    icUnterschrift.Enabled = False
                    icUnterschrift.Ink = myInk
                    icUnterschrift.Enabled = True
                    ' Forces a repaint so the loaded strokes show at once.
                    gb_Unterschrift.Invalidate()
                    Application.DoEvents()
                End If
            End If
        Catch
            'Do Nothing, keine Unterschrift vorhanden
        End Try
    End Sub
    Private Sub frmUnterschriftTouchpad_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        bnMOBBasis.clsRegistry.FormToRegistry(Me, "bribeLix_frmUnterschriftTouchpad", True)
        ' Dirty becomes True once strokes change after loading. AndAlso skips the check when no
        ' collector exists.
        If InkColEnabled AndAlso icUnterschrift.Ink.Dirty Then
            'unterschrift wurde geändert, soll diese abgespeichert werden ?
            If MessageBox.Show("Wollen Sie die Unterschrift abspeichern ?", "Unterschrift speichern", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = DialogResult.Yes Then
                ' The button is enabled only if the collector was created. The handler ignores its
                ' sender and event arguments, so Nothing is passed.
                If but_Unt_Activate.Enabled Then
                    but_Unt_Activate_Click(Nothing, Nothing)
                End If
            End If
        End If
    End Sub
    Private Sub frmUnterschriftTouchpad_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        ' Releases the collector's hold on the group box handle.
        If icUnterschrift IsNot Nothing Then
            icUnterschrift.Enabled = False
            icUnterschrift.Dispose()
            icUnterschrift = Nothing
            InkColEnabled = False
        End If
    End Sub
    Private Sub LoadInk()
        Try
            ' Reading Handle forces the group box window to be created so ink can be bound to it.
            icUnterschrift = New Microsoft.Ink.InkCollector(gb_Unterschrift.Handle)
            icUnterschrift.Enabled = True
            InkColEnabled = True
        Catch ex As Exception
            gb_Unterschrift.Enabled = False
            but_Unt_Activate.Enabled = False
            but_Unt_delete.Enabled = False
            InkColEnabled = False
        End Try
    End Sub
    Private Sub but_Unt_Activate_Click(sender As Object, e As EventArgs) Handles but_Unt_Activate.Click
        Dim aUnterschriftGif As Byte() = Nothing
        Dim aUnterschriftInk As Byte() = Nothing
        Dim sUnterschriftGif, sUnterschriftInk As String
        Dim myenc As New System.Text.UTF8Encoding

        ' When nothing changed, the handler does nothing and the form stays open.
        If icUnterschrift.Ink.Dirty Then 'Unterschrift wurde geändert, abspeichern
            ' The GIF holds the viewable image. The serialized format is already base64 text, so
            ' UTF-8 decoding turns its bytes straight into a string.
            aUnterschriftGif = icUnterschrift.Ink.Save(Microsoft.Ink.PersistenceFormat.Gif)
            aUnterschriftInk = icUnterschrift.Ink.Save(Microsoft.Ink.PersistenceFormat.Base64InkSerializedFormat)
            sUnterschriftGif = Convert.ToBase64String(aUnterschriftGif, Base64FormattingOptions.None)
            sUnterschriftInk = myenc.GetString(aUnterschriftInk)
            ' Nothing means no signature is stored yet, so a new item is built and inserted.
            If _Base64ItemUnt Is Nothing Then
                Dim objnewItem As New cls_Base64Item
                objnewItem.fk_MontAuftragID = _objAuftrag.ID
                objnewItem.CreateUser = _objSettings.ALVEDORUserID
                objnewItem.CreateDate = Date.Now
                objnewItem.ItemBase64 = sUnterschriftGif
                objnewItem.ItemInkBase64 = sUnterschriftInk
                objnewItem.ItemEndung = "gif"
                If _Unterschriftsart = Unterschriftsart.Monteur Then
                    ' A fitter signature gets Art 2 and a customer signature gets Art 1, each with
                    ' its own file name and description.
                    objnewItem.Art = 2
                    objnewItem.ItemDateiname = "Unterschrift_Monteur.gif"
                    objnewItem.ItemBeschreibung = "Monteurunterschrift Montageauftrag " & _objAuftrag.Montageauftragsnummer
                ElseIf _Unterschriftsart = Unterschriftsart.Kunde Then
                    objnewItem.Art = 1
                    objnewItem.ItemDateiname = "Unterschrift_Kunde.gif"
                    objnewItem.ItemBeschreibung = "Kundenunterschrift Montageauftrag " & _objAuftrag.Montageauftragsnummer
                End If
                ' Logging and closing happen only when the insert reports success. Otherwise the
                ' form stays open with the strokes intact.
                If insertAuftragBase64Item(objnewItem, _objAuftrag.MontageauftragsART, _iHistoryDaten) Then
                    If _Unterschriftsart = Unterschriftsart.Kunde Then
                        insertAuftragLog(_objAuftrag.ID, MontAuftragLogArt.UnterschriftKundeAufgenommen, _objAuftrag.MOBStatus, _objSettings.ALVEDORUserID, False, _objAuftrag.MontageauftragsART, _iHistoryDaten, "", "")
                    ElseIf _Unterschriftsart = Unterschriftsart.Monteur Then
                        insertAuftragLog(_objAuftrag.ID, MontAuftragLogArt.UnterschriftMonteurAufgenommen, _objAuftrag.MOBStatus, _objSettings.ALVEDORUserID, False, _objAuftrag.MontageauftragsART, _iHistoryDaten, "", "")
                    End If
                    Me.Close()
                End If
            Else
                ' Only the two image strings are replaced. The item's other fields keep their
                ' loaded values.
                _Base64ItemUnt.ItemBase64 = sUnterschriftGif
                _Base64ItemUnt.ItemInkBase64 = sUnterschriftInk
                If updateAuftragBase64Item(_Base64ItemUnt.ID, _Base64ItemUnt, _objAuftrag.MontageauftragsART, _iHistoryDaten) Then
                    If _Unterschriftsart = Unterschriftsart.Kunde Then
                        insertAuftragLog(_objAuftrag.ID, MontAuftragLogArt.UnterschriftKundeAufgenommen, _objAuftrag.MOBStatus, _objSettings.ALVEDORUserID, False, _objAuftrag.MontageauftragsART, _iHistoryDaten, "", "")
                    ElseIf _Unterschriftsart = Unterschriftsart.Monteur Then
                        insertAuftragLog(_objAuftrag.ID, MontAuftragLogArt.UnterschriftMonteurAufgenommen, _objAuftrag.MOBStatus, _objSettings.ALVEDORUserID, False, _objAuftrag.MontageauftragsART, _iHistoryDaten, "", "")
                    End If
                    Me.Close()
                End If
            End If
        Else
            'NichtsNetwendig, es wurden keine Daten geändert
        End If
    End Sub
    ''' <summary>
    ''' Closes without saving. FormClosing still offers to save if the strokes are dirty.
    ''' </summary>
    Private Sub but_Unt_delete_Click(sender As Object, e As EventArgs) Handles but_Unt_delete.Click
        Try
        Catch : End Try
        Me.Close()
    End Sub
    ''' <summary>
    ''' Loads the image file as a bitmap and returns its base64 form. On any error it shows the
    ''' exception text and returns an empty string.
    ''' </summary>
    Private Function get_Unt_Base64String(ByVal sPathToImage As String) As String
        Try
            Dim OrigImage As New Bitmap(sPathToImage)
            Dim SmallImage As Image = OrigImage
            get_Unt_Base64String = bnMOBBasis.clsFunctions.ImageToBase64(SmallImage)
        Catch ex As Exception
            MessageBox.Show("Fehler beim konvertieren des Bildes: " & ex.ToString)
            get_Unt_Base64String = ""
        End Try
    End Function
End Class
