' Der automatische Abgleich des Hauptfensters über Teil 004 (clsMontJournOnline); diese Datei kommt mit
' Teil 004 in den Build (Compile-Eintrag und ProjectReference in ALVEDORMOBbribeLix.vbproj).
Partial Class frmMainForm

    ''' <summary>
    ''' Gleicht still (SilentMode) die Montageaufträge ab, je nach Einstellung: Status, abgeschlossene
    ''' Aufträge zurück, neue Aufträge holen.
    ''' </summary>
    Private Sub doAutoAbgleich(ByRef sStatus As String)
        Dim objJou As New bnMOBMontJournOnline.clsMontJournOnline
        If Not objJou.init(objSettings, objConnector) Then Exit Sub
        objJou.initForm(Me)
        Dim bOK As Boolean = True
        If objSettings.AutoAbgl_MA_Status = 1 Then bOK = objJou.doNurAuftragsStatusUpdate(True, 0) And bOK
        If objSettings.AutoAbgl_MA_AbgeschlosseneZurueck = 1 Then bOK = objJou.doNurAuftragsUpload(True, 0) And bOK
        If objSettings.AutoAbgl_MA_NeueAuftraege = 1 Then bOK = objJou.doNurAuftragsDownload(True, 0) And bOK
        sStatus = If(bOK, "erfolgreich", "nicht erfolgreich")
    End Sub

End Class
