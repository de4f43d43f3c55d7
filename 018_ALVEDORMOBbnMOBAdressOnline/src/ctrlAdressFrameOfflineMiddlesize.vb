' Shows one address in a user control, looked up by its total address number. The control shows
' the master fields, the block note, the address type, the street or PO box, a grid of persons and
' a grid of contact entries. The public Set methods store the number and the person filter in
' fields and then call aktualisiereAnzeige, which clears every control and refills it from the
' address object. The link labels and the person-grid selection handler fetch the address again
' through myAdrNrGes and refill it with a changed filter, so a Set method must run before they do
' anything useful.
Imports C1.Win.C1FlexGrid
Public Class ctrlAdressFrameOfflineMiddlesize

#Region "Variablen & Eigenschaften"

    Friend objSettings As ALVEDOR.MOB.melriTix.clsSettings
    Friend objConnector As ALVEDOR.MOB.melriTix.clsConnector
    ''' <summary>
    ''' Address number from the last Set call. Link clicks and grid selection fetch the address
    ''' again with it, and it stays empty until a Set method has run.
    ''' </summary>
    Friend myAdrNrGes As String = ""
    ''' <summary>
    ''' Person id passed to SetAdrKrzlFocusAnsprechpartner, where -1 means none. While it is not -1,
    ''' ClearAnzeige keeps the focus group box, and the llbl_Ansprechpartner link can restore it as
    ''' the filter.
    ''' </summary>
    Friend myAnsprechpartnerPrimärIdÜbergabe As Integer = -1
    ''' <summary>
    ''' Person id used to filter the contact grid. With -1 every contact of the address is listed.
    ''' </summary>
    Friend myAnsprechpartnerIdFilter As Integer = -1
    ''' <summary>
    ''' Last person found through a selection in Grid_Ansprechpartner, read by
    ''' llbl_KontakteZuPerson. The Set methods do not reset it.
    ''' </summary>
    Friend myAnsprechpartnerIdLastSelection As Integer = -1

    ''' <summary>
    ''' Stays False while Grid_Ansprechpartner is being rebuilt, so AfterSelChange ignores the
    ''' selection events raised by removing and adding rows.
    ''' </summary>
    Private GridCompleteAP As Boolean = False

#End Region

#Region "Sub New"

    Public Sub New(ByRef myObjSettings As ALVEDOR.MOB.melriTix.clsSettings, ByRef myObjConnector As ALVEDOR.MOB.melriTix.clsConnector)

        InitializeComponent()

        ' Stores the references passed in by the caller.
        objSettings = myObjSettings
        objConnector = myObjConnector


    End Sub

#End Region
#Region "Sub AkutualisiereAnzeige"


    ''' <summary>
    ''' Aktualisiert die Controls
    ''' </summary>
    ''' <param name="sAdrKrzl"></param>
    ''' <remarks></remarks>
    Public Sub SetAdrKrzl(ByVal sAdrKrzl As String)
        Dim oAdresse As ALVEDOR.MOB.melriTix.cls_Adresse

        ' getAdresse can return Nothing, in which case aktualisiereAnzeige only clears the
        ' display.
        oAdresse = ALVEDOR.MOB.melriTix.clsFunctions.getAdresse(sAdrKrzl)

        ' The number is stored even when the lookup failed, so later link clicks look up the same
        ' number again.
        myAdrNrGes = sAdrKrzl
        ' Both ids go back to -1, so all contacts are shown and ClearAnzeige hides the person
        ' focus box.
        myAnsprechpartnerPrimärIdÜbergabe = -1
        myAnsprechpartnerIdFilter = -1
        aktualisiereAnzeige(oAdresse)

    End Sub


    ''' <summary>
    ''' Aktualisiert die Controls
    ''' </summary>
    ''' <param name="oAdresse"></param>
    ''' <remarks></remarks>
    Public Sub SetAdresse(ByVal oAdresse As ALVEDOR.MOB.melriTix.cls_Adresse)

        ' oAdresse must not be Nothing, because its AdrNrGes is read here before
        ' aktualisiereAnzeige checks for Nothing. No lookup takes place; the object is shown as
        ' passed.
        myAdrNrGes = oAdresse.AdrNrGes
        myAnsprechpartnerPrimärIdÜbergabe = -1
        myAnsprechpartnerIdFilter = -1
        aktualisiereAnzeige(oAdresse)

    End Sub

    ''' <summary>
    ''' Aktualisiert die Controls und springt optional auf das Tab "Kontakte"
    ''' </summary>
    ''' <param name="sAdrKrzl">Adressnummer Gesamt</param>
    ''' <param name="iAnsprechpartnerId">Ansprechpartner-Id auf den Fokus gesetzt wird</param>
    ''' <remarks></remarks>
    Public Sub SetAdrKrzlFocusAnsprechpartner(ByVal sAdrKrzl As String, ByVal iAnsprechpartnerId As Integer)
        Dim oAdresse As ALVEDOR.MOB.melriTix.cls_Adresse
        Dim oAnsprechpartner As ALVEDOR.MOB.melriTix.cls_AdressAnsprechpartner

        oAdresse = ALVEDOR.MOB.melriTix.clsFunctions.getAdresse(sAdrKrzl)

        myAdrNrGes = sAdrKrzl
        ' The id is stored before it is checked and is reset to -1 below when no matching person
        ' exists.
        myAnsprechpartnerPrimärIdÜbergabe = iAnsprechpartnerId
        ' Any negative id means the caller gave no person to focus.
        If iAnsprechpartnerId > -1 Then
            ' If there is no address or no person container, the primary id and the filter are
            ' reset to -1.
            If oAdresse IsNot Nothing AndAlso oAdresse.AnsprechpartnerItemsContainer IsNot Nothing Then
                oAnsprechpartner = Nothing
                ' Linear search that stops at the first person with a matching id.
                For Each myAP As ALVEDOR.MOB.melriTix.cls_AdressAnsprechpartner In oAdresse.AnsprechpartnerItemsContainer
                    If myAP.AnsprechpartnerID = iAnsprechpartnerId Then
                        oAnsprechpartner = myAP
                        Exit For
                    End If
                Next

                If oAnsprechpartner IsNot Nothing Then
                    ' These controls are set before aktualisiereAnzeige runs. ClearAnzeige then
                    ' leaves the box and the name alone, because the primary id is no longer -1.
                    gb_AnsprechpartnerFocus.Visible = True
                    llbl_Ansprechpartner.Text = oAnsprechpartner.Vorname & " " & oAnsprechpartner.Nachname
                    ' Index 1 is the tab that the summary calls "Kontakte".
                    Tab_AdressZusatzinfos.SelectedIndex = 1
                    myAnsprechpartnerIdFilter = iAnsprechpartnerId
                    ' aktualisiereAnzeige disables this link again through ClearAnzeige and turns
                    ' it back on only once contacts are filled with a filter above -1.
                    llbl_AlleKontakteAnzeigen.Enabled = True
                Else
                    myAnsprechpartnerPrimärIdÜbergabe = -1
                    myAnsprechpartnerIdFilter = -1
                    llbl_AlleKontakteAnzeigen.Enabled = False
                End If

            Else
                myAnsprechpartnerPrimärIdÜbergabe = -1
                myAnsprechpartnerIdFilter = -1
                llbl_AlleKontakteAnzeigen.Enabled = False
            End If
        Else
            ' Example: iAnsprechpartnerId = -1 leaves the primary id at -1 from the assignment
            ' above and clears the filter, so all contacts are shown.
            myAnsprechpartnerIdFilter = -1
            llbl_AlleKontakteAnzeigen.Enabled = False
        End If

        ' Runs in every branch, even when oAdresse is Nothing, which then only clears the display.
        aktualisiereAnzeige(oAdresse)

    End Sub

    ''' <summary>
    ''' Aktualisiert die Anzeige
    ''' </summary>
    ''' <param name="oAdresse"></param>
    ''' <remarks></remarks>
    Private Sub aktualisiereAnzeige(ByRef oAdresse As ALVEDOR.MOB.melriTix.cls_Adresse)
        Dim irow As Integer

        ' An address whose AdrNrGes is empty is treated the same as a missing one and only clears
        ' the display.
        If oAdresse IsNot Nothing Then
            If oAdresse.AdrNrGes <> "" Then

                ' The display is cleared first, so no values from the previous address survive in
                ' fields this method does not set.
                ClearAnzeige()

                tb_AdrNrGes.Text = oAdresse.AdrNrGes
                tb_Anrede.Text = oAdresse.Anrede
                tb_Vorname.Text = oAdresse.Vorname
                tb_Name.Text = oAdresse.Name
                tb_Zusatz.Text = oAdresse.Zusatz


                ' Sperrvermerk ------------------------------------------------------------
                tb_Sperrvermerk.Text = oAdresse.SperrVermerkText
                ' Values other than 0, 1 and 2 keep the LightGray colour that ClearAnzeige set.
                Select Case oAdresse.SperrVermerk
                    Case 0
                        tb_Sperrvermerk.BackColor = Color.LightGray
                    Case 1
                        tb_Sperrvermerk.BackColor = Color.Yellow
                    Case 2
                        tb_Sperrvermerk.BackColor = Color.Pink
                End Select


                ' Adressart ------------------------------------------------------------
                Select Case oAdresse.AdressArt
                    ' For any other AdressArt value the text stays empty from ClearAnzeige.
                    Case 0
                        tb_Adressart.Text = "Kunde"
                    Case 1
                        tb_Adressart.Text = "Lieferant"
                    Case 2
                        tb_Adressart.Text = "Interessent"
                    Case 3
                        tb_Adressart.Text = "Sonstiges"
                End Select


                ' Strasse / Postfach  ------------------------------------------------------------
                If oAdresse.Strasse <> "" Then
                    ' The street is preferred. The PO box is used only when the street is empty
                    ' and the PO box is filled. When both are empty, the street branch shows the
                    ' empty street with its PLZ and Ort.
                    tb_StrasseLabel.Text = "Strasse"
                    tb_Strasse.Text = oAdresse.Strasse
                    tb_PLZ.Text = oAdresse.PLZ
                    tb_Ort.Text = oAdresse.Ort
                ElseIf oAdresse.StrassePstf <> "" Then
                    tb_StrasseLabel.Text = "Postfach"
                    tb_Strasse.Text = oAdresse.StrassePstf
                    tb_PLZ.Text = oAdresse.PLZPstf
                    tb_Ort.Text = oAdresse.OrtPstf
                Else
                    tb_StrasseLabel.Text = "Strasse"
                    tb_Strasse.Text = oAdresse.Strasse
                    tb_PLZ.Text = oAdresse.PLZ
                    tb_Ort.Text = oAdresse.Ort
                End If


                ' ------------------------------------------------------------
                Grid_Ansprechpartner.Redraw = False
                GridCompleteAP = False

                ' Rows are removed from the bottom up to row 1, keeping header row 0, so no index
                ' shifts while the loop runs. Example: with 4 rows, rows 3, 2 and 1 are removed.
                For irow = Grid_Ansprechpartner.Rows.Count - 1 To 1 Step -1
                    Grid_Ansprechpartner.Rows.Remove(irow)
                Next
                If oAdresse.AnsprechpartnerItemsContainer IsNot Nothing Then
                    If oAdresse.AnsprechpartnerItemsContainer.Length > 0 Then

                        ' Counting starts at 1 because row 0 is the header. Rows.Add appends in
                        ' the same order, so irow always equals the index of the row just added.
                        irow = 1
                        For Each myAP As ALVEDOR.MOB.melriTix.cls_AdressAnsprechpartner In oAdresse.AnsprechpartnerItemsContainer
                            Dim r As Row = Grid_Ansprechpartner.Rows.Add
                            ' Example: a default size of 20 gives a height of 24.
                            r.Height = CInt(Grid_Ansprechpartner.Rows.DefaultSize * 1.2)
                            Grid_Ansprechpartner.SetData(irow, "APName", myAP.Vorname & " " & myAP.Nachname)
                            Grid_Ansprechpartner.SetData(irow, "APBemerkung", myAP.Bemerkung)
                            ' The id column is what AfterSelChange reads back to find the selected
                            ' person.
                            Grid_Ansprechpartner.SetData(irow, "APID", myAP.AnsprechpartnerID)
                            irow += 1
                        Next

                        Grid_Ansprechpartner.AutoSizeCols()
                    Else
                        ' Only the text changes here; the link stays disabled because ClearAnzeige
                        ' disabled it.
                        llbl_KontakteZuPerson.Text = "Keine Personen/Ansprechpartner definiert"
                    End If
                Else
                    llbl_KontakteZuPerson.Text = "Keine Personen/Ansprechpartner definiert"
                End If

                Grid_Ansprechpartner.Redraw = True
                GridCompleteAP = True
                ' The handler is called directly once the flag is True, so the person details fit
                ' the row selected after the refill. The handler uses neither argument, and any
                ' error while reading the selection is swallowed by its Try.
                Grid_Ansprechpartner_AfterSelChange(Nothing, Nothing)


                ' ------------------------------------------------------------
                Grid_Kontakte.Redraw = False
                ' Same bottom-up removal as for the person grid, keeping header row 0.
                For irow = Grid_Kontakte.Rows.Count - 1 To 1 Step -1
                    Grid_Kontakte.Rows.Remove(irow)
                Next

                If oAdresse.KontakteItemsContainer IsNot Nothing Then

                    irow = 1
                    For Each myKontakt As ALVEDOR.MOB.melriTix.cls_AdressKontakt In oAdresse.KontakteItemsContainer
                        ' Example: a filter of 7 keeps only contacts whose AnsprechpartnerID is 7,
                        ' while -1 keeps all of them. irow rises only for added rows, so it stays
                        ' aligned with the grid.
                        If myAnsprechpartnerIdFilter = -1 Or myKontakt.AnsprechpartnerID = myAnsprechpartnerIdFilter Then
                            Dim r As Row = Grid_Kontakte.Rows.Add
                            r.Height = CInt(Grid_Kontakte.Rows.DefaultSize * 1.2)
                            Grid_Kontakte.SetData(irow, "KontaktId", myKontakt.KontaktId)
                            Grid_Kontakte.SetData(irow, "KontaktArt", myKontakt.KontaktArt)
                            Grid_Kontakte.SetData(irow, "KontaktName", myKontakt.KontaktName)
                            Grid_Kontakte.SetData(irow, "Kontakt", myKontakt.Kontakt)
                            Grid_Kontakte.SetData(irow, "Bemerkung", myKontakt.Bemerkung)
                            Grid_Kontakte.SetData(irow, "TelNrNurZahlen", myKontakt.TelefonNrZahlen)

                            ' The icon goes into column 0. KontaktArt values outside 0 to 5 get no
                            ' image.
                            Select Case myKontakt.KontaktArt

                                Case Is = 0  ' Telefon
                                    Grid_Kontakte.SetCellImage(irow, 0, My.Resources.Telephone16)
                                Case Is = 1  ' Fax
                                    Grid_Kontakte.SetCellImage(irow, 0, My.Resources.FaxMachine16)
                                Case Is = 2  ' Email
                                    Grid_Kontakte.SetCellImage(irow, 0, My.Resources.Send__Email_16)
                                Case Is = 3  ' Web / Url
                                    Grid_Kontakte.SetCellImage(irow, 0, My.Resources.Globe16)
                                Case Is = 4  ' Mobile
                                    Grid_Kontakte.SetCellImage(irow, 0, My.Resources.MobilePhone16)
                                Case Is = 5  ' Notiz
                                    Grid_Kontakte.SetCellImage(irow, 0, My.Resources.Note16)
                            End Select

                            irow += 1
                        End If
                    Next
                    ' This turns the link back on after ClearAnzeige disabled it, but only when a
                    ' contact container exists.
                    If myAnsprechpartnerIdFilter > -1 Then
                        llbl_AlleKontakteAnzeigen.Enabled = True
                    End If
                    Grid_Kontakte.AutoSizeCols()
                End If
                Grid_Kontakte.Redraw = True


                ' ------------------------------------------------------------
                tb_Benutzerfeld1.Text = oAdresse.Benutzerfeld1
                tb_Benutzerfeld2.Text = oAdresse.Benutzerfeld2
                tb_Benutzerfeld3.Text = oAdresse.Benutzerfeld3
                tb_Benutzerfeld4.Text = oAdresse.Benutzerfeld4
                tb_Benutzerfeld5.Text = oAdresse.Benutzerfeld5

                tb_Selekt1.Text = oAdresse.Selekt1
                tb_Selekt2.Text = oAdresse.Selekt2
                ' The department number is shown with the prefix "Nr.: ".
                tb_Abteilung.Text = "Nr.: " & oAdresse.AbteilungsNr.ToString


            Else
                ' An empty address number clears the display without filling anything.
                ClearAnzeige()
            End If

        Else
            ' A missing address clears the display in the same way.
            ClearAnzeige()
        End If

    End Sub
    ''' <summary>
    ''' Leert die Anzeige der Adresse
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ClearAnzeige()
        tb_AdrNrGes.Text = ""
        tb_Anrede.Text = ""
        tb_Vorname.Text = ""
        tb_Name.Text = ""
        tb_Zusatz.Text = ""

        ' The focus box is hidden only when no person id was passed in. It therefore stays visible
        ' across refreshes caused by link clicks after SetAdrKrzlFocusAnsprechpartner.
        If myAnsprechpartnerPrimärIdÜbergabe = -1 Then
            gb_AnsprechpartnerFocus.Visible = False
            llbl_Ansprechpartner.Text = "-"
        End If
        ' SetAdrKrzlFocusAnsprechpartner enables this link before the refresh, but this line
        ' disables it again, so it depends on aktualisiereAnzeige turning it back on after filling
        ' contacts.
        llbl_AlleKontakteAnzeigen.Enabled = False
        tb_Sperrvermerk.Text = ""
        tb_Sperrvermerk.BackColor = Color.LightGray
        tb_Adressart.Text = ""
        tb_StrasseLabel.Text = "Strasse"
        tb_Strasse.Text = ""
        tb_PLZ.Text = ""
        tb_Ort.Text = ""
        ' Setting the count to 1 leaves only the header row in each grid.
        Grid_Kontakte.Rows.Count = 1
        Grid_Ansprechpartner.Rows.Count = 1
        llbl_KontakteZuPerson.Text = ""
        ' This link stays disabled until AfterSelChange finds a person for the selected row.
        llbl_KontakteZuPerson.Enabled = False
        tb_PersonDaten.Text = ""
        tb_Benutzerfeld1.Text = ""
        tb_Benutzerfeld2.Text = ""
        tb_Benutzerfeld3.Text = ""
        tb_Benutzerfeld4.Text = ""
        tb_Benutzerfeld5.Text = ""
        tb_Selekt1.Text = ""
        tb_Selekt2.Text = ""
        tb_Abteilung.Text = ""

    End Sub


#End Region

#Region "Sub ....._LinkClicked"
    ''' <summary>
    ''' Setzt den Fokus auf den definierten Ansprechpartner und zeigt die zugehörigen Kontakte
    ''' </summary>
    ''' <param name="sender">llbl_Ansprechpartner</param>
    ''' <param name="e">Parameter der Serie des LinkLabel_LinkClicked Events</param>
    ''' <remarks></remarks>
    Private Sub llbl_Ansprechpartner_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llbl_Ansprechpartner.LinkClicked
        Dim sAdresse As ALVEDOR.MOB.melriTix.cls_Adresse

        sAdresse = ALVEDOR.MOB.melriTix.clsFunctions.getAdresse(myAdrNrGes)
        ' This restores the person passed in as the filter. Example: the control was opened with
        ' id 12 and "all contacts" set the filter to -1; clicking the name sets it back to 12.
        ' Since the box is visible only when that id is not -1, the restored filter is a real
        ' person.
        myAnsprechpartnerIdFilter = myAnsprechpartnerPrimärIdÜbergabe
        Tab_AdressZusatzinfos.SelectedIndex = 1
        ' The address is fetched again by number instead of reusing an object, so the grids
        ' reflect the current result of getAdresse.
        aktualisiereAnzeige(sAdresse)

    End Sub

    ''' <summary>
    ''' Filter sodass alle Kontakte unabhängig vom Ansprechpartner angezeigt werden
    ''' </summary>
    ''' <param name="sender">llbl_AlleKontakteAnzeigen</param>
    ''' <param name="e">Parameter der Serie des LinkLabel_LinkClicked Events</param>
    ''' <remarks></remarks>
    Private Sub llbl_AlleKontakteAnzeigen_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llbl_AlleKontakteAnzeigen.LinkClicked
        Dim oAdresse As ALVEDOR.MOB.melriTix.cls_Adresse

        oAdresse = ALVEDOR.MOB.melriTix.clsFunctions.getAdresse(myAdrNrGes)
        ' Only the filter is cleared. The primary id stays, so the focus box and the name link
        ' remain for switching back.
        myAnsprechpartnerIdFilter = -1
        aktualisiereAnzeige(oAdresse)


    End Sub

#End Region


    ''' <summary>
    ''' Aktiviert sobald ein Ansprechpartner im Grid_Ansprechpartner ausgewählt wird
    ''' das Linklabel llbl_KontakteZuPerson
    ''' </summary>
    ''' <param name="sender">Grid_Ansprechpartner</param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Grid_Ansprechpartner_AfterSelChange(sender As Object, e As RangeEventArgs) Handles Grid_Ansprechpartner.AfterSelChange
        Dim oAdresse As ALVEDOR.MOB.melriTix.cls_Adresse
        Dim oAnsprechpartner As ALVEDOR.MOB.melriTix.cls_AdressAnsprechpartner
        Dim iAPId As Integer
        Dim sTmp As String

        ' Any exception in this handler is swallowed, and the display then keeps its previous
        ' state.
        Try
            'Sub beim Befüllen ausstellen
            If GridCompleteAP = True Then

                ' GetData returns Nothing for an empty id cell, and such a row is ignored.
                If Grid_Ansprechpartner.GetData(Grid_Ansprechpartner.RowSel, "APID") IsNot Nothing Then
                    ' Integer.Parse throws on non-numeric content, and that exception is caught by
                    ' the surrounding Try.
                    iAPId = Integer.Parse(Grid_Ansprechpartner.GetData(Grid_Ansprechpartner.RowSel, "APID").ToString)

                    ' Only positive ids are looked up, so an id of 0 is ignored like an empty
                    ' cell.
                    If iAPId > 0 Then
                        ' The address is fetched again by myAdrNrGes, and the details come from
                        ' that object rather than from the grid cells.
                        oAdresse = ALVEDOR.MOB.melriTix.clsFunctions.getAdresse(myAdrNrGes)
                        oAnsprechpartner = Nothing

                        If oAdresse IsNot Nothing Then
                            If oAdresse.AnsprechpartnerItemsContainer IsNot Nothing Then
                                For Each myAP As ALVEDOR.MOB.melriTix.cls_AdressAnsprechpartner In oAdresse.AnsprechpartnerItemsContainer
                                    If myAP.AnsprechpartnerID = iAPId Then
                                        oAnsprechpartner = myAP
                                        Exit For
                                    End If
                                Next

                                If oAnsprechpartner IsNot Nothing Then
                                    ' Remembered so that llbl_KontakteZuPerson can later filter
                                    ' the contact grid to this person.
                                    myAnsprechpartnerIdLastSelection = iAPId
                                    llbl_KontakteZuPerson.Text = "Kontakte zu " & oAnsprechpartner.Vorname & " " & oAnsprechpartner.Nachname
                                    llbl_KontakteZuPerson.Enabled = True

                                    ' Each field that is not empty adds one labelled line ending
                                    ' in CRLF. Example: Zusatz "A" and an empty Bemerkung give
                                    ' "Zusatz: A" followed by CRLF. If no person matches, the
                                    ' details box and the link keep their previous values.
                                    sTmp = ""
                                    If oAnsprechpartner.Zusatz <> "" Then sTmp = sTmp & "Zusatz: " & oAnsprechpartner.Zusatz & vbCrLf
                                    If oAnsprechpartner.Bemerkung <> "" Then sTmp = sTmp & "Bemerkung: " & oAnsprechpartner.Bemerkung & vbCrLf
                                    If oAnsprechpartner.BenutzerFeld1 <> "" Then sTmp = sTmp & "BF1: " & oAnsprechpartner.BenutzerFeld1 & vbCrLf
                                    If oAnsprechpartner.BenutzerFeld2 <> "" Then sTmp = sTmp & "BF2: " & oAnsprechpartner.BenutzerFeld2 & vbCrLf
                                    If oAnsprechpartner.BenutzerFeld3 <> "" Then sTmp = sTmp & "BF3: " & oAnsprechpartner.BenutzerFeld3 & vbCrLf
                                    If oAnsprechpartner.BenutzerFeld4 <> "" Then sTmp = sTmp & "BF4: " & oAnsprechpartner.BenutzerFeld4 & vbCrLf
                                    If oAnsprechpartner.BenutzerFeld5 <> "" Then sTmp = sTmp & "BF5: " & oAnsprechpartner.BenutzerFeld5 & vbCrLf
                                    tb_PersonDaten.Text = sTmp
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        Catch ex As Exception

        End Try

    End Sub

    Private Sub llbl_KontakteZuPerson_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles llbl_KontakteZuPerson.LinkClicked
        Dim oAdresse As ALVEDOR.MOB.melriTix.cls_Adresse

        ' Nothing happens until a selection has stored a person id.
        If myAnsprechpartnerIdLastSelection > -1 Then
            ' The last selected person becomes the contact filter, and the refill then lists only
            ' that person's contacts and enables "all contacts".
            myAnsprechpartnerIdFilter = myAnsprechpartnerIdLastSelection
            oAdresse = ALVEDOR.MOB.melriTix.clsFunctions.getAdresse(myAdrNrGes)
            Tab_AdressZusatzinfos.SelectedIndex = 1
            aktualisiereAnzeige(oAdresse)
        End If


    End Sub
End Class
