' Builds and maintains the material data of a project's construction-site store inside the
' ctrl_Baustellenlager user control. loadKumuliertesMaterial loads per-article cumulated bookings
' and attaches the first and last matching bookings from oBstLagerBuchungenUndBelege. When
' reference catalogs exist, it folds articles linked by a shared LinkId into one entry. The
' unused-material record is stamped, stored as XML under a per-project key and turned once into a
' lookup of marked articles. Measurement totals per position are summed from three sources, and an
' open requirement notice for the project is looked up or, if the user agrees, created with header
' values that match that lookup.
Imports ALVEDOR.MOB.bnMOBForm
Imports ALVEDOR.MOB.melriTix


Partial Public Class ctrl_Baustellenlager
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Parameterless handler signature; listeners are notified through OnBedarfsmeldungAngelegt
    ''' after checkBedarfsmeldungExists has created a new requirement notice.
    ''' </summary>
    Public Delegate Sub OnBedarfsmeldungAngelegtEventHandler()

#Region "Module-Objekts"

    ' Bestelldaten des Projektes

    ' Kumulierte Bestellinfo des Projekt

    ' Aufmäßo der hauptpositionen

#End Region


#Region "Eigene Procedures"


    ''' <summary>
    ''' Laden des kumulierten Baustellenlagers der Fachbetreuung
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub loadKumuliertesMaterial()


        ' Wait cursor, marquee progress and DoEvents let the status bar repaint before the
        ' blocking load starts.
        Cursor = Cursors.WaitCursor

        meBase.bnStatusProgressText = "Kumuliere Materialliste"
        meBase.bnStatusProgress = bnMOBForm.bnMOBForm.enuStatusProgress.marquee
        Application.DoEvents()


        ' oBstLagerBuchungenUndBelege must already be filled before this call, since it is read
        ' but not loaded here.
        oBstLagerKumulierteBuchungen = clsFunctions.getProjektBstLagerKumuliert(oProjekt.ProjNr)

        ' ersten und letzte Buchung suchen und je Eintrag eintragen
        Dim oCleanKumBuch As New List(Of cls_ProjektBstLagerKumulierung)

        ' For each cumulated row, the forward scan stores the first booking in list order with the
        ' same Katalog and ArtNr as LetzteBuchung. The backward scan stores the last such booking
        ' as ErsteBuchung. With a single match both point to the same booking, and with none both
        ' keep their previous value.
        For Each oKumBuch As cls_ProjektBstLagerKumulierung In oBstLagerKumulierteBuchungen
            For i As Integer = 0 To oBstLagerBuchungenUndBelege.Count - 1
                If oBstLagerBuchungenUndBelege(i).oBuchung.Katalog = oKumBuch.Katalog And oBstLagerBuchungenUndBelege(i).oBuchung.ArtNr = oKumBuch.ArtNr Then
                    ' Ersten Beleg gefunden
                    oKumBuch.LetzteBuchung = oBstLagerBuchungenUndBelege(i)
                    Exit For
                End If
            Next
            For i As Integer = oBstLagerBuchungenUndBelege.Count - 1 To 0 Step -1
                If oBstLagerBuchungenUndBelege(i).oBuchung.Katalog = oKumBuch.Katalog And oBstLagerBuchungenUndBelege(i).oBuchung.ArtNr = oKumBuch.ArtNr Then
                    ' Ersten Beleg gefunden
                    oKumBuch.ErsteBuchung = oBstLagerBuchungenUndBelege(i)
                    Exit For
                End If
            Next
            ' Every row is carried over, so the new list holds the same rows in the same order;
            ' only the booking links change.
            oCleanKumBuch.Add(oKumBuch)
        Next
        oBstLagerKumulierteBuchungen = oCleanKumBuch

        '===============================================================================================================
        ' Referenzen zusammenfassen
        '===============================================================================================================
        Dim lRef As List(Of String) = clsFunctions.getReferenzenKataloge()
        ' Merging only happens when reference catalogs exist; otherwise the list keeps its load
        ' order and the label is not touched.
        If lRef.Count > 0 Then

            lbl_InfozeileKumulierungReferenz.Text = "Referenzen vorhanden"

            ' 2tes "weichzeichnen"

            oCleanKumBuch = Nothing
            oCleanKumBuch = New List(Of cls_ProjektBstLagerKumulierung)
            ' Maps a linked article number to the index in oCleanKumBuch of the row that absorbs
            ' it. iCount always equals oCleanKumBuch.Count, so the index recorded before an Add is
            ' the slot that row lands in.
            Dim dicLastObject As New SortedDictionary(Of String, Integer)
            Dim iCount As Integer = 0


            ' Reverses the list in place. Kept rows appear in this reversed order, and within a
            ' linked group the row met first here becomes the survivor that later rows are added
            ' into.
            oBstLagerKumulierteBuchungen.Reverse()


            ' Example: reversed rows A (reference catalog, linked to X), B (other catalog) and X
            ' (reference catalog). A is stored at index 0 and X is mapped to 0, then B goes to
            ' index 1. X is then found in the map, added into A and not stored itself, leaving [A,
            ' B].
            For Each oKumBuch As cls_ProjektBstLagerKumulierung In oBstLagerKumulierteBuchungen
                If Not lRef.Contains(oKumBuch.Katalog) Then
                    ' kein Referenzkatalog, unverändert übernehmen
                    oCleanKumBuch.Add(oKumBuch)
                    iCount += 1
                Else
                    '============================================================================================================
                    ' Ist der Referenzkatalog dabei, muss mit der Referenz geschaut werden ob der Artikel vorhanden ist
                    '============================================================================================================
                    ' Ist der Artikel nicht in der loop, dann ganz normal verarbeiten
                    If Not dicLastObject.ContainsKey(oKumBuch.Katalog & oKumBuch.ArtNr) Then
                        ' für den Fall das noch zusammengefasst werden muss
                        Dim oRef As cls_Referenzen = clsFunctions.getReferenzFuerArtikel(oKumBuch.Katalog & oKumBuch.ArtNr)
                        ' Map keys are compared as Katalog & ArtNr against reference Nummer
                        ' values, so both must use that concatenated form for merging to happen. A
                        ' row without a reference is kept unmerged.
                        If Not oRef Is Nothing Then
                            oKumBuch.ReferenzInfo = oRef
                            '   Hole alle Elemente der Referenz 
                            Dim lRefFu As List(Of cls_Referenzen) = clsFunctions.getReferenzenByLinkId(oRef.LinkId)
                            '   und nimm diese nummer als Kandidaten auf
                            For Each oRefFur As cls_Referenzen In lRefFu
                                ' The row's own number is skipped and an existing mapping is never
                                ' overwritten, so a number linked from two groups stays with the
                                ' first group.
                                If oRefFur.Nummer <> oRef.Nummer AndAlso Not dicLastObject.ContainsKey(oRefFur.Nummer) Then
                                    ' evtl. doppeln, aber das macht nichts
                                    dicLastObject.Add(oRefFur.Nummer, iCount)
                                End If
                            Next
                        Else
                            ' warum ist die keine Referenz gewesen ?
                        End If

                        oCleanKumBuch.Add(oKumBuch)
                        iCount += 1

                    Else
                        ' Artikel ist in der Liste vorhanden, also zu oben aufsummieren
                        lbl_InfozeileKumulierungReferenz.Text = "Referenzen vorhanden und berücksichtigt"
                        ' The absorbed row's Gesamtanzahl is added both to the total and to
                        ' iAnzahlZukumlierteVorkommen, so the latter records how much of the total
                        ' came from linked articles.
                        Dim iOben As Integer = dicLastObject.Item(oKumBuch.Katalog & oKumBuch.ArtNr)
                        Dim o As cls_ProjektBstLagerKumulierung = oCleanKumBuch(iOben)

                        o.iAnzahlZukumlierteVorkommen += oKumBuch.Gesamtanzahl
                        o.Gesamtanzahl += oKumBuch.Gesamtanzahl
                        o.Gesamtmenge += oKumBuch.Gesamtmenge

                        ' Keeps the earlier BelegDatum as ErsteBuchung and the later one as
                        ' LetzteBuchung; both rows need booking links with a document set at this
                        ' point.
                        If o.ErsteBuchung.oBeleg.BelegDatum > oKumBuch.ErsteBuchung.oBeleg.BelegDatum Then
                            o.ErsteBuchung = oKumBuch.ErsteBuchung
                        End If
                        If o.LetzteBuchung.oBeleg.BelegDatum < oKumBuch.LetzteBuchung.oBeleg.BelegDatum Then
                            o.LetzteBuchung = oKumBuch.LetzteBuchung
                        End If
                        oCleanKumBuch(iOben) = o

                    End If


                End If

            Next

            ' The merged list replaces the field, so absorbed rows no longer appear in it.
            oBstLagerKumulierteBuchungen = oCleanKumBuch
        End If
        '===============================================================================================================

        Cursor = Cursors.Arrow
        ' Resets cursor and progress mode; the status text set at the start is not cleared here.
        meBase.bnStatusProgress = bnMOBForm.bnMOBForm.enuStatusProgress.none
        Application.DoEvents()

    End Sub

    ''' <summary>
    ''' Speichert die Verwaltung für das unverbaute Material
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SaveUnverbautesMaterial()

        ' Nothing is saved while no unused-material record is loaded.
        If Not oUnverbautesMaterial Is Nothing Then

            ' Creator and creation time are set only while CreateUser is still empty, as on the
            ' first save; editor and edit time are refreshed on every save.
            If oUnverbautesMaterial.CreateUser = "" Then
                oUnverbautesMaterial.CreateUser = objSettings.ALVEDORUserID
                oUnverbautesMaterial.CreateDate = Now
            End If
            oUnverbautesMaterial.EditUser = objSettings.ALVEDORUserID
            oUnverbautesMaterial.EditDate = Now

            Dim oSettingsManager As New clsSettingsManager()
            ' The record is serialized to XML and stored under the key "UM-" followed by the
            ' project number, giving one stored record per project key.
            Dim sXML As String = oSettingsManager.SerializeProjektBstLagerUnverbautesMaterial(oUnverbautesMaterial)
            clsFunctions.setGrdFeld("UM-" & oProjekt.ProjNr, sXML)
        End If

    End Sub

    ''' <summary>
    ''' Aktualisieren der DIctionary für unverbautes Material, um die nicht auswählbaren zu markieren 
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub AktualisiereMaterialInUnverbaut()


        ' The lookup is built only once. While oMaterialInUnverbaut is not Nothing, later changes
        ' to oUnverbautesMaterial are not reflected, so it must be set to Nothing before it can be
        ' rebuilt.
        If oMaterialInUnverbaut Is Nothing Then
            oMaterialInUnverbaut = New SortedDictionary(Of String, cls_ProjektBstLagerUnverbautesMaterialItem)

            If Not oUnverbautesMaterial Is Nothing Then
                For Each o As cls_ProjektBstLagerUnverbautesMaterialItem In oUnverbautesMaterial.Items
                    ' Keys use Katalog & ArtNr, the same form as reference Nummer values; for
                    ' duplicate keys the first item keeps the entry.
                    Dim sKA As String = o.oBuchung.Katalog & o.oBuchung.ArtNr
                    Dim oRef As cls_Referenzen = clsFunctions.getReferenzFuerArtikel(sKA)
                    ' Without a reference, or when the LinkId yields Nothing or an empty list, the
                    ' item is keyed under its own article only.
                    If oRef Is Nothing Then
                        If Not oMaterialInUnverbaut.ContainsKey(sKA) Then
                            oMaterialInUnverbaut.Add(sKA, o)
                        End If
                    Else
                        Dim lRef As List(Of cls_Referenzen) = clsFunctions.getReferenzenByLinkId(oRef.LinkId)
                        If lRef Is Nothing Then
                            If Not oMaterialInUnverbaut.ContainsKey(sKA) Then
                                oMaterialInUnverbaut.Add(sKA, o)
                            End If
                        Else
                            If lRef.Count = 0 Then
                                If Not oMaterialInUnverbaut.ContainsKey(sKA) Then
                                    oMaterialInUnverbaut.Add(sKA, o)
                                End If
                            Else
                                ' OK, Referenzen gefunden
                                Dim iCount As Integer = 0
                                Dim lRefNew As New List(Of cls_Referenzen)
                                ' Filters the linked references: an entry equal to the item's own
                                ' key is always kept, other entries whose Nummer starts with
                                ' "@@@@" are dropped, and the rest are kept.
                                For Each oRLoop As cls_Referenzen In lRef
                                    If oRLoop.Nummer = sKA Then
                                        iCount += 1
                                        lRefNew.Add(oRLoop)
                                    Else
                                        If oRLoop.Nummer.StartsWith("@@@@") Then
                                            Continue For
                                        End If
                                        lRefNew.Add(oRLoop)
                                    End If
                                Next
                                ' If filtering left nothing, the item falls back to its own key.
                                If lRefNew.Count = 0 Then
                                    If Not oMaterialInUnverbaut.ContainsKey(sKA) Then
                                        oMaterialInUnverbaut.Add(sKA, o)
                                    End If
                                Else
                                    If lRefNew.Count >= 1 Then
                                        ' Every kept number points to the same item, so all
                                        ' articles linked to an unused item are marked. The item's
                                        ' own key is added only if it was among the linked
                                        ' numbers; for example, key K1 with links K1, @@@@9 and K2
                                        ' yields the entries K1 and K2.
                                        For Each oRefCast As cls_Referenzen In lRefNew
                                            If Not oMaterialInUnverbaut.ContainsKey(oRefCast.Nummer) Then
                                                oMaterialInUnverbaut.Add(oRefCast.Nummer, o)
                                            End If
                                        Next
                                    End If
                                End If
                            End If
                        End If
                    End If
                Next
            End If
        End If

    End Sub

    ''' <summary>
    ''' Berechnet die Summe aller Aufmasse der übergebenen Position
    ''' </summary>
    ''' <param name="myPos"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function Get_Position_Aufmass_Gesamt(ByRef myPos As cls_Position) As Decimal

        ' The three number lists are loaded once and then reused. They act as gates that skip a
        ' query when empty, and lAufmasseGebucht also excludes booked results below.
        If lAufmasseBearbeitung Is Nothing Then
            lAufmasseBearbeitung = New List(Of Integer)
            For Each oAuftrag As cls_Auftrag In clsFunctions.getAuftraege(4, 0, 1, oProjekt.ProjNr, 0)
                ' Only Count is read from the two order lists, so the CInt conversion of
                ' PlanStunden has no effect on any total.
                lAufmasseBearbeitung.Add(CInt(oAuftrag.PlanStunden))
            Next
        End If
        If lAufmasseUebertragen Is Nothing Then
            lAufmasseUebertragen = New List(Of Integer)
            For Each oAuftrag As cls_Auftrag In clsFunctions.getAuftraege(4, 0, 1, oProjekt.ProjNr, 1)
                lAufmasseUebertragen.Add(CInt(oAuftrag.PlanStunden))
            Next
        End If
        If lAufmasseGebucht Is Nothing Then
            lAufmasseGebucht = New List(Of Integer)
            ' Holds the numbers of the project's measurements; transferred order lines whose
            ' Nummer appears here are left out of the sums.
            For Each oAufmass As cls_ProjektAufmass In clsFunctions.getProjektAufmasse(oProjekt.ProjNr).zAufmassNummern
                lAufmasseGebucht.Add(oAufmass.Nummer)
            Next

        End If

        ' The queries take a list of position keys; this one holds only the current position.
        Dim lPosKey As New List(Of String)
        lPosKey.Add(myPos.PosKey)

        Dim lAufmassZeilenAuftrag As New List(Of cls_ProjektAufmass)
        If lAufmasseBearbeitung.Count > 0 Then
            ' The two order queries differ only in their last argument, 0 or 1, matching the two
            ' list loads above.
            lAufmassZeilenAuftrag = clsFunctions.getAuftragAufmassZeilenByPosNrUebergreifend(-1, -1, -1, lPosKey, 4, 0)
        End If

        Dim lAufmassZeilenAuftragUebertragen As New List(Of cls_ProjektAufmass)
        If lAufmasseUebertragen.Count > 0 Then
            lAufmassZeilenAuftragUebertragen = clsFunctions.getAuftragAufmassZeilenByPosNrUebergreifend(-1, -1, -1, lPosKey, 4, 1)
        End If

        Dim lAufmassZeilenProjekt As New List(Of cls_ProjektAufmass)
        If lAufmasseGebucht.Count > 0 Then
            lAufmassZeilenProjekt = clsFunctions.getProjektAufmassZeilenByPosNr(oProjekt.ProjNr, lPosKey)
        End If

        ' Result = all order lines + transferred lines not in lAufmasseGebucht + project lines.
        ' Example: an order line of 2.5, transferred lines number 7 (3.0) and 8 (1.0) with 7
        ' booked, and a project line of 3.0 give 2.5 + 1.0 + 3.0 = 6.5.
        Dim dRetVal As Decimal = Decimal.Zero

        If lAufmasseBearbeitung.Count > 0 Then
            If lAufmassZeilenAuftrag.Count > 0 Then
                For Each oZeilen As cls_ProjektAufmass In lAufmassZeilenAuftrag
                    dRetVal += oZeilen.Ergebnis
                Next
            End If
        End If

        If lAufmasseUebertragen.Count > 0 Then
            If lAufmassZeilenAuftragUebertragen.Count > 0 Then
                For Each oZeilen As cls_ProjektAufmass In lAufmassZeilenAuftragUebertragen
                    If lAufmasseGebucht.Contains(oZeilen.Nummer) Then
                        ' nix machen, da gebucht
                    Else
                        dRetVal += oZeilen.Ergebnis
                    End If
                Next
            End If
        End If

        If lAufmassZeilenProjekt.Count > 0 Then
            For Each oZeilen As cls_ProjektAufmass In lAufmassZeilenProjekt
                dRetVal += oZeilen.Ergebnis
            Next
        End If


        Return dRetVal

    End Function

    ''' <summary>
    ''' Gives the same sum as Get_Position_Aufmass_Gesamt, but fetches all lines once and totals
    ''' them per PosKey in lAufmassPosSummen, so later calls are dictionary lookups. It reads
    ''' lAufmasseBearbeitung, lAufmasseUebertragen and lAufmasseGebucht without loading them, so
    ''' Get_Position_Aufmass_Gesamt must have run first. The cached totals are never refreshed.
    ''' </summary>
    Private Function Get_Position_Aufmass_Gesamt2(ByRef myPos As cls_Position) As Decimal

        If lAufmassPosSummen Is Nothing Then
            lAufmassPosSummen = New Dictionary(Of String, Decimal)

            ' Laden aller Buchung für alle offenen NAs des Projektes
            '=====================================================================================================================
            Dim lPos As List(Of String) = New List(Of String)
            Dim lAufmassZeilenAuftrag As New List(Of cls_ProjektAufmass)
            If lAufmasseBearbeitung.Count > 0 Then
                ' An empty key list is passed here instead of a single position key, and each
                ' returned line is grouped by its own PosKey.
                lAufmassZeilenAuftrag = clsFunctions.getAuftragAufmassZeilenByPosNrUebergreifend(-1, -1, -1, lPos, 4, 0)
            End If

            Dim lAufmassZeilenAuftragUebertragen As New List(Of cls_ProjektAufmass)
            If lAufmasseUebertragen.Count > 0 Then
                lAufmassZeilenAuftragUebertragen = clsFunctions.getAuftragAufmassZeilenByPosNrUebergreifend(-1, -1, -1, lPos, 4, 1)
            End If

            Dim lAufmassZeilenProjekt As New List(Of cls_ProjektAufmass)
            If lAufmasseGebucht.Count > 0 Then
                lAufmassZeilenProjekt = clsFunctions.getProjektAufmassZeilenByPosNr(oProjekt.ProjNr, lPos)
            End If
            '=====================================================================================================================

            If lAufmasseBearbeitung.Count > 0 Then
                If lAufmassZeilenAuftrag.Count > 0 Then
                    For Each oZeilen As cls_ProjektAufmass In lAufmassZeilenAuftrag
                        ' A PosKey's entry starts at zero on its first line and then accumulates
                        ' each line's Ergebnis.
                        If Not lAufmassPosSummen.ContainsKey(oZeilen.PosKey) Then
                            lAufmassPosSummen.Add(oZeilen.PosKey, Decimal.Zero)
                        End If
                        lAufmassPosSummen.Item(oZeilen.PosKey) += oZeilen.Ergebnis
                    Next
                End If
            End If

            If lAufmasseUebertragen.Count > 0 Then
                If lAufmassZeilenAuftragUebertragen.Count > 0 Then
                    For Each oZeilen As cls_ProjektAufmass In lAufmassZeilenAuftragUebertragen
                        ' Applies the same exclusion of booked measurement numbers as the
                        ' single-position version.
                        If Not lAufmasseGebucht.Contains(oZeilen.Nummer) Then
                            If Not lAufmassPosSummen.ContainsKey(oZeilen.PosKey) Then
                                lAufmassPosSummen.Add(oZeilen.PosKey, Decimal.Zero)
                            End If
                            lAufmassPosSummen.Item(oZeilen.PosKey) += oZeilen.Ergebnis
                        End If
                    Next
                End If
            End If

            If lAufmassZeilenProjekt.Count > 0 Then
                For Each oZeilen As cls_ProjektAufmass In lAufmassZeilenProjekt
                    If Not lAufmassPosSummen.ContainsKey(oZeilen.PosKey) Then
                        lAufmassPosSummen.Add(oZeilen.PosKey, Decimal.Zero)
                    End If
                    lAufmassPosSummen.Item(oZeilen.PosKey) += oZeilen.Ergebnis
                Next
            End If
        End If

        Dim dRetVal As Decimal = Decimal.Zero

        ' A position with no lines at all gets zero.
        If lAufmassPosSummen.ContainsKey(myPos.PosKey) Then
            dRetVal = lAufmassPosSummen(myPos.PosKey)
        Else
            dRetVal = Decimal.Zero
        End If

        Return dRetVal

    End Function

    ''' <summary>
    ''' Looks up open requirement notices (Status 1, MOBStatus 0) of this project and hands them
    ''' back through objListBM. Returns True when at least one exists, or when the user agrees to
    ''' create one and the reload then finds exactly one. A Nothing result, a declined prompt or a
    ''' failed creation return False.
    ''' </summary>
    Private Function checkBedarfsmeldungExists(ByRef objListBM As List(Of cls_BedarfsMeldung)) As Boolean

        ' where-Statement zusammensetzen
        Dim sWhere1 As String = "WHERE (Bedarfsmeldung.Status = 1 AND Bedarfsmeldung.MOBStatus = 0)"
        Dim sWhere2 As String = ""

        ' Projekt
        sWhere2 = " AND (Bedarfsmeldung.VorgangsArt = 1" _
                    & " AND Bedarfsmeldung.VorgangsNr = '" & Replace(oProjekt.ProjNr, "'", "''") & "')"

        ' Single quotes in the project number are doubled so that it stays a single SQL string
        ' literal.
        Dim sWhere As String = sWhere1 & sWhere2

        ' Bedarfsmeldungen laden
        objListBM = clsFunctions.getBedarfsMeldungen(sWhere)

        If Not objListBM Is Nothing Then
            If objListBM.Count < 1 Then
                ' Es existiert keine offene Bedarfsmeldung, die noch angelegt ist
                If MessageBox.Show("Es existiert keine Bedarfsmeldung (Kopf) in welche der markierte Artikel eingefügt werden könnte. Bitte erstellen Sie erst eine neue Bedarfsmeldung, die auch noch nicht abgeschlossen sein darf." _
                                   & vbNewLine _
                                   & vbNewLine _
                                   & "Möchten Sie hierfür gleich eine neue Bedarfsmeldung erstellen ?" _
                                   , "Keine beschreibbare Bedarfsmeldung gefunden", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.Yes Then

                    ' Anlegen neue Bedarfsmeldung
                    Dim oNewOrder As cls_BedarfsMeldung = erstelleBedarfsmeldungNeu()
                    ' A Nothing result means the insert failed and the error has already been
                    ' shown.
                    If oNewOrder Is Nothing Then Return False
                    ' Laden der Bedarfsmeldungen
                    objListBM = clsFunctions.getBedarfsMeldungen(sWhere)

                    ' The new notice has the same Status, MOBStatus, VorgangsArt and VorgangsNr as
                    ' the filter, so the reload is expected to return just that notice. Any other
                    ' count counts as failure, and no event is raised.
                    If objListBM.Count = 1 Then
                        RaiseEvent OnBedarfsmeldungAngelegt()
                    Else
                        Return False
                    End If
                Else
                    Return False
                End If
            End If
        Else
            ' A Nothing list is reported without offering to create a notice.
            MessageBox.Show("Es existiert keine Bedarfsmeldung (Kopf) in welche der markierte Artikel eingefügt werden könnte. Bitte erstellen Sie erst eine neue Bedarfsmeldung, die auch noch nicht abgeschlossen sein darf.", "Keine beschreibbare Bedarfsmeldung gefunden", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' Creates and inserts a new open requirement notice for the project, with header fields
    ''' matching the filter in checkBedarfsmeldungExists. If the insert fails, it shows an error and
    ''' returns Nothing.
    ''' </summary>
    Private Function erstelleBedarfsmeldungNeu() As cls_BedarfsMeldung

        Dim oNeueBedarfsmeldung As New cls_BedarfsMeldung

        ' Werte auf ihre Defaults setzen
        Dim sTmpUserKurz As String = objSettings.ALVEDORUserID
        ' Nummer is "~", a 12-digit yyMMddHHmmss timestamp and at most the first two characters of
        ' the user ID; with a user ID of two or more characters it is 15 characters long.
        If sTmpUserKurz.Length > 2 Then sTmpUserKurz = sTmpUserKurz.Substring(0, 2)
        oNeueBedarfsmeldung.Nummer = "~" & Now.ToString("yyMMddHHmmss") & sTmpUserKurz
        oNeueBedarfsmeldung.Text = "Bedarf Material"
        oNeueBedarfsmeldung.Hinweis = "erstellt aus Nachbestellung für bereits geliefertes Material"
        oNeueBedarfsmeldung.Bedarfszeitpunkt = New Date(1900, 1, 1)
        oNeueBedarfsmeldung.BedarfszeitpunktText = ""
        oNeueBedarfsmeldung.Direktlieferung = False
        ' Delivery goes to the project address, and the commission address is the project's BauHr
        ' address.
        oNeueBedarfsmeldung.LieferAdresse = oProjekt.ProjAdr
        oNeueBedarfsmeldung.KommissionsAdresse = oProjekt.BauHrAdr
        oNeueBedarfsmeldung.LieferTerminInfo = ""
        ' Kopfinfo ergänzen
        oNeueBedarfsmeldung.VorgangsArt = 1
        oNeueBedarfsmeldung.VorgangsNr = oProjekt.ProjNr
        oNeueBedarfsmeldung.AbtNr = oProjekt.AbtNr
        oNeueBedarfsmeldung.Sachbearbeiter = oProjekt.SachBearb
        oNeueBedarfsmeldung.Herkunft = 1
        oNeueBedarfsmeldung.Status = 1
        oNeueBedarfsmeldung.MOBStatus = 0
        oNeueBedarfsmeldung.AbschlussArt = 0
        oNeueBedarfsmeldung.ErstelltAm = Date.Now
        oNeueBedarfsmeldung.ErstelltVon = objSettings.ALVEDORUserID
        oNeueBedarfsmeldung.GeändertAm = Date.Now
        oNeueBedarfsmeldung.GeändertVon = objSettings.ALVEDORUserID

        ' After a successful insert, the ID is taken as the highest stored ID, read directly
        ' afterwards.
        If clsFunctions.insertBedarfsMeldung(oNeueBedarfsmeldung) Then
            ' Neue Bedarfsmeldung-ID ermitteln
            Dim iBestID As Integer = -1
            iBestID = clsFunctions.getBedarfsMeldungMAXID()
            oNeueBedarfsmeldung.ID = iBestID
        Else
            MessageBox.Show("Die Bedarfsmeldung konnte nicht angelegt werden.", "Fehler beim Anlegen der Bedarfsmeldung", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            Return Nothing
        End If


        Return oNeueBedarfsmeldung

    End Function

#End Region

End Class
