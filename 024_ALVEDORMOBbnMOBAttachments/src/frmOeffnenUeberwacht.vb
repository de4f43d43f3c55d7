Imports ALVEDOR.MOB.melriTix.clsFunctions
Imports ALVEDOR.str.clsString
Imports TXTextControl.DocumentServer.PDF
Imports System.IO

Public Class frmOeffnenUeberwacht
    Private objSettings As bnMOBBasis.clsSettings
    Private objConnector As bnMOBBasis.clsConnector
    Private _objAuftrag As bnMOBBasis.cls_Auftrag = Nothing
    Friend _myBase64Item As bnMOBBasis.cls_Base64Item = Nothing
    Friend _iMontageauftragsART As Integer = 0
    Friend _iHistoryDaten As Integer = 0
    Dim _oldBase64Item As String = ""
    ''' <summary>
    ''' -1 until Init copies the item's transfer mode.
    ''' </summary>
    Dim _oldUebertragungsArt As Integer = -1 ' 20180710_003


    ''' <summary>
    ''' Read by the caller after the form closes. It is True only after a successful update in
    ''' but_Uebernehmen_Click.
    ''' </summary>
    Public bÄnderungDurchgeführt As Boolean = False 'Mit dieser Variablen kann festegestellt werden, ob eine Übernahme mit Veränderung stattgefunden hat.. 

    Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Initialisieren der benötigten Variable. Wird nach dem laden ausgeführt!
    ''' </summary>
    ''' <param name="myObjSettings"></param>
    ''' <param name="myObjConnector"></param>
    ''' <param name="objAuftrag"></param>
    ''' <param name="objBase64Item">Dieses Item wird bearbeitet um gleichzeitig wieder in die Detaildaten aktualisiert zu werden</param>
    ''' <param name="iMontageauftragsART">Welche Art von Daten werden geöffnet? MA; Protokoll; Regelmontage...</param>
    ''' <param name="iHistoryDaten">nur history Daten öffnen</param>
    ''' <remarks></remarks>
    Public Sub Init(ByRef myObjSettings As bnMOBBasis.clsSettings, ByRef myObjConnector As bnMOBBasis.clsConnector, ByRef objAuftrag As bnMOBBasis.cls_Auftrag, ByVal objBase64Item As bnMOBBasis.cls_Base64Item, ByVal iMontageauftragsART As Integer, iHistoryDaten As Integer)
        objConnector = myObjConnector
        objSettings = myObjSettings
        _myBase64Item = objBase64Item
        _iMontageauftragsART = iMontageauftragsART
        _iHistoryDaten = iHistoryDaten
        _objAuftrag = objAuftrag ' Übernehmen der Daten für den Zwischenablage Assistenten
        ' The original content and transfer mode are kept for the unchanged-content check in
        ' but_Uebernehmen_Click.
        _oldBase64Item = _myBase64Item.ItemBase64 'Zwischenspeichern des BlobItems 
        _oldUebertragungsArt = _myBase64Item.UebertragungsArt

        ' This needs objSettings, which is assigned above, for the fitter name.
        aktualisiereZwischenablageAssistent()

    End Sub

    ''' <summary>
    ''' Load reads _myBase64Item and objSettings, so Init must run before the form is shown. Without
    ''' Init the form reports that no document was passed and closes.
    ''' </summary>
    Private Sub frmOeffnenUeberwacht_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If Not _myBase64Item Is Nothing Then
            Dim strFilename As String = ""
            ' Only 0 (Documents) and 1 (%temp%) are handled. Any other value leaves strFilename
            ' empty, and the form reports that temporary storage failed.
            If objSettings.Anhang_TempUeberwacht = 0 Then
                ' hier werden die Dateien in das DOKUMENTE Verzeichniss des Users erstellt
                strFilename = bnMOBBasis.clsFunctions.Base64ToFile(_myBase64Item, Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments))
            ElseIf objSettings.Anhang_TempUeberwacht = 1 Then
                ' hier wird die Datei in das Temp Verzeichnis des User erstellt
                strFilename = bnMOBBasis.clsFunctions.Base64ToFile(_myBase64Item, Environment.ExpandEnvironmentVariables("%temp%"))
            End If

            If strFilename <> "" Then
                Try
                    ' Übernehmen stays disabled until the first Timer1 tick confirms access. With
                    ' no Interval set, that is the Timer default of 100 ms.
                    but_Uebernehmen.Enabled = False ' Gleich beim Start kein Übernehmen ermöglichen, da Zugriff auf die Datei ja noch unklar ist..
                    Timer1.Start()

                    Dim myFile As New IO.FileInfo(strFilename)
                    ' Path plus Filter set to the file name limits the watcher to this single
                    ' file.
                    FileSystemWatcher1.Path = myFile.Directory.FullName
                    FileSystemWatcher1.Filter = myFile.Name
                    FileSystemWatcher1.EnableRaisingEvents = True

                    tb_UeberwPfad.Text = strFilename
                    tb_UeberwAktionen.Text += DateTime.Now.ToString("HH:mm:ss") & " Datei erstellt und geöffnet, Überwachung beginnt" + Chr(13) + Chr(10)

                    ' This opens the file with the program associated with its extension. If that
                    ' fails, the Catch below closes the form without any change.
                    ' Mono öffnet ein Dokument nicht über seine Dateiart (Process.Start wirft "Access denied"), dort tut es xdg-open
                    ' (mit dem Pfad in Unix-Schreibweise, den das Programm dahinter versteht).
                    If Environment.OSVersion.Platform = PlatformID.Unix Then Process.Start("xdg-open", """" & strFilename.Replace("\", "/") & """") Else Process.Start(strFilename)
                Catch ex As Exception
                    MessageBox.Show("Überwachtes Öffnen der Datei führte zu folgendem Fehler: " + vbCrLf + vbCrLf + ex.Message, "Überwachtes Öffnen fehlgeschlagen", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                    bÄnderungDurchgeführt = False
                    Me.Close()
                End Try
            Else
                MessageBox.Show("Temporäre Ablage des Dokumentes nicht möglich.", "Überwachtes Öffnen fehlgeschlagen", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                bÄnderungDurchgeführt = False
                Me.Close()
            End If
        Else
            MessageBox.Show("Kein Dokument zum Öffnen übergeben.", "Überwachtes Öffnen fehlgeschlagen", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            bÄnderungDurchgeführt = False
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Zwischenablage Assistent aktualisieren
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub aktualisiereZwischenablageAssistent()
        ' Without an order all assistant fields stay empty.
        If Not _objAuftrag Is Nothing Then
            tb_Montageauftragsnummer.Text = _objAuftrag.Montageauftragsnummer
            tb_Vorgangsnummer.Text = _objAuftrag.VorgangsNr
            ' This is today's date in dd.MM.yyyy, not a date taken from the order.
            tb_Datum.Text = Date.Today.ToString("dd.MM.yyyy")
            tb_Monteurname.Text = objSettings.ALVEDORMonteurName
            tb_AuszuführendeArbeiten.Text = _objAuftrag.Betreff
            Dim adresse As bnMOBBasis.cls_Adresse = bnMOBBasis.clsFunctions.getAdresse(_objAuftrag.AdrNrGes)
            Dim rechadresse As bnMOBBasis.cls_Adresse = bnMOBBasis.clsFunctions.getAdresse(_objAuftrag.RechAdrNrGes)
            Dim strAdresse As String = ""

            ' With AdrNrGes set, the text comes from the looked-up address record, and fields left
            ' empty are skipped. Strasse is preferred over StrassePstf and PLZ over PLZPstf. If
            ' the lookup returns Nothing, the field stays empty. Example without Vorname and
            ' Zusatz: "Name, Strasse, PLZ Ort".
            If _objAuftrag.AdrNrGes <> "" Then
                Dim adrLieferadresse As bnMOBBasis.cls_Adresse = bnMOBBasis.clsFunctions.getAdresse(_objAuftrag.AdrNrGes)
                If Not adrLieferadresse Is Nothing Then
                    If adrLieferadresse.Vorname <> "" Then strAdresse &= adrLieferadresse.Vorname & " "
                    strAdresse &= adrLieferadresse.Name & ", "
                    If adrLieferadresse.Zusatz <> "" Then
                        strAdresse &= adrLieferadresse.Zusatz & ", "
                    End If
                    If adrLieferadresse.Strasse <> "" Then
                        strAdresse &= adrLieferadresse.Strasse & ", "
                    ElseIf adrLieferadresse.StrassePstf <> "" Then
                        strAdresse &= adrLieferadresse.StrassePstf & ", "
                    End If
                    If adrLieferadresse.PLZ <> "" Then
                        strAdresse &= adrLieferadresse.PLZ & " " & adrLieferadresse.Ort
                    ElseIf adrLieferadresse.PLZPstf <> "" Then
                        strAdresse &= adrLieferadresse.PLZPstf & " " & adrLieferadresse.OrtPstf
                    End If
                End If
            Else
                ' Fallback to the address fields on the order itself. Here Name is always followed
                ' by ", ", and PLZ and Ort are always appended.
                If _objAuftrag.Vorname <> "" Then strAdresse &= _objAuftrag.Vorname & " "
                strAdresse &= _objAuftrag.Name & ", "
                If _objAuftrag.Zusatz <> "" Then
                    strAdresse &= _objAuftrag.Zusatz & ", "
                End If
                If _objAuftrag.Strasse <> "" Then
                    strAdresse &= _objAuftrag.Strasse & ", "
                End If
                strAdresse &= _objAuftrag.PLZ & " " & _objAuftrag.Ort
            End If
            tb_Lieferadresse.Text = strAdresse
            strAdresse = ""

            ' The branch is chosen by RechAdrNrGes, which is also the record looked up.
            If _objAuftrag.RechAdrNrGes <> "" Then
                Dim rechnungsadresse As bnMOBBasis.cls_Adresse = bnMOBBasis.clsFunctions.getAdresse(_objAuftrag.RechAdrNrGes)
                If Not rechnungsadresse Is Nothing Then
                    If rechnungsadresse.Vorname <> "" Then strAdresse &= rechnungsadresse.Vorname & " "
                    strAdresse &= rechnungsadresse.Name & ", "
                    If rechnungsadresse.Zusatz <> "" Then
                        strAdresse &= rechnungsadresse.Zusatz & ", "
                    End If
                    If rechnungsadresse.Strasse <> "" Then
                        strAdresse &= rechnungsadresse.Strasse & ", "
                    ElseIf rechnungsadresse.StrassePstf <> "" Then
                        strAdresse &= rechnungsadresse.StrassePstf & ", "
                    End If
                    If rechnungsadresse.PLZ <> "" Then
                        strAdresse &= rechnungsadresse.PLZ & " " & rechnungsadresse.Ort
                    ElseIf rechnungsadresse.PLZPstf <> "" Then
                        strAdresse &= rechnungsadresse.PLZPstf & " " & rechnungsadresse.OrtPstf
                    End If
                End If
            Else
                ' Fallback to the billing fields on the order itself, built the same way as the
                ' delivery address.
                If _objAuftrag.RechVorname <> "" Then strAdresse &= _objAuftrag.RechVorname & " "
                strAdresse &= _objAuftrag.RechName & ", "
                If _objAuftrag.RechZusatz <> "" Then
                    strAdresse &= _objAuftrag.RechZusatz & ", "
                End If
                If _objAuftrag.RechStrasse <> "" Then
                    strAdresse &= _objAuftrag.RechStrasse & ", "
                End If
                strAdresse &= _objAuftrag.RechPLZ & " " & _objAuftrag.RechOrt
            End If
            tb_Rechnungsadresse.Text = strAdresse
        End If
    End Sub

    ''' <summary>
    ''' Datei überlesen und entsprechend die Anhänge aktualisieren..
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub but_Uebernehmen_Click(sender As Object, e As EventArgs) Handles but_Uebernehmen.Click
        ' Stopping the timer keeps Tick from toggling the button while the update runs.
        Timer1.Enabled = False
        Dim strTag As String = ""

        If checkFileAccessOK(tb_UeberwPfad.Text, strTag) Then

            ' Die Daten des BlobItems aktualisieren

            Dim myFile As New IO.FileInfo(tb_UeberwPfad.Text)
            If myFile.Exists Then
                _myBase64Item.ItemDateiname = myFile.Name
                ' Achtung Endung kann nur noch mit einem Punkt übergeben werden....
                Dim sEndung As String = myFile.Extension
                ' FileInfo.Extension includes the dot, e.g. "Bericht.pdf" gives ".pdf", which is
                ' stored as "pdf".
                If sEndung.StartsWith(".") Then
                    sEndung = sEndung.Remove(0, 1)
                End If
                _myBase64Item.ItemEndung = sEndung
                _myBase64Item.ItemDateidatum = myFile.LastWriteTime
                _myBase64Item.ItemGroesse = myFile.Length
                _myBase64Item.ItemBase64 = bnMOBBasis.clsFunctions.FileToBase64(myFile.OpenRead)
                _myBase64Item.ItemInkBase64 = ""

                ' 20180710_003 Übertragungssteuerung berücksichtigen : Wenn der Inhalt sich nicht verändert hat soll die alte Übertragungsart wieder verwendet werden.
                If String.Equals(_oldBase64Item, _myBase64Item.ItemBase64) Then
                    If _oldUebertragungsArt = 1 Then
                        ' wenn die ursprüngliche Übertragungsart den Ausschluss enthielt muss er nun wieder dran sein.
                        _myBase64Item.UebertragungsArt = 1
                    End If
                Else
                    ' ansonsten muss es zur Übertragung kommen.
                    _myBase64Item.UebertragungsArt = 0
                End If
                ' The snapshot is cleared once it has been compared. A second click after a failed
                ' update compares against an empty string, so it is treated as a change.
                _oldBase64Item = ""

                ' The local file is deleted and bÄnderungDurchgeführt is set only after the
                ' attachment update succeeds. On failure the file stays and the form stays open.
                If bnMOBBasis.clsFunctions.updateAuftragBase64Item(_myBase64Item.ID, _myBase64Item, _iMontageauftragsART, _iHistoryDaten) Then
                    ' Wenn hier alles ok ist, dann kann die temporäre Datei gelöscht werden..
                    bÄnderungDurchgeführt = True
                    ' The watcher is switched off first so the Delete below is not logged as a
                    ' user action.
                    FileSystemWatcher1.EnableRaisingEvents = False
                    myFile.Delete()
                    Me.Close()
                Else
                    MessageBox.Show("Die Datei konnte in den Anhängen nicht aktualisiert werden.", "Anhang aktualisieren", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                End If
            End If
        Else
            MessageBox.Show("Zugriff nicht möglich - evtl. müssen Sie das Bearbeitungs-Programm erst schliessen! " + Chr(13) + Chr(10) + strTag, "Kein Zugriff auf Datei möglich", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
        End If
        If Not bÄnderungDurchgeführt Then Timer1.Enabled = True

    End Sub

    Private Sub but_Verwerfen_Click(sender As Object, e As EventArgs) Handles but_Verwerfen.Click
        ' The watcher and timer are stopped so no event or tick touches the closing form.
        FileSystemWatcher1.EnableRaisingEvents = False
        Timer1.Enabled = False
        bÄnderungDurchgeführt = False
        Me.Close()
    End Sub

    ''' <summary>
    ''' The designer sets SynchronizingObject to the form, so watcher events arrive on the UI thread
    ''' and can write to the TextBox directly.
    ''' </summary>
    Private Sub FileSystemWatcher1_Changed(sender As Object, e As System.IO.FileSystemEventArgs) Handles FileSystemWatcher1.Changed
        tb_UeberwAktionen.Text += DateTime.Now.ToString("HH:mm:ss") & " Datei verändert" + Chr(13) + Chr(10)
    End Sub

    Private Sub FileSystemWatcher1_Created(sender As Object, e As System.IO.FileSystemEventArgs) Handles FileSystemWatcher1.Created
        tb_UeberwAktionen.Text += DateTime.Now.ToString("HH:mm:ss") & " Datei erstellt " + Chr(13) + Chr(10)
    End Sub

    Private Sub FileSystemWatcher1_Deleted(sender As Object, e As System.IO.FileSystemEventArgs) Handles FileSystemWatcher1.Deleted
        tb_UeberwAktionen.Text += DateTime.Now.ToString("HH:mm:ss") & " Datei gelöscht" + Chr(13) + Chr(10)
    End Sub

    Private Sub FileSystemWatcher1_Renamed(sender As Object, e As System.IO.RenamedEventArgs) Handles FileSystemWatcher1.Renamed
        tb_UeberwAktionen.Text += DateTime.Now.ToString("HH:mm:ss") & " Datei umbenannt" + Chr(13) + Chr(10)
    End Sub

    ''' <summary>
    ''' Ist die Datei schon wieder frei zum bearbeiten?
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        Dim strMeldung As String = ""
        ' Polled on every tick, so the button and label follow the editor opening and closing the
        ' file.
        If checkFileAccessOK(tb_UeberwPfad.Text, strMeldung) Then
            lbl_UeberwZugriff.Text = "Zugriff OK"
            lbl_UeberwZugriff.ForeColor = Color.Green
            lbl_UeberwZugriffMeldung.Text = strMeldung
            but_Uebernehmen.Enabled = True
        Else
            lbl_UeberwZugriff.Text = "Zugriff nicht möglich"
            lbl_UeberwZugriff.ForeColor = Color.Red
            lbl_UeberwZugriffMeldung.Text = strMeldung
            but_Uebernehmen.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Montageauftragsnummer kopieren
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub but_Montageauftragsnummer_Click(sender As Object, e As EventArgs) Handles but_Montageauftragsnummer.Click
        ' An empty field clears the clipboard, so an earlier value is not pasted by mistake.
        ' Clipboard errors, e.g. while another process holds the clipboard, are ignored.
        If tb_Montageauftragsnummer.Text <> "" Then
            Try
                Clipboard.SetText(tb_Montageauftragsnummer.Text)
            Catch
            End Try
        Else
            Clipboard.Clear()
        End If
    End Sub

    ''' <summary>
    ''' Vorgansnummer kopieren
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub but_Vorgangsnummer_Click(sender As Object, e As EventArgs) Handles but_Vorgangsnummer.Click
        If tb_Vorgangsnummer.Text <> "" Then
            Try
                Clipboard.SetText(tb_Vorgangsnummer.Text)
            Catch
            End Try
        Else
            Clipboard.Clear()
        End If
    End Sub

    ''' <summary>
    ''' Monteurname kopieren
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub but_Monteurname_Click(sender As Object, e As EventArgs) Handles but_Monteurname.Click
        If tb_Monteurname.Text <> "" Then
            Try
                Clipboard.SetText(tb_Monteurname.Text)
            Catch
            End Try
        Else
            Clipboard.Clear()
        End If
    End Sub

    ''' <summary>
    ''' Datum kopieren
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub but_Datum_Click(sender As Object, e As EventArgs) Handles but_Datum.Click
        If tb_Datum.Text <> "" Then
            Try
                Clipboard.SetText(tb_Datum.Text)
            Catch ex As Exception

            End Try

        Else
            Clipboard.Clear()
        End If
    End Sub

    ''' <summary>
    ''' Lieferadresse kopieren
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub but_Lieferadresse_Click(sender As Object, e As EventArgs) Handles but_Lieferadresse.Click
        If tb_Lieferadresse.Text <> "" Then
            Try
                Clipboard.SetText(tb_Lieferadresse.Text)
            Catch ex As Exception

            End Try

        Else
            Clipboard.Clear()
        End If
    End Sub

    ''' <summary>
    ''' Rechnungsadresse kopieren
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub but_Rechnungsadresse_Click(sender As Object, e As EventArgs) Handles but_Rechnungsadresse.Click
        If tb_Rechnungsadresse.Text <> "" Then
            Try
                Clipboard.SetText(tb_Rechnungsadresse.Text)
            Catch ex As Exception

            End Try

        Else
            Clipboard.Clear()
        End If
    End Sub

    ''' <summary>
    ''' Auszuführende Arbeiten kopieren
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub but_AuszuführendeArbeiten_Click(sender As Object, e As EventArgs) Handles but_AuszuführendeArbeiten.Click
        If tb_AuszuführendeArbeiten.Text <> "" Then
            Try
                Clipboard.SetText(tb_AuszuführendeArbeiten.Text)
            Catch ex As Exception

            End Try

        Else
            Clipboard.Clear()
        End If
    End Sub

    ''' <summary>
    ''' Funktion zum überprüfen eines Datei zugriffe. Kann verwendet werden um festzustellen ob einen Datei noch/grade vergebraucht wird und der Zugriff somit nicht möglich ist.
    ''' </summary>
    ''' <param name="sub_filename">Dateiname mit vollem Pfad</param>
    ''' <param name="sMessage"></param>
    ''' <returns>true wenn der Zugriff funktioniert</returns>
    ''' <remarks></remarks>
    Public Function checkFileAccessOK(ByVal sub_filename As String, ByRef sMessage As String) As Boolean
        ' Opening with OpenShare.LockWrite fails while any other process holds the file open for
        ' writing, so True here means the editing program has let go of the file. FileClose in
        ' Finally also runs when FileOpen threw, so the file number is always released.
        checkFileAccessOK = True

        ' FreeFile returns a VB file number not yet in use.
        Dim hdlFile As Integer ' Handle
        hdlFile = FreeFile()

        If File.Exists(sub_filename) Then
            Try
                ' Datei zum Lesen öffnen, Schreibzugriff anderer sperren
                FileOpen(hdlFile, sub_filename, OpenMode.Binary, OpenAccess.Read, OpenShare.LockWrite)
            Catch
                checkFileAccessOK = False
                sMessage = String.Format("Die Datei kann nicht geöffnet werden.", sub_filename)
            Finally
                ' Datei schliessen 
                FileClose(hdlFile)
            End Try
        Else
            ' A missing file counts as no access, so Übernehmen stays disabled.
            checkFileAccessOK = False
            sMessage = String.Format("Die Datei existiert nicht.", sub_filename)

        End If

    End Function

End Class
