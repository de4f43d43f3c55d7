' Loads maintenance plants (classic and V2) and maintenance orders from the remote web service
' into the local store, changes an order's plant reference online, and hosts the plant selection
' forms and maintenance controls. init or one of the initAndGet methods must run first, because
' every form, control and service call here reads the shared objSettings and objConnector fields.
' Each online method follows the same path: put the caller's status bar into indeterminate
' progress, test connectivity, call the service with a fresh state object, then convert the result
' and write it locally. Problems are reported in message boxes rather than thrown. The selection
' forms report a chosen plant through an event, which this class records in public fields and then
' raises again to its own subscribers.
Imports ALVEDOR.MOB.melriTix.clsFunctions
Imports System.Web.Services

''' <summary>
''' Implements the module interface so a host can initialise it through init; IDisposable releases
''' the forms and controls it created.
''' </summary>
Public Class clsWartungOnline
    Implements ALVEDOR.MOB.melriTix.intMOB, IDisposable


#Region "Deklarationen"

    ''' <summary>
    ''' Settings and connector handed in by init or the initAndGet methods. They are shared by
    ''' reference with every form and control this class creates, and are Nothing until one of those
    ''' methods runs.
    ''' </summary>
    Friend objSettings As ALVEDOR.MOB.melriTix.clsSettings
    Friend objConnector As ALVEDOR.MOB.melriTix.clsConnector

    ''' <summary>
    ''' WithEvents lets the Handles clauses below follow whichever form instance is currently
    ''' assigned, so replacing the form in the Show methods rebinds the selection handler
    ''' automatically.
    ''' </summary>
    Private WithEvents myFrmWartungsanlagenAuswahl As frmWartungAuswahl
    Private WithEvents myFrmWartungsanlagenV2Auswahl As frmWartungV2Auswahl
    ''' <summary>
    ''' Maintenance controls are created on the first request and reused afterwards; they are public
    ''' so the host can place them in its own layout.
    ''' </summary>
    Public WithEvents myCtrlWartung As ctrlWartungOffline
    Public WithEvents myCtrlWartungV2 As ctrlWartungV2Offline

    ''' <summary>
    ''' Arguments of the most recent selection from either selection form; Nothing until a selection
    ''' is made.
    ''' </summary>
    Public oFrmWartungsanlagenAuswahl_AuswahlUebernommen_EventArgs As WartungsanlagenAuswahlOnlineEventArgs
    ''' <summary>
    ''' Set to True by a selection from either form. Nothing in this class sets it back to False, so
    ''' a caller that reuses this instance and polls the flag must reset it itself before showing a
    ''' form again.
    ''' </summary>
    Public bFrmWartungsanlagenAuswahl_Uebernommen As Boolean = False

    ''' <summary>
    ''' Last plant and assembly-order numbers passed to the control methods.
    ''' </summary>
    Private AnlagenNr As String = ""
    Private Montageauftragsnummer As String = ""
    ''' <summary>
    ''' Plant type for the V2 control, replaced only by initAndGetCtrlWartungV2Handle; the V1 paths
    ''' and initOrUpdateCtrlWartung2 leave it as it is.
    ''' </summary>
    Private AnlagenArt As Integer = 2


#End Region  'Deklarationen"

#Region "Methoden - Öffentlich"

    ''' <summary>
    ''' Only stores the two references; the result is always True.
    ''' </summary>
    Public Function init(ByRef myObjSettings As ALVEDOR.MOB.melriTix.clsSettings, ByRef myObjConnector As ALVEDOR.MOB.melriTix.clsConnector) As Boolean Implements ALVEDOR.MOB.melriTix.intMOB.init

        Dim bentryfound As Boolean = True

        objSettings = myObjSettings
        objConnector = myObjConnector

        init = bentryfound

    End Function

    ''' <summary>
    ''' Stores the settings, connector and numbers, then creates the V1 control only on the first
    ''' call. Later calls return the existing control unchanged, so it keeps the numbers of that
    ''' first call. For example, a call with plant A1 followed by one with A2 still returns the
    ''' control built for A1. Use initOrUpdateCtrlWartung to point an existing control at another
    ''' plant.
    ''' </summary>
    Public Function initAndGetCtrlWartungHandle(ByRef myObjSettings As ALVEDOR.MOB.melriTix.clsSettings, ByRef myObjConnector As ALVEDOR.MOB.melriTix.clsConnector, ByVal sAnlagenNr As String, ByVal sMontageauftragsnummer As String) As ctrlWartungOffline
        Me.objSettings = myObjSettings
        Me.objConnector = myObjConnector
        AnlagenNr = sAnlagenNr
        Montageauftragsnummer = sMontageauftragsnummer

        If myCtrlWartung Is Nothing Then
            myCtrlWartung = New ctrlWartungOffline(myObjSettings, myObjConnector, sAnlagenNr, sMontageauftragsnummer)
        End If

        Return myCtrlWartung

    End Function


    ''' <summary>
    ''' V2 counterpart: the control is built once with the plant type given on the first call; later
    ''' calls update the stored fields but return the same control.
    ''' </summary>
    Public Function initAndGetCtrlWartungV2Handle(ByRef myObjSettings As ALVEDOR.MOB.melriTix.clsSettings, ByRef myObjConnector As ALVEDOR.MOB.melriTix.clsConnector, ByVal sAnlagenNr As String, ByVal sMontageauftragsnummer As String, ByVal iAnlagenArt As Integer) As ctrlWartungV2Offline
        Me.objSettings = myObjSettings
        Me.objConnector = myObjConnector
        AnlagenNr = sAnlagenNr
        Montageauftragsnummer = sMontageauftragsnummer
        AnlagenArt = iAnlagenArt

        If myCtrlWartungV2 Is Nothing Then
            myCtrlWartungV2 = New ctrlWartungV2Offline(myObjSettings, myObjConnector, sAnlagenNr, sMontageauftragsnummer, iAnlagenArt)
        End If

        Return myCtrlWartungV2

    End Function


    ''' <summary>
    ''' Re-targets an existing V1 control by passing the new numbers to clearDaten, refreshing the
    ''' plant tab and repainting. If the control was never created, only the stored numbers change
    ''' and nothing is built here.
    ''' </summary>
    Public Sub initOrUpdateCtrlWartung(ByVal sAnlagenNr As String, ByVal sMontageauftragsnummer As String)
        Me.AnlagenNr = sAnlagenNr
        Me.Montageauftragsnummer = sMontageauftragsnummer

        If Not Me.myCtrlWartung Is Nothing Then
            myCtrlWartung.clearDaten(sAnlagenNr, sMontageauftragsnummer)
            ' Runs after clearDaten, so the tab refresh works on the numbers just passed in.
            myCtrlWartung.Aktualisiere_Tab_Anlage(True)
            myCtrlWartung.Update()
        End If
    End Sub

    ''' <summary>
    ''' Same re-targeting for the V2 control; the stored plant type is not changed.
    ''' </summary>
    Public Sub initOrUpdateCtrlWartung2(ByVal sAnlagenNr As String, ByVal sMontageauftragsnummer As String)
        Me.AnlagenNr = sAnlagenNr
        Me.Montageauftragsnummer = sMontageauftragsnummer

        If Not Me.myCtrlWartungV2 Is Nothing Then
            myCtrlWartungV2.clearDaten(sAnlagenNr, sMontageauftragsnummer)
            myCtrlWartungV2.Aktualisiere_Tab_Anlage(True)
            myCtrlWartungV2.Update()
        End If
    End Sub


    ''' <summary>
    ''' Opens the classic selection dialog, always on a freshly built form so that this call's
    ''' address filter arguments take effect. A form left over from an earlier call is disposed
    ''' first. This requires init to have run, since the form receives objSettings and objConnector.
    ''' </summary>
    Public Sub ShowWartungsanlagenAuswahl(ByVal eAuswahlmodus As clsWartungOnline.Auswahlmodus, ByVal bModal As Boolean, Optional ByVal sAnlagenAdresse As String = "", Optional ByVal bAnlagenSuchEinschränkungAufAdresse As Boolean = False)

        If myFrmWartungsanlagenAuswahl Is Nothing Then
            myFrmWartungsanlagenAuswahl = New frmWartungAuswahl(objSettings, objConnector, sAnlagenAdresse, bAnlagenSuchEinschränkungAufAdresse)
        Else
            myFrmWartungsanlagenAuswahl.Dispose()
            myFrmWartungsanlagenAuswahl = Nothing
            myFrmWartungsanlagenAuswahl = New frmWartungAuswahl(objSettings, objConnector, sAnlagenAdresse, bAnlagenSuchEinschränkungAufAdresse)
        End If


        ' ShowDialog blocks until the user closes the form. Any selection event the form raises
        ' while open reaches myFrmWartungsanlagenAuswahl_AuswahlUebernommen before this call
        ' returns.
        myFrmWartungsanlagenAuswahl.ShowDialog()

    End Sub
    ''' <summary>
    ''' V2 variant of the dialog; it also forwards a group-plant search hint to the form.
    ''' </summary>
    Public Sub ShowWartungsanlagenV2Auswahl(ByVal eAuswahlmodus As clsWartungOnline.Auswahlmodus, ByVal bModal As Boolean, Optional ByVal sAnlagenAdresse As String = "", Optional ByVal bAnlagenSuchEinschränkungAufAdresse As Boolean = False, Optional ByVal sAnlagenSuchHilfeGruppenanlage As String = "")

        If myFrmWartungsanlagenV2Auswahl Is Nothing Then
            myFrmWartungsanlagenV2Auswahl = New frmWartungV2Auswahl(objSettings, objConnector, sAnlagenAdresse, bAnlagenSuchEinschränkungAufAdresse, sAnlagenSuchHilfeGruppenanlage)
        Else
            myFrmWartungsanlagenV2Auswahl.Dispose()
            myFrmWartungsanlagenV2Auswahl = Nothing
            myFrmWartungsanlagenV2Auswahl = New frmWartungV2Auswahl(objSettings, objConnector, sAnlagenAdresse, bAnlagenSuchEinschränkungAufAdresse, sAnlagenSuchHilfeGruppenanlage)
        End If


        myFrmWartungsanlagenV2Auswahl.ShowDialog()

    End Sub

    ''' <summary>
    ''' Fetches one classic plant online, loads each of its filled-in addresses, converts the plant
    ''' and inserts it locally. Returns True only when the local insert succeeds. False covers
    ''' connection failure, not found, insert failure and exceptions, and each case is reported in a
    ''' message box.
    ''' </summary>
    Public Function WartungsanlageNachladenEinzeln(ByVal sAnlagenNr As String, ByRef meBase As bnMOBForm.bnMOBForm) As Boolean
        Dim binSubReturn As Boolean = False

        Try
            Dim sSearchAnlagenNr As String = sAnlagenNr

            Dim oWAnlage As ALVEDOR.MOB.melriTix.de.velvoro.mob.MobWartungsanlage = WartungsanlageNachladen(sSearchAnlagenNr, meBase)

            ' WartungsanlageNachladen returns Nothing only when the connectivity test failed; that
            ' case has already shown its message, so nothing more is shown here.
            If Not oWAnlage Is Nothing Then
                ' An empty plant number means the service returned no such plant. VB string
                ' comparison treats Nothing like an empty string, so a plant number of Nothing
                ' also takes the not-found branch.
                If oWAnlage.AnlagenNr <> "" Then
                    ' One address loader serves all roles of the plant; it is initialised with the
                    ' same settings and connector as this class.
                    Dim oClsAdressOnline As New ALVEDOR.MOB.bnMOBAdressOnline.clsAdressOnline
                    oClsAdressOnline.init(objSettings, objConnector)

                    ' Each role is loaded separately with no duplicate check. An address used in
                    ' two roles, such as the same number for owner and tenant, is therefore
                    ' requested twice; the V2 path below skips repeats.
                    If oWAnlage.AnlagenAdr <> "" Then
                        oClsAdressOnline.loadAdresseOnline(oWAnlage.AnlagenAdr, True, meBase)
                    End If
                    If oWAnlage.EigentuemerAdr <> "" Then
                        oClsAdressOnline.loadAdresseOnline(oWAnlage.EigentuemerAdr, True, meBase)
                    End If
                    If oWAnlage.MieterAdr <> "" Then
                        oClsAdressOnline.loadAdresseOnline(oWAnlage.MieterAdr, True, meBase)
                    End If
                    If oWAnlage.HausverwalterAdr <> "" Then
                        oClsAdressOnline.loadAdresseOnline(oWAnlage.HausverwalterAdr, True, meBase)
                    End If
                    If oWAnlage.HausmeisterAdr <> "" Then
                        oClsAdressOnline.loadAdresseOnline(oWAnlage.HausmeisterAdr, True, meBase)
                    End If
                    If oWAnlage.PaechterAdr <> "" Then
                        oClsAdressOnline.loadAdresseOnline(oWAnlage.PaechterAdr, True, meBase)
                    End If
                    If oWAnlage.RechnungsAdr <> "" Then
                        oClsAdressOnline.loadAdresseOnline(oWAnlage.RechnungsAdr, True, meBase)
                    End If

                    ' Conversion to the local record happens only after all addresses have been
                    ' requested.
                    Dim sqlWartungsanlage As ALVEDOR.MOB.melriTix.cls_Wartungsanlage = CastMOBWartungsanlage(oWAnlage)
                    If insertWartungsanlage(sqlWartungsanlage) = False Then
                        MessageBox.Show("Die Wartungsanlage konnte lokal nicht gespeichert werden. Es trat ein Fehler auf. Übernahme der Wartungsanlage ist möglich, aber die Detailinformationen zur Anlage können nicht angezeigt werden.", "Fehler beim speichern der Wartungsanlage", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                    Else
                        binSubReturn = True
                    End If
                Else
                    MessageBox.Show("Die angeforderte Wartungsanlage mit der Nummer '" & sSearchAnlagenNr & "' wurde im Hauptsystem nicht gefunden und kann somit nicht geladen werden.", "Anlage nicht gefunden", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                End If
            End If

        Catch ex As Exception
            MessageBox.Show("Fehler beim Nachladen der Wartungsanlage: " & ex.Message, "Fehler", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            binSubReturn = False
        End Try

        WartungsanlageNachladenEinzeln = binSubReturn
    End Function

    ''' <summary>
    ''' Shared connection step for the classic plant: shows progress on the caller's form, tests
    ''' connectivity, then requests the plant. Returns Nothing only when the connectivity test
    ''' fails. If the request itself throws, a warning is shown and the object created at the start
    ''' is returned instead, which the caller then handles through its plant-number check.
    ''' </summary>
    Private Function WartungsanlageNachladen(ByVal sAnlagenNr As String, ByRef meBase As bnMOBForm.bnMOBForm) As ALVEDOR.MOB.melriTix.de.velvoro.mob.MobWartungsanlage
        Dim oWAnlage As New ALVEDOR.MOB.melriTix.de.velvoro.mob.MobWartungsanlage

        meBase.bnStatusProgressText = "Verbindungsaufbau - bitte warten"
        meBase.bnStatusProgress = bnMOBForm.bnMOBForm.enuStatusProgress.progressindeterminate
        ' DoEvents lets the form repaint the status text before the blocking connectivity test and
        ' service call.
        System.Windows.Forms.Application.DoEvents()

        Dim sReturnInfos As String = ""

        ' testZugriff fills sReturnInfos with details, which are appended to the error message.
        If Not objConnector.testZugriff(sReturnInfos) Then
            meBase.bnStatusProgress = bnMOBForm.bnMOBForm.enuStatusProgress.progressfinished
            System.Windows.Forms.Application.DoEvents()
            MessageBox.Show("Der Zugriff auf den Webservice (via INET) war nicht erfolgreich." & vbCrLf & vbCrLf & sReturnInfos, "Kein Webservice-Zugriff", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            Return Nothing
        End If


        ' A fresh state object is built for each request and passed along with the connector's
        ' authentication; this method does not read it back.
        Dim objBnLogins As New ALVEDOR.MOB.melriTix.de.velvoro.mob.MobStateInfo
        objBnLogins.Message = ""
        objBnLogins.state = True

        meBase.bnStatusProgressText = "Laden der Wartungsanlage '" & sAnlagenNr & "'"
        System.Windows.Forms.Application.DoEvents()

        Try
            ' The timeout is set on the shared service object before every request, so this call
            ' gets the same limit whatever other callers set earlier.
            objConnector.objService.Timeout = 60000

            oWAnlage = objConnector.objService.GetWartungsanlage(objConnector.objAuth, objBnLogins, sAnlagenNr, True)

            meBase.bnStatusProgress = bnMOBForm.bnMOBForm.enuStatusProgress.progressfinished
            System.Windows.Forms.Application.DoEvents()
        Catch ex As Exception
            ' Progress is ended in the failure branch as well, so the status bar is not left
            ' indeterminate after an exception.
            meBase.bnStatusProgress = bnMOBForm.bnMOBForm.enuStatusProgress.progressfinished
            System.Windows.Forms.Application.DoEvents()
            MessageBox.Show("Fehler beim Nachladen der Wartungsanlage: " & ex.Message, "Fehler", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
        End Try

        Return oWAnlage
    End Function

    ''' <summary>
    ''' V2 counterpart of WartungsanlageNachladenEinzeln. It passes the plant type to the service
    ''' and loads addresses without repeats, including those from the extra address assignments.
    ''' After a successful local insert, it also replaces the local general measurement types,
    ''' logbook types and response priorities delivered with the plant.
    ''' </summary>
    Public Function W2AnlageNachladenEinzeln(ByVal sAnlagenNr As String, ByRef meBase As bnMOBForm.bnMOBForm, ByVal iAnlagenArt As Integer) As Boolean
        Dim binSubReturn As Boolean = False

        Try
            Dim sSearchAnlagenNr As String = sAnlagenNr

            Dim oWAnlage As ALVEDOR.MOB.melriTix.de.velvoro.mob.MobW2Anlage = W2AnlageNachladen(sSearchAnlagenNr, meBase, iAnlagenArt)

            If Not oWAnlage Is Nothing Then
                If oWAnlage.AnlagenNr <> "" Then
                    Dim oClsAdressOnline As New ALVEDOR.MOB.bnMOBAdressOnline.clsAdressOnline
                    oClsAdressOnline.init(objSettings, objConnector)

                    ' Address numbers already requested in this call. Each later role is loaded
                    ' only if its number is filled and not yet in this list. Example: if
                    ' AdresseAnlage and AdresseRechnung are both A7, A7 is requested once and the
                    ' invoice role is skipped.
                    Dim liKeys As New List(Of String)

                    If oWAnlage.AdresseAnlage <> "" Then
                        oClsAdressOnline.loadAdresseOnline(oWAnlage.AdresseAnlage, True, meBase)
                        liKeys.Add(oWAnlage.AdresseAnlage)
                    End If
                    If oWAnlage.AdresseEigentuemer <> "" And Not liKeys.Contains(oWAnlage.AdresseEigentuemer) Then
                        oClsAdressOnline.loadAdresseOnline(oWAnlage.AdresseEigentuemer, True, meBase)
                        liKeys.Add(oWAnlage.AdresseEigentuemer)
                    End If
                    If oWAnlage.AdresseMieter <> "" And Not liKeys.Contains(oWAnlage.AdresseMieter) Then
                        oClsAdressOnline.loadAdresseOnline(oWAnlage.AdresseMieter, True, meBase)
                        liKeys.Add(oWAnlage.AdresseMieter)
                    End If
                    If oWAnlage.AdresseHausverwalter <> "" And Not liKeys.Contains(oWAnlage.AdresseHausverwalter) Then
                        oClsAdressOnline.loadAdresseOnline(oWAnlage.AdresseHausverwalter, True, meBase)
                        liKeys.Add(oWAnlage.AdresseHausverwalter)
                    End If
                    If oWAnlage.AdresseHausmeister <> "" And Not liKeys.Contains(oWAnlage.AdresseHausmeister) Then
                        oClsAdressOnline.loadAdresseOnline(oWAnlage.AdresseHausmeister, True, meBase)
                        liKeys.Add(oWAnlage.AdresseHausmeister)
                    End If
                    If oWAnlage.AdressePaechter <> "" And Not liKeys.Contains(oWAnlage.AdressePaechter) Then
                        oClsAdressOnline.loadAdresseOnline(oWAnlage.AdressePaechter, True, meBase)
                        liKeys.Add(oWAnlage.AdressePaechter)
                    End If
                    If oWAnlage.AdresseRechnung <> "" And Not liKeys.Contains(oWAnlage.AdresseRechnung) Then
                        oClsAdressOnline.loadAdresseOnline(oWAnlage.AdresseRechnung, True, meBase)
                        liKeys.Add(oWAnlage.AdresseRechnung)
                    End If
                    If oWAnlage.AdresseLeistungsempfaenger <> "" And Not liKeys.Contains(oWAnlage.AdresseLeistungsempfaenger) Then
                        oClsAdressOnline.loadAdresseOnline(oWAnlage.AdresseLeistungsempfaenger, True, meBase)
                        liKeys.Add(oWAnlage.AdresseLeistungsempfaenger)
                    End If
                    ' The assignment list can be Nothing, so it is checked before iterating. Each
                    ' entry's number goes through the same filled-and-not-yet-seen check as the
                    ' fixed roles.
                    If Not oWAnlage.WartAdresszuordnungen Is Nothing Then
                        For Each oW2Adr As ALVEDOR.MOB.melriTix.de.velvoro.mob.MobW2Adresszuordnungen In oWAnlage.WartAdresszuordnungen
                            If oW2Adr.AdrNrGes <> "" And Not liKeys.Contains(oW2Adr.AdrNrGes) Then
                                oClsAdressOnline.loadAdresseOnline(oW2Adr.AdrNrGes, True, meBase)
                                liKeys.Add(oW2Adr.AdrNrGes)
                            End If
                        Next
                    End If

                    Dim sqlW2Anlage As ALVEDOR.MOB.melriTix.cls_W2Anlage = CastMOBWartungsanlage(oWAnlage)

                    ' The return value depends only on this insert; the master-data steps below do
                    ' not change it.
                    If insertW2Anlage(sqlW2Anlage) = False Then
                        MessageBox.Show("Die Anlage (V2) konnte lokal nicht gespeichert werden. Es trat ein Fehler auf. Übernahme der Wartungsanlage ist möglich, aber die Detailinformationen zur Anlage können nicht angezeigt werden.", "Fehler beim speichern der Wartungsanlage", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                    Else
                        binSubReturn = True


                        ' Messdaten-/LogbuchArart und ABwPrioritäten; die unabhängig von den Geräteangeboten in allen online-Anlagen vorhanden sind, auch den lokalen Stammdaten hinzufügen  2020-02-18
                        If Not oWAnlage.WartAllgMessdatenArten Is Nothing Then
                            ' Local measurement types are rebuilt from the plant's list only when
                            ' the delete reports success; otherwise the previous entries stay and
                            ' nothing is inserted. A list that is present but empty still triggers
                            ' the delete and then inserts nothing. A list of Nothing leaves the
                            ' local entries untouched.
                            If deleteW2MessdatenArten() Then
                                Dim ilMessdatenArten As List(Of bnMOBBasis.cls_W2MessdatenArten) = CastMOBWartungMessdatenArten(oWAnlage.WartAllgMessdatenArten)
                                insertW2MessdatenArten(ilMessdatenArten)
                            End If
                        End If

                        If Not oWAnlage.WartAllgLogbuchArten Is Nothing Then
                            ' Same delete-then-insert rule for logbook types; the local variable
                            ' holds logbook type records despite its name.
                            If deleteW2LogbuchArten() Then
                                Dim ilMessdatenArten As List(Of bnMOBBasis.cls_W2LogbuchArt) = CastMOBWartungLogbuchArt(oWAnlage.WartAllgLogbuchArten)
                                insertW2LogbuchArten(ilMessdatenArten)
                            End If
                        End If

                        If Not oWAnlage.WartAllgAntrittsPrioritaeten Is Nothing Then
                            ' Same rule for response priorities.
                            If deleteW2AntrittsPrioritaeten() Then
                                Dim ilMessdatenArten As List(Of bnMOBBasis.cls_W2AntrittsPrioritaet) = CastMOBWartungAntrittsPrioritaet(oWAnlage.WartAllgAntrittsPrioritaeten)
                                insertW2AntrittsPrioritaeten(ilMessdatenArten)
                            End If
                        End If

                    End If
                Else
                    MessageBox.Show("Die angeforderte Wartungsanlage mit der Nummer '" & sSearchAnlagenNr & "' wurde im Hauptsystem (WV2) nicht gefunden und kann somit nicht geladen werden.", "Anlage nicht gefunden", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                End If
            End If

        Catch ex As Exception
            MessageBox.Show("Fehler beim Nachladen der Wartungsanlage (WV2): " & ex.Message, "Fehler", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            binSubReturn = False
        End Try

        W2AnlageNachladenEinzeln = binSubReturn
    End Function

    ''' <summary>
    ''' Same steps as WartungsanlageNachladen, with the plant type passed on to GetW2Anlage. On an
    ''' exception, the object created at the start is returned.
    ''' </summary>
    Private Function W2AnlageNachladen(ByVal sAnlagenNr As String, ByRef meBase As bnMOBForm.bnMOBForm, ByVal iAnlagenArt As Integer) As ALVEDOR.MOB.melriTix.de.velvoro.mob.MobW2Anlage
        Dim oWAnlage As New ALVEDOR.MOB.melriTix.de.velvoro.mob.MobW2Anlage

        meBase.bnStatusProgressText = "Verbindungsaufbau - bitte warten"
        meBase.bnStatusProgress = bnMOBForm.bnMOBForm.enuStatusProgress.progressindeterminate
        System.Windows.Forms.Application.DoEvents()

        Dim sReturnInfos As String = ""

        If Not objConnector.testZugriff(sReturnInfos) Then
            meBase.bnStatusProgress = bnMOBForm.bnMOBForm.enuStatusProgress.progressfinished
            System.Windows.Forms.Application.DoEvents()
            MessageBox.Show("Der Zugriff auf den Webservice (via INET) war nicht erfolgreich." & vbCrLf & vbCrLf & sReturnInfos, "Kein Webservice-Zugriff", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            Return Nothing
        End If


        Dim objBnLogins As New ALVEDOR.MOB.melriTix.de.velvoro.mob.MobStateInfo
        objBnLogins.Message = ""
        objBnLogins.state = True

        meBase.bnStatusProgressText = "Laden der Anlage '" & sAnlagenNr & "'"
        System.Windows.Forms.Application.DoEvents()

        Try
            objConnector.objService.Timeout = 60000

            oWAnlage = objConnector.objService.GetW2Anlage(objConnector.objAuth, objBnLogins, sAnlagenNr, True, iAnlagenArt)

            meBase.bnStatusProgress = bnMOBForm.bnMOBForm.enuStatusProgress.progressfinished
            System.Windows.Forms.Application.DoEvents()
        Catch ex As Exception
            meBase.bnStatusProgress = bnMOBForm.bnMOBForm.enuStatusProgress.progressfinished
            System.Windows.Forms.Application.DoEvents()
            MessageBox.Show("Fehler beim Nachladen der Wartungsanlage: " & ex.Message, "Fehler", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
        End Try

        Return oWAnlage
    End Function

    ''' <summary>
    ''' Fetches one maintenance order and stores it locally, first making sure its plant exists in
    ''' the local store. Returns True only when the order insert succeeds; connection failure, not
    ''' found, insert failure and exceptions all give False.
    ''' </summary>
    Public Function WartungsauftragNachladenEinzeln(ByVal sAuftragsnr As String, ByVal bSilentMode As Boolean, ByRef meBase As bnMOBForm.bnMOBForm) As Boolean
        Dim binSubReturn As Boolean = False

        Dim oWAuftrag As New ALVEDOR.MOB.melriTix.de.velvoro.mob.MobWartungAuftrag

        meBase.bnStatusProgressText = "Verbindungsaufbau - bitte warten"
        meBase.bnStatusProgress = bnMOBForm.bnMOBForm.enuStatusProgress.progressindeterminate
        System.Windows.Forms.Application.DoEvents()

        Dim sReturnInfos As String = ""

        If Not objConnector.testZugriff(sReturnInfos) Then
            meBase.bnStatusProgress = bnMOBForm.bnMOBForm.enuStatusProgress.progressfinished
            System.Windows.Forms.Application.DoEvents()
            MessageBox.Show("Der Zugriff auf den Webservice (via INET) war nicht erfolgreich." & vbCrLf & vbCrLf & sReturnInfos, "Kein Webservice-Zugriff", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            Return False
        End If

        Dim objBnLogins As New ALVEDOR.MOB.melriTix.de.velvoro.mob.MobStateInfo
        objBnLogins.Message = ""
        objBnLogins.state = True

        meBase.bnStatusProgressText = "Laden des Wartungsauftrages '" & sAuftragsnr & "'"
        System.Windows.Forms.Application.DoEvents()

        Try
            objConnector.objService.Timeout = 60000
            ' If the service returns Nothing, no message is shown and the result stays False.
            oWAuftrag = objConnector.objService.GetWartungsauftrag(objConnector.objAuth, objBnLogins, sAuftragsnr)

            If Not oWAuftrag Is Nothing Then
                If oWAuftrag.AuftragsNr <> "" Then
                    ' lokale Wartungsanlage nur, wenn noch nicht geladen; online reicht z.B. für AnlagenBezug aus
                    Dim oWartungsanlage As bnMOBBasis.cls_Wartungsanlage = bnMOBBasis.clsFunctions.getWartungsanlage(oWAuftrag.AnlagenNr)

                    ' The plant is fetched online and inserted when no local record exists or the
                    ' local record has an empty plant number. That request reuses the same state
                    ' object and runs inside the same Try, so a failure there ends the method with
                    ' the warning and False.
                    If oWartungsanlage Is Nothing Then
                        bnMOBBasis.clsFunctions.insertWartungsanlage(CastMOBWartungsanlage(objConnector.objService.GetWartungsanlage(objConnector.objAuth, objBnLogins, oWAuftrag.AnlagenNr, True)))
                    ElseIf oWartungsanlage.AnlagenNr = "" Then
                        ' Dummy
                        bnMOBBasis.clsFunctions.insertWartungsanlage(CastMOBWartungsanlage(objConnector.objService.GetWartungsanlage(objConnector.objAuth, objBnLogins, oWAuftrag.AnlagenNr, True)))
                    End If

                    Dim sqlWartungAuftrag As bnMOBBasis.cls_WartungAuftrag = CastMOBWartungAuftrag(oWAuftrag)

                    ' Only the order insert decides the result.
                    If bnMOBBasis.clsFunctions.insertWartAuftrag(sqlWartungAuftrag) = False Then
                        meBase.bnStatusProgress = bnMOBForm.bnMOBForm.enuStatusProgress.progressfinished
                        System.Windows.Forms.Application.DoEvents()
                        MessageBox.Show("Der Wartungsauftrag konnte lokal nicht gespeichert werden. Es trat ein Fehler auf. Übernahme der Wartungsanlage ist möglich, aber die Detailinformationen zur Anlage können nicht angezeigt werden.", "Fehler beim speichern der Wartungsanlage", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                        binSubReturn = False
                    Else
                        binSubReturn = True
                    End If
                Else
                    meBase.bnStatusProgress = bnMOBForm.bnMOBForm.enuStatusProgress.progressfinished
                    System.Windows.Forms.Application.DoEvents()
                    MessageBox.Show("Der angeforderte Wartungsauftrag mit der Nummer '" & sAuftragsnr & "' wurde im Hauptsystem nicht gefunden und kann somit nicht geladen werden.", "Auftrag nicht gefunden", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                    binSubReturn = False
                End If
            End If

            ' Reached on every path that does not throw, so progress also ends when the order came
            ' back as Nothing.
            meBase.bnStatusProgress = bnMOBForm.bnMOBForm.enuStatusProgress.progressfinished
            System.Windows.Forms.Application.DoEvents()
        Catch ex As Exception
            meBase.bnStatusProgress = bnMOBForm.bnMOBForm.enuStatusProgress.progressfinished
            System.Windows.Forms.Application.DoEvents()
            MessageBox.Show("Fehler beim Nachladen des Wartungsauftrages: " & ex.Message, "Fehler", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
        End Try

        Return binSubReturn

    End Function
    ''' <summary>
    ''' Changes an order's plant reference directly on the service, sending the user ID from the
    ''' settings, and returns the service's own result. It also returns False when connectivity
    ''' fails or the call throws. Nothing in the local store is changed here.
    ''' </summary>
    Public Function WartungsauftragUpdateAnlagenBezugOnline(ByVal sAuftragsnr As String, ByVal sNewWAnlagenNr As String, ByVal bSilentMode As Boolean, ByRef meBase As bnMOBForm.bnMOBForm) As Boolean
        Dim binSubReturn As Boolean = False

        meBase.bnStatusProgressText = "Verbindungsaufbau - bitte warten"
        meBase.bnStatusProgress = bnMOBForm.bnMOBForm.enuStatusProgress.progressindeterminate
        System.Windows.Forms.Application.DoEvents()

        Dim sReturnInfos As String = ""

        If Not objConnector.testZugriff(sReturnInfos) Then
            meBase.bnStatusProgress = bnMOBForm.bnMOBForm.enuStatusProgress.progressfinished
            System.Windows.Forms.Application.DoEvents()
            MessageBox.Show("Der Zugriff auf den Webservice (via INET) war nicht erfolgreich." & vbCrLf & vbCrLf & sReturnInfos, "Kein Webservice-Zugriff", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            Return False
        End If

        Dim objBnLogins As New ALVEDOR.MOB.melriTix.de.velvoro.mob.MobStateInfo
        objBnLogins.Message = ""
        objBnLogins.state = True

        meBase.bnStatusProgressText = "Update des Wartungsauftrages '" & sAuftragsnr & "'"
        System.Windows.Forms.Application.DoEvents()

        Try
            objConnector.objService.Timeout = 60000
            binSubReturn = objConnector.objService.UpdateWartungsauftragAnlagenBezug(objConnector.objAuth, objBnLogins, sAuftragsnr, sNewWAnlagenNr, objSettings.ALVEDORUserID)

            meBase.bnStatusProgress = bnMOBForm.bnMOBForm.enuStatusProgress.progressfinished
            System.Windows.Forms.Application.DoEvents()
        Catch ex As Exception
            meBase.bnStatusProgress = bnMOBForm.bnMOBForm.enuStatusProgress.progressfinished
            System.Windows.Forms.Application.DoEvents()
            MessageBox.Show("Fehler beim Update des Wartungsauftrages: " & ex.Message, "Fehler", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
        End Try

        Return binSubReturn

    End Function

    ''' <summary>
    ''' V2 counterpart of WartungsauftragUpdateAnlagenBezugOnline that also sends the new plant
    ''' type; the same connectivity check, timeout and failure handling apply.
    ''' </summary>
    Public Function W2AuftragUpdateAnlagenBezugOnline(ByVal sAuftragsnr As String, ByVal sNewWAnlagenNr As String, ByVal iNewAnlagenArt As Integer, ByVal bSilentMode As Boolean, ByRef meBase As bnMOBForm.bnMOBForm) As Boolean
        Dim binSubReturn As Boolean = False

        meBase.bnStatusProgressText = "Verbindungsaufbau - bitte warten"
        meBase.bnStatusProgress = bnMOBForm.bnMOBForm.enuStatusProgress.progressindeterminate
        System.Windows.Forms.Application.DoEvents()

        Dim sReturnInfos As String = ""

        If Not objConnector.testZugriff(sReturnInfos) Then
            meBase.bnStatusProgress = bnMOBForm.bnMOBForm.enuStatusProgress.progressfinished
            System.Windows.Forms.Application.DoEvents()
            MessageBox.Show("Der Zugriff auf den Webservice (via INET) war nicht erfolgreich." & vbCrLf & vbCrLf & sReturnInfos, "Kein Webservice-Zugriff", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            Return False
        End If

        Dim objBnLogins As New ALVEDOR.MOB.melriTix.de.velvoro.mob.MobStateInfo
        objBnLogins.Message = ""
        objBnLogins.state = True

        meBase.bnStatusProgressText = "Update des Wartungsauftrages '" & sAuftragsnr & "'"
        System.Windows.Forms.Application.DoEvents()

        Try
            objConnector.objService.Timeout = 60000
            binSubReturn = objConnector.objService.UpdateW2AuftragAnlagenBezug(objConnector.objAuth, objBnLogins, sAuftragsnr, sNewWAnlagenNr, iNewAnlagenArt, objSettings.ALVEDORUserID)

            meBase.bnStatusProgress = bnMOBForm.bnMOBForm.enuStatusProgress.progressfinished
            System.Windows.Forms.Application.DoEvents()
        Catch ex As Exception
            meBase.bnStatusProgress = bnMOBForm.bnMOBForm.enuStatusProgress.progressfinished
            System.Windows.Forms.Application.DoEvents()
            MessageBox.Show("Fehler beim Update des Wartungsauftrages: " & ex.Message, "Fehler", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
        End Try

        Return binSubReturn

    End Function

    ''' <summary>
    ''' Values are EinzelneWAnlageUebernehmen = 0, MehrereWAnlagenUebernehmen = 1 and NurAnzeigen =
    ''' 2. The three alias names below all equal 0, so Auswahlmodus.Single = Auswahlmodus.Normal is
    ''' True and any of them means single-plant mode.
    ''' </summary>
    Public Enum Auswahlmodus
        EinzelneWAnlageUebernehmen
        MehrereWAnlagenUebernehmen
        NurAnzeigen
        ' Namen, unter denen die Aufrufer (bribeLix) die Auswahl einer Anlage aufrufen
        [Single] = EinzelneWAnlageUebernehmen : Normal = EinzelneWAnlageUebernehmen : Wartungsanlagen = EinzelneWAnlageUebernehmen
    End Enum

    ''' <summary>
    ''' The flag and the arguments are recorded before the event is raised again, so handlers of
    ''' this class's event can already read them.
    ''' </summary>
    Private Sub myFrmWartungsanlagenAuswahl_AuswahlUebernommen(ByVal e As WartungsanlagenAuswahlOnlineEventArgs) Handles myFrmWartungsanlagenAuswahl.OnWartungsanlageUebernommen
        bFrmWartungsanlagenAuswahl_Uebernommen = True
        oFrmWartungsanlagenAuswahl_AuswahlUebernommen_EventArgs = e
        RaiseEvent OnWartungsanlageUebernommen(e)
    End Sub

    ''' <summary>
    ''' Same recording for the V2 form. Both forms share one flag and one argument field, so the
    ''' most recent selection from either form wins.
    ''' </summary>
    Private Sub myFrmWartungsanlagenV2Auswahl_AuswahlUebernommen(ByVal e As WartungsanlagenAuswahlOnlineEventArgs) Handles myFrmWartungsanlagenV2Auswahl.OnWartungsanlageUebernommen
        bFrmWartungsanlagenAuswahl_Uebernommen = True
        oFrmWartungsanlagenAuswahl_AuswahlUebernommen_EventArgs = e
        RaiseEvent OnWartungsanlageUebernommen(e)
    End Sub


#End Region 'Methoden - Öffentlich"

#Region "Events"

    ''' <summary>
    ''' Raised for each selection reported by either form, with the form's arguments passed on
    ''' unchanged.
    ''' </summary>
    Event OnWartungsanlageUebernommen(ByVal e As WartungsanlagenAuswahlOnlineEventArgs)

#End Region 'Events"

#Region "Destruktor"

    ''' <summary>
    ''' Disposes both selection forms and clears all four references, so the next Show call or
    ''' initAndGet call builds new instances. The controls are only dereferenced here, not disposed.
    ''' </summary>
    Public Sub DisposeItems()

        If Not myFrmWartungsanlagenAuswahl Is Nothing Then
            myFrmWartungsanlagenAuswahl.Dispose()
            myFrmWartungsanlagenAuswahl = Nothing
        End If

        If Not myCtrlWartung Is Nothing Then
            myCtrlWartung = Nothing
        End If

        If Not myFrmWartungsanlagenV2Auswahl Is Nothing Then
            myFrmWartungsanlagenV2Auswahl.Dispose()
            myFrmWartungsanlagenV2Auswahl = Nothing
        End If

        If Not myCtrlWartungV2 Is Nothing Then
            myCtrlWartungV2 = Nothing
        End If

    End Sub

#Region "IDisposable Support"

    ''' <summary>
    ''' Ensures the cleanup below runs only once per instance.
    ''' </summary>
    Private disposedValue As Boolean ' Dient zur Erkennung redundanter Aufrufe.

    ' This code added by Visual Basic to correctly implement the disposable pattern.
    Protected Overridable Sub Dispose(disposing As Boolean)
        ' The flag is set after the first call even when disposing is False, in which case nothing
        ' else happens.
        If Not Me.disposedValue Then
            If disposing Then
                ' The V1 control and both forms are disposed; the V2 control reference is only
                ' cleared. Of the references, only the V2 form and the V2 control are set to
                ' Nothing.
                If Not myCtrlWartung Is Nothing Then
                    myCtrlWartung.Dispose()
                End If
                If Not myFrmWartungsanlagenAuswahl Is Nothing Then
                    myFrmWartungsanlagenAuswahl.Dispose()
                End If
                If Not myFrmWartungsanlagenV2Auswahl Is Nothing Then
                    myFrmWartungsanlagenV2Auswahl.Dispose()
                    myFrmWartungsanlagenV2Auswahl = Nothing
                End If
                If Not myCtrlWartungV2 Is Nothing Then
                    myCtrlWartungV2 = Nothing
                End If
            End If
        End If
        Me.disposedValue = True
    End Sub

    ' This code added by Visual Basic to correctly implement the disposable pattern.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(disposing As Boolean) above.
        Dispose(True)
        ' No finalizer is declared in this class; the call follows the standard disposable
        ' pattern.
        GC.SuppressFinalize(Me)
    End Sub
#End Region

#End Region  'Destruktor"

End Class
