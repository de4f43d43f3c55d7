' Fetches a Regieauftrag for a project number from a web service through the connector, converts
' it to the local type, stores it locally and then raises an event carrying its project number.
' init must run first, because loadRegieauftragOnline uses the connector for the access test, the
' service object and the auth object. While it works, the method reports progress on the host form
' it is given. Each failure path resets that progress to None and makes the method return False.
Imports System.Windows.Forms
Imports ALVEDOR.MOB.melriTix
Imports ALVEDOR.MOB.melriTix.de.velvoro.mob
Imports ALVEDOR.MOB.bnMOBForm

Public Class clsRegieOnline
    Implements intMOB

    Friend objSettings As clsSettings
    ''' <summary>
    ''' Set only by init; loadRegieauftragOnline uses it without a null check, so init has to be
    ''' called before loading.
    ''' </summary>
    Friend objConnector As clsConnector

    ''' <summary>
    ''' Raised only after the fetched record was converted and stored locally, so handlers see a
    ''' project number that exists locally.
    ''' </summary>
    Public Event OnRegieauftragUebernommen(e As RegieAuswahlOnlineEventArgs)

    ''' <summary>
    ''' Always returns True; it only keeps the two references for later calls.
    ''' </summary>
    Public Function init(ByRef myObjSettings As clsSettings, ByRef myObjConnector As clsConnector) As Boolean Implements intMOB.init
        init = True
        objSettings = myObjSettings
        objConnector = myObjConnector
    End Function

    ''' <summary>
    ''' Returns True only when the access test passes, the record has a project number, local
    ''' storage succeeds and the event is raised; each other outcome yields False.
    ''' </summary>
    Public Function loadRegieauftragOnline(sProjNr As String, ByVal SilentMode As Boolean, ByRef meBase As bnMOBForm.bnMOBForm) As Boolean
        Dim zugriff As String
        Dim objSInfo As New MobStateInfo

        loadRegieauftragOnline = True


        If SilentMode Or Not SilentMode Then
            meBase.bnStatusProgressText =
                     "Verbindungsaufbau - bitte warten"
            meBase.bnStatusProgress =
                      bnMOBForm.bnMOBForm.enuStatusProgress.Running
            ' Pumps pending messages so the form repaints the new status before the blocking
            ' access test.
            System.Windows.Forms.Application.DoEvents()

            zugriff = ""
            ' zugriff goes in empty and is shown afterwards as detail text in the error box.
            If Not objConnector.testZugriff(zugriff) Then
                meBase.bnStatusProgress =
                         bnMOBForm.bnMOBForm.enuStatusProgress.None
                System.Windows.Forms.Application.DoEvents()

                MessageBox.Show("Der Zugriff auf den Webservice (via INET) war nicht erfolgreich." & ControlChars.NewLine _
                & ControlChars.NewLine & zugriff,
                                "Kein Webservice-Zugriff",
                                MessageBoxButtons.OK,
                                MessageBoxIcon.Error,
                                MessageBoxDefaultButton.Button1)
                Return False
            End If

            ' The state object sent with the request starts with an empty message and state True.
            With objSInfo
                .Message = ""
                .state = True
            End With

            meBase.bnStatusProgressText =
            "Suche nach Regieauftrag: " & sProjNr
            System.Windows.Forms.Application.DoEvents()

            Try
                Dim buffRegieauftrag As New MobRegieAuftrag
                buffRegieauftrag =
                objConnector.objService.GetRegieauftrag(objConnector.objAuth, _
                                                        objSInfo,
                                                        sProjNr)
                ' Turns the service's MobRegieAuftrag into the local cls_Regieauftrag used for
                ' storage and the event.
                Dim objNeu As cls_Regieauftrag = clsFunctions.CastMOBRegieauftrag(buffRegieauftrag)

                'Bei keinem Projekt...
                If objNeu.ProjNr = "" Then
                    ' An empty ProjNr is treated as not found: the method returns False without
                    ' any message box, unlike the other failures.
                    loadRegieauftragOnline = False
                    meBase.bnStatusProgress =
                                         bnMOBForm.bnMOBForm.enuStatusProgress.None
                    System.Windows.Forms.Application.DoEvents()
                    Exit Function
                End If

                ' A failed local insert stops here, so no event is raised for a record that was
                ' not stored.
                If Not clsFunctions.insertRegieauftrag(objNeu) Then
                    loadRegieauftragOnline = False
                    meBase.bnStatusProgress =
                            bnMOBForm.bnMOBForm.enuStatusProgress.None
                    System.Windows.Forms.Application.DoEvents()

                    MessageBox.Show("Der Regieauftrag konnte lokal nicht gespeichert werden. " _
                     & "Es trat ein Fehler auf. Möglicherweise können manche Information deshalb " _
                     & "nicht angezeigt werden.",
                                "Fehler beim speichern des Regieauftrages",
                                MessageBoxButtons.OK,
                                MessageBoxIcon.Error,
                                MessageBoxDefaultButton.Button1)
                    Exit Function
                End If

                ' Progress goes back to None on every exit path, so the host window never stays
                ' at Running.
                meBase.bnStatusProgress =
            bnMOBForm.bnMOBForm.enuStatusProgress.None
                ' The event fires only after progress is reset, so handlers run with the form no
                ' longer showing Running.
                System.Windows.Forms.Application.DoEvents()

                ' der Regieauftrag liegt jetzt lokal vor
                RaiseEvent OnRegieauftragUebernommen(New RegieAuswahlOnlineEventArgs(objNeu.ProjNr))
            Catch ex As Exception
                ' Exceptions from the service call, the conversion, the insert or an event handler
                ' all end here.
                loadRegieauftragOnline = False
                meBase.bnStatusProgress =
            bnMOBForm.bnMOBForm.enuStatusProgress.None
                System.Windows.Forms.Application.DoEvents()

                MessageBox.Show("Fehler beim Übertragen des Regieauftrages: " & ex.Message,
                    "Fehler",
                    MessageBoxButtons.OK,
                    MessageBoxIcon.Warning,
                    MessageBoxDefaultButton.Button1)
            End Try
        End If
    End Function

End Class
''' <summary>
''' Carries the project number of the newly stored record to OnRegieauftragUebernommen handlers.
''' </summary>
Public Class RegieAuswahlOnlineEventArgs : Inherits EventArgs
    Public ProjNr As String = ""

    Sub New(sProjNr As String)
        ProjNr = sProjNr
    End Sub
End Class
