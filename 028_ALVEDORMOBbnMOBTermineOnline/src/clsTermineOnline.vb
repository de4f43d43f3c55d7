Imports ALVEDOR.MOB.melriTix
Imports ALVEDOR.MOB.melriTix.de.velvoro.mob

''' <summary>
''' Termine des Monteurs online beim Hauptsystem aktualisieren: die Kopfdaten eines lokal geänderten
''' Termins (z.B. Anlagennummer und Adresse nach dem Tausch der Wartungsanlage eines Auftrags) gehen
''' über MobService2.UpdateTermine an das Hauptsystem.
''' </summary>
Public Class clsTermineOnline

    Private objSettings As clsSettings
    Private objConnector As clsConnector

    Public Function init(ByRef myObjSettings As clsSettings, ByRef myObjConnector As clsConnector) As Boolean
        objSettings = myObjSettings
        objConnector = myObjConnector
        Return objSettings IsNot Nothing AndAlso objConnector IsNot Nothing
    End Function

    ''' <summary>
    ''' Überträgt den Termin; ohne SilentMode zeigt MeBase den Fortschritt und ein Fehler eine Meldung.
    ''' Rückgabe True, wenn das Hauptsystem die Änderung angenommen hat.
    ''' </summary>
    Public Function updateTerminKopfdatenOnline(ByVal oTermin As cls_Termin, ByVal SilentMode As Boolean, ByVal MeBase As bnMOBForm.bnMOBForm) As Boolean
        Dim objMobState As New MobStateInfo
        Try
            If Not SilentMode AndAlso MeBase IsNot Nothing Then
                MeBase.bnStatusProgressText = "Führe Termin-Update durch"
                Application.DoEvents()
            End If
            objConnector.objService.Timeout = objSettings.Timeout_MontJournStatusAbgleich
            If Not objConnector.objService.UpdateTermine(objConnector.objAuth, objMobState, New MobTermin() {clsFunctions.CastMOBTermin(oTermin)}) Then
                Throw New Exception("Das Hauptsystem hat die Änderung nicht angenommen.")
            End If
            Return True
        Catch ex As Exception
            If Not SilentMode Then
                MessageBox.Show("Fehler beim Update der Termindaten: " & ex.Message & vbCrLf & vbCrLf & objMobState.Message, "Fehler", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            End If
            Return False
        End Try
    End Function

End Class
