' Fetches projects from a web service through the shared connector, writes them into local
' storage, and offers a project selection dialog whose chosen project is passed on as an event.
' init must run first, because the loaders and the dialog both use the settings and connector it
' stores. Both loaders follow one path: test access, call the service, convert the returned
' service objects to local classes, store them through the shared functions, and report progress
' on the caller's form held in MeBase. The extended loader stores each part only when the
' part-control string is "*" or contains that part's letter, and the first failing part skips all
' later ones. Loader errors appear in message boxes only when SilentMode is off, except a
' serialization error, which always shows one.
Imports Microsoft.VisualBasic
Imports Microsoft.VisualBasic.CompilerServices
Imports System
Imports System.IO
Imports System.Data.OleDb
Imports System.Xml.Serialization
Imports System.Collections.Generic
Imports ALVEDOR.MOB.melriTix
Imports ALVEDOR.MOB.bnMOBForm
Imports System.Windows.Forms
Imports System.Web.Services
Imports System.Web.Services.Protocols


''' <summary>
''' Keeps, between calls, the settings and connector handed over by init, the form that shows
''' progress, the reused selection dialog and the project most recently taken over in it.
''' </summary>
Public Class clsProjektOnline
    Implements intMOB

    ''' <summary>
    ''' Set only by init; the loaders and the dialog constructor read these two fields, so they are
    ''' Nothing until init has run.
    ''' </summary>
    Friend objSettings As clsSettings
    Friend objConnector As clsConnector
    ''' <summary>
    ''' The form whose status text and progress state the loaders drive; initForm sets it and each
    ''' loader replaces it with its own myBaseForm argument.
    ''' </summary>
    Dim MeBase As bnMOBForm.bnMOBForm = Nothing

    ''' <summary>
    ''' One dialog instance is kept across calls; WithEvents lets the Handles clause in the region
    ''' below receive its OnProjektUebernommen event.
    ''' </summary>
    Private WithEvents myFrmProjektAuswahl As frmProjektAuswahl
    ''' <summary>
    ''' Holds the event data raised by the dialog while ShowDialog blocks, until ShowProjektAuswahl
    ''' passes it on.
    ''' </summary>
    Private myUebernommen As ProjektAuswahlOnlineEventArgs = Nothing


    ''' <summary>
    ''' The alias members all equal EinzelnesProjektUebernehmen (value 0), so Auto, Projekte,
    ''' kein_Filter and [Single] compare equal to it and to each other.
    ''' </summary>
    Public Enum Auswahlmodus
        EinzelnesProjektUebernehmen
        MehrereProjekteUebernehmen
        NurAnzeigen
        ' Namen, unter denen die Aufrufer die Auswahl eines Projektes aufrufen
        [Single] = EinzelnesProjektUebernehmen : Auto = EinzelnesProjektUebernehmen : Projekte = EinzelnesProjektUebernehmen : kein_Filter = EinzelnesProjektUebernehmen
    End Enum

    ''' <summary>
    ''' Raised by ShowProjektAuswahl after the dialog has closed, and only if a project was taken
    ''' over while it was open.
    ''' </summary>
    Public Event OnProjektUebernommen(e As ProjektAuswahlOnlineEventArgs)

    ''' <summary>
    ''' Only stores the two references and returns True in every case; it opens no connection and
    ''' checks nothing.
    ''' </summary>
    Public Function init(ByRef myObjSettings As clsSettings, ByRef myObjConnector As clsConnector) As Boolean Implements intMOB.init
        Dim retValue As Boolean = True
        objSettings = myObjSettings
        objConnector = myObjConnector
        Return retValue

    End Function

    ''' <summary>
    ''' Sets the progress form for later use; the loaders overwrite it with their own argument
    ''' anyway.
    ''' </summary>
    Public Sub initForm(ByRef AufruferForm As bnMOBForm.bnMOBForm)
        Me.MeBase = AufruferForm
    End Sub

    ''' <summary>
    ''' Loads only the project header through GetProjekt and stores it with insertProjekt. Returns
    ''' True only when the project was found and stored; a project that was not found gives False
    ''' without any message, even when SilentMode is off.
    ''' </summary>
    Public Function loadProjektOnline(ByVal sProjNr As String, ByVal SilentMode As Boolean, ByRef myBaseForm As bnMOBForm.bnMOBForm) As Boolean
        Dim retValue As Boolean = True
        If Not IsNothing(MeBase) Then MeBase = Nothing
        MeBase = myBaseForm

        ' The condition holds for both values of SilentMode, so the block runs on every call;
        ' SilentMode only controls whether message boxes appear.
        If SilentMode = True Or SilentMode = False Then
            MeBase.bnStatusProgressText = "Verbindungsaufbau - bitte warten"
            MeBase.bnStatusProgress = bnMOBForm.bnMOBForm.enuStatusProgress.StatusStartIndeterminated
            ' DoEvents lets the form repaint the new status text while the UI thread stays busy
            ' with the synchronous calls that follow.
            Application.DoEvents()

            'Verbindung zum Webservice herstellen und testen
            Dim sErrorMessage As String = ""
            ' On failure, the text shown to the user is whatever sErrorMessage contains after
            ' testZugriff returns.
            If Not objConnector.testZugriff(sErrorMessage) Then
                MeBase.bnStatusProgress = bnMOBForm.bnMOBForm.enuStatusProgress.StatusStopped
                Application.DoEvents()

                If Not SilentMode Then MessageBox.Show("Der Zugriff auf den Webservice (via INET) war nicht erfolgreich." & ControlChars.NewLine & ControlChars.NewLine & sErrorMessage,
                                "Kein Webservice-Zugriff",
                                MessageBoxButtons.OK, MessageBoxIcon.Stop, MessageBoxDefaultButton.Button1)
                ' The jump lands after Return retValue, so the function ends without an explicit
                ' return and yields the Boolean default, False.
                GoTo ExitToIntroSub
            End If

            'Resultate um Auswahl vom Webservice anzufordern
            Dim objMsi As bnMOBBasis.de.velvoro.mob.MobStateInfo = New bnMOBBasis.de.velvoro.mob.MobStateInfo
            objMsi.Message = ""
            objMsi.state = True

            MeBase.bnStatusProgressText = "Suche nach Projekt: " & sProjNr
            Application.DoEvents()
            Try
                ' The new instance is overwritten by the service result at once; the "not found"
                ' case is recognised after CastMOBProjekt by an empty ProjNr.
                Dim mobProjekt As bnMOBBasis.de.velvoro.mob.MobProjekt = New bnMOBBasis.de.velvoro.mob.MobProjekt
                '-----------------------------------------------------------------------------------
                '  Finales Übertragen
                '  ------------------------------------------------------------------------------------
                mobProjekt = objConnector.objService.GetProjekt(objConnector.objAuth, objMsi, sProjNr)

                'Wir haben eine lokale Kopie gewonnen
                Dim mProjekt As cls_Projekt = bnMOBBasis.clsFunctions.CastMOBProjekt(mobProjekt)

                'Wenn das Projekt nicht gefunden wurde, ist ProjNr ""
                If mProjekt.ProjNr = "" Then
                    retValue = False
                    MeBase.bnStatusProgress = bnMOBForm.bnMOBForm.enuStatusProgress.StatusStopped
                    Application.DoEvents()

                    Return retValue
                End If

                ' Stores the converted header locally; on failure the progress is stopped before
                ' the optional message box, and False is returned.
                Dim bProjekt As Boolean = bnMOBBasis.clsFunctions.insertProjekt(mProjekt)
                If bProjekt = False Then
                    retValue = False

                    MeBase.bnStatusProgress = bnMOBForm.bnMOBForm.enuStatusProgress.StatusStopped
                    Application.DoEvents()

                    If Not SilentMode Then MessageBox.Show("Das Projekt konnte lokal nicht gespeichert werden. Es trat ein Fehler auf. Möglicherweise können manche Information deshalb nicht angezeigt werden.",
                                    "Fehler beim speichern des Projektes",
                                    MessageBoxButtons.OK, MessageBoxIcon.Stop, MessageBoxDefaultButton.Button1)

                    Return retValue
                End If

                ' Reached only on success, so retValue is still True here.
                MeBase.bnStatusProgress = bnMOBForm.bnMOBForm.enuStatusProgress.StatusStopped
                Application.DoEvents()
            Catch ex As Exception
                ' Any exception from the service call, the conversion or the insert ends here. The
                ' user gets a warning unless SilentMode is set, and the caller gets False.
                retValue = False

                MeBase.bnStatusProgress = bnMOBForm.bnMOBForm.enuStatusProgress.StatusStopped
                Application.DoEvents()

                If Not SilentMode Then MessageBox.Show("Fehler beim Übertragen des Projektes: " & ex.Message,
                                "Fehler",
                                MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            End Try
        End If

        ' ExitToIntroSub sits after this Return, so only the failed access test reaches the label.
        Return retValue
ExitToIntroSub:
    End Function

    Public Function loadProjektOnlineExtended(ByVal sProjNr As String,
                                              ByVal SilentMode As Boolean,
                                              ByRef myBaseForm As bnMOBForm.bnMOBForm,
                                              Optional ByVal sTeilsteuerung As String = "*") As Boolean
        Dim retValue As Boolean = True
        If Not IsNothing(MeBase) Then MeBase = Nothing
        MeBase = myBaseForm

        ' As in loadProjektOnline, this holds for both SilentMode values and only gates the
        ' message boxes.
        If SilentMode = True Or SilentMode = False Then
            MeBase.bnStatusProgressText = "Verbindungsaufbau - bitte warten"
            MeBase.bnStatusProgress = bnMOBForm.bnMOBForm.enuStatusProgress.StatusStartIndeterminated
            Application.DoEvents()

            'Verbindung zum Webservice herstellen und testen
            Dim sErrorMessage As String = ""
            If Not objConnector.testZugriff(sErrorMessage) Then
                MeBase.bnStatusProgress = bnMOBForm.bnMOBForm.enuStatusProgress.StatusStopped
                Application.DoEvents()

                If Not SilentMode Then MessageBox.Show("Der Zugriff auf den Webservice (via INET) war nicht erfolgreich." & ControlChars.NewLine & ControlChars.NewLine & sErrorMessage,
                                "Kein Webservice-Zugriff",
                                MessageBoxButtons.OK, MessageBoxIcon.Stop, MessageBoxDefaultButton.Button1)
                ' Returns the Boolean default False by skipping the final Return, as in
                ' loadProjektOnline.
                GoTo ExitToIntroSub
            End If

            'Resultate um Auswahl vom Webservice anzufordern
            Dim objMsi As bnMOBBasis.de.velvoro.mob.MobStateInfo = New bnMOBBasis.de.velvoro.mob.MobStateInfo
            objMsi.Message = ""
            objMsi.state = True

            MeBase.bnStatusProgressText = "Lade Projekt-Details: " & sProjNr
            Application.DoEvents()
            Try
                Dim mobProjekt As bnMOBBasis.de.velvoro.mob.MobProjekt = New bnMOBBasis.de.velvoro.mob.MobProjekt
                ' These arrays stay Nothing unless the service fills them; a part whose array is
                ' still Nothing is skipped without changing retValue.
                Dim mobAdressen As bnMOBBasis.de.velvoro.mob.MobProjektAdresse() = Nothing
                Dim mobInfos As bnMOBBasis.de.velvoro.mob.MobProjektInfo() = Nothing
                Dim mobPositionen As bnMOBBasis.de.velvoro.mob.Position() = Nothing
                Dim mobPosMats As bnMOBBasis.de.velvoro.mob.MobProjektPosMat() = Nothing
                Dim mobNachtraege As bnMOBBasis.de.velvoro.mob.MobProjektNachtrag() = Nothing
                Dim mobAufmasse As bnMOBBasis.de.velvoro.mob.MobProjektAufmass() = Nothing
                Dim mobBstLagerBelege As bnMOBBasis.de.velvoro.mob.MobBstLagerBeleg() = Nothing
                Dim mobBstLagerBuchungen As bnMOBBasis.de.velvoro.mob.MobBstLagerBelegBuchung() = Nothing
                ' mobAufmassGesamt is one object rather than an array; only its
                ' ErlaeuterungZeilenText list is used below. The timeout set next stays on the
                ' connector's shared service object, so later calls through the same connector
                ' also use Timeout_Projektuebertragung. GetProjektExtended3 fills its out
                ' arguments by position, with Aufmasse, the two stock lists and Nachtraege in a
                ' different order from their declarations here.
                Dim mobAufmassGesamt As bnMOBBasis.de.velvoro.mob.MobProjektAufmassGesamt = Nothing
                '-----------------------------------------------------------------------------------
                '  Laden der Projektinformationen mit einer eigenen Client-Timeout-Einstellung
                '  für die Projektübertragung
                '  ------------------------------------------------------------------------------------
                DirectCast(objConnector.objService, Web.Services.Protocols.WebClientProtocol).Timeout =
                    objSettings.Timeout_Projektuebertragung

                '-----------------------------------------------------------------------------------
                '  Finales Übertragen
                '  ------------------------------------------------------------------------------------
                objConnector.objService.GetProjektExtended3(objConnector.objAuth,
                                                            objMsi,
                                                            sProjNr,
                                                            mobProjekt,
                                                            mobAdressen,
                                                            mobInfos,
                                                            mobPositionen,
                                                            mobPosMats,
                                                            mobAufmasse,
                                                            mobBstLagerBelege,
                                                            mobBstLagerBuchungen,
                                                            mobNachtraege,
                                                            mobAufmassGesamt,
                                                            sTeilsteuerung)

                ' state False means the service itself reported an error; nothing has been written
                ' locally yet, so returning here leaves local data untouched.
                If objMsi.state = False Then
                    retValue = False

                    MeBase.bnStatusProgress = bnMOBForm.bnMOBForm.enuStatusProgress.StatusStopped
                    Application.DoEvents()

                    If Not SilentMode Then MessageBox.Show("Beim Laden der erweiterten Detail-Informationen zum Projekt ist ein Fehler in der Webservice-Verarbeitung aufgetreten: " & ControlChars.NewLine & ControlChars.NewLine & objMsi.Message,
                                    "Fehler im Webservice",
                                    MessageBoxButtons.OK, MessageBoxIcon.Stop, MessageBoxDefaultButton.Button1)

                    Return retValue
                Else
                    ' state True with a message is only a notice; loading goes on.
                    If objMsi.state = True And objMsi.Message <> "" Then
                        If Not SilentMode Then MessageBox.Show("Hinweis auf mögliche Probleme beim Projekt-Ablgeich: " & objMsi.Message,
                                        "Projektabgleich liefert Rückgabemeldung",
                                        MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If
                End If
                Dim bSuccess As Boolean = True

                MeBase.bnStatusProgressText = "Organisiere Austausch-DB: " & sProjNr
                Application.DoEvents()
                ' Its result becomes retValue, which gates every block below; if reinitialisation
                ' fails, no part is stored and False is returned with no message.
                retValue = bnMOBBasis.clsFunctions.reinitializeProjektMDB(sProjNr, sTeilsteuerung)

                '----------------------------------------------------------------------------------
                ' Das Hauptprojekt nur übertragen, wenn * auch für das Hauptprojekt übertragen werden soll.
                '---------------------------------------------------------------------------------
                If retValue = True And sTeilsteuerung = "*" Then
                    '  -----------------------------------------------------
                    '  Projektinformationen lokal in der Austausch-DB speichern
                    '  -----------------------------------------------------
                    MeBase.bnStatusProgressText = "Speichere Projekt: " & sProjNr
                    Application.DoEvents()

                    ' The header is stored only for "*"; a string such as "BA" stores project
                    ' infos and addresses but not the header.
                    Dim mProjekt As cls_Projekt = bnMOBBasis.clsFunctions.CastMOBProjekt(mobProjekt)
                    Dim bProjekt As Boolean = bnMOBBasis.clsFunctions.insertProjektInAustauschMDB(sProjNr, mProjekt)
                    ' A failed header insert shows its message but does not return; retValue False
                    ' skips every later part and the detail marker, and the method returns False.
                    If bProjekt = False Then
                        retValue = False

                        MeBase.bnStatusProgress = bnMOBForm.bnMOBForm.enuStatusProgress.StatusStopped
                        Application.DoEvents()

                        If Not SilentMode Then MessageBox.Show("Das Projekt konnte lokal nicht gespeichert werden. Es trat ein Fehler auf. Möglicherweise können manche Information deshalb nicht angezeigt werden.",
                                        "Fehler beim speichern des Projektes",
                                        MessageBoxButtons.OK, MessageBoxIcon.Stop, MessageBoxDefaultButton.Button1)
                    End If
                End If

                '----------------------------------------------------------------------------------
                ' Nachträge nur übertragen, wenn * oder E auch für die Nachträge übertragen werden soll.
                '---------------------------------------------------------------------------------
                If retValue = True And (sTeilsteuerung = "*" Or sTeilsteuerung.Contains("E")) Then
                    MeBase.bnStatusProgressText = "Speichere Nachtragsinfos:" & sProjNr
                    Application.DoEvents()
                    ' The service array is converted item by item into local classes, and then the
                    ' whole list is inserted in one call.
                    If Not mobNachtraege Is Nothing Then
                        Dim listNachtraege As New List(Of cls_ProjektNachtrag)
                        For Each oNachtrag As bnMOBBasis.de.velvoro.mob.MobProjektNachtrag In mobNachtraege
                            listNachtraege.Add(bnMOBBasis.clsFunctions.CastMOBProjektNachtrag(oNachtrag))
                        Next
                        ' The insert result replaces retValue, so a False here stops all later
                        ' parts.
                        retValue = bnMOBBasis.clsFunctions.insertProjektNachträge(sProjNr, listNachtraege)
                    End If
                End If

                '----------------------------------------------------------------------------------
                ' Projektinfos nur übertragen, wenn * oder B auch für die Projektinfos übertragen werden soll.
                '---------------------------------------------------------------------------------
                If retValue = True And (sTeilsteuerung = "*" Or sTeilsteuerung.Contains("B")) Then
                    MeBase.bnStatusProgressText = "Speichere Projektinfos: " & sProjNr
                    Application.DoEvents()
                    ' Same pattern as the Nachträge block: convert each item, insert the list, and
                    ' let the result decide whether later parts run.
                    If Not mobInfos Is Nothing Then
                        Dim listInfos As New List(Of cls_ProjektInfo)
                        For Each oInfo As bnMOBBasis.de.velvoro.mob.MobProjektInfo In mobInfos
                            listInfos.Add(bnMOBBasis.clsFunctions.CastMOBProjektInfo(oInfo))
                        Next
                        retValue = bnMOBBasis.clsFunctions.insertProjektInfos(sProjNr, listInfos)
                    End If
                End If

                '----------------------------------------------------------------------------------
                ' Projektadressen nur übertragen, wenn * oder A auch für die Projekt-Adressen übertragen werden soll.
                '---------------------------------------------------------------------------------
                If retValue = True And (sTeilsteuerung = "*" Or sTeilsteuerung.Contains("A")) Then
                    MeBase.bnStatusProgressText = "Speichere Projektadressen: " & sProjNr
                    Application.DoEvents()
                    ' Converted with CastMOBProjektAdresse, and the insert result again gates
                    ' everything that follows.
                    If Not mobAdressen Is Nothing Then
                        '-----------------------------------------------------
                        '  Initialsieren einer internen List(Of cls_ProjektAdresse)
                        '------------------------------------------------------------
                        Dim listAdressen As New List(Of cls_ProjektAdresse)
                        For Each oAD As bnMOBBasis.de.velvoro.mob.MobProjektAdresse In mobAdressen
                            listAdressen.Add(bnMOBBasis.clsFunctions.CastMOBProjektAdresse(oAD))
                        Next
                        retValue = bnMOBBasis.clsFunctions.insertProjektAdressen(sProjNr, listAdressen)
                    End If
                End If

                '----------------------------------------------------------------------------------
                ' Aufmasse nur übertragen, 
                ' wenn * oder F für die Aufmasse oder I für die Aufmass-Vorlagen übertragen werden soll.
                '---------------------------------------------------------------------------------
                If retValue = True And (sTeilsteuerung = "*" Or sTeilsteuerung.Contains("F") Or sTeilsteuerung.Contains("I")) Then
                    MeBase.bnStatusProgressText = "Speichere Aufmasse: " & sProjNr
                    Application.DoEvents()
                    If Not mobAufmasse Is Nothing Then
                        '-----------------------------------------------------
                        '  Initialsieren einer internen List(Of cls_ProjektAufmass)
                        '------------------------------------------------------------
                        Dim listAufmasse As New List(Of cls_ProjektAufmass)
                        For Each oAM As bnMOBBasis.de.velvoro.mob.MobProjektAufmass In mobAufmasse
                            listAufmasse.Add(bnMOBBasis.clsFunctions.CastMOBProjektAufmass(oAM))
                        Next
                        retValue = bnMOBBasis.clsFunctions.insertProjektAufmasse(sProjNr, listAufmasse)
                    End If
                End If


                '----------------------------------------------------------------------------------
                ' Baustellenlager-Belege nur übertragen, wenn * oder G auch für die Lager-Belege übertragen werden soll.
                '---------------------------------------------------------------------------------
                If retValue = True And (sTeilsteuerung = "*" Or sTeilsteuerung.Contains("G")) Then
                    MeBase.bnStatusProgressText = "Speichere Baustellenlager-Belege: " & sProjNr
                    Application.DoEvents()
                    ' Stock receipts are gated by "G", and their bookings in the next block by the
                    ' separate letter "H".
                    If Not mobBstLagerBelege Is Nothing Then
                        '-----------------------------------------------------
                        '  Initialsieren einer internen List(Of cls_ProjektBstLagerBeleg)
                        '------------------------------------------------------------
                        Dim listBstLagerBelege As New List(Of cls_ProjektBstLagerBeleg)
                        For Each oBstLagerBeleg As bnMOBBasis.de.velvoro.mob.MobBstLagerBeleg In mobBstLagerBelege
                            listBstLagerBelege.Add(bnMOBBasis.clsFunctions.CastMOBBstLagerBeleg(oBstLagerBeleg))
                        Next
                        retValue = bnMOBBasis.clsFunctions.insertProjektBstLagerBelege(sProjNr, listBstLagerBelege)
                    End If
                End If

                '----------------------------------------------------------------------------------
                ' Baustellenlager-Belege-Buchungen nur übertragen, wenn * oder H auch für die Lager-Buchungen übertragen werden soll.
                '---------------------------------------------------------------------------------
                If retValue = True And (sTeilsteuerung = "*" Or sTeilsteuerung.Contains("H")) Then
                    MeBase.bnStatusProgressText = "Speichere Baustellenlager-Buchungen: " & sProjNr
                    Application.DoEvents()
                    ' Bookings are stored independently of the receipts; with "H" alone, bookings
                    ' are inserted without their receipts being loaded in this call.
                    If Not mobBstLagerBuchungen Is Nothing Then
                        '-----------------------------------------------------
                        '  Initialsieren einer internen List(Of cls_ProjektBstLagerBelegBuchung)
                        '------------------------------------------------------------
                        Dim listBstLagerBelegBuchungen As New List(Of cls_ProjektBstLagerBelegBuchung)
                        For Each oBstLagerBelegBuchung As bnMOBBasis.de.velvoro.mob.MobBstLagerBelegBuchung In mobBstLagerBuchungen
                            listBstLagerBelegBuchungen.Add(bnMOBBasis.clsFunctions.CastMOBBstLagerBelegBuchung(oBstLagerBelegBuchung))
                        Next
                        retValue = bnMOBBasis.clsFunctions.insertProjektBstLagerBelegBuchungen(sProjNr, listBstLagerBelegBuchungen)
                    End If
                End If


                '----------------------------------------------------------------------------------
                ' Positionen nur übertragen, wenn * oder C auch für die Positionen übertragen werden soll.
                '---------------------------------------------------------------------------------
                If retValue = True And (sTeilsteuerung = "*" Or sTeilsteuerung.Contains("C")) Then
                    MeBase.bnStatusProgressText = "Speichere Leistungsverzeichnis: " & sProjNr
                    Application.DoEvents()
                    If Not mobPositionen Is Nothing Then
                        '-----------------------------------------------------
                        '  Initialsieren einer internen List(Of cls_Position)
                        '------------------------------------------------------------
                        Dim listPositionen As New List(Of cls_Position)
                        For Each oPos As bnMOBBasis.de.velvoro.mob.Position In mobPositionen
                            ' Every loaded position is marked as enPosArt.Leistung.
                            listPositionen.Add(bnMOBBasis.clsFunctions.CastMOBProjektPosition(oPos, cls_Position.enPosArt.Leistung))
                        Next
                        retValue = bnMOBBasis.clsFunctions.insertProjektPositionen(sProjNr, listPositionen)
                    End If
                End If


                '----------------------------------------------------------------------------------
                ' PosMats nur übertragen, wenn * oder D auch für die Positionen übertragen werden soll.
                '---------------------------------------------------------------------------------
                If retValue = True And (sTeilsteuerung = "*" Or sTeilsteuerung.Contains("D")) Then
                    MeBase.bnStatusProgressText = "Speichere Materialverzeichnis: " & sProjNr
                    Application.DoEvents()
                    ' Material positions come from their own array and are stored separately from
                    ' the positions above.
                    If Not mobPosMats Is Nothing Then
                        '-----------------------------------------------------
                        '  Initialsieren einer internen List(Of cls_ProjektPosMat)
                        '------------------------------------------------------------
                        Dim listPosMats As New List(Of cls_ProjektPosMat)
                        For Each oPos As bnMOBBasis.de.velvoro.mob.MobProjektPosMat In mobPosMats
                            listPosMats.Add(bnMOBBasis.clsFunctions.CastMOBProjektPosMat(oPos))
                        Next
                        retValue = bnMOBBasis.clsFunctions.insertProjektPosMats(sProjNr, listPosMats)
                    End If
                End If

                '----------------------------------------------------------------------------------
                ' Vorlagen für Erläuterungen und im Aufmass verwendet beim Anlegen neuer
                ' Positions-Zeilentexte.
                '---------------------------------------------------------------------------------
                If retValue = True And (sTeilsteuerung = "*" Or sTeilsteuerung.Contains("I")) Then
                    ' Stores the serialized explanation line texts under a key built from the
                    ' project number, e.g. "AV-4711" for project 4711; nothing is written if
                    ' mobAufmassGesamt or its list is Nothing. This block does not change
                    ' retValue.
                    MeBase.bnStatusProgressText = "Speichere Aufmass-Vorlagen zu: " & sProjNr
                    If Not mobAufmassGesamt Is Nothing Then
                        If Not mobAufmassGesamt.oProjektAufmassErlaeuterungZeilenText Is Nothing Then
                            Dim sAVGeschrieben As String = ""
                            sAVGeschrieben = SerializeAufmassErlaeuterungenZeilenTexte(mobAufmassGesamt.oProjektAufmassErlaeuterungZeilenText)
                            bnMOBBasis.clsFunctions.setGrdFeld("AV-" & sProjNr, sAVGeschrieben)
                        End If
                    End If
                End If

                ' The detail marker is written only after every selected part has succeeded, and
                ' its result is the method's return value.
                If retValue = True Then
                    MeBase.bnStatusProgressText = "Projektdetails erfolgreich übertragen"
                    Application.DoEvents()
                    retValue = bnMOBBasis.clsFunctions.setProjektAustauschinfoDetailDB(sProjNr)
                    ' Pauses 750 ms with the success text showing before the progress state is
                    ' stopped.
                    Threading.Thread.Sleep(750)
                End If

                ' Runs on both the success and the failure path that did not return early, so the
                ' progress indicator is always stopped there.
                MeBase.bnStatusProgress = bnMOBForm.bnMOBForm.enuStatusProgress.StatusStopped
                Application.DoEvents()
            Catch ex As Exception
                ' Any exception from the timeout cast, the service call, a conversion or an insert
                ' ends here; parts inserted before the exception remain stored.
                retValue = False

                MeBase.bnStatusProgress = bnMOBForm.bnMOBForm.enuStatusProgress.StatusStopped
                Application.DoEvents()

                If Not SilentMode Then MessageBox.Show("Fehler beim Übertragen des Projektes: " & ex.Message & ControlChars.NewLine & ControlChars.NewLine,
                                "Fehler",
                                MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            End Try
        End If

        ' As in loadProjektOnline, only the failed access test reaches the label below.
        Return retValue
ExitToIntroSub:
    End Function

    ''' <summary>
    ''' The dialog form is created once and reused. ShowDialog hides the form when it closes instead
    ''' of disposing it, so it can be shown again. DisposeItems releases it. The project taken over in
    ''' the dialog is handed on once ShowDialog has returned.
    ''' </summary>
    Public Sub ShowProjektAuswahl(ByVal eAuswahlmodus As Auswahlmodus, ByVal bModal As Boolean)
        If myFrmProjektAuswahl Is Nothing Then
            ' The constructor receives the fields set by init, so init must have run before the
            ' first call.
            myFrmProjektAuswahl = New frmProjektAuswahl(objSettings, objConnector)
            myFrmProjektAuswahl.ShowDialog()
        Else
            myFrmProjektAuswahl.Activate()
            myFrmProjektAuswahl.ShowDialog()
        End If
        ' Clearing after raising means a later dialog closed without a selection does not raise
        ' the previous project again.
        If myUebernommen IsNot Nothing Then RaiseEvent OnProjektUebernommen(myUebernommen) : myUebernommen = Nothing
    End Sub

    ''' <summary>
    ''' Same as the overload above, but passes a preselection to the dialog each time before it is
    ''' shown.
    ''' </summary>
    Public Sub ShowProjektAuswahl(ByVal eAuswahlmodus As Auswahlmodus, ByVal bModal As Boolean, ByVal lEinschraenkung As String())
        If myFrmProjektAuswahl Is Nothing Then
            myFrmProjektAuswahl = New frmProjektAuswahl(objSettings, objConnector)
            ' Must run before ShowDialog, because ShowDialog blocks until the dialog closes.
            myFrmProjektAuswahl.setVorauswahl(lEinschraenkung)
            myFrmProjektAuswahl.ShowDialog()
        Else
            myFrmProjektAuswahl.Activate()
            myFrmProjektAuswahl.setVorauswahl(lEinschraenkung)
            myFrmProjektAuswahl.ShowDialog()
        End If
        If myUebernommen IsNot Nothing Then RaiseEvent OnProjektUebernommen(myUebernommen) : myUebernommen = Nothing
    End Sub


#Region "Events and Eventfunctions of frmProjektAuswahl"
    ''' <summary>
    ''' Handles works through the WithEvents field, so the event is forwarded only while
    ''' myFrmProjektAuswahl holds the form that raised it; ShowProjektAuswahl forwards it after the dialog.
    ''' </summary>
    Private Sub myFrmProjektAuswahl_AuswahlUebernommen(e As ProjektAuswahlOnlineEventArgs) Handles myFrmProjektAuswahl.OnProjektUebernommen
        ' Only stores the data; raising OnProjektUebernommen here would happen while the modal
        ' dialog is still open.
        myUebernommen = e
    End Sub
#End Region


    ''' <summary>
    ''' Serializes the array to an XML string. On any error it shows a message box, whatever the
    ''' caller's SilentMode, and returns the initial empty output.
    ''' </summary>
    Friend Function SerializeAufmassErlaeuterungenZeilenTexte(ByVal myList As bnMOBBasis.de.velvoro.mob.MobProjektAufmassErlaeuterungZeilenText()) As String
        Dim myOutput As String = ""
        Try
            Dim oWriter As New System.IO.StringWriter
            ' The serializer is built for the runtime array type taken from myList, so passing
            ' Nothing throws inside the Try; the caller checks for Nothing first.
            Dim oSerialiser As New XmlSerializer(myList.GetType)
            oSerialiser.Serialize(oWriter, myList)
            myOutput = oWriter.ToString
        Catch ex As Exception
            MessageBox.Show("Fehler beim Serialisieren: " + ex.Message)
        End Try
        Return myOutput
    End Function

    ''' <summary>
    ''' Disposes the reused dialog and clears the field, so the next ShowProjektAuswahl builds a new
    ''' form.
    ''' </summary>
    Public Sub DisposeItems()
        If myFrmProjektAuswahl Is Nothing = False Then
            myFrmProjektAuswahl.Dispose()
            myFrmProjektAuswahl = Nothing
        End If

        If Not myFrmProjektAuswahl Is Nothing Then myFrmProjektAuswahl = Nothing
    End Sub

End Class

''' <summary>
''' Carries the number of the project taken over in the selection dialog.
''' </summary>
Public Class ProjektAuswahlOnlineEventArgs
    Inherits EventArgs

    Public ProjNr As String = ""

    ''' <summary>
    ''' ProjNr starts as an empty string and is replaced by the given number here.
    ''' </summary>
    Public Sub New(sProjNr As String)
        MyBase.new()
        ProjNr = sProjNr
    End Sub
End Class
