' Uploads finished orders of one order type from the mobile device to the central system and
' removes each accepted order locally. AuftragsUpload loads the orders and syncs requirement
' reports first if any belong to them. For each order it optionally checks for a PDF report, then
' packs the order with its appointment, positions, stock info, work times, log, attachments and
' maintenance records into one container and sends it through objConnector. An order is passed to
' the local maintenance transfer routines, archived where configured, and deleted only after the
' upload and the follow-up confirmation both succeed. Progress and errors go to the status bar and
' message boxes, or to the silent-mode events when SilentMode is True.
Option Explicit On
Option Strict On

Imports ALVEDOR.MOB.melriTix
Imports ALVEDOR.MOB.melriTix.clsFunctions
Imports ALVEDOR.MOB.melriTix.de

Partial Public Class clsMontJournOnline
    Implements intMOB

    ''' <summary>
    ''' Returns False only when an exception aborts the run. Orders that are skipped, rejected or
    ''' left unconfirmed still give True and are reported only through the messages.
    ''' iMontageauftragsART selects which order type is loaded and is passed to every local lookup;
    ''' the checks below compare it with 0, 3 and 4.
    ''' </summary>
    Private Function AuftragsUpload(ByVal SilentMode As Boolean, iMontageauftragsART As Integer) As Boolean
        Dim myResult As Boolean = True
        Dim bAlleUebertragen As Boolean = True

        ' In interactive mode the status text and progress start are set, and DoEvents lets the
        ' form repaint before the blocking work begins. Silent mode shows nothing at this point.
        If SilentMode = False Then
            MeBase.bnStatusProgressText = "Fernzugriff - bitte warten"
            MeBase.bnStatusProgress = bnMOBForm.bnMOBForm.enuStatusProgress.Start
            System.Windows.Forms.Application.DoEvents()
        End If

        ' One MobStateInfo instance is reused for every ReturnAuftrag call in the loop, so its
        ' Message collects text over the whole run and ends up in the final error message. It
        ' starts out True, with an empty message and the local status object from
        ' getStatusAbgleichObjektLokal.
        Dim myState As New velvoro.mob.MobStateInfo
        myState.Message = ""
        myState.state = True
        myState.oStatusAbgleich = getStatusAbgleichObjektLokal(objSettings)

        ' A separate state object for ConfirmNewAuftrag, also shared by all orders. After each
        ' confirmation only its state and Message are read.
        Dim myStateConfirm As New velvoro.mob.MobStateInfo
        myStateConfirm.Message = ""
        myStateConfirm.state = True

        ' Holds the result of the most recent ReturnAuftrag call. The Catch block shows its
        ' TransferMessage, which belongs to an earlier order if the exception happened before the
        ' current order was sent.
        Dim myTransferLog As velvoro.mob.MobAuftragTransferLog = Nothing
        ' myStep records the phase reached, from 01 to 19 with lettered sub-steps, so the
        ' interactive error box can name where an exception happened.
        Dim myStep = "01"
        Try
            Dim myMontAuf As New List(Of cls_Auftrag)
            ' Loads the orders of the given type with the arguments 400, -1, Nothing and 0. An
            ' empty list goes straight to the branch that reports that no orders were found.
            myMontAuf = getAuftraege(iMontageauftragsART, 400, -1, Nothing, 0)
            If myMontAuf.Count > 0 Then

                'zuerst die Bedarfsmeldungen nachziehen. Damit haben wir "Bestellung eingetroffen"(später bei Archiv-Log 10)
                Dim AnzBmsBeiAbgeschlosseneMontageauftraege As Integer = 0
                AnzBmsBeiAbgeschlosseneMontageauftraege = CountAbgeschlosseneBmZuAbgeschlosseneMontageauftraege(myMontAuf)
                ' The requirement-report sync runs only when at least one such report belongs to
                ' the loaded orders, and it completes before any order is sent.
                If AnzBmsBeiAbgeschlosseneMontageauftraege > 0 Then
                    doBedarfsmeldungenAbgleich(True)
                End If

                If SilentMode = False Then
                    MeBase.bnStatusProgressText = "Es werden " & myMontAuf.Count.ToString & " Aufträge zurückübertragen."
                    System.Windows.Forms.Application.DoEvents()
                Else
                    ' Silent mode reports the same text through OnMontJournAbgleichSilentProgress
                    ' instead of the status bar; every progress message in this method follows
                    ' this pattern.
                    RaiseEvent OnMontJournAbgleichSilentProgress(True, "Es werden " & myMontAuf.Count.ToString & " Aufträge zurückübertragen.", "")
                End If

                myStep = "02"

                logFileAppendLine("LogDatenaustausch", "Auftragsupload: Upload von insg. " & myMontAuf.Count.ToString & " abgeschlossenen Aufträgen:")

                ' The half-second pause blocks the calling thread, which in interactive mode is
                ' the one that pumps the form through DoEvents.
                System.Threading.Thread.Sleep(500)

                For Each myAuftrag In myMontAuf

                    ' The PDF check applies only when AutoDruckAuchOhneKdUnterschrift is 1. With
                    ' any other value every order goes on to be packed, whatever attachments it
                    ' has.
                    If objSettings.AutoDruckAuchOhneKdUnterschrift = 1 Then

                        'rückübertragung nur wenn der zugehörige PDF-Arbeitsbericht hinzugefügt wurde
                        Dim myPDFArbeitsbericht As Boolean = False
                        ' Type 0 looks for an attachment of kind 6 and type 3 for kind 7, both by
                        ' the order's local ID. For any other type no lookup runs and the flag
                        ' stays False, so the order is skipped below unless its own type is 4.
                        If iMontageauftragsART = 0 Then
                            For Each myb64 In getAuftragBase64Item(myAuftrag.ID, 6, iMontageauftragsART, 0)
                                If myb64.Art = 6 Then 'PDF-Arbeitsberichte
                                    myPDFArbeitsbericht = True
                                    Exit For
                                End If
                            Next
                        ElseIf iMontageauftragsART = 3 Then
                            For Each myb64 In getAuftragBase64Item(myAuftrag.ID, 7, iMontageauftragsART, 0) 'TTM
                                If myb64.Art = 7 Then 'PDF-Berichte
                                    myPDFArbeitsbericht = True
                                    Exit For
                                End If
                            Next
                        End If
                        ' The exemption tests the order's own MontageauftragsART, not the
                        ' iMontageauftragsART parameter used for the lookup above.
                        If Not myAuftrag.MontageauftragsART = 4 Then
                            'abs rückübertragung nicht zwingend mit arbeitsbericht
                            If myPDFArbeitsbericht = False Then
                                If SilentMode = False Then
                                    MeBase.bnStatusProgressText = "Auftrag '" & myAuftrag.Montageauftragsnummer & "' enthält keinen gedruckten Montagebericht !"
                                    System.Windows.Forms.Application.DoEvents()
                                    ' In interactive mode the warning stays visible for 2.5
                                    ' seconds before the loop moves on. Silent mode raises the
                                    ' progress event without waiting.
                                    System.Threading.Thread.Sleep(2500)
                                Else
                                    RaiseEvent OnMontJournAbgleichSilentProgress(True, "Auftrag '" & myAuftrag.Montageauftragsnummer & "' enthält keinen gedruckten Montagebericht !", "")
                                End If
                                ' Within this method, this is the only place that clears
                                ' myState.state; the next ReturnAuftrag call hands myState back
                                ' as the server set it, so bAlleUebertragen makes the final
                                ' summary report failure. The order is neither sent nor deleted
                                ' locally.
                                myState.state = False
                                bAlleUebertragen = False

                                ' Each skipped order appends its own line, prefixed by a line
                                ' break, to myState.Message. Unless a later service call changes
                                ' the message, that text appears in the final error message.
                                myState.Message &= vbNewLine & "Auftrag '" & myAuftrag.Montageauftragsnummer & "' enthält keinen PDF Arbeitsbericht und wurde daher nicht zurückübertragen."
                                Continue For
                            End If
                        End If
                    End If

                    ' A fresh container for each order. Every block below handles both a Nothing
                    ' array and an existing one, so nothing is assumed about how the container
                    ' type initializes its arrays.
                    Dim myConAuf As New velvoro.mob.MobAuftragContainer

                    myStep = "03"
                    ' A work text longer than 250 characters, for example 300, makes the order be
                    ' reloaded with getAuftrag. The reloaded object replaces the loop variable, so
                    ' the cast, logging, archiving and delete below all use it.
                    If myAuftrag.AuftrAusgefArb.Length > 250 Then
                        'wenn der ausgeführte Arbeitsbericht zu lang ist, dann Auftrag erneut laden
                        myAuftrag = getAuftrag(myAuftrag.ID, iMontageauftragsART, 0)
                    End If
                    ' The container carries the cast copy. Later lookups key on its
                    ' Montageauftragsnummer or MobileID, while the local follow-up calls after the
                    ' upload use myAuftrag.ID.
                    myConAuf.myAuftrag = CastMOBAuftrag(myAuftrag)
                    myStep = "04"
                    ' A TerminId of 0 or less means no appointment is attached. An ID that
                    ' getTermin cannot resolve also leaves the container's Termin unset.
                    If myAuftrag.TerminId > 0 Then
                        myStep = "04a"
                        Dim myTermin As cls_Termin = getTermin(myAuftrag.TerminId)
                        If Not myTermin Is Nothing Then
                            myConAuf.Termin = CastMOBTermin(myTermin)

                            'Hack für die Übertragung der Status an Zentralsystem in Ausprägung 2
                            If objSettings.AllgTerminDurchAZtAktionAnpassen = 2 Then
                                ' With setting value 2 the appointment status sent is overwritten
                                ' with "4", whatever it was locally.
                                myConAuf.Termin.Status = "4"
                            End If

                        End If
                    End If

                    myStep = "05"
                    'bei MONT den ausgefAztext als 1. Textposition anlegen
                    If iMontageauftragsART = 0 AndAlso objSettings.AllgAusgefArbErsteTextpos = 1 Then
                        If Not myAuftrag.AuftrAusgefArb = "" Then

                            myStep = "06"
                            'ausgeführte Arbeiten als 1. Positionen hinzufügen
                            Dim myaAzInc As Integer = 0
                            Dim myMoreItems As Boolean = True
                            Dim myTextPositions As List(Of cls_Position) = getAuftragPositionen(myConAuf.myAuftrag.Montageauftragsnummer, iMontageauftragsART, 0).oPositionen

                            myStep = "07"
                            ' Finds the first free number in the series 000aA, 000aA1, 000aA2 and
                            ' so on among positions with an empty title. Each pass builds the
                            ' candidate and scans the list. The inner loop sets myMoreItems back
                            ' to False after every non-matching item, so it ends True only when a
                            ' match breaks out. Example: untitled positions 000aA and 000aA1 move
                            ' the counter from 0 to 1 to 2, and 000aA2 is used. An empty or
                            ' Nothing list stops at once, leaving 000aA.
                            Do While myMoreItems
                                Dim aaAz As String = "000aA"
                                If myaAzInc > 0 Then
                                    aaAz &= myaAzInc.ToString
                                End If

                                If Not myTextPositions Is Nothing Then
                                    If myTextPositions.Count = 0 Then myMoreItems = False
                                    For Each tPos In myTextPositions
                                        If tPos.PosTitel = "" And tPos.PosNr = aaAz Then
                                            myMoreItems = True
                                            Exit For
                                        End If
                                        myMoreItems = False
                                    Next
                                Else
                                    myMoreItems = False
                                End If
                                If myMoreItems Then myaAzInc += 1
                            Loop

                            myStep = "08"
                            Dim myNewActionTxt As New cls_Position(cls_Position.enPosArt.pos_Textposition)
                            myNewActionTxt.upd_PosTextposition(myAuftrag.AuftrAusgefArb, objSettings.ALVEDORUserID)
                            myNewActionTxt.PosProj = myAuftrag.Montageauftragsnummer

                            ' Builds the same number the search loop ended on: the base 000aA,
                            ' plus the counter when it is above zero.
                            myNewActionTxt.PosNr = "000aA"
                            If myaAzInc > 0 Then myNewActionTxt.PosNr &= myaAzInc.ToString

                            myNewActionTxt.PosKey = getPosKey(myAuftrag.Montageauftragsnummer, myNewActionTxt.PosNr)
                            myNewActionTxt.PosDatKalk = Date.Now
                            myNewActionTxt.CheckDate = Date.Now
                            myNewActionTxt.CheckDateORG = New Date(1899, 12, 30)
                            myStep = "09"
                            ' Every container array below uses this grow-by-one pattern. A
                            ' non-empty array is resized to one more element and the new item goes
                            ' in the last slot. A Nothing array is resized to one element, which
                            ' Array.Resize creates as a new array.
                            If Not myConAuf.PositionenItemsContainer Is Nothing Then
                                Dim iSize As Integer = myConAuf.PositionenItemsContainer.Length + 1
                                Array.Resize(myConAuf.PositionenItemsContainer, iSize)
                                myConAuf.PositionenItemsContainer(iSize - 1) = CastMOBPosition(myNewActionTxt)
                            Else
                                Array.Resize(myConAuf.PositionenItemsContainer, 1)
                                myConAuf.PositionenItemsContainer(0) = CastMOBPosition(myNewActionTxt)
                            End If
                        End If
                    End If

                    myStep = "10"
                    ' Appends every stored position of the order, looked up by order number, after
                    ' any text position added above.
                    For Each myPos In getAuftragPositionen(myConAuf.myAuftrag.Montageauftragsnummer, iMontageauftragsART, 0).oPositionen
                        If Not myConAuf.PositionenItemsContainer Is Nothing Then
                            Dim iSize As Integer = myConAuf.PositionenItemsContainer.Length + 1
                            Array.Resize(myConAuf.PositionenItemsContainer, iSize)
                            myConAuf.PositionenItemsContainer(iSize - 1) = CastMOBPosition(myPos)
                        Else
                            Array.Resize(myConAuf.PositionenItemsContainer, 1)
                            myConAuf.PositionenItemsContainer(0) = CastMOBPosition(myPos)
                        End If
                    Next
                    myStep = "11"
                    ' Stock details, work times and the order log are all read by order number and
                    ' appended with the same pattern.
                    For Each myPosLager In getAuftragPositionenLagerinfos(myConAuf.myAuftrag.Montageauftragsnummer, iMontageauftragsART, 0)
                        If Not myConAuf.PositionLagerItemsContainer Is Nothing Then
                            Dim iSize As Integer = myConAuf.PositionLagerItemsContainer.Length + 1
                            Array.Resize(myConAuf.PositionLagerItemsContainer, iSize)
                            myConAuf.PositionLagerItemsContainer(iSize - 1) = CastMOBPositionLager(myPosLager)
                        Else
                            Array.Resize(myConAuf.PositionLagerItemsContainer, 1)
                            myConAuf.PositionLagerItemsContainer(0) = CastMOBPositionLager(myPosLager)
                        End If
                    Next

                    myStep = "11a"
                    For Each myAz In getAuftragAZten(myConAuf.myAuftrag.Montageauftragsnummer, iMontageauftragsART, 0)
                        If Not myConAuf.ArbeitszeitenItemsContainer Is Nothing Then
                            Dim iSize As Integer = myConAuf.ArbeitszeitenItemsContainer.Length + 1
                            Array.Resize(myConAuf.ArbeitszeitenItemsContainer, iSize)
                            myConAuf.ArbeitszeitenItemsContainer(iSize - 1) = CastMOBArbeitszeit(myAz)
                        Else
                            Array.Resize(myConAuf.ArbeitszeitenItemsContainer, 1)
                            myConAuf.ArbeitszeitenItemsContainer(0) = CastMOBArbeitszeit(myAz)
                        End If
                    Next
                    myStep = "12"
                    For Each myLog In getAuftragLog(myConAuf.myAuftrag.Montageauftragsnummer, iMontageauftragsART, 0)
                        If Not myConAuf.AuftragLogItemsContainer Is Nothing Then
                            Dim iSize As Integer = myConAuf.AuftragLogItemsContainer.Length + 1
                            Array.Resize(myConAuf.AuftragLogItemsContainer, iSize)
                            myConAuf.AuftragLogItemsContainer(iSize - 1) = CastMOBAuftragLog(myLog)
                        Else
                            Array.Resize(myConAuf.AuftragLogItemsContainer, 1)
                            myConAuf.AuftragLogItemsContainer(0) = CastMOBAuftragLog(myLog)
                        End If
                    Next
                    myStep = "13"
                    ' Attachments are read by the order's MobileID with kind -1, whereas the PDF
                    ' check above used the local ID and one specific kind. Kinds 1 and 2 are not
                    ' put into the container.
                    For Each myBase64Item In getAuftragBase64Item(myConAuf.myAuftrag.MobileID, -1, iMontageauftragsART, 0)

                        Select Case myBase64Item.Art
                            Case 1, 2
                                'in diesen Fällen nicht übertragen
                            Case Else
                                If Not myConAuf.Base64ItemsContainer Is Nothing Then
                                    Dim iSize As Integer = myConAuf.Base64ItemsContainer.Length + 1
                                    Array.Resize(myConAuf.Base64ItemsContainer, iSize)
                                    myConAuf.Base64ItemsContainer(iSize - 1) = CastMOBBase64Item(myBase64Item)
                                Else
                                    Array.Resize(myConAuf.Base64ItemsContainer, 1)
                                    myConAuf.Base64ItemsContainer(0) = CastMOBBase64Item(myBase64Item)
                                End If
                        End Select
                    Next
                    myStep = "14"
                    ' Maintenance records are added only when the order's plant number is neither
                    ' Nothing nor empty. Each lookup gets the plant and order number, and its
                    ' results are appended one by one.
                    If Not myConAuf.myAuftrag.WAnlagenNr Is Nothing Then
                        If Not myConAuf.myAuftrag.WAnlagenNr = "" Then
                            For Each itm In getWartMessdatenINSERTsOnly(myConAuf.myAuftrag.WAnlagenNr, myConAuf.myAuftrag.Montageauftragsnummer)
                                If Not myConAuf.WartMessdatenINSERTs Is Nothing Then
                                    Dim iSize As Integer = myConAuf.WartMessdatenINSERTs.Length + 1
                                    Array.Resize(myConAuf.WartMessdatenINSERTs, iSize)
                                    myConAuf.WartMessdatenINSERTs(iSize - 1) = CastMOBWartungMessdaten(itm)
                                Else
                                    Array.Resize(myConAuf.WartMessdatenINSERTs, 1)
                                    myConAuf.WartMessdatenINSERTs(0) = CastMOBWartungMessdaten(itm)
                                End If
                            Next

                            For Each itm In getWartGeräteUPDATEsOnly(myConAuf.myAuftrag.WAnlagenNr, myConAuf.myAuftrag.Montageauftragsnummer)
                                If Not myConAuf.WartGeraeteUPDATEs Is Nothing Then
                                    Dim iSize As Integer = myConAuf.WartGeraeteUPDATEs.Length + 1
                                    Array.Resize(myConAuf.WartGeraeteUPDATEs, iSize)
                                    myConAuf.WartGeraeteUPDATEs(iSize - 1) = CastMOBWartungGerät(itm)
                                Else
                                    Array.Resize(myConAuf.WartGeraeteUPDATEs, 1)
                                    myConAuf.WartGeraeteUPDATEs(0) = CastMOBWartungGerät(itm)
                                End If
                            Next

                            For Each itm In getWartGeräteINSERTsOnly(myConAuf.myAuftrag.WAnlagenNr, myConAuf.myAuftrag.Montageauftragsnummer)
                                If Not myConAuf.WartGeraeteINSERTs Is Nothing Then
                                    Dim iSize As Integer = myConAuf.WartGeraeteINSERTs.Length + 1
                                    Array.Resize(myConAuf.WartGeraeteINSERTs, iSize)
                                    myConAuf.WartGeraeteINSERTs(iSize - 1) = CastMOBWartungGerät(itm)
                                Else
                                    Array.Resize(myConAuf.WartGeraeteINSERTs, 1)
                                    myConAuf.WartGeraeteINSERTs(0) = CastMOBWartungGerät(itm)
                                End If
                            Next

                        End If
                    End If

                    myStep = "14b"
                    If Not myConAuf.myAuftrag.WAnlagenNr Is Nothing Then
                        If Not myConAuf.myAuftrag.WAnlagenNr = "" Then

                            ' Unlike the block above, the W2 lists are cast into a List and
                            ' assigned in one step. A field is assigned only when its list has
                            ' entries, so for an empty or Nothing result the field keeps its
                            ' initial value.
                            Dim ResultList = getW2MessdatenINSERTsOnly(myConAuf.myAuftrag.WAnlagenNr, myConAuf.myAuftrag.Montageauftragsnummer)
                            If Not ResultList Is Nothing Then
                                If ResultList.Count > 0 Then
                                    Dim ResultListAux As New List(Of velvoro.mob.MobW2Messdaten)
                                    For Each itm In ResultList

                                        ResultListAux.Add(CastMOBWartungMessdaten(itm))
                                    Next
                                    myConAuf.W2MessdatenINSERTs = ResultListAux.ToArray
                                End If
                            End If

                            Dim ResultList2 = getW2GeräteINSERTsOnly(myConAuf.myAuftrag.WAnlagenNr, myConAuf.myAuftrag.Montageauftragsnummer)
                            If Not ResultList2 Is Nothing Then
                                If ResultList2.Count > 0 Then
                                    Dim ResultListAux As New List(Of velvoro.mob.MobW2Geraet)
                                    For Each itm In ResultList2
                                        ResultListAux.Add(CastMOBWartungGerät(itm))
                                    Next
                                    myConAuf.W2GeraeteINSERTs = ResultListAux.ToArray
                                End If
                            End If

                            Dim ResultList3 = getW2GeräteUPDATEsOnly(myConAuf.myAuftrag.WAnlagenNr, myConAuf.myAuftrag.Montageauftragsnummer)
                            If Not ResultList3 Is Nothing Then
                                If ResultList3.Count > 0 Then
                                    Dim ResultListAux As New List(Of velvoro.mob.MobW2Geraet)
                                    For Each itm In ResultList3
                                        ResultListAux.Add(CastMOBWartungGerät(itm))
                                    Next
                                    myConAuf.W2GeraeteUPDATEs = ResultListAux.ToArray
                                End If
                            End If

                            Dim ResultList4 = getW2GeräteEbenenINSERTsOnly(myConAuf.myAuftrag.WAnlagenNr, myConAuf.myAuftrag.Montageauftragsnummer)
                            If Not ResultList4 Is Nothing Then
                                If ResultList4.Count > 0 Then
                                    Dim ResultListAux As New List(Of velvoro.mob.MobW2GeraeteEbene)
                                    For Each itm In ResultList4
                                        ResultListAux.Add(CastMOBWartungGeräteEbene(itm))
                                    Next
                                    myConAuf.W2GeraeteEbenenINSERTs = ResultListAux.ToArray
                                End If
                            End If


                            Dim ResultList5 = getW2GeräteGruppenINSERTsOnly(myConAuf.myAuftrag.WAnlagenNr, myConAuf.myAuftrag.Montageauftragsnummer)
                            If Not ResultList5 Is Nothing Then
                                If ResultList5.Count > 0 Then
                                    Dim ResultListAux As New List(Of velvoro.mob.MobW2GeraeteGruppe)
                                    For Each itm In ResultList5
                                        ResultListAux.Add(CastMOBWartungGeräteGruppe(itm))
                                    Next
                                    myConAuf.W2GeraeteGruppenINSERTs = ResultListAux.ToArray
                                End If
                            End If

                            ' Plant updates are looked up by plant number alone, not by order
                            ' number, and are cast as a whole rather than item by item.
                            Dim DoneRecords = getW2AnlagenUPDATEs(myConAuf.myAuftrag.WAnlagenNr)
                            If Not DoneRecords Is Nothing Then
                                myConAuf.W2AnlagenUPDATEs = CastMOBWartungAnlagenUPDATE(DoneRecords)
                            End If

                        End If
                    End If

                    myStep = "15"
                    ' Measurement lines are packed only when the parameter type is 4, and they are
                    ' read by the order's MobileID.
                    If iMontageauftragsART = 4 Then
                        For Each myAufmassRecord In getAuftragAufmasse(myConAuf.myAuftrag.MobileID, iMontageauftragsART, 0).oAufmasszeilen
                            If Not myConAuf.AufmassItemsContainer Is Nothing Then
                                Dim iSize As Integer = myConAuf.AufmassItemsContainer.Length + 1
                                Array.Resize(myConAuf.AufmassItemsContainer, iSize)
                                myConAuf.AufmassItemsContainer(iSize - 1) = CastMOBProjektAufmass(myAufmassRecord)
                            Else
                                Array.Resize(myConAuf.AufmassItemsContainer, 1)
                                myConAuf.AufmassItemsContainer(0) = CastMOBProjektAufmass(myAufmassRecord)
                            End If
                        Next
                    End If

                    myStep = "15b"
                    'remove all lightly attached files from the container
                    logFileAppendLine("LogDatenaustausch", "Auftragsupload: Anhänge mit UebertragungsArt = 1 entfernen (mobile ID=" & myAuftrag.ID.ToString & "/Auftragsnummer=" & myAuftrag.Montageauftragsnummer & ")")
                    ' Rebuilds the attachment list without items whose UebertragungsArt is 1. Each
                    ' removed file name is logged, followed by the count before and after.
                    Dim tmpB64ItemListe As New List(Of velvoro.mob.MobBase64Item)
                    If Not myConAuf.Base64ItemsContainer Is Nothing Then
                        If myConAuf.Base64ItemsContainer.Count > 0 Then
                            For Each itm In myConAuf.Base64ItemsContainer
                                If itm.UebertragungsArt = 1 Then
                                    logFileAppendLine("LogDatenaustausch", String.Format("Entferne Anhang {0} - Grund: Übertragungsart = 1", itm.ItemDateiname))
                                Else
                                    tmpB64ItemListe.Add(itm)
                                End If
                            Next
                        End If
                        logFileAppendLine("LogDatenaustausch", String.Format("Anzahl Anhänge vorher {0} - Anzahl Anhänge nachher {1}", myConAuf.Base64ItemsContainer.Count, tmpB64ItemListe.Count))
                    End If
                    ' This assignment runs even when the container had no attachments, so
                    ' afterwards Base64ItemsContainer is always an array, possibly empty, and
                    ' never Nothing.
                    myConAuf.Base64ItemsContainer = tmpB64ItemListe.ToArray


                    myStep = "16"
                    ' The timeout from settings is set on the shared service object before both
                    ' the upload and the confirmation call.
                    objConnector.objService.Timeout = objSettings.Timeout_MontJournUpload
                    ' Sends the container with the shared auth object, the shared state object and
                    ' the user ID. The returned transfer log decides which branch follows.
                    myTransferLog = objConnector.objService.ReturnAuftrag(objConnector.objAuth, myState, myConAuf, objSettings.ALVEDORUserID)

                    myStep = "17"
                    ' A rejected transfer is logged and leaves myResult True; the order stays on
                    ' the device, and the summary below reports that not all orders were sent.
                    If myTransferLog.TransferSuccess Then
                        objConnector.objService.Timeout = objSettings.Timeout_MontJournUpload
                        ' The confirmation refers to the central record by the MontJournID from
                        ' the transfer log. It passes a fixed note and the values 400 and 500.
                        objConnector.objService.ConfirmNewAuftrag(objConnector.objAuth, myStateConfirm, myTransferLog.MontJournID, objSettings.ALVEDORUserID, "Auftrag an Zentralsystem zurückübertragen", 400, 500)

                        myStep = "17a"
                        ' Only a confirmed order is finalized on the device. The calls run in this
                        ' order: maintenance transfers, then the optional archive step, then the
                        ' delete.
                        If myStateConfirm.state Then
                            If Not myAuftrag Is Nothing Then
                                If Not myAuftrag.WAnlagenNr = "" Then
                                    ' The nine transfer calls receive the plant and order number,
                                    ' and the last one also gets the plant type. They run only for
                                    ' orders that have a plant number.
                                    transferWartMessdatenINSERTs(myAuftrag.WAnlagenNr, myAuftrag.Montageauftragsnummer)
                                    transferWartGeräteINSERTs(myAuftrag.WAnlagenNr, myAuftrag.Montageauftragsnummer)
                                    transferWartGeräteUPDATEs(myAuftrag.WAnlagenNr, myAuftrag.Montageauftragsnummer)

                                    transferW2MessdatenINSERTs(myAuftrag.WAnlagenNr, myAuftrag.Montageauftragsnummer)
                                    transferW2GeräteEbenenINSERTs(myAuftrag.WAnlagenNr, myAuftrag.Montageauftragsnummer)
                                    transferW2GeräteGruppenINSERTs(myAuftrag.WAnlagenNr, myAuftrag.Montageauftragsnummer)
                                    transferW2GeräteINSERTs(myAuftrag.WAnlagenNr, myAuftrag.Montageauftragsnummer)
                                    transferW2GeräteUPDATEs(myAuftrag.WAnlagenNr, myAuftrag.Montageauftragsnummer)
                                    transferW2AnlagenUPDATEs(myAuftrag.WAnlagenNr, myAuftrag.Anlagenart, myAuftrag.Montageauftragsnummer)
                                End If
                            End If

                            myStep = "17b"
                            ' Archiving depends on the order's own type. Type 0 orders are
                            ' archived only when AllgArchivierenFunktion is 1; every other type is
                            ' always archived. The log entry and history copy both run before
                            ' deleteAuftrag removes the order under the same local ID.
                            If (myAuftrag.MontageauftragsART = 0 And objSettings.AllgArchivierenFunktion = 1) _
                            Or (myAuftrag.MontageauftragsART <> 0) Then
                                insertAuftragLog(myAuftrag.ID, MontAuftragLogArt.auftragAbgeschlossen, myAuftrag.MOBStatus, objSettings.ALVEDORUserID, False, iMontageauftragsART, 0, "", "")
                                copyAuftragToHistory(myAuftrag.ID, iMontageauftragsART)
                            End If

                            myStep = "17c"

                            '-----------------------------------------------------------
                            ' Auftrag aus mobilem Gerät entfernen:
                            '-----------------------------------------------------------
                            deleteAuftrag(myAuftrag.ID, iMontageauftragsART, 0)

                            myStep = "17d"

                            logFileAppendLine("LogDatenaustausch", "Auftragsupload: Upload erfolgreich durchgeführt (mobile ID=" & myAuftrag.ID.ToString & "/Auftragsnummer=" & myAuftrag.Montageauftragsnummer & ")")

                            If SilentMode = False Then
                                ' Per-order success is shown only after the local delete has run.
                                MeBase.bnStatusProgressText = "Rückübertragung des Auftrags '" & myAuftrag.Montageauftragsnummer & "' erfolgreich."
                                System.Windows.Forms.Application.DoEvents()
                            Else
                                RaiseEvent OnMontJournAbgleichSilentProgress(True, "Rückübertragung des Auftrags '" & myAuftrag.Montageauftragsnummer & "' erfolgreich.", "")
                            End If

                        Else
                            ' A failed confirmation leaves the order on the device, neither
                            ' archived nor deleted, even though ReturnAuftrag reported success. In
                            ' interactive mode the run stops at a message box for each such order
                            ' until the user closes it.
                            logFileAppendLine("LogDatenaustausch", "Auftragsupload: Die Bestätigung der Rückübertragung verlief nicht erfolgreich: (mobile ID=" & myAuftrag.ID.ToString & "/Auftragsnummer=" & myAuftrag.Montageauftragsnummer & ")" & " - StateInfoConfirm-Message: " & myStateConfirm.Message)
                            If SilentMode = False Then
                                System.Windows.Forms.MessageBox.Show("Die Bestätigung der Rückübertragung verlief nicht erfolgreich: " & myStateConfirm.Message)
                            Else
                                RaiseEvent OnMontJournAbgleichSilentError(False, "Die Bestätigung der Rückübertragung verlief nicht erfolgreich.", "Die Bestätigung der Rückübertragung verlief nicht erfolgreich: " & myStateConfirm.Message)
                            End If
                        End If
                    Else
                        ' The service's TransferMessage goes only to the log file. The final
                        ' message box shows myState.Message instead.
                        logFileAppendLine("LogDatenaustausch", "Auftragsupload: Upload fehlgeschlagen (mobile ID=" & myAuftrag.ID.ToString & "/Auftragsnummer=" & myAuftrag.Montageauftragsnummer & ") - Logfile-TransferMessage:" & myTransferLog.TransferMessage)
                        bAlleUebertragen = False
                    End If
                Next

                myStep = "18"
                ' Orders that failed confirmation do not affect this branch; orders skipped for a
                ' missing PDF report or rejected by the service lead to the error message.
                If myState.state = True AndAlso bAlleUebertragen Then
                    ' The count is every order loaded at the start, not the number actually
                    ' transferred. Orders that were not confirmed are included.
                    logFileAppendLine("LogDatenaustausch", "Auftragsupload: Aufträge erfolgreich zurückübertragen: " & myMontAuf.Count.ToString)
                    If SilentMode = False Then
                        MeBase.bnStatusProgressText = myMontAuf.Count.ToString & " Aufträge erfolgreich zurückübertragen"
                        System.Windows.Forms.Application.DoEvents()
                    Else
                        RaiseEvent OnMontJournAbgleichSilentProgress(True, myMontAuf.Count.ToString & " Aufträge erfolgreich zurückübertragen", "")
                    End If
                    ' Half a second to read the success text before the status is reset below.
                    System.Threading.Thread.Sleep(500)
                Else

                    ' The failure text ends with myState.Message. That message holds the lines for
                    ' skipped orders and whatever the service left in the shared state.
                    logFileAppendLine("LogDatenaustausch", "Auftragsupload: Es konnten nicht alle Aufträge erfolgreich zurückübertragen werden.")
                    If SilentMode = False Then
                        System.Windows.Forms.MessageBox.Show("Es konnten nicht alle Aufträge erfolgreich zurückübertragen werden. " & vbNewLine & _
                                                             "Für nähere Informationen sehen Sie sich bitte das Logfile an." & vbNewLine & _
                                                             vbNewLine & _
                                                             "Webservice Ausführung nicht erfolgreich: " & myState.Message)
                    Else
                        RaiseEvent OnMontJournAbgleichSilentError(False, "Es konnten nicht alle Aufträge erfolgreich zurückübertragen werden.", "Es konnten nicht alle Aufträge erfolgreich zurückübertragen werden. " & vbNewLine & _
                                                             "Für nähere Informationen sehen Sie sich bitte das Logfile an." & vbNewLine & _
                                                             vbNewLine & _
                                                             "Webservice Ausführung nicht erfolgreich: " & myState.Message)
                    End If
                End If
                myStep = "19"

            Else
                ' An empty order list is not an error. It is logged, shown for one second, and the
                ' method returns True.
                logFileAppendLine("LogDatenaustausch", "Auftragsupload: Keine Aufträge zur Rückübertragung gefunden")
                If SilentMode = False Then
                    MeBase.bnStatusProgressText = "Keine Aufträge zur Rückübertragung gefunden"
                    System.Windows.Forms.Application.DoEvents()
                Else
                    RaiseEvent OnMontJournAbgleichSilentProgress(True, "Keine Aufträge zur Rückübertragung gefunden", "")
                End If
                System.Threading.Thread.Sleep(1000)
            End If

            If SilentMode = False Then
                System.Windows.Forms.Application.DoEvents()
            End If
        Catch ex As Exception
            ' Any exception ends the loop at once. Orders finished before it are already deleted
            ' locally. The current order stays on the device unless the exception came after
            ' deleteAuftrag.
            myResult = False
            logFileAppendLine("LogDatenaustausch", "Auftragsupload: Lokale Exception beim Upload von abgeschlossenen Aufträgen: " & ex.Message)
            If SilentMode = False Then
                MeBase.bnStatusProgress = bnMOBForm.bnMOBForm.enuStatusProgress.Cancel
                System.Windows.Forms.Application.DoEvents()
                ' The message names myStep, so the phase of the failing order can be read from the
                ' box. A second box shows the last transfer log when one exists.
                System.Windows.Forms.MessageBox.Show("Fehler beim Upload von abgeschlossenen Aufträgen, bei " & myStep & vbNewLine & ex.Message, "Fehler", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation, System.Windows.Forms.MessageBoxDefaultButton.Button1)
                If Not myTransferLog Is Nothing Then
                    System.Windows.Forms.MessageBox.Show("LogFile: " & myTransferLog.TransferMessage)
                End If
            Else
                ' Silent mode passes a short text and a detailed text with the exception message
                ' to the error event. It does not include myStep.
                RaiseEvent OnMontJournAbgleichSilentError(False, "Fehler beim Upload von abgeschlossenen Aufträgen.", "Fehler beim Upload von abgeschlossenen Aufträgen: " & ex.Message)
            End If
        End Try

        ' Interactive mode always ends by setting the progress to Cancel, after success too. After
        ' an exception this happens a second time.
        If SilentMode = False Then
            MeBase.bnStatusProgress = bnMOBForm.bnMOBForm.enuStatusProgress.Cancel
            System.Windows.Forms.Application.DoEvents()
        End If

        ' myResult is still True here unless the Catch block ran.
        Return myResult
    End Function

End Class
