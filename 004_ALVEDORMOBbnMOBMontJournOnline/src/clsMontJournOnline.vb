' Exchanges orders with a web service and delegates orders to a staff number picked in a dialog,
' reporting progress through a form supplied by the caller. init must run first to hand over the
' settings and connector, and initForm must hand over the form, because most public methods read
' objSettings or write MeBase.bnStatusProgress. The sync, update and query methods call
' TestWebserviceConnection first and go on only when it returns True. The full sync chains its
' steps so that a False from one step skips every later step. The delegation methods open
' frmAuftragDelegieren modally, take the chosen staff number and appointment from it, and only
' after the user confirms do they test the connection and send the orders. Most methods end by
' resetting the progress display and calling DoEvents so the form can repaint.
Option Explicit On
Option Infer Off

Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization
Imports System.IO.Directory
Imports System.IO.Path
Imports ALVEDOR.MOB.melriTix
Imports ALVEDOR.MOB.bnMOBForm.bnMOBForm
Imports ALVEDOR.MOB.bnMOBBrowser.clsFunctionsBr
Imports ALVEDOR.MOB.melriTix.clsFunctions
Imports ALVEDOR.MOB.melriTix.clsConstants
Imports ALVEDOR.MOB.melriTix.clsPerformance
Imports ALVEDOR.MOB.bnMOBButtons.Meldung


Partial Public Class clsMontJournOnline
    Implements ALVEDOR.MOB.melriTix.intMOB


    ''' <summary>
    ''' References handed in by init and kept for the life of the instance. objSettings supplies the
    ''' extended-sync switch for the full sync and the user ID stamped on appointments built during
    ''' delegation, so init must run before those methods.
    ''' </summary>
    Friend objSettings As ALVEDOR.MOB.melriTix.clsSettings
    Friend objConnector As ALVEDOR.MOB.melriTix.clsConnector

    ''' <summary>
    ''' Caller's form, set by initForm. Every path that resets bnStatusProgress dereferences it
    ''' without a Nothing check, so initForm must run before the full sync, the delegation, update
    ''' and query methods, and any non-silent doNur call.
    ''' </summary>
    Dim MeBase As ALVEDOR.MOB.bnMOBForm.bnMOBForm = Nothing

    Private Const RegValueApp As String = "bribeLix"

    'Allgemeine Eigenschaft, die Rückmeldung gibt, ob eine Übernahme durchgeführt wurde.
    Public bUebernahmeDurchgeführt As Boolean = False

    ''' <summary>
    ''' doAuftragsabgleich raises OnMontJournAbgleichAbgeschlossen after failed runs as well as
    ''' successful ones, so handlers cannot treat it as a sign of success.
    ''' </summary>
    Public Event OnMontJournAbgleichAbgeschlossen As OnMontJournAbgleichAbgeschlossenEventHandler
    Public Event OnMontJournAbgleichSilentProgress As OnMontJournAbgleichSilentProgressEventHandler
    Public Event OnMontJournAbgleichSilentError As OnMontJournAbgleichSilentErrorEventHandler

    ''' <summary>
    ''' Funktion für die Basis-Initialisierung, Rückgabewert als Boolean
    ''' </summary>
    ''' <param name="myObjSettings"></param>
    ''' <param name="myObjConnector"></param>
    ''' <returns>Boolean</returns>
    Public Function init(ByRef myObjSettings As ALVEDOR.MOB.melriTix.clsSettings, ByRef myObjConnector As ALVEDOR.MOB.melriTix.clsConnector) As Boolean Implements ALVEDOR.MOB.melriTix.intMOB.init

        ' init stores both references and reports True in every case. It does no checking, so a
        ' Nothing argument is stored as it is.
        Dim X As Boolean = True

        objSettings = myObjSettings
        objConnector = myObjConnector

        Return X

    End Function


    Public Sub initForm(ByRef AufruferForm As ALVEDOR.MOB.bnMOBForm.bnMOBForm)

        ' Only stores the form. The progress resets in the other methods write to it, so it must
        ' be the form whose status display should be cleared.
        MeBase = AufruferForm

    End Sub


    ''' <summary>
    ''' Full sync in fixed order: changes, check, date moves, status, upload, optional upload sync,
    ''' download, material requests (upload, status). It returns False as soon as any step fails.
    ''' </summary>
    Public Function doAuftragsabgleich(ByVal SilentMode As Boolean, _
            ByVal iMontageauftragsART As Integer) As Boolean

        ' X carries the running success state through the chain. lStep is set as each step is
        ' entered and is written into the closing log line.
        Dim X As Boolean = True
        Dim lStep As Integer = 0

        '===============================================

        X = TestWebserviceConnection(SilentMode)

        '===============================================
        lStep = 0
        '===============================================
        logFileAppendLine("LogDatenaustausch", _
                                "Beginne kompletten Datenabgleich (" & _
                                "SilentMode=" & SilentMode.ToString() & "/" & _
                                "Art=" & iMontageauftragsART.ToString() & ")")
        ' If the connection test fails, every step is skipped. The method still writes the closing
        ' log line, resets the progress display and raises the completion event before returning
        ' False.
        If X = True Then
            lStep = 0
            ' Each step gets the same SilentMode and order type. A False from any step leaves X
            ' False, so all later steps and the timestamp are skipped, while the closing code
            ' below still runs.
            X = AuftragsAenderungen(SilentMode, iMontageauftragsART)
        End If
        '===============================================
        If X = True Then
            lStep = 1
            X = AuftragsPruefung(SilentMode, iMontageauftragsART)
        End If
        '===============================================
        If X = True Then
            lStep = 2
            X = AuftragsTerminVerschiebungen(SilentMode, iMontageauftragsART)
        End If

        '===============================================
        If X = True Then
            lStep = 3
            X = AuftragsStatusUpdate(SilentMode, iMontageauftragsART)
        End If
        '===============================================
        If X = True Then
            lStep = 4
            X = AuftragsUpload(SilentMode, iMontageauftragsART)
        End If

        '===============================================
        If (X = True) And (objSettings.AllgSynchMAErweitert = 1) Then
            ' Runs only when the extended-sync setting equals exactly 1. For any other value the
            ' step is skipped without touching X, so the run can still succeed and go on to the
            ' download.
            lStep = 5
            X = AuftragsUploadSynchronisation(SilentMode, iMontageauftragsART)
        End If


        '===============================================
        If (X = True) Then
            lStep = 6
            X = AuftragsDownload(SilentMode, iMontageauftragsART)
        End If

        '===============================================
        ' Zum kompletten Abgleich gehören die Bedarfsmeldungen: erst hochladen, dann Statusabgleich.
        If X = True Then X = doBedarfsmeldungenUpload(SilentMode)
        If X = True Then X = doBedarfsmeldungenStatusUpdate(SilentMode)

        '===============================================
        If X = True Then
            lStep = 7
            ' The full-sync timestamp is written only when every earlier step returned True,
            ' including both material-request steps. Date.Now.ToString formats the time in the
            ' current culture.
            setGrdFeld("MobLDatenabgleichMA", Date.Now.ToString())

            ' The status log sets the final result. If it fails, an otherwise complete sync
            ' returns False even though the timestamp above is already stored.
            X = logStatusAbgleich(SilentMode)
        End If
        '===============================================
        lStep = 8
        '===============================================

        MeBase.bnStatusProgress = enuStatusProgress.Nichts
        ' Unlike the doNur methods, the full sync resets the progress display and pumps messages
        ' in silent mode too, so MeBase must be set in both modes. DoEvents lets the form repaint
        ' before the closing log line and the event.
        System.Windows.Forms.Application.DoEvents()

        '===============================================
        logFileAppendLine("LogDatenaustausch", _
                                "Kompletter Datenabgleich beendet, nach Schritt " & lStep.ToString() & ". " & _
                                "Status: " & X.ToString() & " (" & _
                                "SilentMode=" & SilentMode.ToString() & "/" & _
                                "Art=" & iMontageauftragsART.ToString() & ")")

        ' Raised after the closing log line is written. Handlers run synchronously before Return
        ' X, so the caller gets the result only after they finish.
        RaiseEvent OnMontJournAbgleichAbgeschlossen(New MontJournOnlineEventArgs())

        Return X

    End Function

    ''' <summary>
    ''' Runs only the check step behind a connection test, with its own start and end log lines. In
    ''' silent mode the progress display is left as it is.
    ''' </summary>
    Public Function doNurAuftragsPruefung(ByVal SilentMode As Boolean, _
            ByVal iMontageauftragsART As Integer) As Boolean

        Dim X As Boolean = True

        '===============================================

        X = TestWebserviceConnection(SilentMode)

        ' When the connection test fails, no log lines are written and False is returned.
        If X Then

            logFileAppendLine("LogDatenaustausch", _
                                    "Beginne nur Auftragsprüfung (" & _
                                    "SilentMode=" & SilentMode.ToString() & "/" & _
                                    "Art=" & iMontageauftragsART.ToString() & ")")


            '===============================================
            X = AuftragsPruefung(SilentMode, iMontageauftragsART)
            '===============================================

            logFileAppendLine("LogDatenaustausch", _
                                    "Nur Auftragsprüfung beendet (" & _
                                    "SilentMode=" & SilentMode.ToString() & "/" & _
                                    "Art=" & iMontageauftragsART.ToString() & ")")

            '===============================================

            If Not SilentMode Then
                MeBase.bnStatusProgress = enuStatusProgress.Nichts
                System.Windows.Forms.Application.DoEvents()
            End If

        Else
            X = False
        End If

        '===============================================

        Return X

    End Function

    ''' <summary>
    ''' Same pattern as doNurAuftragsPruefung, running only the date-move step. No timestamp field
    ''' is written.
    ''' </summary>
    Public Function doNurAuftragsTerminVerschiebungen(ByVal SilentMode As Boolean, _
            ByVal iMontageauftragsART As Integer) As Boolean

        Dim X As Boolean = True

        '===============================================

        X = TestWebserviceConnection(SilentMode)

        If X Then

            logFileAppendLine("LogDatenaustausch", _
                                    "Beginne nur Prüfung auf Terminverschiebungen (" & _
                                    "SilentMode=" & SilentMode.ToString() & "/" & _
                                    "Art=" & iMontageauftragsART.ToString() & ")")


            '===============================================
            X = AuftragsTerminVerschiebungen(SilentMode, iMontageauftragsART)
            '===============================================

            logFileAppendLine("LogDatenaustausch", _
                                    "Nur Prüfung auf Terminverschiebungen beendet (" & _
                                    "SilentMode=" & SilentMode.ToString() & "/" & _
                                    "Art=" & iMontageauftragsART.ToString() & ")")

            '===============================================

            If Not SilentMode Then
                MeBase.bnStatusProgress = enuStatusProgress.Nichts
                System.Windows.Forms.Application.DoEvents()
            End If

        Else
            X = False
        End If

        '===============================================

        Return X

    End Function

    ''' <summary>
    ''' Only this method and the full sync store a timestamp, and this one writes
    ''' MobLStatusabgleichMA rather than the full-sync field. It also runs logStatusAbgleich, like
    ''' the full sync.
    ''' </summary>
    Public Function doNurAuftragsStatusUpdate(ByVal SilentMode As Boolean, _
            ByVal iMontageauftragsART As Integer) As Boolean

        Dim X As Boolean = True

        '===============================================

        X = TestWebserviceConnection(SilentMode)

        If X Then

            logFileAppendLine("LogDatenaustausch", _
                                    "Beginne nur Statusabgleich (" & _
                                    "SilentMode=" & SilentMode.ToString() & "/" & _
                                    "Art=" & iMontageauftragsART.ToString() & ")")

            '===============================================
            X = AuftragsStatusUpdate(SilentMode, iMontageauftragsART)
            '===============================================

            logFileAppendLine("LogDatenaustausch", _
                                    "Nur Statusabgleich beendet (" & _
                                    "SilentMode=" & SilentMode.ToString() & "/" & _
                                    "Art=" & iMontageauftragsART.ToString() & ")")

            ' The timestamp is stored only when AuftragsStatusUpdate returned True. The status log
            ' runs either way, and its result does not change the return value.
            If X Then setGrdFeld("MobLStatusabgleichMA", Date.Now.ToString())

            logStatusAbgleich(SilentMode)

            '===============================================

            If Not SilentMode Then
                MeBase.bnStatusProgress = enuStatusProgress.Nichts
                System.Windows.Forms.Application.DoEvents()
            End If

        Else
            X = False
        End If

        '===============================================

        Return X

    End Function

    ''' <summary>
    ''' Runs the status step before the upload, in the same order as the full sync. If the status
    ''' step returns False, the upload is skipped and False is returned.
    ''' </summary>
    Public Function doNurAuftragsUpload(ByVal SilentMode As Boolean, _
            ByVal iMontageauftragsART As Integer) As Boolean

        Dim X As Boolean = True

        '===============================================

        X = TestWebserviceConnection(SilentMode)

        If X Then

            logFileAppendLine("LogDatenaustausch", _
                                    "Beginne nur Auftrags-Upload (" & _
                                    "SilentMode=" & SilentMode.ToString() & "/" & _
                                    "Art=" & iMontageauftragsART.ToString() & ")")

            '===============================================
            X = AuftragsStatusUpdate(SilentMode, iMontageauftragsART)
            '===============================================
            If X = True Then X = AuftragsUpload(SilentMode, iMontageauftragsART)
            '===============================================

            logFileAppendLine("LogDatenaustausch", _
                                    "Nur Auftrags-Upload beendet (" & _
                                    "SilentMode=" & SilentMode.ToString() & "/" & _
                                    "Art=" & iMontageauftragsART.ToString() & ")")

            '===============================================

            If Not SilentMode Then
                MeBase.bnStatusProgress = enuStatusProgress.Nichts
                System.Windows.Forms.Application.DoEvents()
            End If

        Else
            X = False
        End If

        '===============================================

        Return X

    End Function

    ''' <summary>
    ''' Runs only the download step behind a connection test. The timestamp field set by the full
    ''' sync is not touched.
    ''' </summary>
    Public Function doNurAuftragsDownload(ByVal SilentMode As Boolean, _
            ByVal iMontageauftragsART As Integer) As Boolean

        Dim X As Boolean = True

        '===============================================

        X = TestWebserviceConnection(SilentMode)

        If X Then

            logFileAppendLine("LogDatenaustausch", _
                                    "Beginne nur Auftrags-Download (" & _
                                    "SilentMode=" & SilentMode.ToString() & "/" & _
                                    "Art=" & iMontageauftragsART.ToString() & ")")

            '===============================================
            X = AuftragsDownload(SilentMode, iMontageauftragsART)
            '===============================================

            logFileAppendLine("LogDatenaustausch", _
                                    "Nur Auftrags-Download beendet (" & _
                                    "SilentMode=" & SilentMode.ToString() & "/" & _
                                    "Art=" & iMontageauftragsART.ToString() & ")")

            '===============================================

            If Not SilentMode Then
                MeBase.bnStatusProgress = enuStatusProgress.Nichts
                System.Windows.Forms.Application.DoEvents()
            End If

        Else
            X = False
        End If

        '===============================================

        Return X

    End Function


    ''' <summary>
    ''' Delegates one order. The dialog picks the staff number and may change the appointment, and
    ''' only after the user confirms is the connection tested and AuftragDelegieren called. If the
    ''' dialog closes without confirmation, X stays True and the method returns True without
    ''' contacting the service, so the result alone cannot tell a cancel from a success.
    ''' </summary>
    Public Function doNurAuftragDelegieren(ByVal oAuftrag As cls_Auftrag, _
                                         ByVal iStatusNachAbschluss As Integer) As Boolean

        Dim X As Boolean = True

        '===============================================
        If X Then

            Dim iPersonalNr As Integer = -1
            Dim oTermin As cls_Termin = Nothing
            ' For a TerminId of -1 or less, no appointment is loaded and the dialog receives
            ' Nothing.
            If oAuftrag.TerminId > -1 Then
                oTermin = clsFunctions.getTermin(oAuftrag.TerminId)
            End If
            ' The last constructor argument is False here and in the list variant. It is True in
            ' the two AnMich methods, which send through AuftragDelegierenOnline.
            Using ofrmAuftragDelegieren As New frmAuftragDelegieren(objSettings, oAuftrag, oTermin, iStatusNachAbschluss, _
                False)

                ofrmAuftragDelegieren.ShowDialog()
                If ofrmAuftragDelegieren.bUebernahmeDurchgefuehrt Then
                    ' After confirmation the dialog's appointment replaces the loaded one, so any
                    ' changes made in the dialog are what gets sent.
                    oTermin = ofrmAuftragDelegieren.oTermin
                    iPersonalNr = ofrmAuftragDelegieren.iPersonalNr


                    'Verbindung prüfen:
                    X = TestWebserviceConnection(False)

                    ' The message filled by AuftragDelegieren stays in this local and is dropped
                    ' when the method returns. The list variant passes its message back through a
                    ' ByRef parameter.
                    Dim sMessage As String = ""


                    '===============================================
                    If X = True Then


                        logFileAppendLine("LogDatenaustausch", _
                                                "Beginne Auftrags-Delegieren (" & _
                                                "AuftragsNr.=" & oAuftrag.Montageauftragsnummer.ToString() & ")")

                        X = AuftragDelegieren(oAuftrag, oTermin, _
                                              iPersonalNr, iStatusNachAbschluss, sMessage)

                        '===============================================
                        '===============================================

                        logFileAppendLine("LogDatenaustausch", _
                                                "Nur Auftrags-Delegieren beendet (" & _
                                                "AuftragsNr.=" & oAuftrag.Montageauftragsnummer.ToString() & ")")

                    End If
                End If

            End Using
            ' Runs after the Using block has disposed the dialog, whether or not it was confirmed.
            MeBase.bnStatusProgress = enuStatusProgress.Nichts
            System.Windows.Forms.Application.DoEvents()

        Else
            X = False
        End If

        '===============================================

        Return X

    End Function

    ''' <summary>
    ''' Delegates a list of orders to one staff number chosen once. The dialog opens with no order
    ''' and no appointment, so that one choice applies to every order in the list. As in the single
    ''' version, a cancelled dialog leaves X True and nothing is sent.
    ''' </summary>
    Public Function doNurAufträgeDelegieren(ByVal oListAufträge As List(Of cls_Auftrag), _
                                         ByVal iStatusNachAbschluss As Integer, _
                                         ByRef sMessage As String) As Boolean

        Dim X As Boolean = True


        '===============================================
        If X Then

            Dim iPersonalNr As Integer = -1
            Using ofrmAuftragDelegieren As New frmAuftragDelegieren(objSettings, Nothing, Nothing, iStatusNachAbschluss, False)

                ofrmAuftragDelegieren.ShowDialog()
                If ofrmAuftragDelegieren.bUebernahmeDurchgefuehrt Then
                    iPersonalNr = ofrmAuftragDelegieren.iPersonalNr


                    'Verbindung prüfen:
                    X = TestWebserviceConnection(False)

                    '===============================================
                    If X = True Then
                        ' X stays False once any order fails, so the result covers all
                        ' orders. Earlier failures do not stop the loop, and sMessage holds
                        ' whatever the last call left in it. An empty list returns True.
                        For Each oAuftrag As cls_Auftrag In oListAufträge

                            ' Each order gets its own appointment: the stored one when TerminId is
                            ' above -1, otherwise a new one built from the order's fields below.
                            Dim oTermin As cls_Termin = Nothing
                            If oAuftrag.TerminId > -1 Then
                                oTermin = clsFunctions.getTermin(oAuftrag.TerminId)
                            Else
                                If oTermin Is Nothing Then
                                    oTermin = New cls_Termin
                                    oTermin.Art = "F"
                                    ' Order kind maps to appointment type: 0 gives R, 1 gives P, 2
                                    ' gives W and any other value gives O. For example,
                                    ' VorgangsArt 2 gives type W and takes the W branch below.
                                    Select Case oAuftrag.VorgangsArt
                                        Case 0
                                            oTermin.Typ = "R"
                                        Case 1
                                            oTermin.Typ = "P"
                                        Case 2
                                            oTermin.Typ = "W"
                                        Case Else
                                            oTermin.Typ = "O"
                                    End Select
                                    oTermin.Status = "1"
                                    ' Type W stores WAnlagenNr as TypNr and VorgangsNr as
                                    ' WartTerminNr. Other types put VorgangsNr in TypNr. Empty
                                    ' source strings leave the target field unset. For example,
                                    ' kind 0 with VorgangsNr V7 gives type R and TypNr V7.
                                    If oTermin.Typ = "W" Then
                                        If oAuftrag.WAnlagenNr <> "" Then oTermin.TypNr = oAuftrag.WAnlagenNr
                                        If oAuftrag.VorgangsNr <> "" Then oTermin.WartTerminNr = oAuftrag.VorgangsNr
                                    Else
                                        If oAuftrag.VorgangsNr <> "" Then oTermin.TypNr = oAuftrag.VorgangsNr
                                    End If
                                    oTermin.TerminArt = "F"
                                    oTermin.Kurzbezeichnung = oAuftrag.Betreff
                                    oTermin.Beschreibung = "Delegierter Montageauftrag"
                                    ' Both times start at the fixed base date and are replaced
                                    ' only when all the checks below pass.
                                    oTermin.TerminVon = New DateTime(1899, 12, 30)
                                    oTermin.TerminBis = New DateTime(1899, 12, 30)
                                    'Terminübernahme aus Auftrag:
                                    If oAuftrag.Termin > New Date(2000, 1, 1) Then
                                        ' Order dates are copied only as a pair: both must lie
                                        ' after the threshold date and the end must be strictly
                                        ' later than the start. An order whose end equals its
                                        ' start keeps the base date for both, and a single valid
                                        ' date is never used alone.
                                        If oAuftrag.TerminBis > New Date(2000, 1, 1) Then
                                            If oAuftrag.TerminBis > oAuftrag.Termin Then
                                                oTermin.TerminVon = oAuftrag.Termin
                                                oTermin.TerminBis = oAuftrag.TerminBis
                                            End If
                                        End If
                                    End If
                                    oTermin.TerminDauertermin = "0"
                                    If oAuftrag.AdrNrGes <> "" Then oTermin.Adresse = oAuftrag.AdrNrGes
                                    oTermin.BStatus = 0
                                    oTermin.BTyp = 0
                                    oTermin.WV = False
                                    ' WV and WVDatum are assigned again further down, and those
                                    ' later assignments win. WVDatum therefore ends at the base
                                    ' date, not the current time.
                                    oTermin.WVDatum = Date.Now
                                    oTermin.WartMK = 0
                                    oTermin.TerminSerieID = 0
                                    oTermin.Createuser = objSettings.ALVEDORUserID
                                    oTermin.Createdate = Date.Now
                                    oTermin.WV = False
                                    oTermin.WVDatum = New DateTime(1899, 12, 30)
                                    oTermin.Edituser = objSettings.ALVEDORUserID
                                    oTermin.Editdate = Date.Now
                                    'Statt eigentlichem Folgestatus
                                    ' immer Status 0, damit der Termin auf ALVEDOR später vor
                                    ' der Bearbeitung nicht durcheinander kommt.
                                    oTermin.Status = "0"
                                End If
                            End If

                            logFileAppendLine("LogDatenaustausch", _
                                                    "Beginne Auftrags-Delegieren (" & _
                                                    "AuftragsNr.=" & oAuftrag.Montageauftragsnummer.ToString() & ")")

                            ' Each order is sent with the appointment chosen above for that order.
                            ' The dialog's oTermin is never read in this method.
                            X = AuftragDelegieren(oAuftrag, oTermin, _
                                                  iPersonalNr, iStatusNachAbschluss, _
                                                  sMessage) And X

                            '===============================================
                            '===============================================

                            logFileAppendLine("LogDatenaustausch", _
                                                    "Nur Auftrags-Delegieren beendet (" & _
                                                    "AuftragsNr.=" & oAuftrag.Montageauftragsnummer.ToString() & ")")

                        Next
                    End If
                End If

            End Using
            ' Runs after the dialog is disposed, whether or not anything was sent.
            MeBase.bnStatusProgress = enuStatusProgress.Nichts
            System.Windows.Forms.Application.DoEvents()

        End If

        '===============================================

        Return X

    End Function

    ''' <summary>
    ''' Online delegation of one order held in a MobAuftragContainer. The order and appointment are
    ''' converted with CastMOBAuftrag and CastMOBTermin and sent through AuftragDelegierenOnline. On
    ''' success it sets the public bUebernahmeDurchgeführt flag, which this class only ever sets to
    ''' True.
    ''' </summary>
    Public Function doNurAuftragDelegierenAnMich(ByVal oMobAuftragContainer As bnMOBBasis.de.velvoro.mob.MobAuftragContainer, _
                                                 ByVal iStatusNachAbschluss As Integer) As Boolean

        Dim X As Boolean = True

        '===============================================
        If X Then

            Dim iPersonalNr As Integer = -1
            Dim oTermin As cls_Termin = Nothing
            ' The appointment comes from the container itself rather than from a lookup by ID.
            ' With a TerminId of -1 or less, the dialog receives Nothing.
            If oMobAuftragContainer.myAuftrag.TerminId > -1 Then
                oTermin = clsFunctions.CastMOBTermin(oMobAuftragContainer.Termin)
            End If
            Using ofrmAuftragDelegieren As New frmAuftragDelegieren(objSettings, clsFunctions.CastMOBAuftrag(oMobAuftragContainer.myAuftrag), oTermin, iStatusNachAbschluss, _
                True)

                ofrmAuftragDelegieren.ShowDialog()
                If ofrmAuftragDelegieren.bUebernahmeDurchgefuehrt Then
                    oTermin = ofrmAuftragDelegieren.oTermin
                    iPersonalNr = ofrmAuftragDelegieren.iPersonalNr


                    'Verbindung prüfen:
                    X = TestWebserviceConnection(False)

                    '===============================================
                    If X = True Then


                        logFileAppendLine("LogDatenaustausch", _
                                                "Beginne online Auftrags-Delegieren (" & _
                                                "AuftragsNr.=" & clsFunctions.CastMOBAuftrag(oMobAuftragContainer.myAuftrag).Montageauftragsnummer.ToString() & ")")

                        ' The online call takes no message argument, so no failure text is passed
                        ' back to the caller.
                        X = AuftragDelegierenOnline(clsFunctions.CastMOBAuftrag(oMobAuftragContainer.myAuftrag), oTermin, _
                                              iPersonalNr, iStatusNachAbschluss)

                        '===============================================
                        '===============================================

                        logFileAppendLine("LogDatenaustausch", _
                                                "Nur online Auftrags-Delegieren beendet (" & _
                                                "AuftragsNr.=" & clsFunctions.CastMOBAuftrag(oMobAuftragContainer.myAuftrag).Montageauftragsnummer.ToString() & ")")

                    End If
                    ' The flag is set only inside the confirmed branch. A cancelled dialog returns
                    ' True without setting it, and a connection or send failure leaves it
                    ' unchanged.
                    If X = True Then
                        bUebernahmeDurchgeführt = True
                    End If
                End If

            End Using
            MeBase.bnStatusProgress = enuStatusProgress.Nichts
            System.Windows.Forms.Application.DoEvents()

        Else
            X = False
        End If

        '===============================================

        Return X

    End Function

    ''' <summary>
    ''' List form of online delegation, with one staff number chosen in a dialog opened without an
    ''' order. Orders are sent in list order only while X stays True; after a failed send, the
    ''' remaining orders still get their appointments built but are not sent. Example: for A, B and
    ''' C where B fails, A and B are attempted and C is skipped. The method returns False, and
    ''' bUebernahmeDurchgeführt is True because of A.
    ''' </summary>
    Public Function doNurAufträgeDelegierenAnMich(ByVal oListAufträge As List(Of bnMOBBasis.de.velvoro.mob.MobAuftragContainer), _
                                         ByVal iStatusNachAbschluss As Integer, _
                                         ByRef sMessage As String) As Boolean

        Dim X As Boolean = True


        '===============================================
        If X Then

            Dim iPersonalNr As Integer = -1
            Using ofrmAuftragDelegieren As New frmAuftragDelegieren(objSettings, Nothing, Nothing, iStatusNachAbschluss, True)

                ofrmAuftragDelegieren.ShowDialog()
                If ofrmAuftragDelegieren.bUebernahmeDurchgefuehrt Then
                    iPersonalNr = ofrmAuftragDelegieren.iPersonalNr


                    'Verbindung prüfen:
                    X = TestWebserviceConnection(False)

                    '===============================================
                    If X = True Then
                        For Each oMobAuftragContainer As bnMOBBasis.de.velvoro.mob.MobAuftragContainer In oListAufträge
                            Dim oAuftrag As cls_Auftrag = Nothing
                            ' The order is converted here to read the appointment fields. The log
                            ' lines and the send each convert it again from the container.
                            oAuftrag = clsFunctions.CastMOBAuftrag(oMobAuftragContainer.myAuftrag)
                            Dim oTermin As cls_Termin = Nothing
                            ' A container whose order has a TerminId above -1 keeps its own
                            ' appointment unchanged. Only orders without one get the built
                            ' appointment and the base-date fields below.
                            If oMobAuftragContainer.myAuftrag.TerminId > -1 Then
                                oTermin = clsFunctions.CastMOBTermin(oMobAuftragContainer.Termin)
                            Else
                                If oTermin Is Nothing Then
                                    oTermin = New cls_Termin
                                    oTermin.Art = "F"
                                    ' Uses the same kind-to-type mapping and W branch as
                                    ' doNurAufträgeDelegieren. This builder, however, keeps Status
                                    ' 1, leaves Beschreibung empty and never copies the order's
                                    ' dates.
                                    Select Case oAuftrag.VorgangsArt
                                        Case 0
                                            oTermin.Typ = "R"
                                        Case 1
                                            oTermin.Typ = "P"
                                        Case 2
                                            oTermin.Typ = "W"
                                        Case Else
                                            oTermin.Typ = "O"
                                    End Select
                                    oTermin.Status = "1"
                                    If oTermin.Typ = "W" Then
                                        If oAuftrag.WAnlagenNr <> "" Then oTermin.TypNr = oAuftrag.WAnlagenNr
                                        If oAuftrag.VorgangsNr <> "" Then oTermin.WartTerminNr = oAuftrag.VorgangsNr
                                    Else
                                        If oAuftrag.VorgangsNr <> "" Then oTermin.TypNr = oAuftrag.VorgangsNr
                                    End If
                                    oTermin.TerminArt = "F"
                                    oTermin.Kurzbezeichnung = oAuftrag.Betreff
                                    'Begrenzung auf Max-Länge:
                                    If oTermin.Kurzbezeichnung.Length > 255 Then
                                        ' A Betreff longer than 255 characters is cut to its first
                                        ' 255. For example, a 300-character subject keeps
                                        ' characters 0 to 254, and shorter text is used unchanged.
                                        oTermin.Kurzbezeichnung = oTermin.Kurzbezeichnung.Substring(0, 255)
                                    End If
                                    oTermin.Beschreibung = ""
                                    'Dauertermin:
                                    oTermin.TerminDauertermin = "0"
                                    If oAuftrag.AdrNrGes <> "" Then oTermin.Adresse = oAuftrag.AdrNrGes
                                    oTermin.BStatus = 0
                                    oTermin.BTyp = 0
                                    oTermin.WV = False
                                    oTermin.WVDatum = Date.Now
                                    oTermin.WartMK = 0
                                    oTermin.TerminSerieID = 0
                                    oTermin.Createuser = objSettings.ALVEDORUserID
                                    oTermin.Createdate = Date.Now
                                End If
                                ' Gives each built appointment the base dates, cleared WV fields
                                ' and edit stamps. The WVDatum set to the current time above is
                                ' replaced here by the base date.
                                If oTermin IsNot Nothing Then
                                    oTermin.TerminVon = New DateTime(1899, 12, 30)
                                    oTermin.TerminBis = New DateTime(1899, 12, 30)
                                    oTermin.WV = False
                                    oTermin.WVDatum = New DateTime(1899, 12, 30)
                                    oTermin.Edituser = objSettings.ALVEDORUserID
                                    oTermin.Editdate = Date.Now
                                Else
                                    System.Windows.Forms.MessageBox.Show("Termin konnte nicht erstellt werden.")
                                    Exit Function
                                End If

                            End If

                            ' Once a send has failed, X stays False and this guard skips every
                            ' later order.
                            If X = True Then

                                logFileAppendLine("LogDatenaustausch", _
                                                        "Beginne online Auftrags-Delegieren (" & _
                                                        "AuftragsNr.=" & clsFunctions.CastMOBAuftrag(oMobAuftragContainer.myAuftrag).Montageauftragsnummer.ToString() & ")")

                                X = AuftragDelegierenOnline(clsFunctions.CastMOBAuftrag(oMobAuftragContainer.myAuftrag), oTermin, _
                                                      iPersonalNr, iStatusNachAbschluss)

                                '===============================================
                                '===============================================

                                logFileAppendLine("LogDatenaustausch", _
                                                        "Nur online Auftrags-Delegieren beendet (" & _
                                                        "AuftragsNr.=" & clsFunctions.CastMOBAuftrag(oMobAuftragContainer.myAuftrag).Montageauftragsnummer.ToString() & ")")

                            End If

                            ' Set after every successful send and not cleared by a later failure,
                            ' so it can be True while the method returns False.
                            If X = True Then
                                bUebernahmeDurchgeführt = True
                            End If

                        Next
                    End If
                End If

            End Using
            MeBase.bnStatusProgress = enuStatusProgress.Nichts
            System.Windows.Forms.Application.DoEvents()

        End If

        '===============================================

        Return X

    End Function

    ''' <summary>
    ''' Header-data update behind a connection test. When the connection is up, the progress reset
    ''' runs in both silent and non-silent mode; when it is down, the form is not touched and False
    ''' is returned.
    ''' </summary>
    Public Function UpdateMontageauftragKopfdaten(ByVal SilentMode As Boolean, ByVal oAuftrag As cls_Auftrag) As Boolean

        Dim X As Boolean = True

        '===============================================

        X = TestWebserviceConnection(SilentMode)

        '===============================================
        If X = True Then
            X = AuftragsKopfdatenUpdate(SilentMode, oAuftrag)
            MeBase.bnStatusProgress = enuStatusProgress.Nichts
            System.Windows.Forms.Application.DoEvents()
        Else
            X = False
        End If


        '===============================================

        Return X
    End Function

    ''' <summary>
    ''' Kopfdaten update mit zusätzlichen Daten, v2 Aufruf
    ''' </summary>
    Public Function UpdateMontageauftragKopfdatenV2(ByVal SilentMode As Boolean, ByVal oAuftrag As cls_Auftrag) As Boolean

        Dim X As Boolean = True

        '===============================================

        X = TestWebserviceConnection(SilentMode)

        '===============================================
        If X = True Then
            ' Same shape as UpdateMontageauftragKopfdaten, but calls the V2 header update.
            X = AuftragsKopfdatenUpdateV2(SilentMode, oAuftrag)
            MeBase.bnStatusProgress = enuStatusProgress.Nichts
            System.Windows.Forms.Application.DoEvents()
        Else
            X = False
        End If
        '===============================================

        Return X
    End Function

    ''' <summary>
    ''' Update auf online Kopfdaten, ebenso Bemerkungen
    ''' </summary>
    Public Function UpdateMontageauftragKopfdatenBemerkung(ByVal SilentMode As Boolean, ByVal oAuftrag As cls_Auftrag) As Boolean

        Dim X As Boolean = True

        '===============================================

        X = TestWebserviceConnection(SilentMode)

        '===============================================
        If X = True Then
            X = AuftragsKopfdatenUpdateBemerkung(SilentMode, oAuftrag)
            MeBase.bnStatusProgress = enuStatusProgress.Nichts
            System.Windows.Forms.Application.DoEvents()
        Else
            X = False
        End If


        '===============================================

        Return X
    End Function



    ''' <summary>
    ''' Fills the caller's oMobAufträgeContainer through the ByRef parameter by calling
    ''' getAufträgeAusHauptsystemByStatus. If the connection test fails, the container comes back as
    ''' the caller passed it and the result is False.
    ''' </summary>
    Public Function getAufträgeOnlineByStatus(ByVal SilentMode As Boolean, _
                                                         ByVal iStatus As Integer, _
                                                         ByVal iMontageauftragsART As Integer, _
                                                         ByVal sParam1 As String, _
                                                         ByRef oMobAufträgeContainer As bnMOBBasis.de.velvoro.mob.MobAufträgeContainer) As Boolean

        Dim X As Boolean = True

        '===============================================

        X = TestWebserviceConnection(SilentMode)

        '===============================================

        If X Then
            ' iStatus, iMontageauftragsART and sParam1 are passed through unchanged. The progress
            ' reset after the call runs in silent mode too.
            X = getAufträgeAusHauptsystemByStatus(SilentMode, iStatus, iMontageauftragsART, sParam1, oMobAufträgeContainer)

            MeBase.bnStatusProgress = enuStatusProgress.Nichts
            System.Windows.Forms.Application.DoEvents()

        Else
            X = False
        End If

        Return X

    End Function

End Class
