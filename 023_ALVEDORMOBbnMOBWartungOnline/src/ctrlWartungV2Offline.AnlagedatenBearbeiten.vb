' Lets the user edit single master-data fields of the maintenance installation, run
' installation-level commands, open links from the additional-info grid and filter the device list
' by level. Each field-edit handler opens the same modal edit dialog, filled with the field's
' current text box value. When the user accepts, the handler stores the new value as a pending
' update row keyed by installation number, assembly order number and field id. It first removes
' any earlier pending row for that field, then refreshes the updates view. The command handler
' refuses to swap the linked installation while local inserts or updates exist, and it can discard
' the stored master-data changes. The grid and link handlers only offer texts starting with http
' or ftp, and the level combo box rebuilds the group combo box and reloads the devices for the
' chosen level.
Imports ALVEDOR.MOB.melriTix.clsFunctions

Partial Public Class ctrlWartungV2Offline
    Inherits System.Windows.Forms.UserControl


    ''' <summary>
    ''' Only the dialog's accepted flag decides whether anything is stored; closing the dialog
    ''' without accepting leaves the pending updates untouched. The starting text is whatever this
    ''' control's text box currently shows.
    ''' </summary>
    Private Sub but_EditAnlagenBemerkungen_Click(sender As System.Object, e As System.EventArgs) Handles but_EditAnlagenBemerkungen.Click
        ' The dialog is disposed at End Using, so its text must be read inside this block, as the
        ' update below does.
        Using f As New frmW2EditField(objSettings, objConnector)
            f.Text = "Bemerkung ändern"
            f.lbl_Eingabetext.Text = "Bemerkung der Anlage:"
            f.tb_Eingabetext.Text = tb_AnlagenBemerkungen.Text
            ' Remarks allow several lines with both scroll bars. Unlike the other editors, no
            ' MaxLength is set here, so the length limit is whatever the dialog's text box already
            ' has.
            f.tb_Eingabetext.Multiline = True
            f.tb_Eingabetext.ScrollBars = ScrollBars.Both
            ' ShowDialog blocks until the dialog closes, so bEditÜbernommen is read only after the
            ' user has finished.
            f.ShowDialog()

            If f.bEditÜbernommen Then
                Dim objUpdate As New bnMOBBasis.cls_W2AnlagenUpdate
                ' Each accepted edit gets a fresh GUID, so a replacement row never reuses the
                ' identifier of the row it replaces.
                objUpdate.GUID = System.Guid.NewGuid.ToString
                objUpdate.AnlagenNr = AnlagenNr
                objUpdate.Montageauftragsnummer = Montageauftragsnummer
                ' The device's local time and the user short name from settings record when and by
                ' whom the field was changed.
                objUpdate.GeaendertAm = System.DateTime.Now
                objUpdate.GeaendertVon = objSettings.ALVEDORMonteurBenutzerKrzl
                ' FieldId is the key used to replace pending rows. FieldName is a separate string
                ' stored with the row and does not always match the enum member, e.g.
                ' Ansprechpartner is stored as "AnsprechpartnerVorOrt".
                objUpdate.FieldId = bnMOBBasis.cls_W2AnlagenUpdate.Enum_Fields.Bemerkung
                objUpdate.FieldName = "Bemerkung"
                objUpdate.FieldVal = f.tb_Eingabetext.Text

                ' Deleting by installation, order and field id before inserting keeps at most one
                ' pending row per field for this order from these handlers. Swapping the two calls
                ' would delete the row just inserted, since it carries the same keys. For example,
                ' editing the remark twice leaves only the second value.
                deleteW2AnlagenUPDATE(AnlagenNr, Montageauftragsnummer, objUpdate.FieldId)
                insertW2AnlagenUPDATE(AnlagenNr, objUpdate)

                ' Re-reads the pending updates so the tab shows the newly stored value.
                Aktualisiere_Tab_AnlageUPDATEs()
            End If

        End Using

    End Sub

    ''' <summary>
    ''' Same flow as the remark editor, but for the installation location, stored under field id
    ''' Anlagenort with the field name "AnlagenOrt".
    ''' </summary>
    Private Sub but_AnlagenOrt_Click(sender As Object, e As EventArgs) Handles but_AnlagenOrt.Click
        Using f As New frmW2EditField(objSettings, objConnector)
            f.Text = "Anlagenort ändern"
            f.lbl_Eingabetext.Text = "Ort der Anlage:"
            f.tb_Eingabetext.Text = tb_AnlagenOrt.Text
            f.tb_Eingabetext.Multiline = True
            f.tb_Eingabetext.ScrollBars = ScrollBars.Both
            ' Caps input at 255 characters while still allowing several lines; the remark editor
            ' sets no such cap.
            f.tb_Eingabetext.MaxLength = 255
            f.ShowDialog()

            If f.bEditÜbernommen Then
                Dim objUpdate As New bnMOBBasis.cls_W2AnlagenUpdate
                objUpdate.GUID = System.Guid.NewGuid.ToString
                objUpdate.AnlagenNr = AnlagenNr
                objUpdate.Montageauftragsnummer = Montageauftragsnummer
                objUpdate.GeaendertAm = System.DateTime.Now
                objUpdate.GeaendertVon = objSettings.ALVEDORMonteurBenutzerKrzl
                objUpdate.FieldId = bnMOBBasis.cls_W2AnlagenUpdate.Enum_Fields.Anlagenort
                objUpdate.FieldName = "AnlagenOrt"
                objUpdate.FieldVal = f.tb_Eingabetext.Text

                ' Replaces only the pending location row; pending rows for other fields of this
                ' installation and order stay as they are.
                deleteW2AnlagenUPDATE(AnlagenNr, Montageauftragsnummer, objUpdate.FieldId)
                insertW2AnlagenUPDATE(AnlagenNr, objUpdate)

                Aktualisiere_Tab_AnlageUPDATEs()
            End If

        End Using
    End Sub

    ''' <summary>
    ''' Single-line editor for the response times, stored under field id Ansprechzeiten.
    ''' </summary>
    Private Sub but_AnlagenAnsprechzeiten_Click(sender As Object, e As EventArgs) Handles but_AnlagenAnsprechzeiten.Click
        Using f As New frmW2EditField(objSettings, objConnector)
            f.Text = "Ansprechzeiten"
            f.lbl_Eingabetext.Text = "Ansprechzeiten zur Anlage:"
            f.tb_Eingabetext.Text = tb_AnlagenAnsprechzeiten.Text
            ' Single-line input limited to 255 characters; no scroll bars are configured for the
            ' single-line fields.
            f.tb_Eingabetext.Multiline = False
            f.tb_Eingabetext.MaxLength = 255
            f.ShowDialog()

            If f.bEditÜbernommen Then
                Dim objUpdate As New bnMOBBasis.cls_W2AnlagenUpdate
                objUpdate.GUID = System.Guid.NewGuid.ToString
                objUpdate.AnlagenNr = AnlagenNr
                objUpdate.Montageauftragsnummer = Montageauftragsnummer
                objUpdate.GeaendertAm = System.DateTime.Now
                objUpdate.GeaendertVon = objSettings.ALVEDORMonteurBenutzerKrzl
                objUpdate.FieldId = bnMOBBasis.cls_W2AnlagenUpdate.Enum_Fields.Ansprechzeiten
                objUpdate.FieldName = "Ansprechzeiten"
                objUpdate.FieldVal = f.tb_Eingabetext.Text

                deleteW2AnlagenUPDATE(AnlagenNr, Montageauftragsnummer, objUpdate.FieldId)
                insertW2AnlagenUPDATE(AnlagenNr, objUpdate)

                Aktualisiere_Tab_AnlageUPDATEs()
            End If

        End Using
    End Sub

    ''' <summary>
    ''' Parking options follow the same single-line, 255-character pattern; the stored field name
    ''' spells the umlaut as "oe".
    ''' </summary>
    Private Sub but_AnlagenParkmöglichkeiten_Click(sender As Object, e As EventArgs) Handles but_AnlagenParkmöglichkeiten.Click
        Using f As New frmW2EditField(objSettings, objConnector)
            f.Text = "Parkmöglichkeiten"
            f.lbl_Eingabetext.Text = "Parkmöglichkeiten zur Anlage:"
            f.tb_Eingabetext.Text = tb_AnlagenParkmöglichkeiten.Text
            f.tb_Eingabetext.Multiline = False
            f.tb_Eingabetext.MaxLength = 255
            f.ShowDialog()

            If f.bEditÜbernommen Then
                Dim objUpdate As New bnMOBBasis.cls_W2AnlagenUpdate
                objUpdate.GUID = System.Guid.NewGuid.ToString
                objUpdate.AnlagenNr = AnlagenNr
                objUpdate.Montageauftragsnummer = Montageauftragsnummer
                objUpdate.GeaendertAm = System.DateTime.Now
                objUpdate.GeaendertVon = objSettings.ALVEDORMonteurBenutzerKrzl
                objUpdate.FieldId = bnMOBBasis.cls_W2AnlagenUpdate.Enum_Fields.Parkmoeglichkeiten
                objUpdate.FieldName = "Parkmoeglichkeiten"
                objUpdate.FieldVal = f.tb_Eingabetext.Text

                deleteW2AnlagenUPDATE(AnlagenNr, Montageauftragsnummer, objUpdate.FieldId)
                insertW2AnlagenUPDATE(AnlagenNr, objUpdate)

                Aktualisiere_Tab_AnlageUPDATEs()
            End If

        End Using
    End Sub

    ''' <summary>
    ''' Main-entrance access text: single line, 255 characters, field id ZugangHaupteingang.
    ''' </summary>
    Private Sub but_AnlagenZugangHaupteingang_Click(sender As Object, e As EventArgs) Handles but_AnlagenZugangHaupteingang.Click
        Using f As New frmW2EditField(objSettings, objConnector)
            f.Text = "Zugang Haupteingang"
            f.lbl_Eingabetext.Text = "Zugang Haupteingang der Anlage:"
            f.tb_Eingabetext.Text = tb_AnlagenZugangHaupteingang.Text
            f.tb_Eingabetext.Multiline = False
            f.tb_Eingabetext.MaxLength = 255
            f.ShowDialog()

            If f.bEditÜbernommen Then
                Dim objUpdate As New bnMOBBasis.cls_W2AnlagenUpdate
                objUpdate.GUID = System.Guid.NewGuid.ToString
                objUpdate.AnlagenNr = AnlagenNr
                objUpdate.Montageauftragsnummer = Montageauftragsnummer
                objUpdate.GeaendertAm = System.DateTime.Now
                objUpdate.GeaendertVon = objSettings.ALVEDORMonteurBenutzerKrzl
                objUpdate.FieldId = bnMOBBasis.cls_W2AnlagenUpdate.Enum_Fields.ZugangHaupteingang
                objUpdate.FieldName = "ZugangHaupteingang"
                objUpdate.FieldVal = f.tb_Eingabetext.Text

                deleteW2AnlagenUPDATE(AnlagenNr, Montageauftragsnummer, objUpdate.FieldId)
                insertW2AnlagenUPDATE(AnlagenNr, objUpdate)

                Aktualisiere_Tab_AnlageUPDATEs()
            End If
        End Using
    End Sub

    ''' <summary>
    ''' Technical-room access. The stored field name "ZugangTechnikraeume" and the enum member
    ''' ZugangTechnikraume are spelled differently, so a text search for one will not find the
    ''' other.
    ''' </summary>
    Private Sub but_AnlagenZugangTechnik_Click(sender As Object, e As EventArgs) Handles but_AnlagenZugangTechnik.Click
        Using f As New frmW2EditField(objSettings, objConnector)
            f.Text = "Zugang Technikräume"
            f.lbl_Eingabetext.Text = "Zugang Technikräume der Anlage:"
            f.tb_Eingabetext.Text = tb_AnlagenZugangTechnik.Text
            f.tb_Eingabetext.Multiline = False
            f.tb_Eingabetext.MaxLength = 255
            f.ShowDialog()

            If f.bEditÜbernommen Then
                Dim objUpdate As New bnMOBBasis.cls_W2AnlagenUpdate
                objUpdate.GUID = System.Guid.NewGuid.ToString
                objUpdate.AnlagenNr = AnlagenNr
                objUpdate.Montageauftragsnummer = Montageauftragsnummer
                objUpdate.GeaendertAm = System.DateTime.Now
                objUpdate.GeaendertVon = objSettings.ALVEDORMonteurBenutzerKrzl
                objUpdate.FieldId = bnMOBBasis.cls_W2AnlagenUpdate.Enum_Fields.ZugangTechnikraume
                objUpdate.FieldName = "ZugangTechnikraeume"
                objUpdate.FieldVal = f.tb_Eingabetext.Text

                deleteW2AnlagenUPDATE(AnlagenNr, Montageauftragsnummer, objUpdate.FieldId)
                insertW2AnlagenUPDATE(AnlagenNr, objUpdate)

                Aktualisiere_Tab_AnlageUPDATEs()
            End If
        End Using
    End Sub

    Private Sub but_AnlagenSchluesselnummer_Click(sender As Object, e As EventArgs) Handles but_AnlagenSchluesselnummer.Click
        Using f As New frmW2EditField(objSettings, objConnector)
            f.Text = "Schlüsselnummer"
            f.lbl_Eingabetext.Text = "Schlüsselnummer der Anlage:"
            f.tb_Eingabetext.Text = tb_AnlagenSchluesselnummer.Text
            f.tb_Eingabetext.Multiline = False
            ' The key number is the only field here limited to 50 characters.
            f.tb_Eingabetext.MaxLength = 50
            f.ShowDialog()

            If f.bEditÜbernommen Then
                Dim objUpdate As New bnMOBBasis.cls_W2AnlagenUpdate
                objUpdate.GUID = System.Guid.NewGuid.ToString
                objUpdate.AnlagenNr = AnlagenNr
                objUpdate.Montageauftragsnummer = Montageauftragsnummer
                objUpdate.GeaendertAm = System.DateTime.Now
                objUpdate.GeaendertVon = objSettings.ALVEDORMonteurBenutzerKrzl
                objUpdate.FieldId = bnMOBBasis.cls_W2AnlagenUpdate.Enum_Fields.Schluesselnummer
                objUpdate.FieldName = "Schluesselnummer"
                objUpdate.FieldVal = f.tb_Eingabetext.Text

                deleteW2AnlagenUPDATE(AnlagenNr, Montageauftragsnummer, objUpdate.FieldId)
                insertW2AnlagenUPDATE(AnlagenNr, objUpdate)

                Aktualisiere_Tab_AnlageUPDATEs()
            End If
        End Using
    End Sub

    ''' <summary>
    ''' Multi-line editor capped at 255 characters, but unlike the remark editor it configures no
    ''' scroll bars.
    ''' </summary>
    Private Sub but_AnlagenZuBeachten_Click(sender As Object, e As EventArgs) Handles but_AnlagenZuBeachten.Click
        Using f As New frmW2EditField(objSettings, objConnector)
            f.Text = "Zu beachten"
            f.lbl_Eingabetext.Text = "Zu beachten:"
            f.tb_Eingabetext.Text = tb_AnlagenZuBeachten.Text
            f.tb_Eingabetext.Multiline = True
            f.tb_Eingabetext.MaxLength = 255
            f.ShowDialog()

            If f.bEditÜbernommen Then
                Dim objUpdate As New bnMOBBasis.cls_W2AnlagenUpdate
                objUpdate.GUID = System.Guid.NewGuid.ToString
                objUpdate.AnlagenNr = AnlagenNr
                objUpdate.Montageauftragsnummer = Montageauftragsnummer
                objUpdate.GeaendertAm = System.DateTime.Now
                objUpdate.GeaendertVon = objSettings.ALVEDORMonteurBenutzerKrzl
                objUpdate.FieldId = bnMOBBasis.cls_W2AnlagenUpdate.Enum_Fields.ZuBeachten
                objUpdate.FieldName = "ZuBeachten"
                objUpdate.FieldVal = f.tb_Eingabetext.Text

                deleteW2AnlagenUPDATE(AnlagenNr, Montageauftragsnummer, objUpdate.FieldId)
                insertW2AnlagenUPDATE(AnlagenNr, objUpdate)

                Aktualisiere_Tab_AnlageUPDATEs()
            End If
        End Using
    End Sub

    ''' <summary>
    ''' On-site contact person: field id Ansprechpartner, stored name "AnsprechpartnerVorOrt".
    ''' </summary>
    Private Sub but_AnlagenAnsprechpartner_Click(sender As Object, e As EventArgs) Handles but_AnlagenAnsprechpartner.Click
        Using f As New frmW2EditField(objSettings, objConnector)
            f.Text = "Ansprechpartner vor Ort"
            f.lbl_Eingabetext.Text = "Ansprechpartner vor Ort:"
            f.tb_Eingabetext.Text = tb_AnlagenAnsprechpartner.Text
            f.tb_Eingabetext.Multiline = False
            f.tb_Eingabetext.MaxLength = 255
            f.ShowDialog()

            If f.bEditÜbernommen Then
                Dim objUpdate As New bnMOBBasis.cls_W2AnlagenUpdate
                objUpdate.GUID = System.Guid.NewGuid.ToString
                objUpdate.AnlagenNr = AnlagenNr
                objUpdate.Montageauftragsnummer = Montageauftragsnummer
                objUpdate.GeaendertAm = System.DateTime.Now
                objUpdate.GeaendertVon = objSettings.ALVEDORMonteurBenutzerKrzl
                objUpdate.FieldId = bnMOBBasis.cls_W2AnlagenUpdate.Enum_Fields.Ansprechpartner
                objUpdate.FieldName = "AnsprechpartnerVorOrt"
                objUpdate.FieldVal = f.tb_Eingabetext.Text

                deleteW2AnlagenUPDATE(AnlagenNr, Montageauftragsnummer, objUpdate.FieldId)
                insertW2AnlagenUPDATE(AnlagenNr, objUpdate)

                Aktualisiere_Tab_AnlageUPDATEs()
            End If
        End Using
    End Sub

    ''' <summary>
    ''' Position of the on-site contact, stored under the field name "PositionAnsprechpartner".
    ''' </summary>
    Private Sub but_AnlagenAnsprechpartnerPosition_Click(sender As Object, e As EventArgs) Handles but_AnlagenAnsprechpartnerPosition.Click
        Using f As New frmW2EditField(objSettings, objConnector)
            f.Text = "Position Ansprechpartner vor Ort"
            f.lbl_Eingabetext.Text = "Position Ansprechpartner vor Ort:"
            f.tb_Eingabetext.Text = tb_AnlagenAnsprechpartnerPosition.Text
            f.tb_Eingabetext.Multiline = False
            f.tb_Eingabetext.MaxLength = 255
            f.ShowDialog()

            If f.bEditÜbernommen Then
                Dim objUpdate As New bnMOBBasis.cls_W2AnlagenUpdate
                objUpdate.GUID = System.Guid.NewGuid.ToString
                objUpdate.AnlagenNr = AnlagenNr
                objUpdate.Montageauftragsnummer = Montageauftragsnummer
                objUpdate.GeaendertAm = System.DateTime.Now
                objUpdate.GeaendertVon = objSettings.ALVEDORMonteurBenutzerKrzl
                objUpdate.FieldId = bnMOBBasis.cls_W2AnlagenUpdate.Enum_Fields.AnsprechpartnerPosition
                objUpdate.FieldName = "PositionAnsprechpartner"
                objUpdate.FieldVal = f.tb_Eingabetext.Text

                deleteW2AnlagenUPDATE(AnlagenNr, Montageauftragsnummer, objUpdate.FieldId)
                insertW2AnlagenUPDATE(AnlagenNr, objUpdate)

                Aktualisiere_Tab_AnlageUPDATEs()
            End If
        End Using
    End Sub

    ''' <summary>
    ''' The phone number is kept as free text of up to 255 characters and is stored as typed, with
    ''' no format check.
    ''' </summary>
    Private Sub but_AnlagenAnsprechpartnerRufnummer_Click(sender As Object, e As EventArgs) Handles but_AnlagenAnsprechpartnerRufnummer.Click
        Using f As New frmW2EditField(objSettings, objConnector)
            f.Text = "Rufnummer Ansprechpartner vor Ort"
            f.lbl_Eingabetext.Text = "Rufnummer Ansprechpartner vor Ort:"
            f.tb_Eingabetext.Text = tb_AnlagenAnsprechpartnerRufnummer.Text
            f.tb_Eingabetext.Multiline = False
            f.tb_Eingabetext.MaxLength = 255
            f.ShowDialog()

            If f.bEditÜbernommen Then
                Dim objUpdate As New bnMOBBasis.cls_W2AnlagenUpdate
                objUpdate.GUID = System.Guid.NewGuid.ToString
                objUpdate.AnlagenNr = AnlagenNr
                objUpdate.Montageauftragsnummer = Montageauftragsnummer
                objUpdate.GeaendertAm = System.DateTime.Now
                objUpdate.GeaendertVon = objSettings.ALVEDORMonteurBenutzerKrzl
                objUpdate.FieldId = bnMOBBasis.cls_W2AnlagenUpdate.Enum_Fields.AnsprechpartnerRufnummer
                objUpdate.FieldName = "RufnummerAnsprechpartner"
                objUpdate.FieldVal = f.tb_Eingabetext.Text

                deleteW2AnlagenUPDATE(AnlagenNr, Montageauftragsnummer, objUpdate.FieldId)
                insertW2AnlagenUPDATE(AnlagenNr, objUpdate)

                Aktualisiere_Tab_AnlageUPDATEs()
            End If
        End Using
    End Sub

    Private Sub but_AnlagenAnsprechpartnerEmailadresse_Click(sender As Object, e As EventArgs) Handles but_AnlagenAnsprechpartnerEmailadresse.Click
        Using f As New frmW2EditField(objSettings, objConnector)
            f.Text = "Email Ansprechpartner vor Ort"
            f.lbl_Eingabetext.Text = "Email Ansprechpartner vor Ort:"
            f.tb_Eingabetext.Text = tb_AnlagenAnsprechpartnerEmailadresse.Text
            f.tb_Eingabetext.Multiline = False
            ' The e-mail address is capped at 150 characters and, like the other fields, is stored
            ' as typed without validation.
            f.tb_Eingabetext.MaxLength = 150
            f.ShowDialog()

            If f.bEditÜbernommen Then
                Dim objUpdate As New bnMOBBasis.cls_W2AnlagenUpdate
                objUpdate.GUID = System.Guid.NewGuid.ToString
                objUpdate.AnlagenNr = AnlagenNr
                objUpdate.Montageauftragsnummer = Montageauftragsnummer
                objUpdate.GeaendertAm = System.DateTime.Now
                objUpdate.GeaendertVon = objSettings.ALVEDORMonteurBenutzerKrzl
                objUpdate.FieldId = bnMOBBasis.cls_W2AnlagenUpdate.Enum_Fields.Emailadresse
                objUpdate.FieldName = "EmailAdresse"
                objUpdate.FieldVal = f.tb_Eingabetext.Text

                deleteW2AnlagenUPDATE(AnlagenNr, Montageauftragsnummer, objUpdate.FieldId)
                insertW2AnlagenUPDATE(AnlagenNr, objUpdate)

                Aktualisiere_Tab_AnlageUPDATEs()
            End If
        End Using
    End Sub

    ''' <summary>
    ''' The contact's organisation uses field id AnsprechpartnerOrganisation but is stored under the
    ''' short field name "Organisation".
    ''' </summary>
    Private Sub but_AnlagenAnsprechpartnerOrganisation_Click(sender As Object, e As EventArgs) Handles but_AnlagenAnsprechpartnerOrganisation.Click
        Using f As New frmW2EditField(objSettings, objConnector)
            f.Text = "Organisation Ansprechpartner vor Ort"
            f.lbl_Eingabetext.Text = "Organisation Ansprechpartner vor Ort:"
            f.tb_Eingabetext.Text = tb_AnlagenAnsprechpartnerOrganisation.Text
            f.tb_Eingabetext.Multiline = False
            f.tb_Eingabetext.MaxLength = 255
            f.ShowDialog()

            If f.bEditÜbernommen Then
                Dim objUpdate As New bnMOBBasis.cls_W2AnlagenUpdate
                objUpdate.GUID = System.Guid.NewGuid.ToString
                objUpdate.AnlagenNr = AnlagenNr
                objUpdate.Montageauftragsnummer = Montageauftragsnummer
                objUpdate.GeaendertAm = System.DateTime.Now
                objUpdate.GeaendertVon = objSettings.ALVEDORMonteurBenutzerKrzl
                objUpdate.FieldId = bnMOBBasis.cls_W2AnlagenUpdate.Enum_Fields.AnsprechpartnerOrganisation
                objUpdate.FieldName = "Organisation"
                objUpdate.FieldVal = f.tb_Eingabetext.Text

                deleteW2AnlagenUPDATE(AnlagenNr, Montageauftragsnummer, objUpdate.FieldId)
                insertW2AnlagenUPDATE(AnlagenNr, objUpdate)

                Aktualisiere_Tab_AnlageUPDATEs()
            End If
        End Using
    End Sub

    ''' <summary>
    ''' Dispatches the installation-data container's commands by their key; any key other than the
    ''' two handled here does nothing.
    ''' </summary>
    Private Sub Cont_Anlagedaten_CommandClick(sender As Object, e As Janus.Windows.UI.CommandBars.CommandEventArgs) Handles Cont_Anlagedaten.CommandClick
        Select Case e.Command.Key
            Case "Anlagedaten_Anlagentausch"

                '## Wenn irgendwelche Änderungen schon in der DB enthalten sind und ein Anlagetausch nicht gelingen kann (ZB Änderungen würden verloren gehen), dann Abbruch und Infomeldung
                Dim listMessdaten As Integer = getW2MessdatenINSERTsOnly(AnlagenNr, Montageauftragsnummer).Count
                Dim listGeraeteINSERTs As Integer = getW2GeräteINSERTsOnly(AnlagenNr, Montageauftragsnummer).Count
                Dim listGeraeteUPDATEs As Integer = getW2GeräteUPDATEsOnly(AnlagenNr, Montageauftragsnummer).Count
                Dim listAnlagenUPDATEs As Integer = getW2AnlagenUPDATEs(AnlagenNr).Count
                Dim listGeraeteEbeneINSERTs As Integer = getW2GeräteEbenenINSERTsOnly(AnlagenNr, Montageauftragsnummer).Count
                Dim listGeraeteGruppeINSERTs As Integer = getW2GeräteGruppenINSERTsOnly(AnlagenNr, Montageauftragsnummer).Count
                ' The swap is refused if the total is above zero. For example, 0 measurement rows,
                ' 2 changed master-data fields and no device changes give 2, so the message is
                ' shown and no event is raised. Only a total of 0 lets the swap proceed.
                If (listMessdaten + listGeraeteINSERTs + listGeraeteUPDATEs + listAnlagenUPDATEs + listGeraeteEbeneINSERTs + listGeraeteGruppeINSERTs) > 0 Then
                    ' Builds one message that lists each count on its own line, followed by the
                    ' hint to undo the changes through the actions menu.
                    Dim sInfoText As String = "Achtung, Sie möchten die verknüpfte Wartungsanlage zu diesem Auftrag ändern, haben im Rahmen dieses Auftrags aber " + vbCrLf + vbCrLf
                    sInfoText += listMessdaten.ToString + " neue Messdatenzeilen hinzugefügt, " + vbCrLf
                    sInfoText += listAnlagenUPDATEs.ToString + " Felder der Anlagestammdaten verändert, " + vbCrLf
                    sInfoText += listGeraeteEbeneINSERTs.ToString + " neue Geräte-Ebenen hinzugefügt, " + vbCrLf
                    sInfoText += listGeraeteGruppeINSERTs.ToString + " neue Geräte-Gruppen hinzugefügt, " + vbCrLf
                    sInfoText += listGeraeteINSERTs.ToString + " neue Gerätedatenzeilen hinzugefügt und " + vbCrLf
                    sInfoText += listGeraeteUPDATEs.ToString + " bestehende Gerätedatenzeilen verändert. " + vbCrLf
                    sInfoText += vbCrLf + "Diese Änderungen würden verloren gehen, daher ist ein Abändern der verknüpften Anlage erst möglich, wenn Sie die o.g. Änderungen rückgängig gemacht haben (dazu am Schnellsten auf die Seite wechseln und unter 'Aktionen' sämtliche Änderungen rückgängig machen)."

                    MessageBox.Show(sInfoText)
                    Exit Select
                Else
                    ' The swap itself is left to whoever handles this event; this control only
                    ' signals it and passes no further data.
                    RaiseEvent Anlagedaten_TauschAnlagenverknuepfung(Me, New System.EventArgs)
                    Exit Select
                End If

            ' Unlike the single-field deletes in the edit handlers, this call passes -1 in place
            ' of a real field id to undo the stored master-data changes.
            Case "Anlagedaten_Rueckgaengig"
                ' On success the whole installation tab is rebuilt with True so the values are
                ' shown again. On failure nothing is refreshed and only a warning appears.
                If deleteW2AnlagenUPDATE(AnlagenNr, Montageauftragsnummer, -1) Then
                    'ok
                    Aktualisiere_Tab_Anlage(True)
                Else
                    MessageBox.Show("Die Änderungen an den Stammdaten konnten nicht rückgängig gemacht werden.", "Rückgängig nicht möglich", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                End If

        End Select

    End Sub


    Private Sub llbl_AnlagenbemerkungLinks_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles llbl_AnlagenbemerkungLinks.LinkClicked
        '###########################################################
        'Die Daten werden lokal durch die Standard-Anwendung geöffnet
        '###########################################################
        Try
            ' Process.Start passes the link data to the operating-system shell, which opens it
            ' with the application registered for it. Any exception, for example when no handler
            ' exists for the link, is caught and shown with its message instead of leaving the
            ' event handler.
            Process.Start(e.Link.LinkData.ToString)
        Catch ex As Exception
            MessageBox.Show("Fehler beim Aufruf der Standard-Anwendung für den Link." + vbNewLine + vbNewLine + ex.Message, "Fehler beim Link-Aufruf", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub

    Private Sub Grid_AnlagenZusatzinfos_AfterSelChange(sender As Object, e As C1.Win.C1FlexGrid.RangeEventArgs) Handles Grid_AnlagenZusatzinfos.AfterSelChange

        ' Row 0 is excluded, so a selection on the header row clears the info label and disables
        ' the action group.
        If Grid_AnlagenZusatzinfos.RowSel > 0 Then
            Dim sText As String = ""
            ' Column 2 holds the info text; a cell containing Nothing is treated like a value that
            ' is not a link.
            If Grid_AnlagenZusatzinfos.GetData(Grid_AnlagenZusatzinfos.RowSel, 2) IsNot Nothing Then
                sText = Grid_AnlagenZusatzinfos.GetData(Grid_AnlagenZusatzinfos.RowSel, 2).ToString
                If sText.ToLower.StartsWith("http") Or sText.ToLower.StartsWith("ftp") Then
                    lbl_Anlagenzusatzinfo.Text = sText
                    gb_AnlagenzusatzinfoAktionen.Enabled = True
                Else
                    lbl_Anlagenzusatzinfo.Text = "-"
                    gb_AnlagenzusatzinfoAktionen.Enabled = False
                End If
            Else
                lbl_Anlagenzusatzinfo.Text = "-"
                gb_AnlagenzusatzinfoAktionen.Enabled = False
            End If
        Else
            lbl_Anlagenzusatzinfo.Text = "-"
            gb_AnlagenzusatzinfoAktionen.Enabled = False
        End If

    End Sub


    Private Sub llbl_AnlagenzusatzinfoLink_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles llbl_AnlagenzusatzinfoLink.LinkClicked
        Try
            ' Opens whatever text the selection handler last put into the label; any exception
            ' from the start attempt is caught and reported the same way as for remark links.
            Process.Start(lbl_Anlagenzusatzinfo.Text)
        Catch ex As Exception
            MessageBox.Show("Fehler beim Aufruf der Standard-Anwendung für den Link." + vbNewLine + vbNewLine + ex.Message, "Fehler beim Link-Aufruf", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub

    ''' <summary>
    ''' Combo items are expected in the form "ID | description", with "*" as the ID meaning all
    ''' levels. iGruppe stays -1 throughout, so devices are always loaded for all groups of the
    ''' chosen level.
    ''' </summary>
    Private Sub cb_Gerätedaten_Ebene_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cb_Gerätedaten_Ebene.SelectedIndexChanged
        Dim iEbene As Integer = -1
        Dim iGruppe As Integer = -1
        Dim sText As String = cb_Gerätedaten_Ebene.SelectedItem.ToString

        If sText.Contains("|") Then
            ' Splitting "3 | Keller" gives "3 " and " Keller". Only the ID part is trimmed, so the
            ' description box gets " Keller" with its leading space, and any further "|" parts are
            ' ignored. An item without "|" changes nothing.
            Dim arrText() As String = sText.Split("|"c)
            If arrText.Length > 1 Then
                ' The grid-complete flag is cleared before any change and set back to True only in
                ' the specific-level branch, so after choosing "*" or after a parse failure it
                ' stays False.
                GeräteGridComplete = False

                Dim iEbenen_ID As String = Trim(arrText(0))
                tb_Gerätedaten_EbeneBeschr.Text = arrText(1)

                ' "*" means no level filter: -1 is passed on, and the group combo box is cleared
                ' and disabled because groups belong to a single level.
                If iEbenen_ID = "*" Then
                    iEbene = -1
                    cb_Gerätedaten_Gruppe.Items.Clear()
                    cb_Gerätedaten_Gruppe.Enabled = False

                    tb_Gerätedaten_GruppeBeschr.Text = ""
                    tb_Gerätedaten_GruppeBeschr.Enabled = False
                Else
                    ' A non-numeric ID shows a message and returns without reloading devices. The
                    ' grid keeps its previous rows, while the description box already shows the
                    ' new text.
                    If Not Integer.TryParse(iEbenen_ID, iEbene) Then
                        MessageBox.Show("Ebenendefinition (ID) kann nicht ausgelesen werden.", "Problem", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                        Exit Sub
                    End If
                    cb_Gerätedaten_Gruppe.Items.Clear()
                    ' The first entry is the "*" all-groups choice, followed by each group whose
                    ' fkEbeneId matches the level, in the order of myWartungGeräteGruppen. For
                    ' example, level 3 lists only groups with fkEbeneId 3.
                    cb_Gerätedaten_Gruppe.Items.Add("* | Alle Geräte aller Gruppen dieser Ebene")

                    For Each itmGruppe As bnMOBBasis.cls_W2GeraeteGruppe In myWartungGeräteGruppen
                        If itmGruppe.fkEbeneId = iEbene Then
                            cb_Gerätedaten_Gruppe.Items.Add(itmGruppe.Id.ToString + " | " + itmGruppe.Bezeichnung)
                        End If
                    Next
                    ' Preselects the all-groups entry, so the group box starts on "*" after each
                    ' level change.
                    cb_Gerätedaten_Gruppe.SelectedIndex = 0
                    cb_Gerätedaten_Gruppe.Enabled = True

                    tb_Gerätedaten_GruppeBeschr.Text = "Alle Geräte aller Gruppen dieser Ebene"

                    GeräteGridComplete = True
                End If
                ' Reloads the devices for the level with group -1 and redraws the grid; for "*"
                ' both level and group are -1.
                myWartungGeräte = getW2Geräte(AnlagenNr, iEbene, iGruppe)
                aktualisiereGerätedatenGrid(False)
            End If

        End If
    End Sub

End Class
