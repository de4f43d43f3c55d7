' Rebuilds the local reference table from a remote data service and then compacts the local Access
' database; it also opens the catalogue wizard. UebertrageReferenzen refuses to run while a
' background sync is busy, checks the connection for the chosen transfer mode, deletes the local
' references, counts the remote rows and then fetches them page by page keyed on Nummer. Each page
' goes to clsFunctions.insertReferenzen, and CompressAccessDataBase runs after the loop. The ByRef
' state flag reports the outcome to the caller and decides whether the refresh timestamp is
' written. The wizard handler fills the wizard's catalogue lists from Grid_OnlineKataloge, runs
' the minimal assistant if it was started, and then refreshes local catalogues, stock and
' references.
Option Explicit On

Imports ALVEDOR.MOB.melriTix


Partial Public Class frmKatalogspflege
   Inherits bnMOBForm.bnMOBForm

#Region "Member-Variablen und ""Properties"""

#End Region

   ''' <summary>
   ''' state is assigned only by the delete step and by the inner Catch, so an exit during the busy
   ''' or connection checks leaves the caller's value untouched.
   ''' </summary>
   Private Sub UebertrageReferenzen(ByRef state As Boolean)
       Dim bAutoabgleichIsBusy As Boolean = False
       Me.On_getBribeLixInformationBoolean("BGW_AUTOABGLEICH_ISBUSY", bAutoabgleichIsBusy)
       If bAutoabgleichIsBusy Then
           MessageBox.Show("Ein Datenabgleich läuft aktuell im Hintergrund. Daher kann derzeit kein weiterer Online-Zugriff durchgeführt werden." & vbNewLine & vbNewLine & "Bitte warten Sie bis der Hintergrundabgleich abgeschlossen ist und starten den Zugriff dann erneut.", "Datenabglich läuft im Hintergrund", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
           Exit Sub
       End If
       ' This reset is sent only after the busy check passes, so a refused transfer leaves the
       ' countdown as it was.
       Me.On_doBribeLixAction("AUTOABGLEICHSTARTETINSEKUNDEN_RESET", "")

       lbl_Status.Text = "Beginn: " & System.DateTime.Now.ToString
       Me.Cursor = Cursors.WaitCursor
       bnStatusProgressText = "Verbindungsaufbau - bitte warten"
       bnStatusProgress = enuStatusProgress.Aktiv
       ' DoEvents lets the status text and wait cursor paint before the blocking network calls
       ' start.
       Application.DoEvents()

       Dim iUebertragungsart As Integer = 0
       Dim sAktuelleURL As String = ""

       ' WAN maps to mode 1, and both LAN options map to mode 2. With no option checked the mode
       ' stays 0: no connection test runs, and the paging loop ends on its first pass because no
       ' query is sent.
       If rb_UebertragungWAN.Checked = True Then
           iUebertragungsart = 1
       ElseIf rb_UebertragungLAN.Checked = True Then
           iUebertragungsart = 2
       ElseIf rb_UebertragungLANSQL.Checked = True Then
           iUebertragungsart = 2
       End If

       If iUebertragungsart = 2 Or iUebertragungsart = 3 Then
           'Zugriffscode auf lokalen Dienst prüfen
           Dim probeInfo As New de.velvoro.mob.MobStateInfo
           probeInfo.Message = ""
           probeInfo.state = True
           Try
               ' The LAN URL is read from the settings and set on the local service before the
               ' test, and testZugriffLocalDataservice receives the same URL.
               sAktuelleURL = objSettings.LANDataserviceURI
               objConnector.objServiceLocalData.Url = sAktuelleURL
               If Not probeInfo.state Then
                   Me.Cursor = Cursors.Arrow
                   bnStatusProgress = enuStatusProgress.Inaktiv
                   Application.DoEvents()
                   MessageBox.Show("Meldung vom Webservice: " & probeInfo.Message & vbNewLine & vbNewLine & "Die Katalogsübertragung kann nicht durchgeführt werden.", "Abbruch des Webservices", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                   Exit Sub
               Else
                   If Not objConnector.testZugriffLocalDataservice(sAktuelleURL) Then
                       Me.Cursor = Cursors.Arrow
                       bnStatusProgress = enuStatusProgress.Inaktiv
                       Application.DoEvents()
                       MessageBox.Show("Der Zugriff auf den lokalen Datendienst (via LAN) war nicht erfolgreich.", "Kein Datendienst-Zugriff", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                       Exit Sub
                   End If
                   objConnector.objServiceLocalData.Url = sAktuelleURL
               End If
           Catch ex As Exception
               Me.Cursor = Cursors.Arrow
               bnStatusProgress = enuStatusProgress.Inaktiv
               Application.DoEvents()
               MessageBox.Show("Zugriffsfehler - Prüfen und Zugriff auf lokalen Datendienst (LAN): " & ex.Message)
               Exit Sub
           End Try

       ElseIf iUebertragungsart = 1 Then
           Dim sFehler As String = ""
           ' testZugriff fills sFehler by reference, and that text is appended to the user
           ' message.
           If Not objConnector.testZugriff(sFehler) Then
               Me.Cursor = Cursors.Arrow
               bnStatusProgress = enuStatusProgress.Inaktiv
               Application.DoEvents()
               MessageBox.Show("Der Zugriff auf den Webservice (via INET) war nicht erfolgreich." & vbNewLine & vbNewLine & sFehler, "Kein Webservice-Zugriff", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
               Exit Sub
           End If
       End If

       'Referenzen löschen
       Try
           ' Local references are removed before anything is fetched, so a later failure leaves
           ' the table empty or only partly filled.
           state = clsFunctions.deleteReferenzen("")
           If Not state Then
               Me.Cursor = Cursors.Arrow
               bnStatusProgress = enuStatusProgress.Inaktiv
               Application.DoEvents()
               MessageBox.Show("Fehler beim Vorlöschen der Referenzen", "Fehler", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
               Exit Sub
           Else
               'eigentliches Laden der Referzenzen
               Try
                   bnStatusProgressText = "Referenzen: Übertragung vorbereiten"
                   Application.DoEvents()

                   'Anzahl der Referenzen bestimmen 
                   Dim objStateInfo As New de.velvoro.mob.MobStateInfo
                   objStateInfo.Message = ""
                   objStateInfo.state = True
                   Dim sql As String
                   bnStatusProgressText = "Referenzen: Lokale Vorbereitungen"
                   Application.DoEvents()
                   ' The total is always queried through objService, whatever transfer mode is
                   ' selected; it is used for progress text and as the stop condition.
                   sql = "SELECT COUNT(Nummer) AS Anzahl FROM dbo.Referenzen"
                   Dim anzahl As Integer = 0
                   Dim dsAnzahlReferenzen As DataSet = objConnector.objService.QuerySelectForDataSet(objConnector.objAuth, objStateInfo, sql, "")
                   If dsAnzahlReferenzen.Tables.Count > 0 Then
                       If dsAnzahlReferenzen.Tables(0).Rows.Count > 0 Then
                           Dim drReferenzenAnzahl As DataRow = dsAnzahlReferenzen.Tables(0).Rows(0)
                           ' A missing table, a missing row or a DBNull count leaves anzahl at 0.
                           ' Loading and compaction are then skipped, but state stays True, so the
                           ' timestamp is still written.
                           If Not drReferenzenAnzahl("Anzahl") Is DBNull.Value Then
                               anzahl = Integer.Parse(drReferenzenAnzahl("Anzahl").ToString())
                           End If
                       End If
                   End If

                   If anzahl > 0 Then
                       'Referenzen laden
                       bnStatusProgressText = "Referenzen: " & anzahl.ToString & " Referenzen zu laden"
                       Application.DoEvents()

                       Dim ContinueAt As String = ""
                       Dim iGeladen As Integer = 0
                       ' The page size is twice the configured package size for the mode; for
                       ' example, a setting of 500 fetches up to 1000 rows per request.
                       Dim iPaketeinheiten As Integer = objSettings.KatUeb_Paketgroesse_HTTPWAN * 2
                       If iUebertragungsart = 2 Then iPaketeinheiten = objSettings.KatUeb_Paketgroesse_HTTPLAN * 2
                       If iUebertragungsart = 3 Then iPaketeinheiten = objSettings.KatUeb_Paketgroesse_SQLLAN * 2

                       Dim sqlContinue As String = ""
                       Dim fertig As Boolean = False

                       While Not fertig
                           ' Keyset paging fetches the next rows whose Nummer sorts after the last
                           ' one seen. It starts from the empty string, and single quotes are
                           ' doubled so the cursor value cannot break the literal.
                           sqlContinue = "SELECT TOP " & iPaketeinheiten.ToString & " dbo.Referenzen.* FROM dbo.Referenzen WHERE dbo.Referenzen.Nummer > '" & ContinueAt.Replace("'", "''") & "' ORDER BY dbo.Referenzen.Nummer ASC"
                           Dim dsReferenzen As New DataSet
                           ' The longer catalogue timeout is applied to objService only, not to
                           ' the local data service.
                           objConnector.objService.Timeout = objSettings.Timeout_Katalogsuebertragung
                           If iUebertragungsart = 1 Then
                               dsReferenzen = objConnector.objService.QuerySelectForDataSet(objConnector.objAuth, objStateInfo, sqlContinue, "")
                           ElseIf iUebertragungsart = 2 Then
                               Dim returnWithPass As Boolean = True
                               Dim returnPass As String = ""
                               dsReferenzen = objConnector.objServiceLocalData.QuerySelectForDataSet(sqlContinue, returnWithPass, returnPass, "<LOCAL_DATASERVICE_KEY>")
                           End If
                           If dsReferenzen.Tables.Count > 0 Then
                               If dsReferenzen.Tables(0).Rows.Count > 0 Then
                                   Dim referenzrows As DataRowCollection = dsReferenzen.Tables(0).Rows
                                   clsFunctions.insertReferenzen(referenzrows)
                                   ' The last row's Nummer becomes the cursor for the next
                                   ' request, which relies on the ascending ORDER BY.
                                   If Not dsReferenzen.Tables(0).Rows(dsReferenzen.Tables(0).Rows.Count - 1).Item("Nummer") Is DBNull.Value Then
                                       ContinueAt = dsReferenzen.Tables(0).Rows(dsReferenzen.Tables(0).Rows.Count - 1).Item("Nummer").ToString
                                   End If
                                   iGeladen += dsReferenzen.Tables(0).Rows.Count
                                   bnStatusProgressText = "Referenzen: " & iGeladen.ToString & " von " & anzahl.ToString & " Referenzdatensätzen übertragen."
                                   Application.DoEvents()

                                   ' This shrinks the final request to what remains. With anzahl
                                   ' 2500 and pages of 1000, the remainder after 2000 rows is 500,
                                   ' so the next query uses TOP 500.
                                   If anzahl - iGeladen > iPaketeinheiten Then
                                       'Nix
                                   Else
                                       iPaketeinheiten = anzahl - iGeladen
                                   End If

                                   ' Loading stops once the count is reached or the form is no
                                   ' longer visible. An empty result or a missing table also ends
                                   ' the loop in the branches below.
                                   If iGeladen >= anzahl Or Not Me.Visible Then
                                       fertig = True
                                       bnStatusProgressText = "Referenzen: Es wurden " & iGeladen.ToString & " Referenzen geladen."
                                       Application.DoEvents()
                                   End If
                               Else
                                   fertig = True
                               End If
                           Else
                               fertig = True
                           End If
                       End While
                       bnStatusProgressText = "Referenzen: Komprimie Referenz-Datenbank"
                       Application.DoEvents()

                       ' Compaction runs only after a non-empty load, on the Access file inside
                       ' the App_Data path.
                       CompressAccessDataBase(clsFunctions.Path2App_Data & "bnMOBLager.mdb")

                   Else
                   End If
               Catch ex As Exception
                   ' Any failure while counting, fetching or inserting marks the run as failed,
                   ' which suppresses the timestamp below.
                   state = False
                   Me.Cursor = Cursors.Arrow
                   bnStatusProgress = enuStatusProgress.Inaktiv
                   Application.DoEvents()
                   MessageBox.Show(ex.Message)
               End Try

               ' The refresh time is stored through setGrdFeld only when both the delete and the
               ' load succeeded.
               If state Then clsFunctions.setGrdFeld("MobLRefAkt", System.DateTime.Now.ToString) 'Status des Nummernkreises

               Me.Cursor = Cursors.Arrow
               bnStatusProgress = enuStatusProgress.Inaktiv
               Application.DoEvents()
           End If 'Resultat des Löschens
       Catch ex As Exception
           Me.Cursor = Cursors.Arrow
           bnStatusProgress = enuStatusProgress.Inaktiv
           Application.DoEvents()
           MessageBox.Show("Fehler beim laden der Referenzen: " & ex.Message, "Fehler", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
       End Try
       ' This reset of the progress display is reached on every path that does not exit early.
       bnStatusProgress = enuStatusProgress.Inaktiv
       Application.DoEvents()
   End Sub
#Region "ACCESS DB optimieren (komprimieren und reparieren)"
   ''' <summary>
   ''' Compacts the file late-bound through the JRO JetEngine COM object, invoked by reflection,
   ''' into a ".tmp" copy with Jet engine type 5, then swaps the files. The backup name adds the
   ''' time and ".konv", so bnMOBLager.mdb compacted at 14:03:07 is backed up as
   ''' bnMOBLager.mdb140307.konv. Returns True only if the final file exists; errors are shown in a
   ''' message box and return False.
   ''' </summary>
   Private Function CompressAccessDataBase(ByVal MDBFilename As String) As Boolean

       Dim bakMDB As String = MDBFilename & DateAndTime.Now.ToString("HHmmss") & ".konv"

       Try
           Dim strSourceConn As String = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & MDBFilename
           Dim objJetEng As Object = Activator.CreateInstance(Type.GetType("JRO.JetEngine"))
           Dim args() As Object = New Object() {strSourceConn, "Provider=Microsoft.Jet.OLEDB.4.0;" & _
               "Data Source=" & MDBFilename & ".tmp ;" & "Jet OLEDB:Engine Type=5"}
           objJetEng.GetType().InvokeMember("CompactDatabase", Reflection.BindingFlags.InvokeMethod, Nothing, _
               objJetEng, args)

           ' The original must be moved aside first, so the name is free when the compacted copy
           ' is renamed into place.
           System.IO.File.Move(MDBFilename, bakMDB)
           System.IO.File.Move(MDBFilename & ".tmp", MDBFilename)
           ' The COM object is released after the moves and before the file check.
           If System.Runtime.InteropServices.Marshal.IsComObject(objJetEng) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(objJetEng)
           objJetEng = Nothing
           If System.IO.File.Exists(MDBFilename) Then
               ' For two specific firm IDs, compared in upper case, the backup copy is kept; for
               ' all other firm IDs it is deleted.
               If objSettings.ALVEDORFirmenID.ToUpper <> "MUSTERFIRMA3" Then
                   If objSettings.ALVEDORFirmenID.ToUpper <> "KWPNDB1" Then
                       System.IO.File.Delete(bakMDB)
                   End If
               End If
               Return True
           End If
           Return False
       Catch ex As Exception
           MessageBox.Show("Problem beim Komprimieren der mdb-Datei: " & ex.Message.ToString, "Info")
           Try
           Catch exFileHandling As Exception
           End Try
       End Try
       Return False
   End Function
#End Region

   ''' <summary>
   ''' The loop starting at index 1 treats grid row 0 as the header, so a count of 1 means no online
   ''' catalogues are listed. In that case the catalogue options are disabled and an explanation is
   ''' shown. Otherwise each catalogue's KatZ value is added to both combo boxes.
   ''' </summary>
   Private Sub btnKatalogswizar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnKatalogswizar.Click
       katalogswizard = New frmKatalogswizard(objSettings)
       If Grid_OnlineKataloge.Rows.Count = 1 Then
           katalogswizard.cb_Minimal_05.Enabled = False
           katalogswizard.cb_Minimal_05b.Enabled = False
           katalogswizard.tb_MinimalErklärung.Text = "Um diesen Assistenten komplett nutzen zu können (incl. Aktualisierung einzelner ganzer Kataloge), aktualisieren Sie vorab bitte online die zur Verfügung stehenden Kataloge. Öffnen Sie den Wizard im Anschluss erneut."
       Else
           For x As Integer = 1 To Grid_OnlineKataloge.Rows.Count - 1
               katalogswizard.combo_Minimal_Kataloge.Items.Add(Grid_OnlineKataloge.GetData(x, "KatZ").ToString)
               katalogswizard.combo_Minimal_Katalogeb.Items.Add(Grid_OnlineKataloge.GetData(x, "KatZ").ToString)
           Next
       End If
       ' The dialog is modal; the assistant's choices are read from the wizard's fields after it
       ' closes and before it is disposed.
       katalogswizard.ShowDialog()
       Application.DoEvents()
       If katalogswizard.bMinimalAssistentGesartet Then katalogswizard_onDoMinimal(katalogswizard.sMinimalAssistentKatalog01, katalogswizard.sMinimalAssistentKatalog02)
       katalogswizard.Dispose()
       katalogswizard = Nothing
       ' The local catalogues, stock and references are refreshed whether or not the minimal
       ' assistant ran.
       AktualisiereLokaleKataloge(True)

       AktualisiereLokaleLagerUndReferenzen()
   End Sub
End Class
