' Builds the plain-text closing summary for the current myAuftrag and shows it in
' tb_Abschluss_Zusammenfassung. It picks one of three layouts by MontageauftragsART (0, 3 or 4),
' but only when MOBStatus is 400 or 410; otherwise it shows a not-finished notice whose wording
' depends on objSettings.AllgVorabKundenUnterschrift. Layouts 0 and 3 walk the form's myPositionen
' in list order, first loading them through AktualisiereMaterialposFromDB when they are Nothing,
' and pad each column with StringLeerAuffüllen. Layout 3 also pulls time entries from clsFunctions
' and filters them against the report text already built, so the order of appends matters. Layout
' 4 pairs measurement lines with positions looked up by PosKey.
Imports ALVEDOR.MOB.melriTix

Partial Class frmAuftragsbearbeitung
    Inherits ALVEDOR.MOB.bnMOBForm.bnMOBForm

    ''' <summary>
    ''' Any MontageauftragsART other than 0, 3 or 4 matches no branch, so the textbox keeps whatever
    ''' text it showed before the call. The method reads myAuftrag, myPositionen, objSettings and
    ''' iHistoryDaten from the form, and in each finished branch it builds its text in a local
    ''' string that is assigned to the textbox in one step.
    ''' </summary>
    Private Sub AktualisiereAbschlussZusammenfassung()

        ' diese Funktion erstellt eine kurze Zusammenfassung für die neue
        ' Kundenakzeptanz. Es sollen die geleisteten Arbeiten, Materialien und
        ' sonstige wichtige Information in strukturierter Form aufgeführt werden.
        ' Insbesondere eingesetzte Arbeitszeiten und Materialien sollen separat
        ' aufgelistet werden.
        If myAuftrag.MontageauftragsART = 0 Then

            ' Only statuses 400 and 410 count as finished here. Any other status, including a
            ' missing or new one, falls to the Else branch and its not-finished notice.
            If myAuftrag.MOBStatus = 400 Or myAuftrag.MOBStatus = 410 Then

                ' der Auftrag ist abgeschlossen und wurde unterschrieben ...

                If myPositionen Is Nothing Then AktualisiereMaterialposFromDB()

                ' The report is built by repeated string concatenation. Every row ends with
                ' vbNewLine, and each block closes with one extra blank line so that entries stay
                ' visually separated in the textbox.
                Dim strReport As String = ""
                strReport = strReport & "Auftrag Nr. " & myAuftrag.Montageauftragsnummer & vbNewLine
                ' The date shown is the day the summary is rebuilt, not a stored order date.
                ' Opening the same order on a later day shows a different date, unlike the
                ' Regiebericht branch, which prints Wiedervorlage.
                strReport = strReport & "Ausgeführt am " & Date.Today.ToString("dd.MM.yyyy") & vbNewLine & vbNewLine

                ' The work description is printed only when the setting AllgAusgefArbErsteTextpos
                ' is greater than zero; with zero or a negative value the block is left out
                ' entirely.
                If objSettings.AllgAusgefArbErsteTextpos > 0 Then
                    strReport = strReport & "Ausgeführte Arbeiten:" & vbNewLine
                    ' Bare line feeds in the stored text are replaced with vbNewLine so the
                    ' multi-line textbox breaks the lines where the stored text does.
                    strReport = strReport & myAuftrag.AuftrAusgefArb.Replace(vbLf, vbNewLine) & vbNewLine & vbNewLine
                End If
                ' The three checks are independent. AuftrErledigt values 1, 0 and -1 each print
                ' one line, and any other value prints no completion line at all.
                If myAuftrag.AuftrErledigt = 1 Then strReport = strReport & "Arbeiten erledigt: JA" & vbNewLine & vbNewLine
                If myAuftrag.AuftrErledigt = 0 Then strReport = strReport & "Arbeiten erledigt: NEIN" & vbNewLine & vbNewLine
                If myAuftrag.AuftrErledigt = -1 Then strReport = strReport & "Arbeiten erledigt: keine Angabe" & vbNewLine & vbNewLine

                ' nun drucken wir das Material aus ...
                Dim lastPosEH As String = ""
                ' These three locals carry state across loop iterations: the key "PosTitel.PosNr"
                ' of the last N position, its quantity, and how many U rows have been printed
                ' under it. U rows later use them to decide on indentation.
                Dim lastPosMenge As Decimal = 0
                Dim lastPosIndex As Integer = 0
                ' If StringLeerAuffüllen returns the requested width, a material row spans 40 + 8
                ' + 8 + 2 + 8 = 66 characters, matching the column headings and the dashed rule
                ' below.
                strReport = strReport & "Position                                           Menge   Einheit" & vbNewLine
                strReport = strReport & "------------------------------------------------------------------" & vbNewLine
                ' With no positions loaded, only the headings and the two dashed rules are
                ' printed, so an empty table still appears in the summary.
                If Not myPositionen Is Nothing Then
                    For Each oPosition As cls_Position In myPositionen.oPositionen
                        ' PosSaKZ selects the layout. T gives a heading line, B gives free text, Z
                        ' gives a surcharge/discount block, and P is split further by PosSaSZ. Any
                        ' other code is printed as a material row.
                        Select Case oPosition.PosSaKZ
                            Case "T" ' Titelposition
                                ' The title is padded to 15 characters so that PosText1 starts in
                                ' the same column for every title line.
                                strReport = strReport & StringLeerAuffüllen(oPosition.PosTitel, 15) & " " & oPosition.PosText1 & vbNewLine
                                strReport = strReport & vbNewLine
                            Case "B" ' Beschreibungstext
                                ' Description texts are printed only for PosTexKZ "0" or "1". Any
                                ' other value skips the text without any output.
                                If oPosition.PosTexKZ = "0" Or oPosition.PosTexKZ = "1" Then
                                    Dim strBerichtText As String = oPosition.PosLText
                                    ' Stored long texts may be RTF. Anything starting with "{\rtf"
                                    ' is converted to plain text so that no RTF markup reaches the
                                    ' textbox.
                                    If strBerichtText.StartsWith("{\rtf") Then strBerichtText = clsFunctions.ConvertRtfToText(strBerichtText)
                                    strReport = strReport & strBerichtText & vbNewLine
                                    strReport = strReport & vbNewLine
                                End If
                            Case "Z" ' Zuschlag/Abschlag-Position
                                strReport = strReport & "Zuschlag/Abschlag: " & vbNewLine
                                ' PosText1 is always printed; PosText2 is added only when it is
                                ' not empty, so a one-line text produces no blank filler row.
                                strReport = strReport & StringLeerAuffüllen(oPosition.PosText1, 40) & vbNewLine
                                If oPosition.PosText2 <> "" Then strReport = strReport & StringLeerAuffüllen(oPosition.PosText2, 40) & vbNewLine
                                strReport = strReport & vbNewLine
                            Case "P" ' Positionsarten ...
                                Select Case oPosition.PosSaSZ
                                    ' Because this case is empty, D positions leave lastPosEH,
                                    ' lastPosMenge and lastPosIndex untouched. U positions that
                                    ' follow are still compared against the earlier N position.
                                    Case "D" ' 42 = Dienstleistungen ... auslassen

                                    Case "N" ' 43 = Normalposition ... NACH der Kopfposition ausdrucken, sofern von gleichem Kopf
                                        ' The key joins title and number. For example, PosTitel
                                        ' "01" and PosNr "3" give "01.3", and later U positions
                                        ' with the same pair are treated as belonging to this head
                                        ' position.
                                        lastPosEH = oPosition.PosTitel & "." & oPosition.PosNr
                                        lastPosMenge = oPosition.PosMenge
                                        ' The counter is reset for every N position, even one with
                                        ' quantity zero, so the " bestehend aus:" line can appear
                                        ' once under each head position.
                                        lastPosIndex = 0
                                        ' Rows with quantity zero are not printed, but the key and
                                        ' quantity above are still stored, which affects the U
                                        ' positions that follow.
                                        If oPosition.PosMenge <> 0 Then
                                            strReport = strReport & StringLeerAuffüllen(oPosition.PosArtNr, 40) &
                                                                    "        " &
                                                                    StringLeerAuffüllen(oPosition.PosMenge.ToString, 8, False) & "  " &
                                                                    StringLeerAuffüllen(oPosition.PosEinh, 8, False) & vbNewLine
                                            strReport = strReport & StringLeerAuffüllen(oPosition.PosText1, 40) & vbNewLine
                                            If oPosition.PosText2 <> "" Then strReport = strReport & StringLeerAuffüllen(oPosition.PosText2, 40) & vbNewLine
                                            strReport = strReport & vbNewLine
                                        End If
                                    Case "U" ' 44 = In Kopfposition aufgehobene Position
                                        ' überprüfen, ob in der Zusammenfassung aufgehobene Positionen unterdrückt werden sollen
                                        If objSettings.AbschlussUposAusblendenAnzeige <> 1 Then
                                            If oPosition.PosMenge <> 0 Then

                                                ' The U position's key is compared with lastPosEH. A
                                                ' match is indented under the head position, and a
                                                ' mismatch, or a U position with no N before it
                                                ' (lastPosEH still empty), is printed flat.
                                                If oPosition.PosTitel & "." & oPosition.PosNr = lastPosEH Then
                                                    ' gehört der Position zur gleichen Kopfposition, dann mit Einrückung ...
                                                    If lastPosMenge <> 0 Then
                                                        ' The heading is written only before the first
                                                        ' matching U row. For example, with three U rows
                                                        ' under "01.3", lastPosIndex goes 0, 1, 2, 3 and "
                                                        ' bestehend aus:" appears once.
                                                        If lastPosIndex = 0 Then strReport = strReport & " bestehend aus:" & vbNewLine
                                                        lastPosIndex += 1
                                                        ' The leading blank before PosArtNr and the texts
                                                        ' produces the indentation, and it uses one of the
                                                        ' 40 padded characters, so the column widths stay
                                                        ' the same.
                                                        strReport = strReport & StringLeerAuffüllen(" " & oPosition.PosArtNr, 40) &
                                                        "        " &
                                                        StringLeerAuffüllen(oPosition.PosMenge.ToString, 8, False) & "  " &
                                                             StringLeerAuffüllen(oPosition.PosEinh, 8, False) & vbNewLine
                                                        strReport = strReport & StringLeerAuffüllen(" " & oPosition.PosText1, 40) & vbNewLine
                                                        If oPosition.PosText2 <> "" Then strReport = strReport & StringLeerAuffüllen(" " & oPosition.PosText2, 40) & vbNewLine
                                                        strReport = strReport & vbNewLine
                                                    End If
                                                Else
                                                    ' gehört nicht zur Kopfposition, dann OHNE Einrückung ...
                                                    strReport = strReport & StringLeerAuffüllen(oPosition.PosArtNr, 40) & "        " &
                                                    StringLeerAuffüllen(oPosition.PosMenge.ToString, 8, False) & "  " &
                                                         StringLeerAuffüllen(oPosition.PosEinh, 8, False) & vbNewLine
                                                    strReport = strReport & StringLeerAuffüllen(oPosition.PosText1, 40) & vbNewLine
                                                    If oPosition.PosText2 <> "" Then strReport = strReport & StringLeerAuffüllen(oPosition.PosText2, 40) & vbNewLine
                                                    strReport = strReport & vbNewLine
                                                End If

                                            End If
                                        End If
                                    ' Any other PosSaSZ gets the same flat row as an N position
                                    ' but does not update lastPosEH, lastPosMenge or lastPosIndex.
                                    Case Else
                                        If oPosition.PosMenge <> 0 Then
                                            strReport = strReport & StringLeerAuffüllen(oPosition.PosArtNr, 40) &
                                             "        " &
                                             StringLeerAuffüllen(oPosition.PosMenge.ToString, 8, False) & "  " &
                                             StringLeerAuffüllen(oPosition.PosEinh, 8, False) & vbNewLine
                                            strReport = strReport & StringLeerAuffüllen(oPosition.PosText1, 40) & vbNewLine
                                            If oPosition.PosText2 <> "" Then strReport = strReport & StringLeerAuffüllen(oPosition.PosText2, 40) & vbNewLine
                                            strReport = strReport & vbNewLine
                                        End If
                                End Select
                            ' Positions with an unlisted PosSaKZ are printed as material rows, but
                            ' only when their quantity is not zero.
                            Case Else ' alle anderen Positionsarten 
                                If oPosition.PosMenge <> 0 Then
                                    strReport = strReport & StringLeerAuffüllen(oPosition.PosArtNr, 40) &
                                                            "        " &
                                                            StringLeerAuffüllen(oPosition.PosMenge.ToString, 8, False) & "  " &
                                                            StringLeerAuffüllen(oPosition.PosEinh, 8, False) & vbNewLine
                                    strReport = strReport & StringLeerAuffüllen(oPosition.PosText1, 40) & vbNewLine
                                    If oPosition.PosText2 <> "" Then strReport = strReport & StringLeerAuffüllen(oPosition.PosText2, 40) & vbNewLine
                                    strReport = strReport & vbNewLine
                                End If
                        End Select
                    Next
                End If


                ' The closing rule is appended even when no position was printed.
                strReport = strReport & "------------------------------------------------------------------" & vbNewLine

                ' Anzeigen ...
                Me.tb_Abschluss_Zusammenfassung.Text = strReport
            Else
                ' Text is assigned here and then extended with &=. The notice therefore replaces
                ' any previous summary instead of adding to it.
                Me.tb_Abschluss_Zusammenfassung.Text = vbNewLine & "*** AUFTRAG NOCH NICHT ABGESCHLOSSEN ***"
                ' A value of 0 means the advance signature is not enabled. Any other value shows
                ' the longer note about an advance signature.
                If objSettings.AllgVorabKundenUnterschrift = 0 Then
                    Me.tb_Abschluss_Zusammenfassung.Text &= vbNewLine & vbNewLine
                    Me.tb_Abschluss_Zusammenfassung.Text &= "Die Möglichkeit der VORAB-Kundenunterschrift ist nicht freigegeben." & vbNewLine
                Else
                    Me.tb_Abschluss_Zusammenfassung.Text &= vbNewLine & vbNewLine
                    Me.tb_Abschluss_Zusammenfassung.Text &= "Die VORAB-Kundenunterschrift ist allerdings freigegeben" & vbNewLine
                    Me.tb_Abschluss_Zusammenfassung.Text &= "und kann jederzeit durchgeführt werden." & vbNewLine
                    Me.tb_Abschluss_Zusammenfassung.Text &= "Bitte beachten Sie, dass dadurch auch nach geleisteter" & vbNewLine
                    Me.tb_Abschluss_Zusammenfassung.Text &= "Kundenunterschrift noch Änderungen an Material und Arbeitszeit" & vbNewLine
                    Me.tb_Abschluss_Zusammenfassung.Text &= "möglich sind." & vbNewLine & vbNewLine
                    Me.tb_Abschluss_Zusammenfassung.Text &= "Der Zeitpunkt der Unterschrift wird in jedem Fall festgehalten." & vbNewLine
                End If
            End If

        ElseIf myAuftrag.MontageauftragsART = 3 Then

            ' Wenn der Auftrag als Regiebericht vorliegt müssen wir hier einen Umweg gehen...

            ' der Auftrag ist abgeschlossen und wurde unterschrieben ...
            If myAuftrag.MOBStatus = 400 Or myAuftrag.MOBStatus = 410 Then

                ' Positions are loaded on demand, as in the order branch. If the load still leaves
                ' myPositionen as Nothing, the positions block below is skipped.
                If myPositionen Is Nothing Then AktualisiereMaterialposFromDB()

                Dim strReport As String = ""
                strReport = strReport & "Bericht Nr. " & myAuftrag.Montageauftragsnummer & vbNewLine
                ' The report date comes from Wiedervorlage, the same date used below to select
                ' time entries, so header and hours refer to one day.
                strReport = strReport & "vom " & myAuftrag.Wiedervorlage.ToString("dd.MM.yyyy") & vbNewLine & vbNewLine
                strReport = strReport & "Tätigkeiten / Arbeitsfortschritt:" & vbNewLine
                ' Unlike the order branch, the work text is always printed here, with no setting
                ' check.
                strReport = strReport & myAuftrag.AuftrAusgefArb.Replace(vbLf, vbNewLine) & vbNewLine & vbNewLine
                If Not myPositionen Is Nothing Then
                    For Each oPosition As cls_Position In myPositionen.oPositionen
                        Select Case oPosition.PosSaKZ
                            ' Description texts are printed regardless of PosTexKZ, with the same
                            ' RTF-to-text conversion as above.
                            Case "B" ' Beschreibungstext
                                Dim strBerichtText As String = oPosition.PosLText
                                If strBerichtText.StartsWith("{\rtf") Then strBerichtText = clsFunctions.ConvertRtfToText(strBerichtText)
                                strReport = strReport & strBerichtText & vbNewLine
                                strReport = strReport & vbNewLine
                            Case "Z" ' Zuschlag/Abschlag-Position
                                strReport = strReport & "Zuschlag/Abschlag: " & vbNewLine
                                strReport = strReport & StringLeerAuffüllen(oPosition.PosText1, 40) & vbNewLine
                                If oPosition.PosText2 <> "" Then strReport = strReport & StringLeerAuffüllen(oPosition.PosText2, 40) & vbNewLine
                                strReport = strReport & vbNewLine
                            ' P positions show only their texts and no quantity or unit. PosLText
                            ' is appended as stored, without the RTF check used for B.
                            Case "P" ' Positionsarten ...
                                strReport = strReport & StringLeerAuffüllen(oPosition.PosText1, 40) & vbNewLine
                                If oPosition.PosText2 <> "" Then strReport = strReport & StringLeerAuffüllen(oPosition.PosText2, 40) & vbNewLine
                                If oPosition.PosLText <> "" Then strReport = strReport & oPosition.PosLText & vbNewLine
                                strReport = strReport & vbNewLine
                            ' Other kinds print quantity and unit even when the quantity is zero,
                            ' unlike the zero-quantity skip in the order branch.
                            Case Else ' alle anderen Positionsarten 
                                strReport = strReport & StringLeerAuffüllen(oPosition.PosArtNr, 40) &
                                "        " &
                                StringLeerAuffüllen(oPosition.PosMenge.ToString, 8, False) & "  " &
                                StringLeerAuffüllen(oPosition.PosEinh, 8, False) & vbNewLine
                                strReport = strReport & StringLeerAuffüllen(oPosition.PosText1, 40) & vbNewLine
                                If oPosition.PosText2 <> "" Then strReport = strReport & StringLeerAuffüllen(oPosition.PosText2, 40) & vbNewLine
                                strReport = strReport & vbNewLine
                        End Select
                    Next
                End If

                ' Regiearbeiten : Arbeitszeiten ausdrucken
                Dim strAZFloskl As String = ""
                ' Two queries that differ only in the fifth argument (0 and 4) are merged into one
                ' list, so both sets of entries for the Wiedervorlage day go through the same
                ' filter.
                Dim alArbeiten = clsFunctions.getAuftragAZten(1, myAuftrag.VorgangsNr,
                                                              myAuftrag.Wiedervorlage, myAuftrag.Wiedervorlage, 0, 0)
                alArbeiten.AddRange(clsFunctions.getAuftragAZten(1, myAuftrag.VorgangsNr,
                                                                 myAuftrag.Wiedervorlage, myAuftrag.Wiedervorlage, 4, 0))
                For Each oArbeitszeit As cls_Arbeitszeit In alArbeiten
                    ' A time entry is kept only if its tempMontageauftragsNr stands on its own, not
                    ' as part of a longer number, somewhere in the report text built so far. This
                    ' loop must therefore stay after the header and the positions are appended, or
                    ' entries are dropped. And does not
                    ' short-circuit, so getLohnart is called for every entry, even ones the text
                    ' test already rejects.
                    If IstRegieberichtAusgewaehlt(strReport, oArbeitszeit.tempMontageauftragsNr) And
                        clsFunctions.getLohnart(oArbeitszeit.Lohnart).VerarbMerker = 0 Then
                        ' Each row starts with the entry's tempMontageauftragsNr, so the reader
                        ' sees which report the hours belong to. StdBzwAnzahl uses format N2: two
                        ' decimals with the current culture's separators, so 7.5 becomes "7,50"
                        ' under a German culture.
                        strAZFloskl = strAZFloskl & StringLeerAuffüllen(oArbeitszeit.tempMontageauftragsNr & ": " & oArbeitszeit.Name, 40) &
                                    "        " &
                                    StringLeerAuffüllen(oArbeitszeit.StdBzwAnzahl.ToString("N2"), 8, False) & "  " &
                                    StringLeerAuffüllen("Std.", 8, False) & vbNewLine
                    End If
                Next
                ' The list is emptied before the variable receives the next query result, so the
                ' loop below sees only the new entries.
                alArbeiten.Clear()
                'Zusätzlich Fahrtzeiten 
                alArbeiten = clsFunctions.getAuftragAZten(1, myAuftrag.VorgangsNr, myAuftrag.Wiedervorlage, myAuftrag.Wiedervorlage, 0, 1)
                ' The same two-part filter is applied to the entries from the third query (fifth
                ' argument 0, sixth argument 1). The text test still runs against strReport, which
                ' does not yet contain any Regie hours, because strAZFloskl is appended only after
                ' this loop.
                For Each oArbeitszeit As cls_Arbeitszeit In alArbeiten
                    If IstRegieberichtAusgewaehlt(strReport, oArbeitszeit.tempMontageauftragsNr) And
                        clsFunctions.getLohnart(oArbeitszeit.Lohnart).VerarbMerker = 0 Then
                        strAZFloskl = strAZFloskl & StringLeerAuffüllen(oArbeitszeit.tempMontageauftragsNr & ": " & oArbeitszeit.Name, 40) &
                                    "        " &
                                    StringLeerAuffüllen(oArbeitszeit.StdBzwAnzahl.ToString("N2"), 8, False) & "  " &
                                    StringLeerAuffüllen("Std.", 8, False) & vbNewLine
                    End If
                Next

                ' The Regie heading and its rows appear only when at least one entry passed the
                ' filters; otherwise the block is omitted entirely.
                If strAZFloskl <> "" Then
                    strReport = strReport & "Arbeitszeiten Regiearbeiten:" & vbNewLine & strAZFloskl & vbNewLine
                End If
                ' This heading is printed even when the query below returns Nothing, in which case
                ' no rows follow it.
                strReport = strReport & "Beschäftigte / Arbeitszeiten:" & vbNewLine

                ' Arbeitszeiten	
                Dim alAzen = clsFunctions.getAuftragAZten(myAuftrag.ID, myAuftrag.MontageauftragsART, iHistoryDaten)

                ' A Nothing result skips both the rows and the two blank lines, so the closing
                ' rule follows the heading directly.
                If alAzen IsNot Nothing Then
                    For Each oArbeitszeit As cls_Arbeitszeit In alAzen
                        ' Only entries whose wage type has VerarbMerker 0 are listed; other wage
                        ' types are left out of the hours.
                        If clsFunctions.getLohnart(oArbeitszeit.Lohnart).VerarbMerker = 0 Then
                            strReport = strReport & StringLeerAuffüllen(oArbeitszeit.Name, 40) &
                                   "        " &
                                   StringLeerAuffüllen(oArbeitszeit.StdBzwAnzahl.ToString("N2"), 8, False) & "  " &
                                   StringLeerAuffüllen("Std.", 8, False) & vbNewLine
                        End If
                    Next
                    ' Two blank lines separate the hour rows from the closing rule.
                    strReport = strReport & vbNewLine & vbNewLine
                End If
                strReport = strReport & "------------------------------------------------------------------" & vbNewLine

                ' Anzeigen ...
                Me.tb_Abschluss_Zusammenfassung.Text = strReport
            Else
                Me.tb_Abschluss_Zusammenfassung.Text = vbNewLine & "*** BERICHT NOCH NICHT ABGESCHLOSSEN ***"
                If objSettings.AllgVorabKundenUnterschrift = 0 Then
                    Me.tb_Abschluss_Zusammenfassung.Text &= vbNewLine & vbNewLine
                    Me.tb_Abschluss_Zusammenfassung.Text &= "Die Möglichkeit der VORAB-Kundenunterschrift ist nicht freigegeben." & vbNewLine
                Else
                    Me.tb_Abschluss_Zusammenfassung.Text &= vbNewLine & vbNewLine
                    Me.tb_Abschluss_Zusammenfassung.Text &= "Die VORAB-Kundenunterschrift ist allerdings freigegeben" & vbNewLine
                    Me.tb_Abschluss_Zusammenfassung.Text &= "und kann jederzeit durchgeführt werden." & vbNewLine
                    Me.tb_Abschluss_Zusammenfassung.Text &= "Bitte beachten Sie, dass dadurch auch nach geleisteter" & vbNewLine
                    Me.tb_Abschluss_Zusammenfassung.Text &= "Kundenunterschrift noch Änderungen an den erfassten Daten" & vbNewLine
                    Me.tb_Abschluss_Zusammenfassung.Text &= "möglich sind." & vbNewLine & vbNewLine
                    Me.tb_Abschluss_Zusammenfassung.Text &= "Der Zeitpunkt der Unterschrift wird in jedem Fall festgehalten." & vbNewLine

                End If
            End If


        ElseIf myAuftrag.MontageauftragsART = 4 Then
            ' Aufmass-Erfassung

            ' der Auftrag ist abgeschlossen und wurde unterschrieben ...
            If myAuftrag.MOBStatus = 400 Or myAuftrag.MOBStatus = 410 Then

                ' The measurement lines are fetched by order ID and PlanStunden converted with
                ' CInt. The same PlanStunden value is printed below as the Aufmass number.
                Dim MyAufmassDaten As List(Of cls_ProjektAufmass) = clsFunctions.getAuftragAufmassZeilen(myAuftrag.ID, CInt(myAuftrag.PlanStunden),
                                                                                                            -1, -1, 4, iHistoryDaten, "")

                ' Projektpositionen
                Dim MyPspPositionen = clsFunctions.getProjektPositionen((myAuftrag.VorgangsNr), -1)
                Dim aufmassErfassung As String = ""
                ' PlanStunden is printed with ToString, so its full value appears here, while the
                ' query above used it rounded to an Integer by CInt.
                aufmassErfassung &= "Aufmass Nr. " & myAuftrag.PlanStunden.ToString & vbNewLine
                aufmassErfassung &= "vom " & myAuftrag.Wiedervorlage.ToString("dd.MM.yyyy") & vbNewLine & vbNewLine
                ' The order number appears as the ID of this capture, below the Aufmass number and
                ' date.
                aufmassErfassung &= "ID der Erfassung:" & myAuftrag.Montageauftragsnummer & vbNewLine & vbNewLine

                aufmassErfassung &= "Position       Kurztext                                      Menge    Einh    " & vbNewLine
                aufmassErfassung &= "----------------------------------------------------------------------------" & vbNewLine


                ' If no measurement lines are returned, only the headings and the two dashed rules
                ' are shown.
                If MyAufmassDaten IsNot Nothing Then
                    For Each AufmassPos As cls_ProjektAufmass In MyAufmassDaten
                        'Aufmassposition vorhanden?
                        Dim AuftragsPos As cls_Position = Nothing
                        ' The project positions are searched first by PosKey. The lookup runs
                        ' twice when it succeeds: once for the test and once for the Clone.
                        If IsNothing(MyPspPositionen.getPositionByKey(AufmassPos.PosKey)) = False Then
                            AuftragsPos = MyPspPositionen.getPositionByKey(AufmassPos.PosKey).Clone
                        Else
                            Try
                                ' If the fallback lookup throws, including the
                                ' NullReferenceException raised when it returns Nothing and Clone
                                ' is called on that, the Catch below builds a placeholder instead
                                ' of aborting the summary.
                                AuftragsPos = clsFunctions.getAuftragPosition(AufmassPos.PosKey, myAuftrag.MontageauftragsART, iHistoryDaten).Clone
                            Catch
                                ' evtl. gibt es diese Auftragsposition gar nicht, nur als Aufmasszeile erfasst worden...

                                AuftragsPos = New cls_Position(cls_Position.enPosArt.enExtern)
                                ' The placeholder shows the unknown key as its second text line,
                                ' so the reader can still identify the measurement line, and uses
                                ' "k.A." as the unit.
                                AuftragsPos.PosKey = AufmassPos.PosKey
                                AuftragsPos.PosText1 = "Zusatzposition - nicht gefunden"
                                AuftragsPos.PosText2 = AufmassPos.PosKey
                                AuftragsPos.PosEinh = "k.A."
                            End Try
                        End If

                        ' PosAnzeige fills the first 15-character column. What follows on the same
                        ' line depends on whether an explanation exists.
                        aufmassErfassung &= StringLeerAuffüllen(AufmassPos.PosAnzeige, 15)
                        ' With an explanation, the first line ends after it, and the position text
                        ' below is indented by 15 blanks. Without one, PosText1 continues the
                        ' PosAnzeige line directly.
                        If AufmassPos.Erlaeuterung <> "" Then
                            aufmassErfassung &= StringLeerAuffüllen(AufmassPos.Erlaeuterung, 60) & "        " & vbNewLine
                        End If
                        If Not IsNothing(AuftragsPos) Then
                            If AufmassPos.Erlaeuterung <> "" Then aufmassErfassung &= StringLeerAuffüllen("", 15)
                            ' PosText1 is padded to 47 characters. PosText2 is printed only when
                            ' it is neither Nothing nor empty.
                            aufmassErfassung &= StringLeerAuffüllen(AuftragsPos.PosText1, 47) & vbNewLine
                            If Not String.IsNullOrEmpty(AuftragsPos.PosText2) Then
                                aufmassErfassung &= StringLeerAuffüllen("", 15) &
                                StringLeerAuffüllen(AuftragsPos.PosText2, 47) & vbNewLine
                            End If
                            ' For a quantity other than 1 the formula is prefixed with the
                            ' quantity. For example, Menge 2 and RechenAnsatz "3*4" show "2 x
                            ' 3*4". Either way, Ergebnis and the unit follow in 8-character
                            ' columns with no space between them.
                            If AufmassPos.Menge <> 1.0 Then
                                aufmassErfassung &= StringLeerAuffüllen("Rechenansatz:", 15) &
                            StringLeerAuffüllen(AufmassPos.Menge.ToString & " x " & AufmassPos.RechenAnsatz, 35) &
                            "        " & StringLeerAuffüllen(AufmassPos.Ergebnis.ToString, 8, False) &
                            StringLeerAuffüllen(AuftragsPos.PosEinh, 8, False) & "  " &
                            StringLeerAuffüllen("", 8, False) & vbNewLine
                            Else
                                aufmassErfassung &= StringLeerAuffüllen("Rechenansatz:", 15) &
                            StringLeerAuffüllen(AufmassPos.RechenAnsatz, 35) &
                            "        " & StringLeerAuffüllen(AufmassPos.Ergebnis.ToString, 8, False) &
                            StringLeerAuffüllen(AuftragsPos.PosEinh, 8, False) & "  " &
                            StringLeerAuffüllen("", 8, False) & vbNewLine
                            End If
                            ' A blank line closes each measurement entry, whether or not PosText2
                            ' or an explanation was printed.
                            aufmassErfassung &= vbNewLine
                        End If
                    Next
                End If
                ' The closing rule is as wide as the heading rule at the top of this layout.
                aufmassErfassung &= "----------------------------------------------------------------------------" & vbNewLine

                ' Anzeigen ...
                Me.tb_Abschluss_Zusammenfassung.Text = aufmassErfassung
            Else
                ' The not-finished notice uses the same two settings-dependent variants as the
                ' other two layouts, differing only in the first line and in the phrase about
                ' changes to the recorded data.
                Me.tb_Abschluss_Zusammenfassung.Text = vbNewLine & "*** AUFMASS-ERFASSUNG NOCH NICHT ABGESCHLOSSEN ***"
                If objSettings.AllgVorabKundenUnterschrift = 0 Then
                    Me.tb_Abschluss_Zusammenfassung.Text &= vbNewLine & vbNewLine
                    Me.tb_Abschluss_Zusammenfassung.Text &= "Die Möglichkeit der VORAB-Kundenunterschrift ist nicht freigegeben." & vbNewLine
                Else
                    Me.tb_Abschluss_Zusammenfassung.Text &= vbNewLine & vbNewLine
                    Me.tb_Abschluss_Zusammenfassung.Text &= "Die VORAB-Kundenunterschrift ist allerdings freigegeben" & vbNewLine
                    Me.tb_Abschluss_Zusammenfassung.Text &= "und kann jederzeit durchgeführt werden." & vbNewLine
                    Me.tb_Abschluss_Zusammenfassung.Text &= "Bitte beachten Sie, dass dadurch auch nach geleisteter" & vbNewLine
                    Me.tb_Abschluss_Zusammenfassung.Text &= "Kundenunterschrift noch Änderungen an den erfassten Daten" & vbNewLine
                    Me.tb_Abschluss_Zusammenfassung.Text &= "möglich sind." & vbNewLine & vbNewLine
                    Me.tb_Abschluss_Zusammenfassung.Text &= "Der Zeitpunkt der Unterschrift wird in jedem Fall festgehalten." & vbNewLine
                End If
            End If
        End If
    End Sub
End Class
