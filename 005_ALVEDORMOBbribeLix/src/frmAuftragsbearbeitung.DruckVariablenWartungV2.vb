Imports System.Math
Imports System.Runtime.InteropServices
Imports System.Drawing.Imaging
Imports System.Timers
Imports DirectShowLib

Imports ALVEDOR.MOB.melriTix.clsFunctions
Imports ALVEDOR.MOB.melriTix.Translation
Imports ALVEDOR.MOB.melriTix.Enumerations
Imports ALVEDOR.MOB.bnMOBForm
Imports ALVEDOR.MOB.bnMOBButtons
Imports ALVEDOR.MOB.melriTix
Imports ALVEDOR.MOB.bribeLix.clsintranetservice

Imports evrilix.ListLabel25
Imports bnMOBArtAuswahl
Imports bnMOBImageGallery
Imports ALVEDOR.MOB.bnMOBWartungOnline
Imports STPadLibNet


Imports System.Net.Mail
Imports System.Web
Imports bnMOBNotepad
Imports Newtonsoft.Json

Partial Public Class frmAuftragsbearbeitung
    Inherits ALVEDOR.MOB.bnMOBForm.bnMOBForm

#Region "Print"
    ''' <summary>
    ''' Fills the print job ll_DruckAuftrag with the maintenance variables for the current order
    ''' myAuftrag: data of the installation and of one chosen contract, texts built from measurement
    ''' and device records, a fixed set of address fields, and, for one order type, daily-report
    ''' data. The installation and its contracts are looked up first from the order's installation
    ''' number. The measurement and device texts are built only when both the order and the loaded
    ''' installation carry a number. MessdatenDruckVariablenErstellen and
    ''' GerätedatenDruckVariablenErstellen turn the record lists into text, and the device texts may
    ''' then be cut on the left line by line. Settings in objSettings limit how many measurement
    ''' records are used and set the cut width, and a level selection on myFrmZusatzdokumente can
    ''' narrow the complete device text.
    ''' </summary>
    Private Sub ll_DruckAuftrag_DefineVariables_WartungV2()

        ' Both objects start as empty instances, so every property read further down works even
        ' without an installation number or any contract. In those cases the contract variables
        ' print whatever a new cls_W2Vertrag holds.
        Dim objW2Anlage As New cls_W2Anlage
        ' Besides the contract dates and Selekt, the planned hours and both Boolean flags near the
        ' end also come from this instance whenever no contract list with entries is found.
        Dim objW2Vertrag As New cls_W2Vertrag

        ' Without an installation number, no installation or contract is looked up, and the empty
        ' defaults above are printed.
        If myAuftrag.WAnlagenNr <> "" Then
            ' getW2Anlage may yield Nothing; that case is caught below and replaced by a
            ' placeholder object, so every later property read on objW2Anlage has an instance to
            ' work on.
            objW2Anlage = getW2Anlage(myAuftrag.WAnlagenNr, myAuftrag.Anlagenart)
            ' A Nothing or empty list leaves objW2Vertrag as the fresh instance created above;
            ' only a list with at least one entry replaces it.
            Dim myVerträge As List(Of cls_W2Vertrag) = getW2Verträge(myAuftrag.WAnlagenNr)
            'und den aktuellen Wartungsvertrag ermitteln - wenn es 1 gibt...
            If Not myVerträge Is Nothing Then
                ' Uses the first contract with Status 3. If none has it, the loop ends on the last
                ' contract, and the next line goes back to the first one. Example: statuses 4,3,4
                ' pick the second; statuses 4,5 pick the first.
                If myVerträge.Count > 0 Then
                    For Each aVertrag As cls_W2Vertrag In myVerträge
                        objW2Vertrag = aVertrag
                        If objW2Vertrag.Status = 3 Then Exit For
                    Next
                    If objW2Vertrag.Status <> 3 Then objW2Vertrag = myVerträge(0)
                End If
            End If
        End If

        ' Reached only when the lookup ran and returned Nothing, because without an installation
        ' number objW2Anlage still holds the instance created at the top.
        If objW2Anlage Is Nothing Then
            objW2Anlage = New cls_W2Anlage
            ' Copying the order's installation number keeps AnlagenNr non-empty, so the
            ' measurement and device blocks below still run for an installation that could not be
            ' loaded; only its name shows the placeholder text.
            objW2Anlage.AnlagenNr = myAuftrag.WAnlagenNr
            objW2Anlage.Bezeichnung = "... Anlage nicht geladen ..."
        End If

        ' Stays "" when there is no installation number, so the variables are still declared, just
        ' empty.
        Dim aMessdatenHinzugefuegtMM As String = ""
        Dim aMessdatenAenderungMM As String = ""
        Dim aMessdatenKomplettMM As String = ""
        Dim aMessdatenKomplettMMGedreht As String = ""

        ' Both conditions are always evaluated, because And does not short-circuit.
        If myAuftrag.WAnlagenNr <> "" And objW2Anlage.AnlagenNr <> "" Then
            'Messdaten - kompletter Datensatz
            Dim myW2MessdatenArten As List(Of cls_W2MessdatenArten) = getW2MessdatenArten()
            ' All measurement records of the installation; the complete text is built from this
            ' list after the count limit below is applied.
            Dim myW2Messdaten As List(Of cls_W2Messdaten) = getW2Messdaten(myAuftrag.WAnlagenNr)
            ' Keeps only the last AllgWartMessdatenDruckLetzte records by removing them from the
            ' front of the list. The list's own order therefore decides which records count as
            ' "last". 0 or less keeps all. Example: 12 records with a limit of 5 remove 7 and keep
            ' records 8 to 12.
            If myW2Messdaten.Count > objSettings.AllgWartMessdatenDruckLetzte Then
                If objSettings.AllgWartMessdatenDruckLetzte > 0 Then
                    myW2Messdaten.RemoveRange(0, myW2Messdaten.Count - objSettings.AllgWartMessdatenDruckLetzte)
                End If
            End If
            ' Stays Nothing unless a type with the first record's Art is found; the records are
            ' passed on in either case.
            Dim aObjW2MessdatenArten As cls_W2MessdatenArten = Nothing
            ' The measurement type is taken from the first record only, and all records are
            ' formatted with it. An empty list or an unknown Art passes Nothing.
            If myW2Messdaten.Count > 0 Then
                ' Only index 0 is read, and the list has already been trimmed, so this is the
                ' first of the kept records, not of all records loaded.
                Dim aArt As String = myW2Messdaten(0).Art
                ' The search stops at the first type whose Art matches, so if getW2MessdatenArten
                ' returns two entries with the same Art, the earlier one is used.
                For Each aObj As cls_W2MessdatenArten In myW2MessdatenArten
                    If aObj.Art = aArt Then
                        aObjW2MessdatenArten = aObj
                        Exit For
                    End If
                Next
            End If
            ' The complete text covers every record kept after the limit above.
            MessdatenDruckVariablenErstellen(aObjW2MessdatenArten, myW2Messdaten, aMessdatenKomplettMM)

            MessdatenDruckVariablenErstellen(aObjW2MessdatenArten, myW2Messdaten, aMessdatenKomplettMMGedreht)
            '.) INSERTs Wartung:
            myW2Messdaten = getW2MessdatenINSERTsOnly(myAuftrag.WAnlagenNr, myAuftrag.Montageauftragsnummer)
            ' Reset so that an empty INSERT list does not reuse the type found for the complete
            ' data set.
            aObjW2MessdatenArten = Nothing
            ' Same lookup as for the complete list, now keyed on the first INSERT record's Art, so
            ' the added text may use a different type than the complete text. The
            ' AllgWartMessdatenDruckLetzte limit is not applied to this list.
            If myW2Messdaten.Count > 0 Then
                Dim aArt As String = myW2Messdaten(0).Art
                For Each aObj As cls_W2MessdatenArten In myW2MessdatenArten
                    If aObj.Art = aArt Then
                        aObjW2MessdatenArten = aObj
                        Exit For
                    End If
                Next
            End If
            ' The added text is built only from the records getW2MessdatenINSERTsOnly returns for
            ' this installation and myAuftrag.Montageauftragsnummer.
            MessdatenDruckVariablenErstellen(aObjW2MessdatenArten, myW2Messdaten, aMessdatenHinzugefuegtMM)
            'END Messdaten - kompletter Datensatz
            '-------------------------------------------------------------------------------------------
            '-------------------------------------------------------------------------------------------


            MessdatenDruckVariablenErstellen(aObjW2MessdatenArten, myW2Messdaten, aMessdatenAenderungMM)
        End If

        ' As with the measurement texts, these stay "" when the device block is skipped.
        Dim aGeraeteHinzugefuegtMM As String = ""
        Dim aGeraeteAenderungMM As String = ""
        Dim aGeraeteKomplettMM As String = ""

        ' The device block repeats the measurement block's condition, so both groups of texts are
        ' either built or both stay "".
        If myAuftrag.WAnlagenNr <> "" And objW2Anlage.AnlagenNr <> "" Then

            'Geräte - kompletter Datensatz
            Dim aDict_GeräteEbenen_Id_Bezeichnung As New Dictionary(Of Integer, String)
            ' Filled level by level, so the complete text lists devices in the order of the levels
            ' and, within one level, in the order getW2Geräte returns them.
            Dim myW2Geraete As New List(Of cls_W2Geraet)
            ' Full level list of the installation; the form selection below may replace or empty
            ' it.
            Dim myW2GeraeteEbenen As List(Of cls_W2GeraeteEbene) = getW2GeräteEbenen(myAuftrag.WAnlagenNr, "")
            ' A selection from the additional-documents form overrides the full level list. If
            ' that selection exists but is empty, no levels remain and the complete device text
            ' stays "". Only a missing form or a Nothing selection prints every level.
            If Not myFrmZusatzdokumente Is Nothing Then
                If Not myFrmZusatzdokumente.myWGeräteEbenenV2Selected Is Nothing Then
                    If myFrmZusatzdokumente.myWGeräteEbenenV2Selected.Count > 0 Then
                        ' The selection list is used as it is, so its order sets the level order
                        ' of the complete device text.
                        myW2GeraeteEbenen = myFrmZusatzdokumente.myWGeräteEbenenV2Selected
                    Else
                        myW2GeraeteEbenen.Clear()
                    End If
                End If
            End If
            ' Each level adds its Id and Bezeichnung to the dictionary and its devices to the
            ' list; GerätedatenDruckVariablenErstellen receives both after the loop.
            For Each aEbene As cls_W2GeraeteEbene In myW2GeraeteEbenen
                ' Dictionary.Add throws on a repeated key, so each level Id may occur only once in
                ' the list used here.
                aDict_GeräteEbenen_Id_Bezeichnung.Add(aEbene.Id, aEbene.Bezeichnung)
                myW2Geraete.AddRange(getW2Geräte(myAuftrag.WAnlagenNr, aEbene.Id, -1))
            Next
            GerätedatenDruckVariablenErstellen(myW2Geraete, aDict_GeräteEbenen_Id_Bezeichnung, aGeraeteKomplettMM)
            'END Geräte - kompletter Datensatz
            '-------------------------------------------------------------------------------------------
            '-------------------------------------------------------------------------------------------
            'Geräte - Unserer!
            myW2GeraeteEbenen = getW2GeräteEbenen(myAuftrag.WAnlagenNr, "")
            ' The level names for the INSERT and UPDATE texts come from the full level list
            ' reloaded above, not from the form's selection, so that selection narrows only the
            ' complete device text.
            aDict_GeräteEbenen_Id_Bezeichnung.Clear()
            ' This replaces the collected list; the INSERT records are not filtered by level, so
            ' added devices of unselected levels still appear.
            myW2Geraete = getW2GeräteINSERTsOnly(myAuftrag.WAnlagenNr, myAuftrag.Montageauftragsnummer)
            For Each aEbene As cls_W2GeraeteEbene In myW2GeraeteEbenen
                ' As in the first loop, a repeated level Id would make Dictionary.Add throw here.
                aDict_GeräteEbenen_Id_Bezeichnung.Add(aEbene.Id, aEbene.Bezeichnung)
            Next
            ' An empty INSERT list leaves the text "", so the report gets an empty variable rather
            ' than a header with no rows.
            If myW2Geraete.Count > 0 Then
                GerätedatenDruckVariablenErstellen(myW2Geraete, aDict_GeräteEbenen_Id_Bezeichnung, aGeraeteHinzugefuegtMM)
            End If
            ' The UPDATEs are appended to the list that already holds the INSERTs, so the
            ' "Aenderung" text lists added and changed devices together. Example: 2 inserted and 3
            ' updated devices print 2 entries under Hinzugefuegt and 5 under Aenderung. Keep this
            ' order: the INSERT-only text must be built before this line.
            myW2Geraete.AddRange(getW2GeräteUPDATEsOnly(myAuftrag.WAnlagenNr, myAuftrag.Montageauftragsnummer))
            ' True whenever there were INSERTs or UPDATEs, so the change text can be filled even
            ' when the added text stays "".
            If myW2Geraete.Count > 0 Then
                GerätedatenDruckVariablenErstellen(myW2Geraete, aDict_GeräteEbenen_Id_Bezeichnung, aGeraeteAenderungMM)
            End If
        End If

        ' Cuts the first AllgWWv2GDDruckCutLeft characters off every line of the three device
        ' texts; 0 or less leaves them untouched. Each text is rebuilt line by line, and every
        ' kept line ends with vbCrLf, so a non-empty result always ends with a line break.
        If objSettings.AllgWWv2GDDruckCutLeft > 0 Then
            ' Each of the three texts is cut the same way in its own block; a change to the
            ' cutting has to be made in all three to keep them alike.
            If aGeraeteKomplettMM <> "" Then
                ' The old text is kept in aTmp and the variable is rebuilt from nothing, so a text
                ' whose lines are all no longer than the cut width ends as "". Example with a cut
                ' of 4: lines "AB" and "CDE" both drop, leaving "".
                Dim aTmp As String = aGeraeteKomplettMM
                aGeraeteKomplettMM = ""
                Dim aArr() As String = aTmp.Split(vbCrLf)
                If aArr.Length > 0 Then
                    For Each aT As String In aArr
                        ' A piece is kept only if it is longer than the cut width, so short and
                        ' empty lines are dropped rather than printed blank. The length is tested
                        ' before CR and LF are removed on the next line. Example with a cut of 4:
                        ' "ABCDEF" becomes "EF", and "XY" disappears.
                        If aT.Length > objSettings.AllgWWv2GDDruckCutLeft Then
                            aT = aT.Replace(vbCrLf, "").Replace(vbCr, "").Replace(vbLf, "")
                            aGeraeteKomplettMM = aGeraeteKomplettMM & aT.Substring(objSettings.AllgWWv2GDDruckCutLeft) & vbCrLf
                        End If
                    Next
                End If
            End If
            ' Same cutting as above, applied to the INSERT-only device text.
            If aGeraeteHinzugefuegtMM <> "" Then
                Dim aTmp As String = aGeraeteHinzugefuegtMM
                aGeraeteHinzugefuegtMM = ""
                Dim aArr() As String = aTmp.Split(vbCrLf)
                If aArr.Length > 0 Then
                    For Each aT As String In aArr
                        If aT.Length > objSettings.AllgWWv2GDDruckCutLeft Then
                            aT = aT.Replace(vbCrLf, "").Replace(vbCr, "").Replace(vbLf, "")
                            aGeraeteHinzugefuegtMM = aGeraeteHinzugefuegtMM & aT.Substring(objSettings.AllgWWv2GDDruckCutLeft) & vbCrLf
                        End If
                    Next
                End If
            End If
            ' Same cutting as above, applied to the combined INSERT and UPDATE device text.
            If aGeraeteAenderungMM <> "" Then
                Dim aTmp As String = aGeraeteAenderungMM
                aGeraeteAenderungMM = ""
                Dim aArr() As String = aTmp.Split(vbCrLf)
                If aArr.Length > 0 Then
                    For Each aT As String In aArr
                        If aT.Length > objSettings.AllgWWv2GDDruckCutLeft Then
                            aT = aT.Replace(vbCrLf, "").Replace(vbCr, "").Replace(vbLf, "")
                            aGeraeteAenderungMM = aGeraeteAenderungMM & aT.Substring(objSettings.AllgWWv2GDDruckCutLeft) & vbCrLf
                        End If
                    Next
                End If
            End If
        End If

        ' These names are what the List & Label layouts refer to; renaming one breaks every layout
        ' that uses it.
        ll_DruckAuftrag.Variables.Add("WartMessdatenHinzugefuegtMM", aMessdatenHinzugefuegtMM)
        ll_DruckAuftrag.Variables.Add("WartMessdatenAenderungMM", aMessdatenAenderungMM)
        ll_DruckAuftrag.Variables.Add("WartMessdatenKomplettMM", aMessdatenKomplettMM)
        ll_DruckAuftrag.Variables.Add("WartMessdatenKomplettMMGedreht", aMessdatenKomplettMMGedreht)
        ll_DruckAuftrag.Variables.Add("WartGeraetedatenHinzugefuegtMM", aGeraeteHinzugefuegtMM)
        ll_DruckAuftrag.Variables.Add("WartGeraetedatenAenderungMM", aGeraeteAenderungMM)
        ll_DruckAuftrag.Variables.Add("WartGeraetedatenKomplettMM", aGeraeteKomplettMM)


        ' Of the installation address, only AdrKuerzel carries data. The other fields, like all
        ' address roles below, are declared empty so that every field a layout may reference
        ' exists.
        ll_DruckAuftrag.Variables.Add("Wartung.Anlage_AdrKuerzel", objW2Anlage.AdresseAnlage)
        ll_DruckAuftrag.Variables.Add("Wartung.Anlage_AdrSelekt1", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Anlage_AdrSelekt2", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Anlage_Anrede", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Anlage_Bank_BLZ", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Anlage_Bank_Kto", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Anlage_Bank_Name", "")
        ' The five user fields are filled from the installation itself, like AdrKuerzel.
        ll_DruckAuftrag.Variables.Add("Wartung.Anlage_Benutzerfeld1", objW2Anlage.Benutzerfeld1)
        ll_DruckAuftrag.Variables.Add("Wartung.Anlage_Benutzerfeld2", objW2Anlage.Benutzerfeld2)
        ll_DruckAuftrag.Variables.Add("Wartung.Anlage_Benutzerfeld3", objW2Anlage.Benutzerfeld3)
        ll_DruckAuftrag.Variables.Add("Wartung.Anlage_Benutzerfeld4", objW2Anlage.Benutzerfeld4)
        ll_DruckAuftrag.Variables.Add("Wartung.Anlage_Benutzerfeld5", objW2Anlage.Benutzerfeld5)
        ll_DruckAuftrag.Variables.Add("Wartung.Anlage_DebitorenNr", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Anlage_Eigene_KundenNr", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Anlage_Fax", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Anlage_KontaktKomplett", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Anlage_LaenderKZ", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Anlage_LaenderName", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Anlage_MobilTelefon", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Anlage_MobilTelefonKontaktName", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Anlage_Nachname", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Anlage_Name", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Anlage_NameZusatz", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Anlage_Ort", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Anlage_Plz", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Anlage_Strasse", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Anlage_Telefon", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Anlage_TelefonKontaktName", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Anlage_Vorname", "")
        ' From here the installation's own properties are printed; if the lookup returned Nothing,
        ' AnlagenNr holds the order's number, AnlagenBezeichnung the placeholder text, and the
        ' rest whatever a new cls_W2Anlage holds.
        ll_DruckAuftrag.Variables.Add("Wartung.AnlagenBemerkung", objW2Anlage.Bemerkung)
        ll_DruckAuftrag.Variables.Add("Wartung.AnlagenBezeichnung", objW2Anlage.Bezeichnung)
        ll_DruckAuftrag.Variables.Add("Wartung.AnlagenNr", objW2Anlage.AnlagenNr)
        ll_DruckAuftrag.Variables.Add("Wartung.AnlagenOrt", objW2Anlage.AnlagenOrt)
        ' ToString passes the priority to the layout as text.
        ll_DruckAuftrag.Variables.Add("Wartung.AntrittPrioritaet", objW2Anlage.fkAntrittsprioritaetKennziffer.ToString)
        ll_DruckAuftrag.Variables.Add("Wartung.Auftraggeber", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Auftragsnummer", "")
        ll_DruckAuftrag.Variables.Add("Wartung.BenutzerID", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Betreff_AuszufArbeiten", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Brennstoffart", objW2Anlage.Brennstoffart)
        ll_DruckAuftrag.Variables.Add("Wartung.DatumsOrt", "")
        ll_DruckAuftrag.Variables.Add("Wartung.exAuftragsNummer", "")
        ' Hauptmonteur is taken from the installation's Monteur, not from the order, while
        ' NameMonteur below is declared empty.
        ll_DruckAuftrag.Variables.Add("Wartung.Hauptmonteur", objW2Anlage.Monteur)
        ll_DruckAuftrag.Variables.Add("Wartung.Info1", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Info2", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Info3", "")
        ll_DruckAuftrag.Variables.Add("Wartung.NaechsterTermin", "")
        ll_DruckAuftrag.Variables.Add("Wartung.NameMonteur", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Sachbearbeiter", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Selekt", objW2Anlage.Selekt)
        ' The planned hours come from the contract chosen above and are passed as text via
        ' ToString with no format, so their look follows the default formatting of that property's
        ' type.
        ll_DruckAuftrag.Variables.Add("Wartung.StundenvorgabeLtVertrag", objW2Vertrag.KalkStunden.ToString)
        ll_DruckAuftrag.Variables.Add("Wartung.TerminDatum", "")
        ll_DruckAuftrag.Variables.Add("Wartung.TerminDatumBis", "")
        ll_DruckAuftrag.Variables.Add("Wartung.TerminSelekt", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Termintext", "")
        ll_DruckAuftrag.Variables.Add("Wartung.TerminUhrzeit", "")
        ll_DruckAuftrag.Variables.Add("Wartung.TerminUhrzeitBis", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Umsatzsteuer_ID_Nummer", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Umsatzsteuer_Nummer", "")
        ll_DruckAuftrag.Variables.Add("Wartung.User_AdressEmail", "")
        ll_DruckAuftrag.Variables.Add("Wartung.User_AdressFax", "")
        ll_DruckAuftrag.Variables.Add("Wartung.User_AdressFeld1", "")
        ll_DruckAuftrag.Variables.Add("Wartung.User_AdressFeld2", "")
        ll_DruckAuftrag.Variables.Add("Wartung.User_AdressFeld3", "")
        ll_DruckAuftrag.Variables.Add("Wartung.User_AdressFeld4", "")
        ll_DruckAuftrag.Variables.Add("Wartung.User_AdressFeld5", "")
        ll_DruckAuftrag.Variables.Add("Wartung.User_AdressMobil", "")
        ll_DruckAuftrag.Variables.Add("Wartung.User_AdressName", "")
        ll_DruckAuftrag.Variables.Add("Wartung.User_AdressTel", "")
        ll_DruckAuftrag.Variables.Add("Wartung.User_AdressVorname", "")
        ll_DruckAuftrag.Variables.Add("Wartung.User_AdressZusatz", "")
        ll_DruckAuftrag.Variables.Add("Wartung.User_ID", "")
        ' The format is fixed to dd.MM.yyyy; the culture only decides the digit characters.
        ll_DruckAuftrag.Variables.Add("Wartung.VertragBeginn", objW2Vertrag.Beginn.ToString("dd.MM.yyyy"))
        ' Ende is a Date here; an Ende equal to Nothing prints as 01.01.0001, while the flag below
        ' still counts a Status 4 contract with such an Ende as existing.
        ll_DruckAuftrag.Variables.Add("Wartung.VertragEnde", objW2Vertrag.Ende.ToString("dd.MM.yyyy"))
        ll_DruckAuftrag.Variables.Add("Wartung.VertragSelekt", objW2Vertrag.Selekt)

        ' The report gets the contract flag as a plain Boolean.
        Dim aVPAbrollen As Boolean = False
        If objW2Vertrag.AbrechnungNachErbrachterLeistung = True Then
            aVPAbrollen = True
        Else
            aVPAbrollen = False
        End If

        ' Status 3 always counts as an existing contract. Status 4 counts only if Ende is after
        ' today, or if Ende is unset (Nothing compares as the default Date). An Ende of exactly
        ' today gives False. Any other status gives False.
        Dim aVertragVorhanden As Boolean = False
        ' Because the contract choice prefers Status 3, the Status 4 branch is reached only when
        ' no contract has Status 3 and the first one in the list has Status 4, or when no contract
        ' was loaded and the fresh instance has Status 4.
        If objW2Vertrag.Status = 3 Then
            aVertragVorhanden = True
        ElseIf objW2Vertrag.Status = 4 Then
            ' Or evaluates both comparisons. Example: with Status 4, an Ende one day after today
            ' gives True and an Ende one day before today gives False.
            If objW2Vertrag.Ende > Date.Today Or objW2Vertrag.Ende = Nothing Then
                aVertragVorhanden = True
            End If
        End If

        ' These two are added as Boolean values, unlike the text values added around them.
        ll_DruckAuftrag.Variables.Add("Wartung.VertragspositionenAbrechnen", aVPAbrollen)
        ll_DruckAuftrag.Variables.Add("Wartung.Vertragvorhanden", aVertragVorhanden)

        ' Each address role gets the same 29 fields in the same order as the installation block,
        ' all empty; keeping the lists in step lets a layout use any field under any role prefix.
        ll_DruckAuftrag.Variables.Add("Wartung.Eigentuemer_AdrKuerzel", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Eigentuemer_AdrSelekt1", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Eigentuemer_AdrSelekt2", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Eigentuemer_Anrede", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Eigentuemer_Bank_BLZ", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Eigentuemer_Bank_Kto", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Eigentuemer_Bank_Name", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Eigentuemer_Benutzerfeld1", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Eigentuemer_Benutzerfeld2", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Eigentuemer_Benutzerfeld3", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Eigentuemer_Benutzerfeld4", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Eigentuemer_Benutzerfeld5", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Eigentuemer_DebitorenNr", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Eigentuemer_Eigene_KundenNr", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Eigentuemer_Fax", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Eigentuemer_KontaktKomplett", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Eigentuemer_LaenderKZ", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Eigentuemer_LaenderName", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Eigentuemer_MobilTelefon", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Eigentuemer_MobilTelefonKontaktName", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Eigentuemer_Nachname", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Eigentuemer_Name", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Eigentuemer_NameZusatz", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Eigentuemer_Ort", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Eigentuemer_Plz", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Eigentuemer_Strasse", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Eigentuemer_Telefon", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Eigentuemer_TelefonKontaktName", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Eigentuemer_Vorname", "")

        ' The Hausmeister prefix gets the same 29 empty fields.
        ll_DruckAuftrag.Variables.Add("Wartung.Hausmeister_AdrKuerzel", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Hausmeister_AdrSelekt1", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Hausmeister_AdrSelekt2", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Hausmeister_Anrede", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Hausmeister_Bank_BLZ", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Hausmeister_Bank_Kto", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Hausmeister_Bank_Name", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Hausmeister_Benutzerfeld1", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Hausmeister_Benutzerfeld2", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Hausmeister_Benutzerfeld3", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Hausmeister_Benutzerfeld4", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Hausmeister_Benutzerfeld5", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Hausmeister_DebitorenNr", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Hausmeister_Eigene_KundenNr", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Hausmeister_Fax", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Hausmeister_KontaktKomplett", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Hausmeister_LaenderKZ", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Hausmeister_LaenderName", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Hausmeister_MobilTelefon", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Hausmeister_MobilTelefonKontaktName", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Hausmeister_Nachname", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Hausmeister_Name", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Hausmeister_NameZusatz", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Hausmeister_Ort", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Hausmeister_Plz", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Hausmeister_Strasse", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Hausmeister_Telefon", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Hausmeister_TelefonKontaktName", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Hausmeister_Vorname", "")


        ' The Hausverwalter prefix gets the same 29 empty fields.
        ll_DruckAuftrag.Variables.Add("Wartung.Hausverwalter_AdrKuerzel", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Hausverwalter_AdrSelekt1", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Hausverwalter_AdrSelekt2", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Hausverwalter_Anrede", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Hausverwalter_Bank_BLZ", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Hausverwalter_Bank_Kto", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Hausverwalter_Bank_Name", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Hausverwalter_Benutzerfeld1", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Hausverwalter_Benutzerfeld2", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Hausverwalter_Benutzerfeld3", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Hausverwalter_Benutzerfeld4", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Hausverwalter_Benutzerfeld5", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Hausverwalter_DebitorenNr", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Hausverwalter_Eigene_KundenNr", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Hausverwalter_Fax", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Hausverwalter_KontaktKomplett", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Hausverwalter_LaenderKZ", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Hausverwalter_LaenderName", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Hausverwalter_MobilTelefon", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Hausverwalter_MobilTelefonKontaktName", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Hausverwalter_Nachname", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Hausverwalter_Name", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Hausverwalter_NameZusatz", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Hausverwalter_Ort", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Hausverwalter_Plz", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Hausverwalter_Strasse", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Hausverwalter_Telefon", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Hausverwalter_TelefonKontaktName", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Hausverwalter_Vorname", "")


        ' The Mieter prefix gets the same 29 empty fields.
        ll_DruckAuftrag.Variables.Add("Wartung.Mieter_AdrKuerzel", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Mieter_AdrSelekt1", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Mieter_AdrSelekt2", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Mieter_Anrede", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Mieter_Bank_BLZ", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Mieter_Bank_Kto", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Mieter_Bank_Name", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Mieter_Benutzerfeld1", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Mieter_Benutzerfeld2", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Mieter_Benutzerfeld3", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Mieter_Benutzerfeld4", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Mieter_Benutzerfeld5", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Mieter_DebitorenNr", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Mieter_Eigene_KundenNr", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Mieter_Fax", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Mieter_KontaktKomplett", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Mieter_LaenderKZ", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Mieter_LaenderName", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Mieter_MobilTelefon", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Mieter_MobilTelefonKontaktName", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Mieter_Nachname", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Mieter_Name", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Mieter_NameZusatz", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Mieter_Ort", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Mieter_Plz", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Mieter_Strasse", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Mieter_Telefon", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Mieter_TelefonKontaktName", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Mieter_Vorname", "")

        ' The Paechter prefix gets the same 29 empty fields.
        ll_DruckAuftrag.Variables.Add("Wartung.Paechter_AdrKuerzel", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Paechter_AdrSelekt1", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Paechter_AdrSelekt2", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Paechter_Anrede", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Paechter_Bank_BLZ", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Paechter_Bank_Kto", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Paechter_Bank_Name", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Paechter_Benutzerfeld1", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Paechter_Benutzerfeld2", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Paechter_Benutzerfeld3", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Paechter_Benutzerfeld4", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Paechter_Benutzerfeld5", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Paechter_DebitorenNr", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Paechter_Eigene_KundenNr", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Paechter_Fax", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Paechter_KontaktKomplett", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Paechter_LaenderKZ", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Paechter_LaenderName", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Paechter_MobilTelefon", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Paechter_MobilTelefonKontaktName", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Paechter_Nachname", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Paechter_Name", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Paechter_NameZusatz", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Paechter_Ort", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Paechter_Plz", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Paechter_Strasse", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Paechter_Telefon", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Paechter_TelefonKontaktName", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Paechter_Vorname", "")


        ' The Rechnung prefix gets the same 29 empty fields, the last of the role blocks.
        ll_DruckAuftrag.Variables.Add("Wartung.Rechnung_AdrKuerzel", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Rechnung_AdrSelekt1", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Rechnung_AdrSelekt2", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Rechnung_Anrede", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Rechnung_Bank_BLZ", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Rechnung_Bank_Kto", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Rechnung_Bank_Name", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Rechnung_Benutzerfeld1", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Rechnung_Benutzerfeld2", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Rechnung_Benutzerfeld3", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Rechnung_Benutzerfeld4", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Rechnung_Benutzerfeld5", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Rechnung_DebitorenNr", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Rechnung_Eigene_KundenNr", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Rechnung_Fax", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Rechnung_KontaktKomplett", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Rechnung_LaenderKZ", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Rechnung_LaenderName", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Rechnung_MobilTelefon", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Rechnung_MobilTelefonKontaktName", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Rechnung_Nachname", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Rechnung_Name", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Rechnung_NameZusatz", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Rechnung_Ort", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Rechnung_Plz", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Rechnung_Strasse", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Rechnung_Telefon", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Rechnung_TelefonKontaktName", "")
        ll_DruckAuftrag.Variables.Add("Wartung.Rechnung_Vorname", "")

        ' The daily-report variables are defined only for MontageauftragsART 3 with a daily report
        ' set. Otherwise these names are not declared at all, unlike the empty address
        ' placeholders above.
        If myAuftrag.MontageauftragsART = 3 Then
            'Tagesbericht - übergebene Zusatzdaten:
            If Not _myTagesbericht Is Nothing Then
                ' The values are passed as the form field _myTagesbericht holds them, with no
                ' ToString or format applied here, unlike the contract values above. The field is
                ' only read in this method.
                ll_DruckAuftrag.Variables.Add("Tagesbericht.Zusatzinfos.Wetter", _myTagesbericht.Wetter)
                ll_DruckAuftrag.Variables.Add("Tagesbericht.Zusatzinfos.Temperatur", _myTagesbericht.Temperatur)
                ll_DruckAuftrag.Variables.Add("Tagesbericht.Zusatzinfos.AnordnungFachbauleitung", _myTagesbericht.AnordnungFachbauleitung)
                ll_DruckAuftrag.Variables.Add("Tagesbericht.Zusatzinfos.Regiearbeiten", _myTagesbericht.Regiearbeiten)
                ' The Allgemein group sits under the same two conditions as the Zusatzinfos group,
                ' so all seven Tagesbericht names are declared together or not at all.
                ll_DruckAuftrag.Variables.Add("Tagesbericht.Allgemein.AnzahlBeschaeftigte", _myTagesbericht.AnzahlBeschaeftigte)
                ll_DruckAuftrag.Variables.Add("Tagesbericht.Allgemein.GesamtArbeitszeitProduktiv", _myTagesbericht.GesamtArbeitszeitProduktiv)
                ll_DruckAuftrag.Variables.Add("Tagesbericht.Allgemein.GesamtArbeitszeit", _myTagesbericht.GesamtArbeitszeit)
            End If
        End If

    End Sub
#End Region

End Class
