' Two private routines push locally stored installer orders to a remote web service reached
' through objConnector. Both read the current orders through getAuftraege with the same arguments,
' and both build a MobStateInfo from the local sync settings. The first routine packs every order
' with a positive MontJournID into pipe-separated "id|status|remark" strings and sends them all in
' one UpdateAuftragMOBStatus call. The second routine takes orders whose MontJournID and TerminId
' are both negative, creates each one remotely together with an appointment, and then writes the
' returned appointment and MontJournID back into the local stores. Both routines report either
' through the form's status bar and message boxes or, in silent mode, through raised events, and
' both return False if any step failed.
#Region "Imports"
Imports System.Xml.Serialization
Imports ALVEDOR.MOB.melriTix
Imports ALVEDOR.MOB.melriTix.clsFunctions
Imports ALVEDOR.MOB.bnMOBForm.bnMOBForm
#End Region

Partial Public Class clsMontJournOnline
    Implements ALVEDOR.MOB.melriTix.intMOB


#Region "Declarations"
#End Region

#Region "private Functions"
    ''' <summary>
    ''' ''' Ändert den Status und/oder die Bemerkung für einen Auftrag direkt in der MONTJOURNE
    ''' </summary>
    Private Function AuftragsStatusUpdateMobStatusUpdate(ByVal SilentMode As Boolean, ByVal iMontageauftragsART As Integer) As Boolean
        'Verarbeitung der Auftragsstati  - mob. Monteur
        Dim blnReturn As Boolean = True
        ' Outside silent mode the status bar switches to active before the blocking remote work,
        ' and DoEvents lets the form repaint first.
        If SilentMode = False Then
            MeBase.bnStatusProgressText = "Fernzugriff - bitte warten"
            MeBase.bnStatusProgress = ALVEDOR.MOB.bnMOBForm.bnMOBForm.enuStatusProgress.Active
            Application.DoEvents()
        End If

        ' oInfo.Message is added to the error texts below, so it starts empty; oStatusAbgleich
        ' carries the local sync state taken from objSettings.
        Dim oInfo As New de.velvoro.mob.MobStateInfo
        oInfo.Message = ""
        oInfo.state = True
        oInfo.oStatusAbgleich = getStatusAbgleichObjektLokal(objSettings)

        Try

            'aktuelle Aufträge lokal
            Dim AktuelleAuftraegeLokal As New List(Of cls_Auftrag)
            ' This is the same call with the same arguments as in the insert routine, so both
            ' routines see the same set of current local orders.
            AktuelleAuftraegeLokal = getAuftraege(iMontageauftragsART, 0, -1, Nothing, 0)

            If AktuelleAuftraegeLokal.Count > 0 Then
                ' The array starts empty rather than Nothing, so its Length stays 0 when no order
                ' qualifies and the web service is not called.
                Dim myMobStatUpdate() As String = New String() {}

                For Each myAuftrag As cls_Auftrag In AktuelleAuftraegeLokal
                    ' Only orders with a positive MontJournID are sent; orders with a zero or
                    ' negative ID are left out of the status update.
                    If myAuftrag.MontJournID > 0 Then
                        Dim strStatUpdate As String = ""
                        ' Quotes and pipes are stripped from the remark so the pipe stays an
                        ' unambiguous field separator. For example, ID 4711, status 3 and remark
                        ' "Kunde's Tür | offen" become "4711|3|Kundes Tür  offen". A Nothing
                        ' remark would throw here and end up in the outer Catch.
                        strStatUpdate = myAuftrag.MontJournID.ToString & "|" & myAuftrag.MOBStatus.ToString & "|" & myAuftrag.Bemerkung.Replace("'", "").Replace("|", "")
                        If Not myMobStatUpdate Is Nothing Then
                            Dim intNewDimension As Integer = myMobStatUpdate.Length + 1
                            ' The array grows by one slot for each qualifying order, and the new
                            ' entry goes into the last index.
                            System.Array.Resize(myMobStatUpdate, intNewDimension)
                            myMobStatUpdate(intNewDimension - 1) = strStatUpdate
                        Else
                            ReDim Preserve myMobStatUpdate(0)
                            myMobStatUpdate(0) = strStatUpdate
                        End If
                    End If
                Next

                If myMobStatUpdate.Length > 0 Then
                    ' Call Webservice
                    Try
                        If SilentMode = False Then
                            ' The progress text shows how many entries are sent, for example
                            ' "Übertrage Update von 12 Auftragsstati" for twelve orders.
                            MeBase.bnStatusProgressText = "Übertrage Update von " & myMobStatUpdate.Length.ToString & " Auftragsstati"
                            Application.DoEvents()
                        Else
                            RaiseEvent OnMontJournAbgleichSilentProgress(True, "Übertrage Update von " & myMobStatUpdate.Length.ToString & " Auftragsstati", "")
                        End If
                        ' The timeout is set from the settings just before the call, so this
                        ' request uses the status-sync timeout and not whatever value was set
                        ' before.
                        objConnector.objService.Timeout = objSettings.Timeout_MontJournStatusAbgleich
                        ' All entries travel in a single request. An exception here is handled by
                        ' the inner Catch, which only sets the result to False and reports the
                        ' error.
                        objConnector.objService.UpdateAuftragMOBStatus(objConnector.objAuth, oInfo, myMobStatUpdate, objSettings.ALVEDORUserID)
                    Catch ex As Exception
                        blnReturn = False
                        If SilentMode = False Then
                            MeBase.bnStatusProgress = ALVEDOR.MOB.bnMOBForm.bnMOBForm.enuStatusProgress.Fehle
                            Application.DoEvents()
                            MessageBox.Show("Fehler beim Update der Auftragsstati und Bemerkungen: " & ex.Message & vbNewLine & vbNewLine & oInfo.Message, "Fehler", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                        Else
                            RaiseEvent OnMontJournAbgleichSilentError(False, "Fehler beim Update der Auftragsstati und Bemerkungen.", "Fehler beim Update der Auftragsstati und Bemerkungen: " & ex.Message & vbNewLine & vbNewLine & oInfo.Message)
                        End If
                    End Try
                End If
            End If
            If SilentMode = False Then
                Application.DoEvents()
            End If

        Catch ex As Exception
            ' The outer Catch covers failures while reading the local orders or while building the
            ' strings, for example a Nothing remark.
            blnReturn = False
            If SilentMode = False Then
                MeBase.bnStatusProgress = ALVEDOR.MOB.bnMOBForm.bnMOBForm.enuStatusProgress.Fehle
                Application.DoEvents()
                MessageBox.Show("Fehler beim Update des Status von aktuellen Aufträgen: " & ex.Message, "Fehler", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Else
                RaiseEvent OnMontJournAbgleichSilentError(False, "Fehler beim Update des Status von aktuellen Aufträgen.", "Fehler beim Update des Status von aktuellen Aufträgen: " & ex.Message)
            End If
        End Try

        ' The result is True only when neither Catch ran.
        Return blnReturn

    End Function
    ''' <summary>
    ''' ''' Legt Aufträge als Termine in MONTJOURNE an, die im MOB. Monteur manuell 
    ''' (nicht aus MONTJOURNE abgeglichen) erstellt worden sind (MontJournID = nle. 0)
    ''' </summary>
    Private Function AuftragsStatusUpdateMobAuftragInsert(ByVal SilentMode As Boolean, ByVal iMontageauftragsART As Integer) As Boolean
        'Verarbeitung der Auftragsstati  - mob. Monteur
        Dim blnReturn As Boolean = True
        ' The same status-bar handling as in the status update: it is set to active before any
        ' remote work starts.
        If SilentMode = False Then
            MeBase.bnStatusProgressText = "Fernzugriff - bitte warten"
            MeBase.bnStatusProgress = ALVEDOR.MOB.bnMOBForm.bnMOBForm.enuStatusProgress.Active
            Application.DoEvents()
        End If

        Dim oInfo As New de.velvoro.mob.MobStateInfo
        oInfo.Message = ""
        oInfo.state = True
        oInfo.oStatusAbgleich = getStatusAbgleichObjektLokal(objSettings)

        Try

            'aktuelle Aufträge lokal
            Dim AktuelleAuftraegeLokal As New List(Of cls_Auftrag)
            ' Both IDs are tested per order below, so the same list can contain orders for both
            ' routines.
            AktuelleAuftraegeLokal = getAuftraege(iMontageauftragsART, 0, -1, Nothing, 0)

            If AktuelleAuftraegeLokal.Count > 0 Then
                For Each myAuftrag As cls_Auftrag In AktuelleAuftraegeLokal
                    ' An order counts as manually created only while both its MontJournID and its
                    ' TerminId are negative. Once either one has been written back as a positive
                    ' value, later runs skip the order.
                    If myAuftrag.MontJournID < 0 And myAuftrag.TerminId < 0 Then
                        ' Call Webservice
                        If myAuftrag.AuftrAusgefArb.Length > 250 Then myAuftrag = getAuftrag(myAuftrag.ID, iMontageauftragsART, 0)
                        Dim oNewAuftrag As New de.velvoro.mob.MobAuftragContainer
                        oNewAuftrag.myAuftrag = CastMOBAuftrag(myAuftrag)
                        ' Als Termin anlegen:
                        Dim oNewTermin As New de.velvoro.mob.MobTermin
                        oNewTermin.Art = "F"
                        ' Process kind maps to the appointment type as 0→"R", 1→"P", 2→"W", and
                        ' any other value such as 5 maps to "O".
                        Select Case myAuftrag.VorgangsArt
                            Case 0
                                oNewTermin.Typ = "R"
                            Case 1
                                oNewTermin.Typ = "P"
                            Case 2
                                oNewTermin.Typ = "W"
                            Case Else
                                oNewTermin.Typ = "O"
                        End Select
                        oNewTermin.Status = "1"
                        ' For type "W" the system number goes into TypNr and the process number
                        ' into WartTerminNr. Other types put the process number into TypNr. Empty
                        ' values leave these fields unset.
                        If oNewTermin.Typ = "W" Then
                            If myAuftrag.WAnlagenNr <> "" Then oNewTermin.TypNr = myAuftrag.WAnlagenNr
                            If myAuftrag.VorgangsNr <> "" Then oNewTermin.WartTerminNr = myAuftrag.VorgangsNr
                        Else
                            If myAuftrag.VorgangsNr <> "" Then oNewTermin.TypNr = myAuftrag.VorgangsNr
                        End If
                        oNewTermin.TerminArt = "F"
                        oNewTermin.WV = False
                        oNewTermin.Kurzbezeichnung = myAuftrag.Betreff
                        ' The subject is followed directly by "(order number / user id)" with no
                        ' space, for example "Heizung prüfen(M-12 / 7)". Cutting the text at 255
                        ' characters can drop this suffix when the subject is long.
                        oNewTermin.Kurzbezeichnung &= "(" & myAuftrag.Montageauftragsnummer & " / " & objSettings.ALVEDORUserID & ")"
                        If oNewTermin.Kurzbezeichnung.Length > 255 Then
                            oNewTermin.Kurzbezeichnung = oNewTermin.Kurzbezeichnung.Substring(0, 255)
                        End If
                        oNewTermin.Beschreibung = "Termin aus mob. Monteur, manueller Auftrag " & myAuftrag.Montageauftragsnummer & vbNewLine
                        ' Name, address and client are written into the description only when
                        ' there is no address number. Otherwise the address number is passed in
                        ' Adresse instead.
                        If myAuftrag.AdrNrGes = "" Then
                            oNewTermin.Beschreibung &= myAuftrag.Name & ", " & myAuftrag.Strasse & ", " & myAuftrag.PLZ & " " & myAuftrag.Ort & vbNewLine
                            If myAuftrag.AuftrGeber <> "" Then
                                oNewTermin.Beschreibung &= "Auftraggeber: " & myAuftrag.AuftrGeber & vbNewLine
                            End If
                        End If
                        oNewTermin.TerminDauertermin = "0"
                        If myAuftrag.AdrNrGes <> "" Then oNewTermin.Adresse = myAuftrag.AdrNrGes
                        ' An order without a date (MinValue) sends 12/30/1899 as both start and
                        ' end, and the order's own dates are used only when a date is set.
                        If myAuftrag.Termin = DateTime.MinValue Then
                            oNewTermin.TerminVon = #12/30/1899#
                            oNewTermin.TerminBis = #12/30/1899#
                        Else
                            oNewTermin.TerminVon = myAuftrag.Termin
                            oNewTermin.TerminBis = myAuftrag.TerminBis
                        End If
                        'Bemerkung kann alles sein, muss für den Import ja nicht übertragen werden
                        oNewTermin.BStatus = 0
                        oNewTermin.BTyp = 0
                        oNewTermin.WVDatum = Now
                        oNewTermin.Createuser = objSettings.ALVEDORUserID
                        oNewTermin.Createdate = Now
                        ' Each order's remote call has its own Try, so a failing order sets the
                        ' result to False while the loop goes on with the next order.
                        Try
                            If SilentMode = False Then
                                MeBase.bnStatusProgressText = "Anlage Auftrag " & myAuftrag.Montageauftragsnummer
                                Application.DoEvents()
                            Else
                                RaiseEvent OnMontJournAbgleichSilentProgress(True, "Anlage Auftrag " & myAuftrag.Montageauftragsnummer, "")
                            End If
                            ' The timeout is set again for each order before
                            ' InsertAuftragAndTermin is called.
                            objConnector.objService.Timeout = objSettings.Timeout_MontJournStatusAbgleich
                            'Einen Auftrag zu einem Termin anlegen:
                            '- Der Auftrag wird mit dem WebService InsertAuftragAndTermin zusammen mit einem Termin in der Monteurdatenbank 
                            'angelegt und an MONTJOURNE übertragen.
                            'Mit insertTermin wird der Termin auch im lokalen Terminkalender des MOB.Monteur angelegt.
                            'Mit updateAuftragTerminVerknuepfung wird die Auftrags-TerminID des Auftrags gesetzt.
                            'Der Auftrag wird mit dem updateAuftragMontJournID in der lokalen Auftrags-Datenbank MobMon_Auftraegen.sdf übernommen

                            If objConnector.objService.InsertAuftragAndTermin(objConnector.objAuth, oInfo, oNewAuftrag, oNewTermin, objSettings.ALVEDORMonteurPersonalNr) Then
                                'Termin und Auftrag auf vorhandene IDs prüfen
                                Dim lTerminId As Integer = oNewTermin.TerminID
                                ' The appointment ID is read from oNewTermin after the call. A
                                ' value of zero or less skips all local appointment handling.
                                If lTerminId > 0 Then
                                    ' The appointment is stored locally only if the cast keeps the
                                    ' same ID. Only when insertTermin returns True does the order
                                    ' get the TerminId, lose its own dates and have its link
                                    ' updated. If insertTermin returns False, the order stays
                                    ' unchanged and the result is not touched.
                                    Dim oTM As cls_Termin = CastMOBTermin(oNewTermin)
                                    If oTM.TerminID = lTerminId Then
                                        If insertTermin(oTM) Then
                                            myAuftrag.TerminId = lTerminId
                                            myAuftrag.Termin = DateTime.MinValue ' Datum im Auftrag löschen, die befindet sich ja jetzt im Termin
                                            myAuftrag.TerminBis = DateTime.MinValue
                                            updateAuftragTerminVerknuepfung(myAuftrag.ID, lTerminId, iMontageauftragsART, 0)
                                        End If
                                    End If
                                End If

                                ' The MontJournID is read from the container's order after the
                                ' call, cast back, and stored under the local order ID. After that
                                ' the order has a positive MontJournID, so later status updates
                                ' include it.
                                Dim lAuftragsId As Integer = oNewAuftrag.myAuftrag.MontJournID
                                If lAuftragsId > 0 Then
                                    Dim oMA As cls_Auftrag = CastMOBAuftrag(oNewAuftrag.myAuftrag)
                                    ' A failed local update of the MontJournID sets the result to
                                    ' False, and a later order that succeeds does not reset it.
                                    If oMA.MontJournID = lAuftragsId Then
                                        If Not updateAuftragMontJournID(oMA.ID, oMA.MontJournID, iMontageauftragsART, 0) Then blnReturn = False
                                    End If
                                End If

                            Else
                                ' A False reply from the service counts as a failed insert for
                                ' this order, and oInfo.Message is shown along with the error
                                ' text.
                                blnReturn = False
                                If SilentMode = False Then
                                    MessageBox.Show("Auftrag konnte scheinbar nicht angelegt werden: " & oInfo.Message)
                                Else
                                    RaiseEvent OnMontJournAbgleichSilentError(False, "Auftrag konnte scheinbar nicht angelegt werden.", "Auftrag konnte scheinbar nicht angelegt werden: " & oInfo.Message)
                                End If
                            End If

                        Catch ex As Exception
                            ' An exception from the service or from the local updates is reported
                            ' with the order number, so the user can tell which order failed.
                            blnReturn = False
                            If SilentMode = False Then
                                MeBase.bnStatusProgress = ALVEDOR.MOB.bnMOBForm.bnMOBForm.enuStatusProgress.Fehle
                                Application.DoEvents()
                                MessageBox.Show("Fehler beim Anlegen der Auftragsdaten via Webservice für Auftrag " & myAuftrag.Montageauftragsnummer & ": " & ex.Message & vbNewLine & vbNewLine & oInfo.Message, "Fehler", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                            Else
                                RaiseEvent OnMontJournAbgleichSilentError(False, "Fehler beim Anlegen der Auftragsdaten via Webservice für Auftrag " & myAuftrag.Montageauftragsnummer,
                                "Fehler beim Anlegen der Auftragsdaten via Webservice für Auftrag " & myAuftrag.Montageauftragsnummer & ": " & ex.Message & vbNewLine & vbNewLine & oInfo.Message)
                            End If
                        End Try
                    End If
                Next
            End If
            If SilentMode = False Then
                Application.DoEvents()
            End If

        Catch ex As Exception
            ' This Catch also takes exceptions raised while building an order's appointment, which
            ' ends the loop for all orders that follow.
            blnReturn = False
            If SilentMode = False Then
                MeBase.bnStatusProgress = ALVEDOR.MOB.bnMOBForm.bnMOBForm.enuStatusProgress.Fehle
                Application.DoEvents()
                MessageBox.Show("Fehler beim INSERT von manuellen Aufträgen als Status-Update: " & ex.Message, "Fehler", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Else
                RaiseEvent OnMontJournAbgleichSilentError(False, "Fehler beim INSERT von manuellen Aufträgen als Status-Update.", "Fehler beim INSERT von manuellen Aufträgen als Status-Update: " & ex.Message)
            End If
        End Try

        ' The result is False if any order failed, and a later successful order does not set it
        ' back to True.
        Return blnReturn

    End Function

#End Region

#Region "Events"
#End Region

End Class
