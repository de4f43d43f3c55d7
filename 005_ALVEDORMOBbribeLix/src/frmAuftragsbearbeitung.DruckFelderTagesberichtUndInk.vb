' Supplies the print component with daily-report data, one report row per callback, and stores and
' activates the fitter and customer signatures for the current order. The print callback walks
' `_myTagesbericht.Datenzeilen` using the shared counter `myDruckPositionenAktIndex`. It moves
' that counter forward on each call and sets it back to 0 once it flags the last record. When the
' report has no rows, it supplies placeholder values so the layout can still be designed. Each of
' the two ink-collector stroke handlers serialises the drawn ink twice, as a Base64 GIF and as ink
' text. It then either inserts a new signature item, refreshes the signature display and writes a
' log entry, or updates the item that already exists. `activateSigPlusNET` tests one of two
' signature pads, enables it and disables the other, so at most one pad is active after a
' successful call.
Imports evrilix.ListLabel25
Imports ALVEDOR.MOB.bribeLix._00_Klassen_Allgemein

Partial Public Class frmAuftragsbearbeitung
    Inherits bnMOBForm.bnMOBForm

#Region "Variablen"

    'Konstanten Aufruf AuftragsbearbeitungHistoryAktiv

    'Globales Tagesberichts-Objekt zur Übernahme der Daten vom WS
    Private _myTagesbericht As Tagesbericht

#End Region

#Region "Druck von Aufträgen"

    ''' <summary>
    ''' Fills the print fields for one report row per call. The print component keeps calling it
    ''' until `e.IsLastRecord` is set. The current row comes from `myDruckPositionenAktIndex`, a
    ''' form-level counter that must be 0 before a print run starts. The method resets it to 0
    ''' whenever it reports the last record, so the next run starts at the first row again.
    ''' </summary>
    Private Sub ll_DruckAuftrag_DefineFieldsTagesbericht(sender As Object, e As DefineElementsEventArgs)
        With Me.ll_DruckAuftrag
            ' The real data path runs only if the report has at least one row. Otherwise the Else
            ' branch supplies dummy values with the same field names, so the layout still knows
            ' every field.
            If _myTagesbericht.Datenzeilen.Count > 0 Then

                ' Every call re-adds the same field names for the next row. Clearing first stops
                ' values from the previous row from remaining alongside the new ones.
                .Fields.Clear()

                ' Guards the row access. With 3 rows, only indices 0, 1 and 2 read data. An index
                ' beyond that adds no fields but still reaches the last-record check below.
                If myDruckPositionenAktIndex <= _myTagesbericht.Datenzeilen.Count - 1 Then
                    .Fields.Add("Tagesberichtzeile.Lohnart.Lohnart", _
                                _myTagesbericht.Datenzeilen(myDruckPositionenAktIndex).Lohnart.LohnartID)
                    .Fields.Add("Tagesberichtzeile.Lohnart.Beschriftung", _
                                _myTagesbericht.Datenzeilen(myDruckPositionenAktIndex).Lohnart.Beschriftung)
                    .Fields.Add("Tagesberichtzeile.Lohnart.VerarbMerker", _
                                _myTagesbericht.Datenzeilen(myDruckPositionenAktIndex).Lohnart.VerarbMerker)
                    .Fields.Add("Tagesberichtzeile.Lohnart.VerarbBez", _
                                _myTagesbericht.Datenzeilen(myDruckPositionenAktIndex).Lohnart.VerarbBez)
                    .Fields.Add("Tagesberichtzeile.Lohnart.BewertungsFaktor", _
                                _myTagesbericht.Datenzeilen(myDruckPositionenAktIndex).Lohnart.BewertungsFaktor)
                    .Fields.Add("Tagesberichtzeile.Lohnart.FixBetrag", _
                                _myTagesbericht.Datenzeilen(myDruckPositionenAktIndex).Lohnart.FixBetrag)
                    ' The capture and change user fields for the wage type are always empty here,
                    ' and both dates are set to the current time. Neither value comes from the
                    ' report row.
                    .Fields.Add("Tagesberichtzeile.Lohnart.UserErfasst", _
                                "")
                    .Fields.Add("Tagesberichtzeile.Lohnart.DatumErfasst", _
                                CDate(Date.Now()))
                    .Fields.Add("Tagesberichtzeile.Lohnart.UserAenderung", _
                                "")
                    .Fields.Add("Tagesberichtzeile.Lohnart.DatumAenderung", _
                                CDate(Date.Now()))
                    .Fields.Add("Tagesberichtzeile.Lohnart.Unproduktiv", _
                                _myTagesbericht.Datenzeilen(myDruckPositionenAktIndex).Lohnart.Unproduktiv)
                    .Fields.Add("Tagesberichtzeile.Lohnart.Inaktiv", _
                                _myTagesbericht.Datenzeilen(myDruckPositionenAktIndex).Lohnart.Inaktiv)

                    ' Personnel number and name are read into locals first, because the name may
                    ' be replaced before it is handed to the report.
                    Dim iPersonalNr As Integer = _myTagesbericht.Datenzeilen(myDruckPositionenAktIndex).Personal.PersonalNr
                    Dim strPersonalName As String = _myTagesbericht.Datenzeilen(myDruckPositionenAktIndex).Personal.Name
                    ' An empty setting turns the substitution off. Otherwise the setting is
                    ' compared as text with the personnel number. For example, a setting of "999"
                    ' and `PersonalNr` 999 match, so the printed name becomes the row's
                    ' `Bemerkung`. A setting of "0999" would not match 999.
                    If objSettings.PROTB_PersonalnummerDivers <> "" Then
                        If objSettings.PROTB_PersonalnummerDivers = iPersonalNr.ToString Then ''wenn übereinstimmen, das Feld aus Bemerkung "Personalname" bringen ...
                            strPersonalName = _myTagesbericht.Datenzeilen(myDruckPositionenAktIndex).Arbeitszeit.Bemerkung
                        End If
                    End If

                    ' The printed number stays the real personnel number even when the name has
                    ' been swapped for the remark.
                    .Fields.Add("Tagesberichtzeile.Personal.PersonalNr", _
                                iPersonalNr)
                    .Fields.Add("Tagesberichtzeile.Personal.Name", _
                                strPersonalName)

                    ' From here on the remaining work-time values of the current row are passed
                    ' through unchanged, one field per property.
                    .Fields.Add("Tagesberichtzeile.Arbeitszeit.Datum", _
                                _myTagesbericht.Datenzeilen(myDruckPositionenAktIndex).Arbeitszeit.Datum)
                    .Fields.Add("Tagesberichtzeile.Arbeitszeit.StdBzwAnzahl", _
                                _myTagesbericht.Datenzeilen(myDruckPositionenAktIndex).Arbeitszeit.StdBzwAnzahl)
                    .Fields.Add("Tagesberichtzeile.Arbeitszeit.Bemerkung", _
                                _myTagesbericht.Datenzeilen(myDruckPositionenAktIndex).Arbeitszeit.Bemerkung)
                    .Fields.Add("Tagesberichtzeile.Arbeitszeit.KTR", _
                                _myTagesbericht.Datenzeilen(myDruckPositionenAktIndex).Arbeitszeit.KTR)
                    .Fields.Add("Tagesberichtzeile.Arbeitszeit.KST", _
                                _myTagesbericht.Datenzeilen(myDruckPositionenAktIndex).Arbeitszeit.KST)
                    .Fields.Add("Tagesberichtzeile.Arbeitszeit.KoArtX", _
                                _myTagesbericht.Datenzeilen(myDruckPositionenAktIndex).Arbeitszeit.KoArtX)
                    .Fields.Add("Tagesberichtzeile.Arbeitszeit.CreateUser", _
                                _myTagesbericht.Datenzeilen(myDruckPositionenAktIndex).Arbeitszeit.Createuser)
                    .Fields.Add("Tagesberichtzeile.Arbeitszeit.CreateDate", _
                                _myTagesbericht.Datenzeilen(myDruckPositionenAktIndex).Arbeitszeit.Createdate)
                    .Fields.Add("Tagesberichtzeile.Arbeitszeit.EditUser", _
                                _myTagesbericht.Datenzeilen(myDruckPositionenAktIndex).Arbeitszeit.Edituser)
                    .Fields.Add("Tagesberichtzeile.Arbeitszeit.EditDate", _
                                _myTagesbericht.Datenzeilen(myDruckPositionenAktIndex).Arbeitszeit.Editdate)
                    .Fields.Add("Tagesberichtzeile.Arbeitszeit.AutoLogIDVon", _
                                _myTagesbericht.Datenzeilen(myDruckPositionenAktIndex).Arbeitszeit.AutoLogIDVon)
                    .Fields.Add("Tagesberichtzeile.Arbeitszeit.AutoLogIDBis", _
                                _myTagesbericht.Datenzeilen(myDruckPositionenAktIndex).Arbeitszeit.AutoLogIDBis)
                    .Fields.Add("Tagesberichtzeile.Arbeitszeit.AutoLogDatumVon", _
                                _myTagesbericht.Datenzeilen(myDruckPositionenAktIndex).Arbeitszeit.AutoLogDatumVon)
                    .Fields.Add("Tagesberichtzeile.Arbeitszeit.AutoLogDatumBis", _
                                _myTagesbericht.Datenzeilen(myDruckPositionenAktIndex).Arbeitszeit.AutoLogDatumBis)
                    .Fields.Add("Tagesberichtzeile.Arbeitszeit.StdUebergeben", _
                                _myTagesbericht.Datenzeilen(myDruckPositionenAktIndex).Arbeitszeit.StdUebergeben)
                    .Fields.Add("Tagesberichtzeile.Arbeitszeit.KM", _
                                _myTagesbericht.Datenzeilen(myDruckPositionenAktIndex).Arbeitszeit.KM)
                    .Fields.Add("Tagesberichtzeile.Arbeitszeit.EntfWO", _
                                _myTagesbericht.Datenzeilen(myDruckPositionenAktIndex).Arbeitszeit.EntfWO)
                    .Fields.Add("Tagesberichtzeile.Arbeitszeit.AbwWO", _
                                _myTagesbericht.Datenzeilen(myDruckPositionenAktIndex).Arbeitszeit.AbwWO)
                    .Fields.Add("Tagesberichtzeile.Arbeitszeit.LohnMerker", _
                                _myTagesbericht.Datenzeilen(myDruckPositionenAktIndex).Arbeitszeit.LohnMerker)
                    .Fields.Add("Tagesberichtzeile.Arbeitszeit.FixBetrag", _
                                _myTagesbericht.Datenzeilen(myDruckPositionenAktIndex).Arbeitszeit.FixBetrag)
                    .Fields.Add("Tagesberichtzeile.Arbeitszeit.Lohn", _
                                _myTagesbericht.Datenzeilen(myDruckPositionenAktIndex).Arbeitszeit.Lohn)
                    .Fields.Add("Tagesberichtzeile.Arbeitszeit.BewertLohn", _
                                _myTagesbericht.Datenzeilen(myDruckPositionenAktIndex).Arbeitszeit.BewertLohn)
                    .Fields.Add("Tagesberichtzeile.Arbeitszeit.ErmBetrag", _
                                _myTagesbericht.Datenzeilen(myDruckPositionenAktIndex).Arbeitszeit.ErmBetrag)
                    ' The report field is named `PosLVNr`, but its value comes from the row's
                    ' `PosKey` property. Layouts must use the field name, not the property name.
                    .Fields.Add("Tagesberichtzeile.Arbeitszeit.PosLVNr", _
                                _myTagesbericht.Datenzeilen(myDruckPositionenAktIndex).Arbeitszeit.PosKey)

                End If

                ' Decides whether this was the final row. Trace with 3 rows: call 1 prints row 0
                ' and moves the index to 1. Call 2 prints row 1 and moves it to 2. Call 3 prints
                ' row 2, finds 2 >= 2, flags the last record and resets the index to 0. In design
                ' mode the first call already ends the run, so the designer sees one row.
                If (myDruckPositionenAktIndex >= _myTagesbericht.Datenzeilen.Count - 1) Or (e.IsDesignMode = True) Then
                    ' Tells the print component not to request another record.
                    e.IsLastRecord = True
                    ' The reset is required, because the next print run or preview would otherwise
                    ' start at a stale row.
                    myDruckPositionenAktIndex = 0
                Else
                    ' Moves to the next row for the following callback.
                    myDruckPositionenAktIndex += 1
                End If

            Else
                'leere Testdaten liefern, um designen zu ermöglichen.
                .Fields.Add("Tagesberichtzeile.Lohnart.Lohnart", _
                            0)
                ' The placeholder types mirror the real fields (numbers as 0, text as "", dates as
                ' now, flags as False), so the designer offers matching field types.
                .Fields.Add("Tagesberichtzeile.Lohnart.Beschriftung", _
                            "")
                .Fields.Add("Tagesberichtzeile.Lohnart.VerarbMerker", _
                            0)
                .Fields.Add("Tagesberichtzeile.Lohnart.VerarbBez", _
                            "")
                .Fields.Add("Tagesberichtzeile.Lohnart.BewertungsFaktor", _
                            0)
                .Fields.Add("Tagesberichtzeile.Lohnart.FixBetrag", _
                            0)
                .Fields.Add("Tagesberichtzeile.Lohnart.UserErfasst", _
                            "")
                .Fields.Add("Tagesberichtzeile.Lohnart.DatumErfasst", _
                            CDate(Date.Now()))
                .Fields.Add("Tagesberichtzeile.Lohnart.UserAenderung", _
                            "")
                .Fields.Add("Tagesberichtzeile.Lohnart.DatumAenderung", _
                            CDate(Date.Now()))
                .Fields.Add("Tagesberichtzeile.Lohnart.Unproduktiv", _
                            False)
                .Fields.Add("Tagesberichtzeile.Lohnart.Inaktiv", _
                            False)

                ' These personnel placeholders carry no substitution logic. The setting-based name
                ' swap applies only when real rows exist.
                .Fields.Add("Tagesberichtzeile.Personal.PersonalNr", _
                            0)
                .Fields.Add("Tagesberichtzeile.Personal.Name", _
                            "")
                .Fields.Add("Tagesberichtzeile.Arbeitszeit.Datum", _
                            CDate(Date.Now()))
                .Fields.Add("Tagesberichtzeile.Arbeitszeit.StdBzwAnzahl", _
                            0)
                .Fields.Add("Tagesberichtzeile.Arbeitszeit.Bemerkung", _
                            "")
                .Fields.Add("Tagesberichtzeile.Arbeitszeit.KTR", _
                            "")
                .Fields.Add("Tagesberichtzeile.Arbeitszeit.KST", _
                            "")
                .Fields.Add("Tagesberichtzeile.Arbeitszeit.KoArtX", _
                            0)
                .Fields.Add("Tagesberichtzeile.Arbeitszeit.CreateUser", _
                            "")
                .Fields.Add("Tagesberichtzeile.Arbeitszeit.CreateDate", _
                            CDate(Date.Now()))
                .Fields.Add("Tagesberichtzeile.Arbeitszeit.EditUser", _
                            "")
                .Fields.Add("Tagesberichtzeile.Arbeitszeit.EditDate", _
                            CDate(Date.Now()))
                .Fields.Add("Tagesberichtzeile.Arbeitszeit.AutoLogIDVon", _
                            0)
                .Fields.Add("Tagesberichtzeile.Arbeitszeit.AutoLogIDBis", _
                            0)
                .Fields.Add("Tagesberichtzeile.Arbeitszeit.AutoLogDatumVon", _
                            CDate(Date.Now()))
                .Fields.Add("Tagesberichtzeile.Arbeitszeit.AutoLogDatumBis", _
                            CDate(Date.Now()))
                ' Unlike the other numeric placeholders, this one is -1 rather than 0.
                .Fields.Add("Tagesberichtzeile.Arbeitszeit.StdUebergeben", _
                            -1)
                .Fields.Add("Tagesberichtzeile.Arbeitszeit.KM", _
                            0)
                .Fields.Add("Tagesberichtzeile.Arbeitszeit.EntfWO", _
                            0)
                .Fields.Add("Tagesberichtzeile.Arbeitszeit.AbwWO", _
                            0)
                .Fields.Add("Tagesberichtzeile.Arbeitszeit.LohnMerker", _
                            "")
                .Fields.Add("Tagesberichtzeile.Arbeitszeit.FixBetrag", _
                            0)
                .Fields.Add("Tagesberichtzeile.Arbeitszeit.Lohn", _
                            0)
                .Fields.Add("Tagesberichtzeile.Arbeitszeit.BewertLohn", _
                            0)
                .Fields.Add("Tagesberichtzeile.Arbeitszeit.ErmBetrag", _
                            0)
                .Fields.Add("Tagesberichtzeile.Arbeitszeit.PosLVNr", _
                            0)


                ' The placeholder set is always a single record, so the last-record flag is set on
                ' the first call and the index goes back to 0.
                e.IsLastRecord = True
                myDruckPositionenAktIndex = 0
            End If
        End With
    End Sub

#End Region

#Region "Unterschriften"

    ''' <summary>
    ''' StrokeEvent für Unterschrift Monteur
    ''' </summary>
    Private Sub icUnterschriftMonteur_Stroked(ByVal sender As Object, ByVal e As Microsoft.Ink.InkCollectorStrokeEventArgs) Handles icUnterschriftMonteur.Stroke
        'Hier die Beschriftung abfragen und den geänderten Wert zum Speichern in das Obejkt übermitteln
        Dim bTest As Byte() = Nothing
        ' Holds the ink saved in the ink serialized format. The GIF bytes go into the other
        ' buffer.
        Dim bTest1 As Byte() = Nothing

        Dim myBase64 As String
        Dim myInk As String

        ' Used to turn the Base64 ink serialized output, which `Ink.Save` returns as bytes of
        ' text, into a string that can be stored directly.
        Dim MyUTF8Converted As New System.Text.UTF8Encoding

        ' Runs only if the ink has changed since it was last saved or loaded. A stroke event with
        ' unchanged ink writes nothing.
        If icUnterschriftMonteur.Ink.Dirty = True Then

            ' Saves the same ink twice: as a GIF picture for display and print, and as ink
            ' serialized data that can be loaded back into an ink collector.
            bTest = icUnterschriftMonteur.Ink.Save(Microsoft.Ink.PersistenceFormat.Gif)
            bTest1 = icUnterschriftMonteur.Ink.Save(Microsoft.Ink.PersistenceFormat.Base64InkSerializedFormat)

            ' The GIF bytes are Base64-encoded without line breaks, so the stored text is one
            ' continuous string.
            myBase64 = Convert.ToBase64String(bTest, Base64FormattingOptions.None)
            myInk = MyUTF8Converted.GetString(bTest1)

            ' The flag is set on every stored change of this signature as well as the customer's.
            ' It marks that a signature changed, whichever pad it came from.
            bKundenunterschriftAenderungNachDruck = True


            ' With no existing fitter-signature item, a new record is built and inserted.
            ' Otherwise the existing item is changed in place and updated.
            If Base64ItemUntMonteur Is Nothing Then
                Dim myBase64Item As New bnMOBBasis.cls_Base64Item


                myBase64Item.fk_MontAuftragID = myAuftrag.ID
                ' `Art` 2 marks the fitter signature. The customer handler uses 1, and that is
                ' what separates the two item kinds stored for the same order.
                myBase64Item.Art = 2
                myBase64Item.CreateUser = objSettings.ALVEDORUserID
                myBase64Item.CreateDate = DateTime.Now

                myBase64Item.ItemBase64 = myBase64
                myBase64Item.ItemInkBase64 = myInk
                myBase64Item.ItemDateiname = "Unterschrift_Monteur.gif"
                myBase64Item.ItemEndung = "gif"
                myBase64Item.ItemBeschreibung = "Monteurunterschrift Montageauftrag " & myAuftrag.Montageauftragsnummer

                ' The signature display refresh and the log entry both depend on a successful
                ' insert. If the insert returns False, neither happens.
                If bnMOBBasis.clsFunctions.insertAuftragBase64Item(myBase64Item, myAuftrag.MontageauftragsART, iHistoryDaten) = True Then

                    ' The refresh runs before the log entry is written.
                    Me.AktualisiereAbschlussUnterschriften()
                    'Log schreiben
                    bnMOBBasis.clsFunctions.insertAuftragLog(myAuftrag.ID, bnMOBBasis.clsFunctions.MontAuftragLogArt.Unterschrift_Monteur_Daten, _
                                                          myAuftrag.MOBStatus, objSettings.ALVEDORUserID, False, _
                                                          myAuftrag.MontageauftragsART, iHistoryDaten, "", "")
                End If

            Else
                ' Only the two payload strings are replaced. Creation data, file name and
                ' description stay as they were first stored.
                Base64ItemUntMonteur.ItemBase64 = myBase64
                Base64ItemUntMonteur.ItemInkBase64 = myInk

                ' The update's return value is not checked, and this path writes no log entry.
                ' Only the first save of a signature is logged.
                bnMOBBasis.clsFunctions.updateAuftragBase64Item(Base64ItemUntMonteur.ID, Base64ItemUntMonteur, myAuftrag.MontageauftragsART, iHistoryDaten)

            End If
        End If
    End Sub

    ''' <summary>
    ''' StrokeEvent für Unterschrift Kunde
    ''' </summary>
    Private Sub icUnterschriftKunde_Stroked(ByVal sender As Object, ByVal e As Microsoft.Ink.InkCollectorStrokeEventArgs) Handles icUnterschriftKunde.Stroke
        'Hier die Beschriftung abfragen und den geänderten Wert zum Speichern in das Obejkt übermitteln

        Dim bTest As Byte() = Nothing
        ' Same scheme as the fitter handler. This buffer receives the ink serialized data and the
        ' other buffer the GIF.
        Dim bTest1 As Byte() = Nothing

        Dim myBase64 As String
        Dim myInk As String

        ' Decodes the Base64 ink serialized bytes into a storable string, as in the fitter
        ' handler.
        Dim MyUTF8Converted As New System.Text.UTF8Encoding

        ' Skips all storage when the customer ink has not changed.
        If icUnterschriftKunde.Ink.Dirty = True Then

            ' Stores both the GIF picture and the reloadable ink serialized form of the customer
            ' signature.
            bTest = icUnterschriftKunde.Ink.Save(Microsoft.Ink.PersistenceFormat.Gif)
            bTest1 = icUnterschriftKunde.Ink.Save(Microsoft.Ink.PersistenceFormat.Base64InkSerializedFormat)

            ' The Base64 text is produced without line breaks, matching the fitter signature.
            myBase64 = Convert.ToBase64String(bTest, Base64FormattingOptions.None)
            myInk = MyUTF8Converted.GetString(bTest1)

            ' Sets the same change flag as the fitter handler.
            bKundenunterschriftAenderungNachDruck = True


            ' With no customer-signature item for this order, a new one is inserted. Otherwise the
            ' existing one is updated.
            If Base64ItemUntKunde Is Nothing Then

                Dim myBase64Item As New bnMOBBasis.cls_Base64Item


                myBase64Item.fk_MontAuftragID = myAuftrag.ID
                ' `Art` 1 identifies the customer signature, as opposed to 2 for the fitter.
                myBase64Item.Art = 1
                myBase64Item.CreateUser = objSettings.ALVEDORUserID
                myBase64Item.CreateDate = DateTime.Now

                myBase64Item.ItemBase64 = myBase64
                myBase64Item.ItemInkBase64 = myInk
                myBase64Item.ItemDateiname = "Unterschrift_Kunde.gif"
                myBase64Item.ItemEndung = "gif"
                myBase64Item.ItemBeschreibung = "Kundenunterschrift Montageauftrag " & myAuftrag.Montageauftragsnummer


                ' Refresh and log happen only after a successful insert, as in the fitter handler.
                If bnMOBBasis.clsFunctions.insertAuftragBase64Item(myBase64Item, myAuftrag.MontageauftragsART, iHistoryDaten) = True Then

                    ' Refreshes the signature display before writing the customer log entry.
                    Me.AktualisiereAbschlussUnterschriften()
                    'Log schreiben
                    bnMOBBasis.clsFunctions.insertAuftragLog(myAuftrag.ID, bnMOBBasis.clsFunctions.MontAuftragLogArt.Unterschrift_Kunde_Daten, _
                                                          myAuftrag.MOBStatus, objSettings.ALVEDORUserID, False, _
                                                          myAuftrag.MontageauftragsART, iHistoryDaten, "", "")


                End If

            Else

                ' Replaces only the image and ink payloads of the existing customer item.
                Base64ItemUntKunde.ItemBase64 = myBase64
                Base64ItemUntKunde.ItemInkBase64 = myInk

                ' As with the fitter signature, updates ignore the result and write no log.
                bnMOBBasis.clsFunctions.updateAuftragBase64Item(Base64ItemUntKunde.ID, Base64ItemUntKunde, myAuftrag.MontageauftragsART, iHistoryDaten)

            End If
        End If

    End Sub


    ''' <summary>
    ''' Überprüfen, ob der Unterschriftsblock aktiviert werden kann.
    ''' </summary>
    Private Function activateSigPlusNET(ByVal iFeld As Integer) As Boolean
        ' Starts as False, so the Case Else path, which only disables both pads, always returns
        ' False.
        Dim bRueckgabe As Boolean = False

        ' Field 1 selects the fitter pad and field 2 the customer pad. Any other value turns both
        ' pads off.
        Select Case iFeld
            Case 1
                'Monteur
                SigPlusNETMonteur.SetTabletComTest(1)
                ' The pad is enabled with the communication test on. It is then read back to see
                ' whether it actually connected.
                SigPlusNETMonteur.SetTabletState(1)

                ' A state of 0 after enabling means the pad did not respond. The user is told, the
                ' test mode is switched off and the method returns False.
                If SigPlusNETMonteur.GetTabletState() = 0 Then
                    'pad disabled, "echte Pads benötigen noch Initialisierungsarbeit
                    MsgBox("SignPad Tablet nicht angeschlossen. Bitte prüfen Sie die USB-Verbindung." & vbCrLf & vbCrLf & _
                           "Sollten Sie ein SignPad Modell 'signotec LCD Signature Pad Sigma' verwenden, so stellen Sie dies bitte korrekt in den Geräte-Einstellungen des Mobilen Monteur's ein!")
                    ' Test mode is switched off in the failure path as well, so the pad is not
                    ' left in test mode.
                    SigPlusNETMonteur.SetTabletComTest(0)

                    bRueckgabe = False

                Else
                    ' On success the test mode is ended before the pad is set up for normal
                    ' capture.
                    SigPlusNETMonteur.SetTabletComTest(0)

                    'sigplusNET setup
                    SigPlusNETMonteur.SetJustifyMode(0)
                    ' The fitter pad is re-enabled for capture, and the customer pad is disabled,
                    ' so only one pad takes input at a time.
                    SigPlusNETMonteur.SetTabletState(1)
                    SigPlusNETKunde.SetTabletState(0)
                    bRueckgabe = True
                End If

            ' The customer pad follows the same test, enable and disable sequence as the fitter
            ' pad.
            Case 2
                'Kunde
                SigPlusNETKunde.SetTabletComTest(1)
                ' Enables the customer pad with the communication test on, so its state can be
                ' checked next.
                SigPlusNETKunde.SetTabletState(1)

                ' A state of 0 means the customer pad is not connected. A message is shown and
                ' False is returned.
                If SigPlusNETKunde.GetTabletState() = 0 Then
                    'pad disabled, "echte Pads benötigen noch Initialisierungsarbeit
                    MsgBox("SignPad Tablet nicht angeschlossen. Bitte prüfen Sie die USB-Verbindung." & vbCrLf & vbCrLf & _
                           "Sollten Sie ein SignPad Modell 'signotec LCD Signature Pad Sigma' verwenden, so stellen Sie dies bitte korrekt in den Geräte-Einstellungen des Mobilen Monteur's ein!")
                    ' Ends the communication test after a failed connection check.
                    SigPlusNETKunde.SetTabletComTest(0)

                    bRueckgabe = False

                Else
                    ' Ends the test mode once the customer pad has responded.
                    SigPlusNETKunde.SetTabletComTest(0)

                    'sigplusNET setup
                    SigPlusNETKunde.SetJustifyMode(0)
                    ' Enables the customer pad and disables the fitter pad, keeping the
                    ' one-active-pad rule.
                    SigPlusNETKunde.SetTabletState(1)
                    SigPlusNETMonteur.SetTabletState(0)
                    bRueckgabe = True
                End If

            ' Any other value switches both pads off and leaves the result False.
            Case Else
                'alle deaktivieren
                SigPlusNETKunde.SetTabletState(0)
                SigPlusNETMonteur.SetTabletState(0)

        End Select

        ' True only when the requested pad reported a non-zero state after being enabled.
        Return bRueckgabe

    End Function

#End Region


End Class
