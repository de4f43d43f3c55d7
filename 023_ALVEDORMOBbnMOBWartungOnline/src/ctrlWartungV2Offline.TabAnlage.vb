' Fills the installation tab of the control from the cached installation record and its contract
' list. Both are loaded through getW2Anlage and getW2Verträge when a reload is requested or when
' nothing is cached yet. Aktualisiere_Tab_Anlage writes the stored values in black, then builds
' the next-assignment notes, the coordinates label, a link label from markers in the remark and a
' three-line contract summary. It then calls Aktualisiere_Tab_AnlageUPDATEs, which lays pending
' field updates for the same installation number over those values and enables edit buttons by
' order ownership and user rights. The overlay has to run last, or the base values would hide it.
Imports ALVEDOR.MOB.melriTix


Partial Public Class ctrlWartungV2Offline
    Inherits System.Windows.Forms.UserControl

    '--- Basis/Übergabe ---


    '--- Items ---


    Public Sub Aktualisiere_Tab_Anlage(ByVal VorherNeuLaden As Boolean)


        '---------------------
        If VorherNeuLaden = True Then
            ' A forced reload replaces both cached objects together, so installation and contracts
            ' always come from the same load.
            myWartungsanlage = getW2Anlage(AnlagenNr, AnlagenArt)
            myWartungVerträge = getW2Verträge(AnlagenNr)
        End If

        ' Covers the first call, or an earlier load that returned Nothing, even when
        ' VorherNeuLaden is False.
        If myWartungsanlage Is Nothing Then
            myWartungsanlage = getW2Anlage(AnlagenNr, AnlagenArt)
            myWartungVerträge = getW2Verträge(AnlagenNr)
        End If

        ' If loading still gave Nothing, nothing below runs and every control keeps what it showed
        ' before, including an earlier update overlay.
        If myWartungsanlage IsNot Nothing Then

            tb_AnlagenNr.Text = myWartungsanlage.AnlagenNr
            tb_AnlagenBezeichnung.Text = myWartungsanlage.Bezeichnung
            tb_AnlagenSelekt.Text = myWartungsanlage.Selekt

            ' AnlagenArt 1 marks a group installation, whose fuel type is replaced by a fixed
            ' label.
            If AnlagenArt = 1 Then
                tb_AnlagenArt.Text = "* GRUPPENANLAGE *"
            Else
                tb_AnlagenArt.Text = myWartungsanlage.Brennstoffart
            End If

            ' Each field is reset to black because Aktualisiere_Tab_AnlageUPDATEs recolours
            ' overridden fields dark red or brown. Without the reset, a colour from an earlier
            ' update would stay on a field that no longer has one.
            tb_AnlagenRufname.Text = myWartungsanlage.Rufname
            tb_AnlagenRufname.ForeColor = Color.Black

            tb_AnlagenBemerkungen.Text = myWartungsanlage.Bemerkung
            tb_AnlagenBemerkungen.ForeColor = Color.Black


            tb_Einsatzinfos.Text = myWartungsanlage.NaechsterEinsatzInfos
            tb_Einsatzinfos.ForeColor = Color.Black


            tb_EinsatzinfosArtikel.Text = myWartungsanlage.Zusatzartikel
            tb_EinsatzinfosArtikel.ForeColor = Color.Black


            ' VB string comparison treats Nothing like an empty string, so a missing value counts
            ' as empty. The title depends on NaechsterEinsatzAusfuehrenBei: -1 selects the next
            ' assignment and 0 or more the next maintenance. Any value below -1 leaves the
            ' previous title in place.
            If myWartungsanlage.NaechsterEinsatzInfos <> "" Or myWartungsanlage.Zusatzartikel <> "" Then

                If myWartungsanlage.NaechsterEinsatzAusfuehrenBei = -1 Then
                    gb_Einsatzinfos.Text = "Beachten bei nächstem Einsatz:"
                ElseIf myWartungsanlage.NaechsterEinsatzAusfuehrenBei >= 0 Then
                    gb_Einsatzinfos.Text = "Beachten bei nächster Wartung:"
                End If

                ' Only non-empty boxes are highlighted. Assigning Nothing to BackColor gives
                ' Color.Empty, which returns the box to its default background.
                If tb_Einsatzinfos.Text <> "" Then
                    tb_Einsatzinfos.BackColor = Color.LightYellow
                Else
                    tb_Einsatzinfos.BackColor = Nothing
                End If
                If tb_EinsatzinfosArtikel.Text <> "" Then
                    tb_EinsatzinfosArtikel.BackColor = Color.LightYellow
                Else
                    tb_EinsatzinfosArtikel.BackColor = Nothing
                End If

            Else
                tb_Einsatzinfos.BackColor = Nothing
                tb_EinsatzinfosArtikel.BackColor = Nothing
            End If

            ' The raw number is shown even when both info texts are empty.
            tb_EinsatzinfosBei.Text = myWartungsanlage.NaechsterEinsatzAusfuehrenBei.ToString

            tb_AnlagenOrt.Text = myWartungsanlage.AnlagenOrt
            tb_AnlagenOrt.ForeColor = Color.Black

            tb_AnlagenAnsprechzeiten.Text = myWartungsanlage.Ansprechzeiten
            tb_AnlagenAnsprechzeiten.ForeColor = Color.Black

            tb_AnlagenAnsprechpartner.Text = myWartungsanlage.AnsprechpartnerVorOrt
            tb_AnlagenAnsprechpartner.ForeColor = Color.Black

            tb_AnlagenAnsprechpartnerPosition.Text = myWartungsanlage.PositionAnsprechpartnerVorOrt
            tb_AnlagenAnsprechpartnerPosition.ForeColor = Color.Black

            tb_AnlagenAnsprechpartnerRufnummer.Text = myWartungsanlage.RufnummerAnsprechpartnerVorOrt
            tb_AnlagenAnsprechpartnerRufnummer.ForeColor = Color.Black

            tb_AnlagenAnsprechpartnerEmailadresse.Text = myWartungsanlage.EmailAdresse
            tb_AnlagenAnsprechpartnerEmailadresse.ForeColor = Color.Black

            tb_AnlagenAnsprechpartnerOrganisation.Text = myWartungsanlage.Organisation
            tb_AnlagenAnsprechpartnerOrganisation.ForeColor = Color.Black

            tb_AnlagenZuBeachten.Text = myWartungsanlage.ZuBeachten
            tb_AnlagenZuBeachten.ForeColor = Color.Black

            tb_AnlagenParkmöglichkeiten.Text = myWartungsanlage.Parkmoeglichkeiten
            tb_AnlagenParkmöglichkeiten.ForeColor = Color.Black

            tb_AnlagenZugangHaupteingang.Text = myWartungsanlage.ZugangHaupteingang
            tb_AnlagenZugangHaupteingang.ForeColor = Color.Black

            tb_AnlagenZugangTechnik.Text = myWartungsanlage.ZugangTechnikraeume
            tb_AnlagenZugangTechnik.ForeColor = Color.Black

            tb_AnlagenSchluesselnummer.Text = myWartungsanlage.Schluesselnummer
            tb_AnlagenSchluesselnummer.ForeColor = Color.Black

            Dim ziel As bnMOBBasis.cls_Adresse
            ' The address is only looked up when an address key exists. If the lookup returns an
            ' address with an empty AdrNrGes, the label keeps its previous text and state.
            If myWartungsanlage.AdresseAnlage <> "" Then
                ziel = getAdresse(myWartungsanlage.AdresseAnlage)
                If ziel.AdrNrGes <> "" Then
                    ' Comparing with Nothing compares with the default value of Latitude's type.
                    ' The decimal separator is forced to a dot, so under a German locale 52,5 and
                    ' 13,4 become "52.5,13.4". The comma between them is then the only comma in
                    ' the text.
                    If ziel.Latitude <> Nothing Then
                        llbl_AnlagenGeokordinaten.Text = ziel.Latitude.ToString.Replace(",", ".") & "," & ziel.Longitude.ToString.Replace(",", ".")
                        llbl_AnlagenGeokordinaten.Enabled = True
                    Else
                        llbl_AnlagenGeokordinaten.Text = "Geokoordinaten nicht gefüllt"
                        llbl_AnlagenGeokordinaten.Enabled = False
                    End If
                End If
            Else
                ' Only the text changes here; the label's Enabled state stays as it was.
                llbl_AnlagenGeokordinaten.Text = "keine Anlagenadresse zugeordnet"
            End If

            Dim j As Integer
            Dim wert As String


            Try
                ' The link label is cleared before parsing, so links from a previously shown
                ' installation do not survive. Any exception raised while parsing is handled by
                ' the Catch below.
                llbl_AnlagenbemerkungLinks.Links.Clear()
                llbl_AnlagenbemerkungLinks.Text = ""
                llbl_AnlagenbemerkungLinks.Enabled = False


                wert = myWartungsanlage.Bemerkung

                ' Each complete "{@HTML:...}" token in the remark becomes one clickable part of
                ' the label. The rest of the remark is not used for the label.
                If wert.Contains("{@HTML:") = True Then

                    Dim indexAnfang As Integer
                    Dim indexEnde As Integer
                    Dim gesamterSubstring As String
                    j = 0
                    ' Each pass must move j forward so the loop ends: past the closing brace on
                    ' success, or past "{@HTML:" when no brace follows it (IndexOf gives -1).
                    Do While wert.Substring(j).Contains("{@HTML:")

                        ' indexAnfang is at or after j, so tokens already handled are not found
                        ' again.
                        indexAnfang = wert.IndexOf("{@HTML:", j)
                        ' The search for "}" starts at indexAnfang, not at j.
                        indexEnde = wert.IndexOf("}", indexAnfang)

                        If indexEnde > indexAnfang Then
                            ' Takes the whole token, including both braces.
                            gesamterSubstring = wert.Substring(indexAnfang, indexEnde - indexAnfang + 1)

                            Dim trimmedSubstring As String
                            ' Drops the seven characters of "{@HTML:" at the front and the closing
                            ' brace at the end, so "{@HTML:a|b}" gives "a|b". The token "{@HTML:}"
                            ' yields an empty string and is skipped because it has no "|".
                            trimmedSubstring = gesamterSubstring.Substring(7, gesamterSubstring.Length - 8)
                            If trimmedSubstring.Contains("|") Then
                                Dim teile As String()
                                ' Only the first two parts are used; anything after a second "|"
                                ' is ignored.
                                teile = trimmedSubstring.Split("|"c)
                                Dim l1 As String
                                l1 = teile(0)
                                Dim l2 As String
                                l2 = teile(1)

                                ' The "=" check does not fix its position, because Substring(5)
                                ' simply skips the first five characters of each part. So
                                ' "abcd=Plan|efgh=Ziel" gives text "Plan" and target "Ziel". A
                                ' part with "=" but fewer than five characters makes Substring
                                ' throw, and the Catch then shows the message in the label.
                                If l1.Contains("=") = True And l2.Contains("=") Then
                                    Dim Bez1 As String
                                    Dim Ziel1 As String

                                    Bez1 = l1.Substring(5)
                                    Ziel1 = l2.Substring(5)

                                    Dim anfangLinkErstesZeichen As Integer
                                    ' Link ranges count characters of the final label text: the
                                    ' start is the current length, moved by three for the " / "
                                    ' separator. With texts "Plan" and "Ziel", the first covers 0
                                    ' to 3 and the second starts at 4 + 3 = 7 with length 4. The
                                    ' target string is stored as the link's LinkData.
                                    anfangLinkErstesZeichen = llbl_AnlagenbemerkungLinks.Text.Length
                                    If llbl_AnlagenbemerkungLinks.Text.Length <> 0 Then
                                        llbl_AnlagenbemerkungLinks.Text &= " / "
                                        anfangLinkErstesZeichen += 3
                                    End If
                                    llbl_AnlagenbemerkungLinks.Text &= Bez1
                                    llbl_AnlagenbemerkungLinks.Links.Add(anfangLinkErstesZeichen, Bez1.Length, Ziel1)

                                End If


                            End If
                            ' Continue after the closing brace, so the next search sees only the
                            ' rest of the text.
                            j = indexEnde + 1
                        Else
                            ' A token without a closing brace is skipped by jumping past its
                            ' marker; later tokens are still examined.
                            j = indexAnfang + 7
                        End If

                    Loop


                    ' Malformed tokens produce no link. If none succeeded, the label is emptied
                    ' and stays disabled.
                    If llbl_AnlagenbemerkungLinks.Links.Count > 0 Then
                        llbl_AnlagenbemerkungLinks.Enabled = True
                    Else
                        llbl_AnlagenbemerkungLinks.Text = ""
                        llbl_AnlagenbemerkungLinks.Enabled = False
                    End If

                Else

                    llbl_AnlagenbemerkungLinks.Links.Clear()
                    llbl_AnlagenbemerkungLinks.Text = ""
                    llbl_AnlagenbemerkungLinks.Enabled = False

                End If


            Catch ex As Exception
                ' A parsing failure is shown in place of the links instead of ending the refresh;
                ' the contract summary and the update overlay still run.
                llbl_AnlagenbemerkungLinks.Text = ex.Message
                llbl_AnlagenbemerkungLinks.Enabled = False

            End Try


            ' These defaults remain for each category that no contract matches, including when the
            ' list is Nothing or empty.
            Dim VertragsStatusAktiv As String = "Es ist kein aktiver Vertrag vorhanden."
            Dim VertragsStatusBeendet As String = "Es ist kein gekündigter oder historischer Vertrag vorhanden."
            Dim VertragsStatusAngeboten As String = "Es ist kein angebotener oder noch nicht begonnener Vertrag vorhanden."


            If myWartungVerträge IsNot Nothing Then
                If myWartungVerträge.Count > 0 Then
                    ' Each matching contract overwrites the sentence of its category, so with
                    ' several contracts of the same status the last one in list order is shown.
                    ' Status 3 counts as active, 4 and 5 as ended, and 1 as offered; other status
                    ' values are not reported.
                    For Each Vertrag As cls_W2Vertrag In myWartungVerträge
                        If Vertrag.Status = 3 Then
                            VertragsStatusAktiv = "Vertrag vorhanden und aktiv (Nr.: " & Vertrag.VertragsNr & " mit Beginn " & Vertrag.Beginn.ToString("dd.MM.yyyy") & ")."
                        End If
                        If Vertrag.Status = 4 Or Vertrag.Status = 5 Then
                            VertragsStatusBeendet = "Es ist mindestens ein gekündigter oder beendeter Vertrag vorhanden (Nr.: " & Vertrag.VertragsNr & " mit Beginn " & Vertrag.Beginn.ToString("dd.MM.yyyy") & " und Ende " & Vertrag.Ende.ToString("dd.MM.yyyy") & ")."
                        End If
                        If Vertrag.Status = 1 Then
                            VertragsStatusAngeboten = "Es ist mindestens ein angebotener Vertrag vorhanden (Nr.: " & Vertrag.VertragsNr & " mit Beginn " & Vertrag.Beginn.ToString("dd.MM.yyyy") & ")."
                        End If

                    Next

                End If
            End If


            ' Chr(13) & Chr(10) puts each category on its own line of the text box.
            tb_AnlagenVertragsstatus.Text = VertragsStatusAktiv & Chr(13) & Chr(10) & VertragsStatusBeendet & Chr(13) & Chr(10) & VertragsStatusAngeboten


            ' For a member of an installation group, the summary built above is discarded and
            ' replaced by one line naming the group.
            If myWartungsanlage.fkGruppenanlage <> "" Then
                tb_AnlagenVertragsstatus.Text = "Unbekannt. (Anlage ist Bestandteil der Anlagengruppe '" & myWartungsanlage.fkGruppenanlage & "')"
            End If


            ' Must stay last, because it overwrites the values written above with pending updates.
            Aktualisiere_Tab_AnlageUPDATEs()

        End If

        Exit Sub

    End Sub

    ''' <summary>
    ''' Can be called on its own, but it only touches controls that have an update. All other
    ''' fields, colours and edit buttons keep the state set earlier, normally by
    ''' Aktualisiere_Tab_Anlage.
    ''' </summary>
    Public Sub Aktualisiere_Tab_AnlageUPDATEs()

        Dim editPossible As Boolean = True

        ' A right level below 2 for this permission disallows editing; 2 or higher keeps
        ' editPossible True.
        If Me.objSettings.GetRight(ALVEDOR.MOB.melriTix.clsSettings.BenutzerRecht.Wartung_Vertr_Anlage_V2_Bearbeiten) < 2 Then
            editPossible = False

        End If


        Dim myUpdates As List(Of cls_W2AnlagenUpdate)

        ' Updates are fetched fresh on every call and keyed only by the installation number, so
        ' they may belong to other assembly orders as well.
        myUpdates = getW2AnlagenUPDATEs(Me.AnlagenNr)


        ' Updates are applied in list order, so for a repeated FieldId the later entry wins.
        ' FieldIds outside 1 to 16 are ignored.
        If myUpdates IsNot Nothing Then
            For Each og_update As cls_W2AnlagenUpdate In myUpdates
                Select Case og_update.FieldId
                    Case 1 'Rufname
                        Me.tb_AnlagenRufname.Text = og_update.FieldVal
                        ' An update from the current assembly order is shown dark red, and its
                        ' edit button is enabled only with the edit right. An update from another
                        ' order is shown brown with its button disabled. Every following case
                        ' repeats this pattern for its own box and button.
                        If og_update.Montageauftragsnummer = Me.Montageauftragsnummer Then
                            Me.tb_AnlagenRufname.ForeColor = Color.DarkRed

                            If editPossible = True Then

                                Me.but_EditAnlagenRufname.Enabled = True
                            Else
                                Me.but_EditAnlagenRufname.Enabled = False

                            End If
                        Else
                            Me.tb_AnlagenRufname.ForeColor = Color.Brown
                            Me.but_EditAnlagenRufname.Enabled = False

                        End If
                    Case 2 'Bemerkung
                        Me.tb_AnlagenBemerkungen.Text = og_update.FieldVal
                        If og_update.Montageauftragsnummer = Me.Montageauftragsnummer Then
                            Me.tb_AnlagenBemerkungen.ForeColor = Color.DarkRed
                            If editPossible = True Then
                                Me.but_EditAnlagenBemerkungen.Enabled = True
                            Else
                                Me.but_EditAnlagenBemerkungen.Enabled = False
                            End If
                        Else
                            Me.tb_AnlagenBemerkungen.ForeColor = Color.Brown
                            Me.but_EditAnlagenBemerkungen.Enabled = False

                        End If
                    ' Cases 3 and 16 both write tb_EinsatzinfosBei from FieldParam3. When both are
                    ' present, the one later in the list decides the shown number and the group
                    ' box title.
                    Case 3 'Einsatzinfos
                        Me.tb_Einsatzinfos.Text = og_update.FieldVal
                        Me.tb_EinsatzinfosBei.Text = og_update.FieldParam3.ToString
                        If og_update.Montageauftragsnummer = Me.Montageauftragsnummer Then
                            Me.tb_Einsatzinfos.ForeColor = Color.DarkRed
                            If editPossible = True Then
                                Me.but_EditEinsatzinfos.Enabled = True
                            Else
                                Me.but_EditEinsatzinfos.Enabled = False
                            End If
                        Else
                            Me.tb_Einsatzinfos.ForeColor = Color.Brown
                            Me.but_EditEinsatzinfos.Enabled = False
                        End If

                        ' Same title rule as in Aktualisiere_Tab_Anlage: -1 means next assignment,
                        ' 0 or more next maintenance. An empty update value leaves background and
                        ' title as they were set before.
                        If Me.tb_Einsatzinfos.Text <> "" Then
                            Me.tb_Einsatzinfos.BackColor = Color.LightYellow
                            If og_update.FieldParam3 = -1 Then
                                Me.gb_Einsatzinfos.Text = "Beachten bei nächstem Einsatz:"
                            ElseIf og_update.FieldParam3 >= 0 Then
                                Me.gb_Einsatzinfos.Text = "Beachten bei nächster Wartung:"
                            End If
                        End If

                    Case 4 'Anlagenort
                        Me.tb_AnlagenOrt.Text = og_update.FieldVal
                        If og_update.Montageauftragsnummer = Me.Montageauftragsnummer Then
                            Me.tb_AnlagenOrt.ForeColor = Color.DarkRed
                            If editPossible = True Then
                                Me.but_AnlagenOrt.Enabled = True
                            Else
                                Me.but_AnlagenOrt.Enabled = False
                            End If
                        Else
                            Me.tb_AnlagenOrt.ForeColor = Color.Brown
                            Me.but_AnlagenOrt.Enabled = False

                        End If

                    Case 5 'Ansprechzeiten
                        Me.tb_AnlagenAnsprechzeiten.Text = og_update.FieldVal
                        If og_update.Montageauftragsnummer = Me.Montageauftragsnummer Then
                            Me.tb_AnlagenAnsprechzeiten.ForeColor = Color.DarkRed
                            If editPossible = True Then
                                Me.but_AnlagenAnsprechzeiten.Enabled = True
                            Else
                                Me.but_AnlagenAnsprechzeiten.Enabled = False
                            End If
                        Else
                            Me.tb_AnlagenAnsprechzeiten.ForeColor = Color.Brown
                            Me.but_AnlagenAnsprechzeiten.Enabled = False

                        End If
                    Case 6 'parkmöglichkeiten
                        Me.tb_AnlagenParkmöglichkeiten.Text = og_update.FieldVal
                        If og_update.Montageauftragsnummer = Me.Montageauftragsnummer Then
                            Me.tb_AnlagenParkmöglichkeiten.ForeColor = Color.DarkRed
                            If editPossible = True Then
                                Me.but_AnlagenParkmöglichkeiten.Enabled = True
                            Else
                                Me.but_AnlagenParkmöglichkeiten.Enabled = False
                            End If
                        Else
                            Me.tb_AnlagenParkmöglichkeiten.ForeColor = Color.Brown
                            Me.but_AnlagenParkmöglichkeiten.Enabled = False

                        End If
                    Case 7 'Haupteingang
                        Me.tb_AnlagenZugangHaupteingang.Text = og_update.FieldVal
                        If og_update.Montageauftragsnummer = Me.Montageauftragsnummer Then
                            Me.tb_AnlagenZugangHaupteingang.ForeColor = Color.DarkRed
                            If editPossible = True Then
                                Me.but_AnlagenZugangHaupteingang.Enabled = True
                            Else
                                Me.but_AnlagenZugangHaupteingang.Enabled = False

                            End If
                        Else
                            Me.tb_AnlagenZugangHaupteingang.ForeColor = Color.Brown
                            Me.but_AnlagenZugangHaupteingang.Enabled = False

                        End If

                    Case 8 'Zugang Technikraum
                        Me.tb_AnlagenZugangTechnik.Text = og_update.FieldVal
                        If og_update.Montageauftragsnummer = Me.Montageauftragsnummer Then
                            Me.tb_AnlagenZugangTechnik.ForeColor = Color.DarkRed

                            If editPossible = True Then
                                Me.but_AnlagenZugangTechnik.Enabled = True
                            Else
                                Me.but_AnlagenZugangTechnik.Enabled = False

                            End If

                        Else
                            Me.tb_AnlagenZugangTechnik.ForeColor = Color.Brown
                            Me.but_AnlagenZugangTechnik.Enabled = False

                        End If

                    Case 9 'Schlüsselnummer
                        Me.tb_AnlagenSchluesselnummer.Text = og_update.FieldVal
                        If og_update.Montageauftragsnummer = Me.Montageauftragsnummer Then
                            Me.tb_AnlagenSchluesselnummer.ForeColor = Color.DarkRed
                            If editPossible = True Then
                                Me.but_AnlagenSchluesselnummer.Enabled = True
                            Else
                                Me.but_AnlagenSchluesselnummer.Enabled = False

                            End If

                        Else
                            Me.tb_AnlagenSchluesselnummer.ForeColor = Color.Brown
                            Me.but_AnlagenSchluesselnummer.Enabled = False

                        End If

                    ' FieldId 10 fills tb_AnlagenZuBeachten.
                    Case 10 'Bemerkung für TH
                        Me.tb_AnlagenZuBeachten.Text = og_update.FieldVal
                        If og_update.Montageauftragsnummer = Me.Montageauftragsnummer Then
                            Me.tb_AnlagenZuBeachten.ForeColor = Color.DarkRed

                            If editPossible = True Then
                                Me.but_AnlagenZuBeachten.Enabled = True
                            Else
                                Me.but_AnlagenZuBeachten.Enabled = False

                            End If

                        Else
                            Me.tb_AnlagenZuBeachten.ForeColor = Color.Brown
                            Me.but_AnlagenZuBeachten.Enabled = False

                        End If
                    Case 11 'Ansprechpartner Anlage
                        Me.tb_AnlagenAnsprechpartner.Text = og_update.FieldVal
                        If og_update.Montageauftragsnummer = Me.Montageauftragsnummer Then
                            Me.tb_AnlagenAnsprechpartner.ForeColor = Color.DarkRed

                            If editPossible = True Then
                                Me.but_AnlagenAnsprechpartner.Enabled = True
                            Else
                                Me.but_AnlagenAnsprechpartner.Enabled = False

                            End If

                        Else
                            Me.tb_AnlagenAnsprechpartner.ForeColor = Color.Brown
                            Me.but_AnlagenAnsprechpartner.Enabled = False
                        End If
                    Case 12 'Position Anlage
                        Me.tb_AnlagenAnsprechpartnerPosition.Text = og_update.FieldVal
                        If og_update.Montageauftragsnummer = Me.Montageauftragsnummer Then
                            Me.tb_AnlagenAnsprechpartnerPosition.ForeColor = Color.DarkRed

                            If editPossible = True Then
                                Me.but_AnlagenAnsprechpartnerPosition.Enabled = True
                            Else
                                Me.but_AnlagenAnsprechpartnerPosition.Enabled = False

                            End If

                        Else
                            Me.tb_AnlagenAnsprechpartnerPosition.ForeColor = Color.Brown
                            Me.but_AnlagenAnsprechpartnerPosition.Enabled = False

                        End If

                    Case 13 'Rufnummer Anlage
                        Me.tb_AnlagenAnsprechpartnerRufnummer.Text = og_update.FieldVal
                        If og_update.Montageauftragsnummer = Me.Montageauftragsnummer Then
                            Me.tb_AnlagenAnsprechpartnerRufnummer.ForeColor = Color.DarkRed

                            If editPossible = True Then
                                Me.but_AnlagenAnsprechpartnerRufnummer.Enabled = True
                            Else
                                Me.but_AnlagenAnsprechpartnerRufnummer.Enabled = False

                            End If

                        Else
                            Me.tb_AnlagenAnsprechpartnerRufnummer.ForeColor = Color.Brown
                            Me.but_AnlagenAnsprechpartnerRufnummer.Enabled = False

                        End If

                    Case 14 'Emailadresse Anlage
                        Me.tb_AnlagenAnsprechpartnerEmailadresse.Text = og_update.FieldVal
                        If og_update.Montageauftragsnummer = Me.Montageauftragsnummer Then
                            Me.tb_AnlagenAnsprechpartnerEmailadresse.ForeColor = Color.DarkRed

                            If editPossible = True Then
                                Me.but_AnlagenAnsprechpartnerEmailadresse.Enabled = True
                            Else
                                Me.but_AnlagenAnsprechpartnerEmailadresse.Enabled = False

                            End If

                        Else
                            Me.tb_AnlagenAnsprechpartnerEmailadresse.ForeColor = Color.Brown
                            Me.but_AnlagenAnsprechpartnerEmailadresse.Enabled = False

                        End If

                    Case 15 'Organisation Anlage
                        Me.tb_AnlagenAnsprechpartnerOrganisation.Text = og_update.FieldVal
                        If og_update.Montageauftragsnummer = Me.Montageauftragsnummer Then
                            Me.tb_AnlagenAnsprechpartnerOrganisation.ForeColor = Color.DarkRed

                            If editPossible = True Then
                                Me.but_AnlagenAnsprechpartnerOrganisation.Enabled = True
                            Else
                                Me.but_AnlagenAnsprechpartnerOrganisation.Enabled = False

                            End If

                        Else
                            Me.tb_AnlagenAnsprechpartnerOrganisation.ForeColor = Color.Brown
                            Me.but_AnlagenAnsprechpartnerOrganisation.Enabled = False
                        End If

                    ' Mirrors case 3 for the additional-article box, including the shared
                    ' tb_EinsatzinfosBei value and the group box title.
                    Case 16 'Einsatzinfos Zusatzartikel

                        Me.tb_EinsatzinfosArtikel.Text = og_update.FieldVal
                        Me.tb_EinsatzinfosBei.Text = og_update.FieldParam3.ToString

                        If og_update.Montageauftragsnummer = Me.Montageauftragsnummer Then
                            Me.tb_EinsatzinfosArtikel.ForeColor = Color.DarkRed

                            If editPossible = True Then
                                Me.but_EditEinsatzinfosArtikel.Enabled = True
                            Else
                                Me.but_EditEinsatzinfosArtikel.Enabled = False
                            End If
                        Else
                            Me.tb_EinsatzinfosArtikel.ForeColor = Color.Brown
                            Me.but_EditEinsatzinfosArtikel.Enabled = False
                        End If

                        If Me.tb_EinsatzinfosArtikel.Text <> "" Then
                            Me.tb_EinsatzinfosArtikel.BackColor = Color.LightYellow

                            If og_update.FieldParam3 = -1 Then
                                Me.gb_Einsatzinfos.Text = "Beachten bei nächstem Einsatz:"
                            ElseIf og_update.FieldParam3 >= 0 Then
                                Me.gb_Einsatzinfos.Text = "Beachten bei nächster Wartung:"
                            End If
                        End If

                End Select

            Next

        End If

    End Sub


End Class
