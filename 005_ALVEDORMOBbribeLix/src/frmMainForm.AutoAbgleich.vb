' Der automatische Abgleich des Hauptfensters über Teil 004 (clsMontJournOnline); diese Datei kommt mit
' Teil 004 in den Build (Compile-Eintrag und ProjectReference in ALVEDORMOBbribeLix.vbproj).
Partial Class frmMainForm

    ''' <summary>Letzte Fehlermeldung des laufenden automatischen Abgleichs (SilentError).</summary>
    Private sAutoAbglFehler As String = ""

    ''' <summary>
    ''' Gleicht still (SilentMode) die Montageaufträge ab, je nach Einstellung: Status, abgeschlossene
    ''' Aufträge zurück, neue Aufträge holen. Die Schritte und Fehler zeigt die Übersicht an.
    ''' </summary>
    Private Sub doAutoAbgleich(ByRef sStatus As String)
        Dim objJou As New bnMOBMontJournOnline.clsMontJournOnline
        If Not objJou.init(objSettings, objConnector) Then Exit Sub
        objJou.initForm(Me)
        sAutoAbglFehler = ""
        AddHandler objJou.OnMontJournAbgleichSilentProgress, AddressOf AutoAbgleich_Meldung
        AddHandler objJou.OnMontJournAbgleichSilentError, AddressOf AutoAbgleich_Fehler
        Dim bOK As Boolean = True
        If objSettings.AutoAbgl_MA_Status = 1 Then bOK = objJou.doNurAuftragsStatusUpdate(True, 0) And bOK
        If objSettings.AutoAbgl_MA_AbgeschlosseneZurueck = 1 Then bOK = objJou.doNurAuftragsUpload(True, 0) And bOK
        If objSettings.AutoAbgl_MA_NeueAuftraege = 1 Then bOK = objJou.doNurAuftragsDownload(True, 0) And bOK
        ' Ein zurückgehaltener oder abgelehnter Auftrag meldet nur einen Fehler, der Rückgabewert bleibt True.
        sStatus = If(bOK AndAlso sAutoAbglFehler = "", "erfolgreich", "nicht erfolgreich" & If(sAutoAbglFehler <> "", ": " & sAutoAbglFehler, ""))
    End Sub

    Private Sub AutoAbgleich_Fehler(bState As Boolean, sShortMessage As String, sLongMessage As String)
        sAutoAbglFehler = sShortMessage
        AutoAbgleich_Meldung(bState, sShortMessage, sLongMessage)
    End Sub

    ''' <summary>Kommt aus dem Hintergrund-Thread: die Übersicht zeigt den aktuellen Schritt im Status an.</summary>
    Private Sub AutoAbgleich_Meldung(bState As Boolean, sShortMessage As String, sLongMessage As String)
        If frmUeb Is Nothing OrElse frmUeb.IsDisposed OrElse Not frmUeb.IsHandleCreated Then Exit Sub
        frmUeb.BeginInvoke(Sub() frmUeb.lbl_AutoAbgleich_Status.Text = "Automatischer Abgleich: " & sShortMessage)
    End Sub

End Class
