' Manages the two signature fields on the closing tab (fitter and customer), zooming of the
' customer field, the font size of the closing summary, and the tab navigation buttons. An
' activate click either opens a capture or, when a docked SigPlusNET capture is already running,
' saves it. The capture opens in one of two ways: by docking a SigPlusNET control into the field's
' group box, or by showing a modal signature form chosen by the settings. Saving turns the pad
' image and ink data into a Base64 item. That item is inserted when none is loaded and updated
' otherwise, and then the display is refreshed and a log entry is written. The shared state is the
' loaded items Base64ItemUntMonteur and Base64ItemUntKunde, the Visible flag of each underline
' label (which marks capture mode), and bKundenunterschriftAenderungNachDruck, which is set after
' signature changes.
Imports ALVEDOR.MOB.melriTix
Imports ICSharpCode.SharpZipLib.Zip
Imports ICSharpCode.SharpZipLib.Core
Imports System.Drawing.Printing
Imports System.Windows.Forms
Imports Microsoft.Ink
Imports Janus.Windows.GridEX
Imports ALVEDOR.MOB.melriTix.clsFunctions

Partial Public Class frmAuftragsbearbeitung
    Inherits ALVEDOR.MOB.bnMOBForm.bnMOBForm

    ''' <summary>
    ''' Chooses the direction of the next customer zoom click: True enlarges the field, False
    ''' shrinks it back.
    ''' </summary>
    Private UntKundeStatusSmall As Boolean
    ''' <summary>
    ''' Location of the customer group box saved just before enlarging; it is restored, possibly
    ''' shifted, when shrinking.
    ''' </summary>
    Private UntKundeVorherLocation As Point
    ''' <summary>
    ''' Size of the customer group box saved just before enlarging; it is restored unchanged when
    ''' shrinking.
    ''' </summary>
    Private UntKundeVorherSize As Size
    ''' <summary>
    ''' Size of UiTabPage5 at the moment of enlarging. It is used to detect whether the tab page was
    ''' resized while the field was zoomed.
    ''' </summary>
    Private UiTabPageVorherSize As Size

#Region "Abschlussregister Signaturenfunktionen"
    ''' <summary>
    ''' Toggles the fitter signature field. The Visible state of lbl_UntMonteur_Unterstrich is the
    ''' mode flag. When it is visible, a docked pad is capturing and this click saves. When it is
    ''' hidden, this click starts a capture.
    ''' </summary>
    Private Sub but_UntMont_Activate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles but_UntMont_Activate.Click

        ' Only the docked SigPlusNET path makes the label visible, so the save branch below is
        ' reached only after a docked capture was started.
        Select Case lbl_UntMonteur_Unterstrich.Visible

            Case True
                'Monteur soll unterschreiben ==> Monteur unterschrieb bereits
                'Unterschrift festigen

                If Base64ItemUntMonteur Is Nothing = True Then
                    Dim objBase64Item As New cls_Base64Item()

                    objBase64Item.fk_MontAuftragID = myAuftrag.ID
                    objBase64Item.Art = cls_Base64Item.Base64ItemArt.Unterschrift
                    objBase64Item.CreateUser = objSettings.ALVEDORUserID
                    objBase64Item.CreateDate = Now
                    ' The pad image becomes ItemBase64 and the pad's encrypted signature string
                    ' becomes ItemInkBase64. Both are read from the same docked control.
                    objBase64Item.ItemBase64 = get_UntMont_Base64String()
                    objBase64Item.ItemInkBase64 = get_UntMont_INKBase64String()
                    objBase64Item.ItemDateiname = "Unterschrift_Monteur.jpg"
                    objBase64Item.ItemEndung = "jpg"
                    objBase64Item.ItemBeschreibung = "Monteurunterschrift Montageauftrag " & myAuftrag.Montageauftragsnummer

                    ' AndAlso skips the insert when the image export returned an empty string. The
                    ' display refresh and the log entry happen only after a successful insert.
                    If objBase64Item.ItemBase64 <> "" AndAlso insertAuftragBase64Item(objBase64Item, myAuftrag.MontageauftragsART, iHistoryDaten) = True Then
                        AktualisiereAbschlussUnterschriften()
                        insertAuftragLog(myAuftrag.ID, clsFunctions.MontAuftragLogArt.Montageauftrag_Unterschriftseinholung_Monteur_INK, myAuftrag.MOBStatus, objSettings.ALVEDORUserID, False, myAuftrag.MontageauftragsART, iHistoryDaten, "", "")
                    End If
                Else
                    ' The existing item keeps its ID. Only the image and ink data are replaced,
                    ' and the record is updated by that ID. An empty image string leaves the
                    ' stored item untouched and writes no log.
                    Dim sUntBase64 As String = get_UntMont_Base64String()
                    If sUntBase64 <> "" Then
                        Base64ItemUntMonteur.ItemBase64 = sUntBase64
                        Base64ItemUntMonteur.ItemInkBase64 = get_UntMont_INKBase64String()
                        updateAuftragBase64Item(Base64ItemUntMonteur.ID, Base64ItemUntMonteur, myAuftrag.MontageauftragsART, iHistoryDaten)
                        insertAuftragLog(myAuftrag.ID, clsFunctions.MontAuftragLogArt.Montageauftrag_Unterschriftseinholung_Monteur_INK, myAuftrag.MOBStatus, objSettings.ALVEDORUserID, False, myAuftrag.MontageauftragsART, iHistoryDaten, "", "")
                    End If
                End If

                ' Puts the pad back into tablet state 0 after saving. A failure only shows a
                ' message, and the field still switches back to the inactive look below.
                Try
                    SigPlusNetMonteurSetTableState(0)
                Catch ex As Exception
                    MessageBox.Show("Sie verwenden die Topaz SignPad Schnittstelle - diese ist aber nicht korrekt installiert." & vbNewLine & vbNewLine & ex.Message, "Fehler Zugriff SignPad", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                End Try

                'Unterschrift fest
                lbl_UntMonteur_Unterstrich.Visible = False
                but_UntMont_Activate.Image = My.Resources.pen_blue
                but_UntMont_Activate.ToolTipText = "Aktivieren des Unterschriftsfeldes Monteur"


            ' Starts a capture. The settings flags are tested in order, so the first enabled flag
            ' decides which device is used. If none is enabled, nothing opens, but the change flag
            ' at the end is still set.
            Case Else
                If objSettings.UseSignotecSignPad = True Then
                    ' Returns whether the pad could be connected. If it could not, InkColEnabled
                    ' is cleared and the field stays out of capture mode, so the next click lands
                    ' here again.
                    Dim TabletConntected As Boolean = activateSigPlusNET(1)

                    If TabletConntected = True Then
                        InkColEnabled = True
                        ' Empties the group box before docking, so that the pad control is its
                        ' only child and fills it.
                        gb_Unterschrift_Monteur.Controls.Clear()

                        Try
                            SigPlusNetMonteurAddAndDock()
                        Catch ex As Exception
                            MessageBox.Show("Sie verwenden die Topaz SignPad Schnittstelle - diese ist aber nicht korrekt installiert." & vbNewLine & vbNewLine & ex.Message, "Fehler Zugriff SignPad", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                        End Try

                        'Unterschrift zum festigen
                        lbl_UntMonteur_Unterstrich.Visible = True
                        but_UntMont_Activate.Image = My.Resources.disk_blue
                        but_UntMont_Activate.ToolTipText = "Monteur-Unterschrift speichern"

                        ' Only one field can be in capture mode at a time. The customer field is
                        ' reset to its inactive look, and a capture still pending there is not
                        ' saved.
                        lbl_UntKunde_Unterstrich.Visible = False
                        but_UntKunde_Activate.Image = My.Resources.pen_blue
                        but_UntKunde_Activate.ToolTipText = "Aktivieren des Unterschriftsfeldes Kunde"
                    Else
                        InkColEnabled = False
                    End If

                ElseIf objSettings.UseSignotecSignPadNeuSigma = True Then

                    Try
                        ' The modal form receives the currently loaded item (possibly Nothing),
                        ' the settings, the order and the signature kind. The closing tab is
                        ' refreshed after the dialog closes, whatever its result.
                        Using frmU As New frmUnterschriftSignPad(Base64ItemUntMonteur, objSettings, myAuftrag, ALVEDOR.MOB.bribeLix.frmUnterschriftSignPad.Unterschriftsart.Monteur, iHistoryDaten)
                            frmU.Text = "Unterschrift Monteur"
                            frmU.ShowDialog()
                            AktualisiereAbschlussUnterschriften()
                        End Using
                    Catch ex As Exception
                        MessageBox.Show("Fehler beim Initialisieren des signotec SignPad's : " & vbNewLine & ex.Message, "Fehler beim Zugriff auf SignPad", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                    End Try


                ElseIf objSettings.UseSignPriraVoPad = True Then

                    Try
                        Using frmU As New frmUnterschriftPriraVo(Base64ItemUntMonteur, objSettings, myAuftrag, ALVEDOR.MOB.bribeLix.frmUnterschriftPriraVo.Unterschriftsart.Monteur, iHistoryDaten)
                            frmU.Text = "Unterschrift Monteur"
                            frmU.ShowDialog()
                            AktualisiereAbschlussUnterschriften()
                        End Using
                    Catch ex As Exception
                        MessageBox.Show("Fehler beim Initialisieren des PriraVo SignPad's : " & vbNewLine & ex.Message, "Fehler beim Zugriff auf SignPad", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                    End Try
                ElseIf objSettings.UseSignTouchpad = True Then
                    Try
                        Using frmU As New frmUnterschriftTouchpad(Base64ItemUntMonteur, objSettings, myAuftrag, ALVEDOR.MOB.bribeLix.frmUnterschriftTouchpad.Unterschriftsart.Monteur, iHistoryDaten)
                            frmU.Text = "Unterschrift Monteur"
                            ' The configured title override applies only when it is non-empty and
                            ' the order type is Montageauftrag. Otherwise the default title stays.
                            If objSettings.MontAuftragLabelUnterschriftMonteurOverride <> "" And myAuftrag.MontageauftragsART = enumMontageauftragsTyp.Montageauftrag Then
                                frmU.Text = objSettings.MontAuftragLabelUnterschriftMonteurOverride
                            End If
                            frmU.ShowDialog()
                            AktualisiereAbschlussUnterschriften()
                        End Using

                    Catch ex As Exception
                        MessageBox.Show("Fehler beim Initialisieren des Touchpads : " & vbNewLine & ex.Message, "Fehler beim Zugriff auf TouchPad", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                    End Try

                End If
                ' Set on every click that goes down the capture-start branch, including when no
                ' pad connected or none is configured. The save branch above does not set it.
                bKundenunterschriftAenderungNachDruck = True
        End Select
    End Sub
#Region "SigPlusNET"


    ''' <summary>
    ''' Sets the fitter's pad control to tablet state 0. The only callers pass 0.
    ''' </summary>
    Private Sub SigPlusNetMonteurSetTableState(ByVal i As Integer)
        SigPlusNETMonteur.SetTabletState(0)
    End Sub
    ''' <summary>
    ''' Adds the fitter's pad control to its group box and fills it. The caller clears the group box
    ''' first.
    ''' </summary>
    Private Sub SigPlusNetMonteurAddAndDock()

        gb_Unterschrift_Monteur.Controls.Add(SigPlusNETMonteur)
        SigPlusNETMonteur.Dock = DockStyle.Fill

    End Sub

    ''' <summary>
    ''' Sets image file format 4 on the control before GetSigImage, and then converts the resulting
    ''' image to a Base64 string with ImageToBase64.
    ''' </summary>
    Private Function get_UntMont_Base64String() As String

        Try
            SigPlusNETMonteur.SetImageFileFormat(4)
            Dim oImage As Image = SigPlusNETMonteur.GetSigImage()
            Return ImageToBase64(oImage)
        Catch myErr As System.Exception
            MessageBox.Show("Fehler beim speichern des Bildes: " & myErr.ToString())
            ' After the error message an empty string is returned, and the caller stores nothing.
            Return ""
        End Try

    End Function

    ''' <summary>
    ''' Produces the stored ink string. Compression and encryption are switched off while the key
    ''' and the auto-key data are loaded. Both are then switched on, so GetSigString returns the
    ''' encrypted and compressed signature. set_UntMont_INKBase64String must use the same auto-key
    ''' data and modes, or the stored string cannot be loaded back.
    ''' </summary>
    Private Function get_UntMont_INKBase64String() As String
        Dim sData As String
        SigPlusNETMonteur.SetSigCompressionMode(0)
        SigPlusNETMonteur.SetEncryptionMode(0)
        SigPlusNETMonteur.SetKeyString("0000000000000000")
        SigPlusNETMonteur.AutoKeyStart()
        SigPlusNETMonteur.SetAutoKeyData("<SIGPAD_AUTOKEY_DATA_1>")
        SigPlusNETMonteur.SetAutoKeyData("<SIGPAD_AUTOKEY_DATA_2>")
        SigPlusNETMonteur.AutoKeyFinish()
        SigPlusNETMonteur.SetEncryptionMode(1)
        SigPlusNETMonteur.SetSigCompressionMode(1)

        sData = SigPlusNETMonteur.GetSigString()
        Return sData
    End Function

    ''' <summary>
    ''' Loads a stored ink string back into the fitter's control. The auto-key data and the
    ''' encryption and compression modes are set before SetSigString, in the same order as when the
    ''' string was produced.
    ''' </summary>
    Private Sub set_UntMont_INKBase64String(ByVal sSigString As String)
        SigPlusNETMonteur.AutoKeyStart()
        SigPlusNETMonteur.SetAutoKeyData("<SIGPAD_AUTOKEY_DATA_1>")
        SigPlusNETMonteur.SetAutoKeyData("<SIGPAD_AUTOKEY_DATA_2>")
        SigPlusNETMonteur.AutoKeyFinish()
        SigPlusNETMonteur.SetEncryptionMode(1)
        SigPlusNETMonteur.SetSigCompressionMode(1)

        SigPlusNETMonteur.SetSigString(sSigString)

        If SigPlusNETMonteur.NumberOfTabletPoints() > 0 Then
        End If

    End Sub
#End Region

    ''' <summary>
    ''' Customer counterpart of the fitter handler. It uses the UnterschriftKunde item kind, the
    ''' customer log types and activateSigPlusNET(2). The customer underline label serves as the
    ''' mode flag here.
    ''' </summary>
    Private Sub but_UntKunde_Activate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles but_UntKunde_Activate.Click

        Select Case lbl_UntKunde_Unterstrich.Visible
            Case True
                'Unterschrift festigen
                If Base64ItemUntKunde Is Nothing = True Then
                    Dim objBase64Item As New cls_Base64Item()
                    objBase64Item.fk_MontAuftragID = myAuftrag.ID
                    objBase64Item.Art = cls_Base64Item.Base64ItemArt.UnterschriftKunde
                    objBase64Item.CreateUser = objSettings.ALVEDORUserID
                    objBase64Item.CreateDate = Now
                    objBase64Item.ItemBase64 = get_UntKunde_Base64String()
                    objBase64Item.ItemInkBase64 = get_UntKunde_INKBase64String()
                    objBase64Item.ItemDateiname = "Unterschrift_Kunde.jpg"
                    objBase64Item.ItemEndung = "jpg"
                    objBase64Item.ItemBeschreibung = "Kundenunterschrift Montageauftrag " & myAuftrag.Montageauftragsnummer
                    ' The insert is skipped when the image export failed and returned an empty
                    ' string. The refresh and the log entry follow only a successful insert.
                    If objBase64Item.ItemBase64 <> "" AndAlso insertAuftragBase64Item(objBase64Item, myAuftrag.MontageauftragsART, iHistoryDaten) Then
                        AktualisiereAbschlussUnterschriften()
                        insertAuftragLog(myAuftrag.ID, clsFunctions.MontAuftragLogArt.Montageauftrag_Unterschriftseinholung_Kunde_INK, myAuftrag.MOBStatus, objSettings.ALVEDORUserID, False, myAuftrag.MontageauftragsART, iHistoryDaten, "", "")
                    End If
                Else
                    ' An empty image string leaves the loaded customer item unchanged and writes
                    ' no log entry.
                    Dim sUntBase64 As String = get_UntKunde_Base64String()
                    If sUntBase64 <> "" Then
                        Base64ItemUntKunde.ItemBase64 = sUntBase64
                        Base64ItemUntKunde.ItemInkBase64 = get_UntKunde_INKBase64String()
                        updateAuftragBase64Item(Base64ItemUntKunde.ID, Base64ItemUntKunde, myAuftrag.MontageauftragsART, iHistoryDaten)
                        insertAuftragLog(myAuftrag.ID, clsFunctions.MontAuftragLogArt.Montageauftrag_Unterschriftseinholung_Kunde_INK, myAuftrag.MOBStatus, objSettings.ALVEDORUserID, False, myAuftrag.MontageauftragsART, iHistoryDaten, "", "")
                    End If
                End If

                Try
                    SigPlusNetKundeSetTableState(0)
                Catch ex As Exception
                    MessageBox.Show("Sie verwenden die Topaz SignPad Schnittstelle - diese ist aber nicht korrekt installiert." & vbNewLine & vbNewLine & ex.Message, "Fehler Zugriff SignPad", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                End Try

                ' Restores the inactive look, so that the next click starts a new capture.
                lbl_UntKunde_Unterstrich.Visible = False
                but_UntKunde_Activate.Image = My.Resources.pen_blue
                but_UntKunde_Activate.ToolTipText = "Aktivieren des Unterschriftsfeldes Kunde"

            Case Else
                If objSettings.UseSignotecSignPad = True Then

                    ' If the pad cannot be connected, InkColEnabled is cleared and the field stays
                    ' inactive.
                    Dim TabletConnected As Boolean = activateSigPlusNET(2)

                    If TabletConnected = True Then
                        InkColEnabled = True
                        gb_Unterschrift_Kunde.Controls.Clear()

                        Try
                            SigPlusNetKundeAddAndDock()
                        Catch ex As Exception
                            MessageBox.Show("Sie verwenden die Topaz SignPad Schnittstelle - diese ist aber nicht korrekt installiert." & vbNewLine & vbNewLine & ex.Message, "Fehler Zugriff SignPad", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                        End Try

                        ' Resets the fitter field to its inactive look before showing the customer
                        ' field in capture mode, so that only one field is capturing at a time.
                        lbl_UntMonteur_Unterstrich.Visible = False
                        but_UntMont_Activate.Image = My.Resources.pen_blue
                        but_UntMont_Activate.ToolTipText = "Aktivieren des Unterschriftsfeldes Monteur"
                        lbl_UntKunde_Unterstrich.Visible = True
                        but_UntKunde_Activate.Image = My.Resources.disk_blue
                        but_UntKunde_Activate.ToolTipText = "Kunden-Unterschrift speichern"
                    Else
                        InkColEnabled = False
                    End If

                ElseIf objSettings.UseSignotecSignPadNeuSigma Then
                    ' The dialog is given the loaded customer item, which may be Nothing. The
                    ' closing tab is refreshed after it closes.
                    Using frmU As New frmUnterschriftSignPad(Base64ItemUntKunde, objSettings, myAuftrag, ALVEDOR.MOB.bribeLix.frmUnterschriftSignPad.Unterschriftsart.Kunde, iHistoryDaten)
                        frmU.Text = "Unterschrift Kunde"
                        frmU.ShowDialog()

                        AktualisiereAbschlussUnterschriften()
                    End Using

                ElseIf objSettings.UseSignPriraVoPad = True Then

                    Try
                        Using frmU As New frmUnterschriftPriraVo(Base64ItemUntKunde, objSettings, myAuftrag, ALVEDOR.MOB.bribeLix.frmUnterschriftPriraVo.Unterschriftsart.Kunde, iHistoryDaten)
                            frmU.Text = "Unterschrift Kunde"
                            frmU.ShowDialog()
                            AktualisiereAbschlussUnterschriften()
                        End Using
                    Catch ex As Exception
                        MessageBox.Show("Fehler beim Initialisieren des PriraVo SignPad's : " & vbNewLine & ex.Message, "Fehler beim Zugriff auf SignPad", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                    End Try
                ElseIf objSettings.UseSignTouchpad Then
                    Try
                        Using frmU As New frmUnterschriftTouchpad(Base64ItemUntKunde, objSettings, myAuftrag, ALVEDOR.MOB.bribeLix.frmUnterschriftTouchpad.Unterschriftsart.Kunde, iHistoryDaten)
                            frmU.Text = "Unterschrift Kunde"
                            ' The title override applies only when it is non-empty and the order
                            ' is of type Montageauftrag.
                            If objSettings.MontAuftragLabelUnterschriftKundeOverride <> "" And myAuftrag.MontageauftragsART = enumMontageauftragsTyp.Montageauftrag Then
                                frmU.Text = objSettings.MontAuftragLabelUnterschriftKundeOverride
                            End If
                            frmU.ShowDialog()
                            AktualisiereAbschlussUnterschriften()
                        End Using

                    Catch ex As Exception
                        MessageBox.Show("Fehler beim Initialisieren des Touchpad's : " & vbNewLine & ex.Message, "Fehler beim Zugriff auf Touchpad", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                    End Try

                End If
                ' Set on every capture-start click, whether or not a device opened.
                bKundenunterschriftAenderungNachDruck = True
        End Select
    End Sub
#Region "SigPlusNET"
    ''' <summary>
    ''' Sets the customer's pad control to tablet state 0. Callers pass 0.
    ''' </summary>
    Private Sub SigPlusNetKundeSetTableState(ByVal i As Integer)
        SigPlusNETKunde.SetTabletState(0)
    End Sub
    ''' <summary>
    ''' Docks the customer's pad control to fill its group box. The caller clears the group box
    ''' first.
    ''' </summary>
    Private Sub SigPlusNetKundeAddAndDock()
        gb_Unterschrift_Kunde.Controls.Add(SigPlusNETKunde)
        SigPlusNETKunde.Dock = DockStyle.Fill
    End Sub

    ''' <summary>
    ''' Exports the customer pad image in file format 4 as Base64. Any exception shows a message and
    ''' returns an empty string, which stops the caller from storing anything.
    ''' </summary>
    Private Function get_UntKunde_Base64String() As String
        Try
            SigPlusNETKunde.SetImageFileFormat(4)
            Dim oImage As Image = SigPlusNETKunde.GetSigImage()
            Return ImageToBase64(oImage)
        Catch myErr As System.Exception
            MessageBox.Show("Fehler beim speichern des Bildes: " & myErr.ToString())
            Return ""
        End Try

    End Function

    ''' <summary>
    ''' Same key, auto-key data and mode sequence as the fitter version. The returned signature
    ''' string is encrypted and compressed, and set_UntKunde_INKBase64String relies on that
    ''' sequence.
    ''' </summary>
    Private Function get_UntKunde_INKBase64String() As String
        Dim sData As String
        SigPlusNETKunde.SetSigCompressionMode(0)
        SigPlusNETKunde.SetEncryptionMode(0)
        SigPlusNETKunde.SetKeyString("0000000000000000")
        SigPlusNETKunde.AutoKeyStart()
        SigPlusNETKunde.SetAutoKeyData("<SIGPAD_AUTOKEY_DATA_1>")
        SigPlusNETKunde.SetAutoKeyData("<SIGPAD_AUTOKEY_DATA_2>")
        SigPlusNETKunde.AutoKeyFinish()
        SigPlusNETKunde.SetEncryptionMode(1)
        SigPlusNETKunde.SetSigCompressionMode(1)

        sData = SigPlusNETKunde.GetSigString()
        Return sData
    End Function

    ''' <summary>
    ''' Loads a stored customer ink string, setting the auto-key data and modes before SetSigString.
    ''' </summary>
    Private Sub set_UntKunde_INKBase64String(ByVal sSigString As String)
        SigPlusNETKunde.AutoKeyStart()
        SigPlusNETKunde.SetAutoKeyData("<SIGPAD_AUTOKEY_DATA_1>")
        SigPlusNETKunde.SetAutoKeyData("<SIGPAD_AUTOKEY_DATA_2>")
        SigPlusNETKunde.AutoKeyFinish()
        SigPlusNETKunde.SetEncryptionMode(1)
        SigPlusNETKunde.SetSigCompressionMode(1)

        SigPlusNETKunde.SetSigString(sSigString)

        If SigPlusNETKunde.NumberOfTabletPoints() > 0 Then
        End If

    End Sub


    ''' <summary>
    ''' Acts only when a fitter signature is loaded and the user confirms. The default button is No.
    ''' The delete call is given the order ID and the item kind, not the item's own ID. On success
    ''' the loaded item is cleared, the display refreshed, a removal log written and the change flag
    ''' set.
    ''' </summary>
    Private Sub but_UntMont_delete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles but_UntMont_delete.Click
        If Base64ItemUntMonteur Is Nothing = False Then
            ' MessageBoxDefaultButton.Button2 makes No the default, so pressing Enter does not
            ' delete.
            If MessageBox.Show("Wollen Sie die Monteur-Unterschrift wirklich löschen ?", "Unterschrift löschen", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
                If deleteAuftragBase64Items(myAuftrag.ID, cls_Base64Item.Base64ItemArt.Unterschrift, myAuftrag.MontageauftragsART, iHistoryDaten) Then
                    Base64ItemUntMonteur = Nothing
                    AktualisiereAbschlussUnterschriften()
                    insertAuftragLog(myAuftrag.ID, clsFunctions.MontAuftragLogArt.Montageauftrag_Unterschriftseinholung_Monteur_INK_entfernt, myAuftrag.MOBStatus, objSettings.ALVEDORUserID, False, myAuftrag.MontageauftragsART, iHistoryDaten, "", "")
                    bKundenunterschriftAenderungNachDruck = True
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same flow as the fitter delete, using the UnterschriftKunde kind and the customer removal
    ''' log type. Nothing changes if the delete call returns False.
    ''' </summary>
    Private Sub but_UntKunde_delete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles but_UntKunde_delete.Click
        If Base64ItemUntKunde Is Nothing = False Then
            If MessageBox.Show("Wollen Sie die Kunden-Unterschrift wirklich löschen ?", "Unterschrift löschen", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
                If deleteAuftragBase64Items(myAuftrag.ID, cls_Base64Item.Base64ItemArt.UnterschriftKunde, myAuftrag.MontageauftragsART, iHistoryDaten) Then
                    Base64ItemUntKunde = Nothing
                    AktualisiereAbschlussUnterschriften()
                    insertAuftragLog(myAuftrag.ID, clsFunctions.MontAuftragLogArt.Montageauftrag_Unterschriftseinholung_Kunde_INK_entfernt, myAuftrag.MOBStatus, objSettings.ALVEDORUserID, False, myAuftrag.MontageauftragsART, iHistoryDaten, "", "")
                    bKundenunterschriftAenderungNachDruck = True
                End If
            End If
        End If
    End Sub
#End Region
#End Region

#Region "Unterschrift Kunde labels ein ausblenden & Zoom in/out"
    ''' <summary>
    ''' Doubles or restores the customer signature field. Enlarging moves the box up and left by its
    ''' own width and height before doubling it, which keeps the bottom-right corner in place. For
    ''' example, location (300,200) with size (150,80) becomes location (150,120) with size
    ''' (300,160), and the right and bottom edges stay at 450 and 280.
    ''' </summary>
    Private Sub but_UntKunde_Zoom_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles but_UntKunde_Zoom.Click
        If UntKundeStatusSmall = True Then
            'soll vergrössert werden
            UntKundeVorherLocation = gb_Unterschrift_Kunde.Location
            UntKundeVorherSize = gb_Unterschrift_Kunde.Size
            UiTabPageVorherSize = UiTabPage5.Size

            gb_Unterschrift_Kunde.Location = New Point(gb_Unterschrift_Kunde.Location.X - gb_Unterschrift_Kunde.Size.Width, gb_Unterschrift_Kunde.Location.Y - gb_Unterschrift_Kunde.Size.Height)
            gb_Unterschrift_Kunde.Size = New Size(gb_Unterschrift_Kunde.Size.Width * 2, gb_Unterschrift_Kunde.Size.Height * 2)

            gb_Unterschrift_Kunde.BackColor = Color.LemonChiffon
            gb_Unterschrift_Kunde.ForeColor = Color.Red
            but_UntKunde_Zoom.Image = My.Resources.zoom_out
            but_UntKunde_Zoom.ToolTipText = "Verkleinern des Unterschriftenfeldes für den Kunden"

            ' Scales the ink renderer by the same factor as the box, so the drawn strokes grow
            ' with it. The shrink branch undoes this with 0.5.
            icUnterschriftKunde.Renderer.Scale(2, 2, False)
            UntKundeStatusSmall = False
        Else
            'soll verkleinert werden
            If UiTabPageVorherSize <> UiTabPage5.Size Then
                Dim iNewSizeWidth As Integer = UiTabPageVorherSize.Width - UiTabPage5.Size.Width
                Dim iNewSizeHeight As Integer = UiTabPageVorherSize.Height - UiTabPage5.Size.Height

                UntKundeVorherLocation.Y = UntKundeVorherLocation.Y - iNewSizeHeight
            End If

            ' The saved location and size are restored exactly, apart from the Y correction above.
            gb_Unterschrift_Kunde.Location = UntKundeVorherLocation
            gb_Unterschrift_Kunde.Size = UntKundeVorherSize
            gb_Unterschrift_Kunde.BackColor = Color.Transparent
            gb_Unterschrift_Kunde.ForeColor = Color.Black
            but_UntKunde_Zoom.Image = My.Resources.zoom_in
            but_UntKunde_Zoom.ToolTipText = "Vergrössern des Unterschriftenfeldes für den Kunden"
            icUnterschriftKunde.Renderer.Scale(0.5, 0.5, False)
            UntKundeStatusSmall = True
        End If
    End Sub
    ''' <summary>
    ''' Changes the summary text box font by iSizeChanger points, keeping the font family. The Font
    ''' constructor throws for a size of zero or less, for example 8 points with -8. That exception
    ''' is swallowed, so the font simply stays unchanged.
    ''' </summary>
    Private Sub tbAbschlussTextZoom(ByVal iSizeChanger As Integer)
        Try
            Dim Abschluss_Zusammenfassung_Font As Font
            Abschluss_Zusammenfassung_Font = New Font(tb_Abschluss_Zusammenfassung.Font.FontFamily, tb_Abschluss_Zusammenfassung.Font.SizeInPoints + iSizeChanger)
            tb_Abschluss_Zusammenfassung.Font = Abschluss_Zusammenfassung_Font
        Catch ex As Exception
        End Try
    End Sub


#End Region

    ''' <summary>
    ''' One handler for all back buttons. It steps the main tab control one page left. The closing
    ''' tab has only a back button, and the Kopfdaten tab only a forward button.
    ''' </summary>
    Private Sub but_navbutton_prev_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles but_aufmass_prev.Click, _
     but_arbeitszeit_prev.Click, but_materialverbrauch_prev.Click, but_sonstiges_prev.Click, but_wartung_prev.Click, but_bericht_prev.Click, but_abschluss_prev.Click
        UiTab1.SelectedIndex = UiTab1.SelectedIndex - 1
    End Sub

    ''' <summary>
    ''' One handler for all forward buttons. It steps the main tab control one page right.
    ''' </summary>
    Private Sub but_navbutton_next_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles but_Kopfdaten_next.Click, but_aufmass_next.Click, _
     but_arbeitszeit_next.Click, but_materialverbrauch_next.Click, but_sonstiges_next.Click, but_wartung_next.Click, but_bericht_next.Click
        UiTab1.SelectedIndex = UiTab1.SelectedIndex + 1
    End Sub
    ''' <summary>
    ''' Back button of the second maintenance page. It has the same effect as the shared back
    ''' handler.
    ''' </summary>
    Private Sub but_wartung2_prev_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles but_wartung2_prev.Click
        UiTab1.SelectedIndex = UiTab1.SelectedIndex - 1
    End Sub

    ''' <summary>
    ''' Forward button of the second maintenance page. It steps one tab right.
    ''' </summary>
    Private Sub but_wartung2_next_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles but_wartung2_next.Click
        UiTab1.SelectedIndex = UiTab1.SelectedIndex + 1
    End Sub

    ''' <summary>
    ''' Pads with spaces up to Length. With Linksbündig the spaces are appended, otherwise they are
    ''' prepended. For example, "AB" with length 5 gives "AB   " or "   AB". A string already at or
    ''' beyond Length is returned unchanged and is never truncated.
    ''' </summary>
    Private Function StringLeerAuffüllen(ByVal sString As String, ByVal Length As String, Optional ByVal Linksbündig As Boolean = True) As String
        While sString.Length < Length
            If Linksbündig = True Then
                sString = sString & " "
            Else
                sString = " " & sString
            End If
        End While

        Return sString
    End Function
End Class
