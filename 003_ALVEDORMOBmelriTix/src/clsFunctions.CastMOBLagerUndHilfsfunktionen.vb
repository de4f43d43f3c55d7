' Shared helper routines for the mobile client. They convert local stock (Lager) and booking
' classes to and from the web-service classes, count and look up Bedarfsmeldungen in an Access
' database, alter and compact Access files, and keep monthly log files in the temp folder. They
' also convert images and files to and from Base64, round numbers, do ISO calendar-week
' arithmetic, turn RTF into text and clear grids. The count, lookup and AlterTable helpers build a
' Jet OLE DB connection string from the shared Path2App_Data folder plus a file-name constant,
' open it, run one command and let the Using block close the connection. The Base64 helpers work
' in pairs: ImageToBase64 and FileToBase64 produce line-broken Base64, which Base64ToImage and
' Base64ToFile decode again, the latter writing only inside the given folder, as checked by
' IsPathInsideFolder. The calendar-week functions all build on DateGetStartCalendarWeek, which
' gives the Monday of a given week, and compare dates against those Mondays.
Partial Public Class clsFunctions

    'Dateinamenkonstanten für die MS-Access-Datanbanken

    'DataPath

    ''' <summary>
    ''' Konvertieren eines cls_ProjektBstLagerBelegBuchung zu einem MobBstLagerBelegBuchung 
    ''' für die Webservice-Nutzung
    ''' </summary>
    ''' <param name="MobBLB"></param>
    ''' <returns>MobBstLagerBelegBuchung</returns>
    ''' <remarks></remarks>
    Public Shared Function CastMOBBstLagerBelegBuchung(ByVal MobBLB As cls_ProjektBstLagerBelegBuchung) As de.velvoro.mob.MobBstLagerBelegBuchung
        ' Every listed property is copied one to one from the local project booking into a new
        ' web-service object, and the source object is left unchanged. A property added to either
        ' class has to be added here as well, or it keeps its default value in the result.
        Dim tmp As New de.velvoro.mob.MobBstLagerBelegBuchung

        tmp.ID = MobBLB.ID
        tmp.ProjektBeleg = MobBLB.ProjektBeleg
        tmp.ProjNr = MobBLB.ProjNr
        tmp.BelegNr = MobBLB.BelegNr
        tmp.Titel = MobBLB.Titel
        tmp.PosNr = MobBLB.PosNr
        tmp.UPosNr = MobBLB.UPosNr
        tmp.PosKey = MobBLB.PosKey
        tmp.BemerkungIntern = MobBLB.BemerkungIntern
        tmp.Katalog = MobBLB.Katalog
        tmp.ArtNr = MobBLB.ArtNr
        tmp.Kurztext1 = MobBLB.Kurztext1
        tmp.Kurztext2 = MobBLB.Kurztext2
        tmp.KoArt = MobBLB.KoArt
        tmp.MengenEinh = MobBLB.MengenEinh
        tmp.Menge = MobBLB.Menge
        tmp.PreisEH = MobBLB.PreisEH
        tmp.NettoMatpEH = MobBLB.NettoMatpEH
        tmp.NettoRohstpEH = MobBLB.NettoRohstpEH
        tmp.NettoMat = MobBLB.NettoMat
        tmp.NettoRohst = MobBLB.NettoRohst
        tmp.NettoPreis = MobBLB.NettoPreis
        tmp.BruttoPrs = MobBLB.BruttoPrs
        tmp.CheckDate = MobBLB.CheckDate
        tmp.DatumErfasst = MobBLB.DatumErfasst
        tmp.UserErfasst = MobBLB.UserErfasst
        tmp.DatumAenderung = MobBLB.DatumAenderung
        tmp.UserAenderung = MobBLB.UserAenderung
        tmp.LagerNr = MobBLB.LagerNr
        tmp.PosBebuchLagerOrt = MobBLB.PosBebuchLagerOrt
        tmp.FremdbelegBstlg = MobBLB.FremdbelegBstlg
        tmp.Herkunft = MobBLB.Herkunft
        tmp.HerkunftPosKey = MobBLB.HerkunftPosKey
        tmp.SerienNrGUID = MobBLB.SerienNrGUID

        Return tmp
    End Function

    ''' <summary>
    ''' Konvertieren eines Array of cls_Lager2GH zu einer List(Of cls_Lager2GH)
    ''' für die Webservice-Nutzung
    ''' </summary>
    ''' <param name="myArray"></param>
    ''' <returns>List(of cls_Lager2GH)</returns>
    ''' <remarks></remarks>
    Public Shared Function CastMOBLager2GH(ByVal myArray() As de.velvoro.mob.cls_Lager2GH) As List(Of cls_Lager2GH)
        ' This converter and the ones below share one pattern: one new local object per
        ' web-service element, in array order. An empty array therefore gives an empty list.
        Dim tmp2 As New List(Of cls_Lager2GH)

        For Each tmp0 As de.velvoro.mob.cls_Lager2GH In myArray
            Dim tmp1 As New cls_Lager2GH

            tmp1.GHNr = tmp0.GHNr
            tmp1.LagerNr = tmp0.LagerNr
            tmp1.SortID = tmp0.SortID

            tmp2.Add(tmp1)
        Next

        Return tmp2
    End Function

    ''' <summary>
    ''' Konvertieren eines Array of cls_LagerArtikelQualifikation zu einer List(Of cls_LagerArtikelQualifikation)
    ''' für die Webservice-Nutzung
    ''' </summary>
    ''' <param name="myArray"></param>
    ''' <returns>List(of cls_LagerArtikelQualifikation)</returns>
    ''' <remarks></remarks>
    Public Shared Function CastMOBLagerArtikelQualifikation(ByVal myArray() As de.velvoro.mob.cls_LagerArtikelQualifikation) As List(Of cls_LagerArtikelQualifikation)
        ' The article master data of each element, with min/max stock, price, serial-number flag
        ' and the created/changed fields, goes into a fresh local object.
        Dim tmp2 As New List(Of cls_LagerArtikelQualifikation)

        For Each tmp0 As de.velvoro.mob.cls_LagerArtikelQualifikation In myArray
            Dim tmp1 As New cls_LagerArtikelQualifikation

            tmp1.LagerNr = tmp0.LagerNr
            tmp1.Kurztext1 = tmp0.Kurztext1
            tmp1.Kurztext2 = tmp0.Kurztext2
            tmp1.MengenEH = tmp0.MengenEH
            tmp1.KoArt = tmp0.KoArt
            tmp1.MinBestand = tmp0.MinBestand
            tmp1.MaxBestand = tmp0.MaxBestand
            tmp1.Infotext = tmp0.Infotext
            tmp1.DPreis = tmp0.DPreis
            tmp1.UseSerienNrVerw = tmp0.UseSerienNrVerw
            tmp1.LagerHinweis = tmp0.LagerHinweis
            tmp1.AdresseGH = tmp0.AdresseGH
            tmp1.ZustandMK = tmp0.ZustandMK
            tmp1.AngelegtAm = tmp0.AngelegtAm
            tmp1.AngelegtDurch = tmp0.AngelegtDurch
            tmp1.GeaendertAm = tmp0.GeaendertAm
            tmp1.GeaendertDurch = tmp0.GeaendertDurch
            tmp1.OptBestellmenge = tmp0.OptBestellmenge

            tmp2.Add(tmp1)
        Next

        Return tmp2
    End Function

    ''' <summary>
    ''' Konvertieren eines Array of cls_LagerArtikelQuantifikation zu einer List(Of cls_LagerArtikelQuantifikation)
    ''' für die Webservice-Nutzung
    ''' </summary>
    ''' <param name="myArray"></param>
    ''' <returns>List(of cls_LagerArtikelQuantifikation)</returns>
    ''' <remarks></remarks>
    Public Shared Function CastMOBLagerArtikelQuantifikation(ByVal myArray() As de.velvoro.mob.cls_LagerArtikelQuantifikation) As List(Of cls_LagerArtikelQuantifikation)
        ' Each element becomes a new local object with the stock and inventory figures, the
        ' valuation values and the last in/out dates as delivered.
        Dim tmp2 As New List(Of cls_LagerArtikelQuantifikation)

        For Each tmp0 As de.velvoro.mob.cls_LagerArtikelQuantifikation In myArray
            Dim tmp1 As New cls_LagerArtikelQuantifikation

            tmp1.ID = tmp0.ID
            tmp1.LagerortID = tmp0.LagerortID
            tmp1.LagerNr = tmp0.LagerNr
            tmp1.TE = tmp0.TE
            tmp1.LagerBestand = tmp0.LagerBestand
            tmp1.InventurBestand = tmp0.InventurBestand
            tmp1.BewertPreis = tmp0.BewertPreis
            tmp1.DateLastIn = tmp0.DateLastIn
            tmp1.DateLastOut = tmp0.DateLastOut
            tmp1.InventurDatum = tmp0.InventurDatum
            tmp1.InventurBestandStichtag = tmp0.InventurBestandStichtag
            tmp1.BuchWert = tmp0.BuchWert
            tmp1.Info1 = tmp0.Info1
            tmp1.Info2 = tmp0.Info2
            tmp1.Info3 = tmp0.Info3

            tmp2.Add(tmp1)
        Next

        Return tmp2
    End Function

    ''' <summary>
    ''' Konvertieren eines Array of cls_LagerBestand zu einer List(Of cls_LagerBestand)
    ''' für die Webservice-Nutzung
    ''' </summary>
    ''' <param name="myArray"></param>
    ''' <returns>List(of cls_LagerBestand)</returns>
    ''' <remarks></remarks>
    Public Shared Function CastMOBLagerBestand(ByVal myArray() As de.velvoro.mob.cls_LagerBestand) As List(Of cls_LagerBestand)
        ' Only ID, LagerID, LagerNr and the min/max stock are carried over per element.
        Dim tmp2 As New List(Of cls_LagerBestand)

        For Each tmp0 As de.velvoro.mob.cls_LagerBestand In myArray
            Dim tmp1 As New cls_LagerBestand

            tmp1.ID = tmp0.ID
            tmp1.LagerID = tmp0.LagerID
            tmp1.LagerNr = tmp0.LagerNr
            tmp1.MinBestand = tmp0.MinBestand
            tmp1.MaxBestand = tmp0.MaxBestand

            tmp2.Add(tmp1)
        Next

        Return tmp2
    End Function

    ''' <summary>
    ''' Konvertieren eines Array of cls_LagerGewichtRohstoffe zu einer List(Of cls_LagerGewichtRohstoffe)
    ''' für die Webservice-Nutzung
    ''' </summary>
    ''' <param name="myArray"></param>
    ''' <returns>List(of cls_LagerGewichtRohstoffe)</returns>
    ''' <remarks></remarks>
    Public Shared Function CastMOBLagerGewichtRohstoffe(ByVal myArray() As de.velvoro.mob.cls_LagerGewichtRohstoffe) As List(Of cls_LagerGewichtRohstoffe)
        ' Each raw-material weight entry is copied with its ID, LagerNr, Rohstoff and Gewicht.
        Dim tmp2 As New List(Of cls_LagerGewichtRohstoffe)

        For Each tmp0 As de.velvoro.mob.cls_LagerGewichtRohstoffe In myArray
            Dim tmp1 As New cls_LagerGewichtRohstoffe

            tmp1.RohstGewichtID = tmp0.RohstGewichtID
            tmp1.LagerNr = tmp0.LagerNr
            tmp1.Rohstoff = tmp0.Rohstoff
            tmp1.Gewicht = tmp0.Gewicht

            tmp2.Add(tmp1)
        Next

        Return tmp2
    End Function

    ''' <summary>
    ''' Konvertieren eines Array of cls_Lagerorte zu einer List(Of cls_Lagerorte)
    ''' für die Webservice-Nutzung
    ''' </summary>
    ''' <param name="myArray"></param>
    ''' <returns>List(of cls_Lagerorte)</returns>
    ''' <remarks></remarks>
    Public Shared Function CastMOBLagerorte(ByVal myArray() As de.velvoro.mob.cls_Lagerorte) As List(Of cls_Lagerorte)
        ' Storage locations are copied with name, sub-units, owner, full path and the
        ' created/changed fields.
        Dim tmp2 As New List(Of cls_Lagerorte)

        For Each tmp0 As de.velvoro.mob.cls_Lagerorte In myArray
            Dim tmp1 As New cls_Lagerorte

            tmp1.ID = tmp0.ID
            tmp1.Lagername = tmp0.Lagername
            tmp1.TeilEinheiten = tmp0.TeilEinheiten
            tmp1.AngelegtAm = tmp0.AngelegtAm
            tmp1.AngelegtDurch = tmp0.AngelegtDurch
            tmp1.GeaendertAm = tmp0.GeaendertAm
            tmp1.GeaendertDurch = tmp0.GeaendertDurch
            tmp1.Besitzer = tmp0.Besitzer
            tmp1.PfadKomplett = tmp0.PfadKomplett

            tmp2.Add(tmp1)
        Next

        Return tmp2
    End Function

    ''' <summary>
    ''' Konvertieren eines Array of cls_Referenzen zu einer List(Of cls_Referenzen)
    ''' für die Webservice-Nutzung
    ''' </summary>
    ''' <param name="myArray"></param>
    ''' <returns>List(of cls_Referenzen)</returns>
    ''' <remarks></remarks>
    Public Shared Function CastMOBReferenzen(ByVal myArray() As de.velvoro.mob.cls_Referenzen) As List(Of cls_Referenzen)
        ' References keep Nummer, LinkId and Typ, one new object per element.
        Dim tmp2 As New List(Of cls_Referenzen)

        For Each tmp0 As de.velvoro.mob.cls_Referenzen In myArray
            Dim tmp1 As New cls_Referenzen

            tmp1.Nummer = tmp0.Nummer
            tmp1.LinkId = tmp0.LinkId
            tmp1.Typ = tmp0.Typ

            tmp2.Add(tmp1)
        Next

        Return tmp2
    End Function


#Region "Private Methodes"

    ''' <summary>
    ''' Die Anzahl der Bedarfsmeldungen eines Vorganges abrufen
    ''' </summary>
    ''' <param name="vorgangsart"></param>
    ''' <param name="vorgangsnummer"></param>
    ''' <param name="maxstatus"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetAnzahlBedarfsmeldungenVonVorgang(ByVal vorgangsart As Integer,
                                                               ByVal vorgangsnummer As String,
                                                               ByVal maxstatus As Integer) As Integer
        ' -1 survives only if no row is read or the count is null, so callers can tell "not
        ' determined" from a real count of 0.
        Dim returnValue As Integer = -1
        Dim connSQL As New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebnMOBBedarfsmeldungen)
        Dim cmdSQL As OleDb.OleDbCommand
        Dim drSQL As OleDb.OleDbDataReader
        ' Vorgangsart and maxstatus are Integers formatted straight into the SQL text, while the
        ' number goes through the positional ? parameter. Status <= maxstatus includes every lower
        ' status, e.g. maxstatus 2 counts rows with status 1 and 2 but not 3.
        Dim sSQL As String = String.Format("SELECT Count(ID) AS Anzahl FROM Bedarfsmeldung " &
                                           "WHERE Vorgangsart = {0} AND VorgangsNr LIKE ? AND Status <= {1};",
                                           vorgangsart,
                                           maxstatus)
        cmdSQL = New OleDb.OleDbCommand(sSQL, connSQL)
        ' A Nothing number is sent as an empty string. Because the comparison is LIKE, wildcard
        ' characters inside vorgangsnummer widen the match.
        cmdSQL.Parameters.AddWithValue("?", If(vorgangsnummer, ""))
        connSQL.Open()
        Using connSQL

            drSQL = cmdSQL.ExecuteReader()

            ' COUNT without GROUP BY yields exactly one row, so in practice the value is read from
            ' that single row.
            If drSQL.HasRows Then
                drSQL.Read()
                If Not drSQL("Anzahl") Is DBNull.Value Then
                    ' If the text does not parse, TryParse writes 0 into returnValue, so -1
                    ' remains only when this line is not reached at all.
                    Integer.TryParse(drSQL("Anzahl").ToString, returnValue)
                End If
            End If

        End Using

        Return returnValue

    End Function

    ''' <summary>
    ''' Reorganisieren von Tabellen vor Jahresabschluss
    ''' </summary>
    ''' <param name="sQuery"></param>
    ''' <param name="eDatenbank"></param>
    ''' <returns>Boolean True=AlterTable erfolgreich</returns>
    ''' <remarks></remarks>
    Public Shared Function AlterTable(ByVal sQuery As String, ByVal eDatenbank As bnMOBDatenbank, Optional ByVal sDBPathAndNameOverride As String = "") As Boolean
        ' Starts as True and is lowered only for an unknown database or a statement that throws.
        Dim bOK As Boolean = True
        Dim sFileName As String = ""
        ' The override only applies to bribeLix. Path2App_Data is stripped from it and
        ' prepended again below, so the override must point into the data folder. For example,
        ' "<data>\bribeLix_2019.mdb" opens "bribeLix_2019.mdb" there.
        If eDatenbank = bnMOBDatenbank.bribeLix And Not sDBPathAndNameOverride = "" Then
            sFileName = sDBPathAndNameOverride.Replace(Path2App_Data, "")
        Else
            ' Maps the enum to its Access file name. An enum value without a case here leaves
            ' sFileName empty.
            Select Case eDatenbank
                Case bnMOBDatenbank.bnMOBAdressen : sFileName = FileNamebnMOBAdressen
                Case bnMOBDatenbank.bnMOBArtikelstatistik : sFileName = FileNamebnMOBArtikelstatistik
                Case bnMOBDatenbank.bnMOBAuftraege : sFileName = FileNamebnMOBAuftraegeConst
                Case bnMOBDatenbank.bnMOBAuftraegeHistory : sFileName = FileNamebnMOBAuftraegeHistoryConst()
                Case bnMOBDatenbank.bnMOBRegie : sFileName = FileNamebnMOBRegie
                Case bnMOBDatenbank.bnMOBProjekt : sFileName = FileNamebnMOBProjekt
                Case bnMOBDatenbank.bribeLix : sFileName = FileNamebribeLix
                Case bnMOBDatenbank.bnMOBTermine : sFileName = FileNamebnMOBTermine
                Case bnMOBDatenbank.bnMOBTextbausteine : sFileName = FileNamebnMOBTextbausteine
                Case bnMOBDatenbank.bnMOBWartung : sFileName = FileNamebnMOBWartung
                Case bnMOBDatenbank.bnMOBBedarfsmeldung : sFileName = FileNamebnMOBBedarfsmeldungen
                Case bnMOBDatenbank.bnMOBZeiterfassung : sFileName = FileNamebnMOBZeiterfassung
                Case bnMOBDatenbank.bnMOBAufmasse : sFileName = FileNamebnMOBAufmasse
                Case bnMOBDatenbank.bnMOBAufmasseHistory : sFileName = FileNamebnMOBAufmasseHistory
                Case bnMOBDatenbank.bnMOBTagesberichte : sFileName = FileNamebnMOBTagesberichte
                Case bnMOBDatenbank.bnMOBTagesberichteHistory : sFileName = FileNamebnMOBTagesberichteHistory
                Case bnMOBDatenbank.bnMOBWartungV2 : sFileName = FileNamebnMOBWartungV2
            End Select
        End If

        ' Without a file name no connection is attempted and False is returned at once.
        If sFileName = "" Then
            bOK = False
            Return bOK
        End If

        Dim connSQL As New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & sFileName)
        Try
            connSQL.Open()
            Using connSQL
                ' sQuery runs exactly as given, so any DDL or action statement works. The
                ' affected-row count is discarded, and only an exception turns the result into
                ' False.
                Dim cmdSQL = New OleDb.OleDbCommand(sQuery, connSQL)
                cmdSQL.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            bOK = False
        End Try

        Return bOK
    End Function

    ''' <summary>
    ''' Anfügen eines Satzes an ein lokales Logfile im Temp-Verzeichnis
    ''' </summary>
    ''' <param name="sLogFile"></param>
    ''' <param name="sLine"></param>
    ''' <returns>Boolean - True=erfolgreich</returns>
    ''' <remarks>Log wird monatsweise rotiert und gespeichert</remarks>
    Public Shared Function logFileAppendLine(ByVal sLogFile As String, ByVal sLine As String) As Boolean
        ' True unless creating the folder or writing the line throws. Errors are reported through
        ' the return value, never raised.
        Dim bOK As Boolean = True

        'Prüfen ob Zielverzeichnis existiert und ggf anlagen
        Dim oDirInfo As IO.DirectoryInfo = New IO.DirectoryInfo(IO.Path.GetTempPath & "\bnMOBMonteurLog")
        ' The folder is created on demand; if that fails, no write is attempted.
        Try
            If oDirInfo.Exists = False Then
                oDirInfo.Create()
            End If
        Catch ex As Exception
            bOK = False
        Finally
            oDirInfo = Nothing
        End Try

        If bOK = True Then
            ' One file per log name and month: the yyyyMM suffix changes with the calendar month,
            ' so a new file starts by itself and earlier months stay untouched. logFileOpen builds
            ' the same name and must keep in step with this pattern.
            Dim sLogFilename As String = IO.Path.GetTempPath & "\bnMOBMonteurLog\" & sLogFile & "-" & Date.Today.ToString("yyyyMM") & ".txt"

            Dim oWriter As IO.StreamWriter = Nothing

            Try
                ' Each entry gets a dd.MM.yyyy HH:mm:ss stamp in front and a newline at the end. A
                ' StreamWriter in append mode creates the file if it is missing.
                sLine = Now.ToString("dd.MM.yyyy HH:mm:ss") & " : " & sLine & vbNewLine
                oWriter = New IO.StreamWriter(sLogFilename, True)
                oWriter.Write(sLine)
                oWriter.Close()
            Catch ex As Exception
                bOK = False
            Finally
                oWriter = Nothing
            End Try
        End If

        Return bOK
    End Function

    ''' <summary>
    ''' Starts the current month's log, named by the same rule as in logFileAppendLine, with the
    ''' program associated with .txt files. An empty return means it was started; otherwise the text
    ''' says why not. Logs of earlier months cannot be opened through this method.
    ''' </summary>
    Public Shared Function logFileOpen(ByVal sLogFile As String) As String
        Dim sMsg As String = ""

        Dim sLogFilename As String = IO.Path.GetTempPath & "\bnMOBMonteurLog\" & sLogFile & "-" & Date.Today.ToString("yyyyMM") & ".txt"

        Try
            If IO.File.Exists(sLogFilename) Then
                System.Diagnostics.Process.Start(sLogFilename)
            Else
                sMsg = "Es existiert kein Log-File '" & sLogFile & "-" & Date.Today.ToString("yyyyMM") & "'"
            End If
        Catch ex As Exception
            sMsg = "Fehler beim Öffnen des Log-File '" & sLogFile & "-" & Date.Today.ToString("yyyyMM") & "': " & ex.Message
        End Try

        Return sMsg
    End Function

    ''' <summary>
    ''' Auftrag serialisieren
    ''' </summary>
    ''' <param name="myAuftrag"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function SerializeAuftrag(ByVal myAuftrag As cls_Auftrag) As String

        ' Whenever serialization fails, a message box is shown first and then an empty string is
        ' returned, so callers must treat an empty string as failure.
        Dim sResult As String = ""

        Try
            Dim writer As New System.IO.StringWriter()
            ' Uses the runtime type, so a subclass of cls_Auftrag is serialized with its own
            ' members. A Nothing argument throws here and is caught below.
            Dim serializer As New System.Xml.Serialization.XmlSerializer(myAuftrag.GetType())
            serializer.Serialize(writer, myAuftrag)
            sResult = writer.ToString
        Catch ex As Exception
            MessageBox.Show("Fehler beim Serialisieren: " & ex.Message)
        End Try

        Return sResult
    End Function

    ''' <summary>
    ''' Die Werte eines Settings aus einem V2 JSON lesen
    ''' </summary>
    ''' <param name="sJSONData">JSON-Zeichenkette mit den Einstellungen</param>
    ''' <param name="state">Status für Erfolg oder Mißerfolg der Deserialisierung aus JSON</param>
    ''' <param name="sInnerMessage">Systemfehlertext der Deserialisierung für Debugzwecke</param>
    ''' <returns>DtoEinstellungen Objekt, welches die Einstellungen enthält</returns>
    ''' <remarks></remarks>
    Public Shared Function jsonDeserializeWW2Setting(ByVal sJSONData As String, ByRef state As Boolean, ByRef sInnerMessage As String) As DtoEinstellungen
        ' If deserialization throws, this default instance is what the caller gets back.
        Dim oSetting As DtoEinstellungen = New DtoEinstellungen
        Try
            Dim js As New System.Web.Script.Serialization.JavaScriptSerializer
            oSetting = js.Deserialize(Of DtoEinstellungen)(sJSONData)
        Catch ex As Exception
            ' state is only ever set here, to False, and never to True. Callers must therefore set
            ' it to True before the call and check it afterwards.
            state = False
            sInnerMessage = "Fehler bei Deserialisierung JSON/.NET: " & ex.Message
        End Try

        Return oSetting
    End Function

#End Region

#Region "Math"
    ''' <summary>
    ''' Kaufmännisch runden
    ''' </summary>
    ''' <param name="value">Ursprungswert</param>
    ''' <param name="dec">Anzahl der Nachkommastellen</param>
    ''' <returns>KM gerundet</returns>
    ''' <remarks></remarks>
    Public Shared Function CommercialRound(ByVal value As Decimal, ByVal dec As Integer) As Decimal
        ' Example with dec = 2: 2.345 becomes 234.5, the floor is 234, the fraction 0.5 adds one,
        ' and the result is 2.35. Halves always move away from zero, so -2.345 gives
        ' -2.35.
        Dim dExp As Decimal = value * Convert.ToDecimal(Math.Pow(10.0, dec))
        ' Works on the magnitude so that the floor and the 0.5 test act the same for negative
        ' inputs. Math.Sign then restores the sign, and zero stays zero because Sign(0) is 0.
        Dim dFloor As Decimal = Math.Floor(Math.Abs(dExp))
        If Math.Abs(dExp) - dFloor >= 0.5 Then
            dFloor += 1
        End If
        ' A negative dec divides by a fraction and rounds to tens, hundreds and so on: with dec =
        ' -1, 1234.5 becomes 123.45, then 123, then 1230.
        Return Math.Sign(dExp) * dFloor / Convert.ToDecimal(Math.Pow(10.0, dec))
    End Function

    ''' <summary>
    ''' Mathematisch runden
    ''' </summary>
    ''' <param name="value">Ursprungswert</param>
    ''' <param name="RoundUp">Rundungswert, z.b. 5 für runden auf das nächste VIELFACHE VON 5</param>
    ''' <returns>math. gerundet</returns>
    ''' <remarks></remarks>
    Public Shared Function MathematicRound(ByVal value As Decimal, ByVal RoundUp As Decimal) As Decimal
        ' A step of 0 would divide by zero, so the value is returned unchanged.
        If RoundUp <> 0 Then
            Dim Unrounded As Decimal = (value / RoundUp)

            Unrounded = Math.Floor(Unrounded)

            ' Any remainder above zero lifts the result to the next multiple. Value 12 with step 5
            ' gives floor 2, base 10, remainder 2, result 15; value 10 has remainder 0 and stays
            ' 10.
            Dim remf As Decimal = value Mod RoundUp
            Dim _Result As Decimal = Unrounded * RoundUp

            If remf > 0 Then
                _Result = _Result + RoundUp
            End If

            Return _Result
        Else
            Return value
        End If

    End Function

    ''' <summary>
    ''' Aufrunden 
    ''' </summary>
    ''' <param name="value">Ursprungswert</param>
    ''' <returns>auf nächsten Ganzzahlwert aufgerundet, z.B. 1,2 = 2,0 und 1,8 = 2</returns>
    ''' <remarks></remarks>
    Public Shared Function CeilingRound(ByVal value As Decimal) As Decimal
        ' Math.Ceiling moves toward positive infinity, so -1.2 becomes -1.
        Return Math.Ceiling(value)
    End Function
#End Region

#Region "ByteArray"
    ''' <summary>
    ''' convert an image to a base64-string for webservice
    ''' </summary>
    ''' <param name="oImage">System.Drawing.Image</param>
    ''' <returns>String in Base64 format</returns>
    ''' <remarks>bnMOBBasis 08.10.2014</remarks>
    Public Shared Function ImageToBase64(ByVal oImage As System.Drawing.Image) As String
        ' Nothing yields an empty string rather than an exception.
        If Not oImage Is Nothing Then
            Dim bAssistance As New System.Drawing.ImageConverter
            Dim Bytes() As Byte, sb64Image As String
            ' ImageConverter turns the image into encoded bytes. The Base64 text gets a line break
            ' every 76 characters, which Convert.FromBase64String in Base64ToImage ignores when
            ' decoding.
            Bytes = CType(bAssistance.ConvertTo(oImage, GetType(Byte())), Byte())
            sb64Image = Convert.ToBase64String(Bytes, System.Base64FormattingOptions.InsertLineBreaks)
            Return sb64Image
        Else
            Return ""
        End If

    End Function
    ''' <summary>
    ''' convert file to Base64-String
    ''' </summary>
    ''' <param name="sFileStream">System.IO.FileStream</param>
    ''' <returns>String in Base64 format</returns>
    ''' <remarks></remarks>
    Public Shared Function FileToBase64(ByVal sFileStream As IO.FileStream) As String
        Dim Bytes() As Byte, intBytesNumber As Integer
        ' The whole stream length is read into one buffer. Convert.ToInt32 throws an
        ' OverflowException for lengths beyond Int32.MaxValue bytes.
        intBytesNumber = Convert.ToInt32(sFileStream.Length)
        ReDim Bytes(intBytesNumber - 1)
        sFileStream.Read(Bytes, 0, intBytesNumber)
        ' The caller's stream is closed here, so it cannot be used after the call.
        sFileStream.Close()

        Return Convert.ToBase64String(Bytes, System.Base64FormattingOptions.InsertLineBreaks)
    End Function

    ''' <summary>
    ''' convert a Base64 string from Webservice (and so back to image)
    ''' </summary>
    ''' <param name="sData">String in Base64 format</param>
    ''' <returns>System.Drawing.Image</returns>
    ''' <remarks>bnMOBBasis 08.10.2014</remarks>
    Public Shared Function Base64ToImage(ByVal sData As String) As System.Drawing.Image
        Dim oImage As System.Drawing.Image = Nothing
        ' An empty string returns Nothing, which callers must treat as "no image".
        If sData.Length > 0 Then
            ' Text that is not valid Base64 makes FromBase64String throw a FormatException, which
            ' is not caught in this method.
            Dim imageBytes() As Byte = Convert.FromBase64String(sData)

            If Not imageBytes Is Nothing Then
                If imageBytes.Length > 0 Then
                    Dim bAssistance As New System.Drawing.ImageConverter
                    oImage = CType(bAssistance.ConvertFrom(imageBytes), Image)
                    bAssistance = Nothing
                End If
            End If
        End If

        Return oImage

    End Function
    ''' <summary>
    ''' convert a Base64 string from Webservice into File
    ''' </summary>
    ''' <param name="oBase64Item"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function Base64ToFile(ByRef oBase64Item As cls_Base64Item, ByVal sTempPath As String) As String
        ' The result is the full path of the written file, or empty when the data is empty or the
        ' file name leads outside sTempPath.
        Dim sReturn As String = ""

        If oBase64Item.ItemBase64.Length > 0 Then
            Try
                Dim imageBytes() As Byte = Convert.FromBase64String(oBase64Item.ItemBase64)

                If Not imageBytes Is Nothing Then
                    ' Names that resolve outside sTempPath, e.g. ones containing ..\ segments,
                    ' fail the check, and then nothing is written. FileMode.Create overwrites an
                    ' existing file of the same name.
                    If imageBytes.Length > 0 AndAlso IsPathInsideFolder(sTempPath, sTempPath & "\" & oBase64Item.ItemDateiname) Then
                        Using stream As New IO.FileStream(sTempPath & "\" & oBase64Item.ItemDateiname, IO.FileMode.Create)
                            stream.Write(imageBytes, 0, imageBytes.Length)
                        End Using
                        sReturn = sTempPath & "\" & oBase64Item.ItemDateiname
                    End If
                End If
            Catch ex As Exception
                ' After any exception in the first attempt, waits one second and repeats the same
                ' decode and write once. Only if this second attempt also throws is a message box
                ' shown; the method still returns normally.
                Threading.Thread.Sleep(1000)
                Try
                    Dim imageBytes() As Byte = Convert.FromBase64String(oBase64Item.ItemBase64)

                    If Not imageBytes Is Nothing Then
                        If imageBytes.Length > 0 AndAlso IsPathInsideFolder(sTempPath, sTempPath & "\" & oBase64Item.ItemDateiname) Then
                            Using stream As New IO.FileStream(sTempPath & "\" & oBase64Item.ItemDateiname, IO.FileMode.Create)
                                stream.Write(imageBytes, 0, imageBytes.Length)
                            End Using
                            sReturn = sTempPath & "\" & oBase64Item.ItemDateiname
                        End If
                    End If
                Catch ex1 As Exception
                    MessageBox.Show("Anhaltender Fehler beim decodieren und schreiben der Datei nach " & sTempPath & "\" & oBase64Item.ItemDateiname & "." & vbCrLf & "Systemmeldung: " & ex.Message, "Fehler beim schreiben einer Datei", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                End Try
            End Try
        End If

        Return sReturn
    End Function

    ''' <summary>
    ''' Both paths are normalized with GetFullPath, which resolves .. segments, before comparing.
    ''' The trailing backslash makes a sibling such as Temp2 fail the prefix test against Temp, the
    ''' length test rejects the folder itself, and case is ignored.
    ''' </summary>
    Private Shared Function IsPathInsideFolder(ByVal sFolder As String, ByVal sFilePath As String) As Boolean
        Dim sBase As String = IO.Path.GetFullPath(sFolder & "\")
        Dim sFull As String = IO.Path.GetFullPath(sFilePath)
        Return sFull.Length > sBase.Length AndAlso sFull.StartsWith(sBase, StringComparison.OrdinalIgnoreCase)
    End Function
#End Region

#Region "Funktionen Textverabeitung"
    ''' <summary>
    ''' Parses RTF through an invisible Windows Forms RichTextBox and returns its plain text. Input
    ''' that is not valid RTF makes the Rtf setter throw an ArgumentException, which reaches the
    ''' caller.
    ''' </summary>
    Public Shared Function ConvertRtfToText(input As String) As String
        Dim returnValue As String = String.Empty

        Using rtBox As New System.Windows.Forms.RichTextBox()
            rtBox.Rtf = input
            returnValue = rtBox.Text
        End Using

        Return returnValue
    End Function
#End Region

#Region "Funktionalität für Datenbankzugriffe"
    ''' <summary>
    ''' kompremiert eine accessdatabase
    ''' </summary>
    ''' <param name="SourceFilename">Filename die komprimiert werden soll - inklusive allem Path!</param>
    ''' <param name="NewFilename">Filename der komprimierten Datei inkl Path</param>
    ''' <returns>Boolean hat die Komprimierung geklappt</returns>
    ''' <remarks></remarks>
    Public Shared Function CompressAccessDataBase(SourceFilename As String, NewFilename As String) As Boolean
        Dim bReturn As Boolean = True
        Try
            ' Compaction goes through JRO's JetEngine.CompactDatabase, created and called
            ' late-bound via reflection. It writes a compacted copy with a .tmp suffix next to the
            ' source, in Jet 4 format (Engine Type=5).
            Dim sSourceDatabase As String = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & SourceFilename
            Dim objJetEngine As Object = Activator.CreateInstance(Type.GetType("JRO.JetEngine"))
            Dim objJetParameters() As Object = New Object() {sSourceDatabase, "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & SourceFilename & ".tmp ;Jet OLEDB:Engine Type=5"}
            objJetEngine.[GetType]().InvokeMember("CompactDatabase", Reflection.BindingFlags.InvokeMethod, Nothing, objJetEngine, objJetParameters)

            ' The source is renamed first, to a backup with an HHmmss suffix and .konv extension,
            ' and only then is the .tmp copy moved to NewFilename. This order allows NewFilename
            ' to equal SourceFilename, since File.Move fails when its target exists.
            Dim strNewDBSave As String = SourceFilename & Now.ToString("HHmmss") & ".konv"
            IO.File.Move(SourceFilename, strNewDBSave)
            IO.File.Move(SourceFilename & ".tmp", NewFilename)
            If System.Runtime.InteropServices.Marshal.IsComObject(objJetEngine) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(objJetEngine)
            objJetEngine = Nothing

            ' Success is judged only by NewFilename existing. The backup is then removed; a failed
            ' delete is ignored and leaves the backup on disk.
            If IO.File.Exists(NewFilename) Then
                bReturn = True
                Try
                    IO.File.Delete(strNewDBSave)
                Catch
                End Try

            Else
                bReturn = False
            End If

        Catch
            ' Any exception, in creating the engine, compacting or moving files, yields False.
            ' Files renamed before the failure stay as they are.
            bReturn = False
        End Try

        Return bReturn

    End Function
#End Region

#Region "Funktion Filterstrings"
    ''' <summary>
    ''' Sonderzeichen säubern für Dateinamen
    ''' </summary>
    ''' <param name="sInputString">string</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ReplaceStringFileSafe(ByVal sInputString As String) As String
        ' Each of the eight characters / \ : * ? < > | becomes a hyphen, e.g. "A/B:C" becomes
        ' "A-B-C". An empty string is returned as it is.
        If sInputString.Length > 0 Then
            sInputString = sInputString.Replace("/", "-")
            sInputString = sInputString.Replace("\", "-")
            sInputString = sInputString.Replace(":", "-")
            sInputString = sInputString.Replace("*", "-")
            sInputString = sInputString.Replace("?", "-")
            sInputString = sInputString.Replace("<", "-")
            sInputString = sInputString.Replace(">", "-")
            sInputString = sInputString.Replace("|", "-")
        End If
        Return sInputString
    End Function
#End Region

#Region "Funktionen DateTime"
    ''' <summary>
    ''' Erster Tag der Kalenderwoche
    ''' </summary>
    ''' <param name="intyear">jjjj</param>
    ''' <param name="intweek">kw</param>
    ''' <returns>Datum</returns>
    ''' <remarks></remarks>
    Public Shared Function DateGetStartCalendarWeek(ByVal intyear As Integer, ByVal intweek As Integer) As Date
        ' 4 January always lies in ISO week 1, so week 1 starts on the Monday on or before it. The
        ' expression maps DayOfWeek (Sunday 0) to Monday 1 through Sunday 7: if 4 January is a
        ' Thursday, 4 stays 4 and Monday lies 3 days earlier. Week n adds (n - 1) * 7 days, so
        ' weeks past the year's last run on into the next year.
        Dim ft As New Date(intyear, 1, 4)
        Dim iDayOfWeek As Integer = ((ft.DayOfWeek + 6) Mod 7) + 1
        Return ft.AddDays(1 - iDayOfWeek).AddDays((intweek - 1) * 7)
    End Function

    ''' <summary>
    ''' Anzahl KW in einem Jahr ermitteln (i.d.R. 52, seltener 53)
    ''' </summary>
    ''' <param name="year">jjjj</param>
    ''' <returns>anzahl der maximalen kw des jahres</returns>
    ''' <remarks></remarks>
    Public Shared Function DateGetNumberOfWeek(ByVal year As Integer) As Integer
        ' The week-1 Mondays of consecutive years are 364 or 371 days apart, which gives exactly
        ' 52 or 53.
        Dim D1 As TimeSpan = DateGetStartCalendarWeek(year + 1, 1).Subtract(DateGetStartCalendarWeek(year, 1))
        Return CInt(D1.Days / 7)
    End Function

    ''' <summary>
    ''' Ist das übergebene Jahr ein Schaltjahr?
    ''' </summary>
    ''' <param name="intyear">jjjj</param>
    ''' <returns>boolean</returns>
    ''' <remarks></remarks>
    Public Shared Function DateGetSchaltjahr(ByVal intyear As Integer) As Boolean
        ' DateSerial rolls an out-of-range day into the next month, so 29 February of a common
        ' year becomes 1 March and Day is 1.
        Dim dat As Date = DateSerial(intyear, 2, 29)
        Dim intTag As Integer = dat.Day
        Return intTag = 29
    End Function

    ''' <summary>
    ''' Ermittelt die KW eines Datums (auch wenn Datum im Vorjahr, aber KW im Nächsten - also 31.12.2020 ist KW 53)
    ''' </summary>
    ''' <param name="dt">datum</param>
    ''' <returns>kw</returns>
    ''' <remarks></remarks>
    Public Shared Function DateGetWeekForDate(ByVal dt As Date) As Integer
        Dim iYear As Integer = dt.Year
        Dim dt1Year As Date = DateGetStartCalendarWeek(iYear, 1)
        Dim dt2Year As Date = DateGetStartCalendarWeek(iYear + 1, 1)

        ' Dates on or after next year's week-1 Monday already belong to week 1 of that year. Dates
        ' before this year's week-1 Monday fall into the last week of the previous year, whose
        ' number comes from DateGetNumberOfWeek.
        If dt >= dt2Year Then
            Return 1
        Else
            If dt >= dt1Year Then
                ' Whole days since the week-1 Monday, integer-divided by 7: 10 days give 10 \ 7 +
                ' 1 = 2. Days ignores the time of day, so any time on dt does not change the week.
                Return dt.Subtract(dt1Year).Days \ 7 + 1
            Else
                Return DateGetNumberOfWeek(iYear - 1)
            End If
        End If

    End Function
#End Region

#Region "Funktionen C1FlexGrid"
    ''' <summary>
    ''' Clear the data of a c1flexgrid
    ''' </summary>
    ''' <param name="grid">c1flexgrid</param>
    ''' <remarks></remarks>
    Public Shared Sub ClearGrid(ByRef grid As C1.Win.C1FlexGrid.C1FlexGrid)
        'AllowAddNew false and rows.count to 1
        If grid.AllowAddNew Then
            ' The setting is restored right after the resize, so a grid that allowed adding rows
            ' still does afterwards.
            grid.AllowAddNew = False : grid.Rows.Count = 1 : grid.AllowAddNew = True
        Else
            grid.Rows.Count = 1
        End If
    End Sub
#End Region

#Region "Funktionen Bedarfsmeldungen"

    ''' <summary>
    ''' Anzahl der Bedarfsmeldungen eines Auftrages abrufen
    ''' </summary>
    ''' <param name="montageauftragsnummer"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetAnzahlBedarfsmeldungenVonAuftrag(ByVal montageauftragsnummer As String) As Integer
        ' Same pattern as GetAnzahlBedarfsmeldungenVonVorgang, but it counts assignment rows in
        ' BedarfsmeldungZuOrdnung for one montageauftragsnummer; -1 again means no value was read.
        Dim returnValue As Integer = -1
        Dim connSQL As New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebnMOBBedarfsmeldungen)
        Dim cmdSQL As OleDb.OleDbCommand
        Dim drSQL As OleDb.OleDbDataReader
        Dim sSQL As String = "SELECT Count(ID) AS Anzahl FROM BedarfsmeldungZuOrdnung WHERE fk_Montageauftrag LIKE ?;"
        cmdSQL = New OleDb.OleDbCommand(sSQL, connSQL)
        ' A Nothing number becomes an empty string, and LIKE lets wildcards in the number match
        ' more than one order.
        cmdSQL.Parameters.AddWithValue("?", If(montageauftragsnummer, ""))
        connSQL.Open()
        Using connSQL

            drSQL = cmdSQL.ExecuteReader()

            If drSQL.HasRows Then
                drSQL.Read()
                If Not drSQL("Anzahl") Is DBNull.Value Then
                    Integer.TryParse(drSQL("Anzahl").ToString, returnValue)
                End If
            End If

        End Using

        Return returnValue

    End Function

    ''' <summary>
    ''' Die letzte (offene) Bedarfsmeldung eines Montageauftrages abrufen.
    ''' </summary>
    ''' <param name="montageauftragsnummer"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetTopBedarfsmeldungIdVonMontageauftrag(ByVal montageauftragsnummer As String) As String
        ' Empty string means no assignment was found or it has no linked Bedarfsmeldung; otherwise
        ' this is the Bedarfsmeldung ID as text.
        Dim returnValue As String = ""
        Dim connSQL As New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebnMOBBedarfsmeldungen)
        Dim cmdSQL As OleDb.OleDbCommand
        Dim drSQL As OleDb.OleDbDataReader
        ' Takes the assignment with the highest ID and joins its Bedarfsmeldung by Nummer. Because
        ' of the LEFT JOIN, the row is returned even without a matching Bedarfsmeldung; its ID is
        ' then null.
        Dim sSQL As String = "SELECT TOP 1 Bedarfsmeldung.ID FROM BedarfsmeldungZuordnung LEFT JOIN Bedarfsmeldung ON BedarfsmeldungZuordnung.fk_Bedarfsmeldung = Bedarfsmeldung.Nummer WHERE fk_Montageauftrag LIKE ? ORDER BY BedarfsmeldungZuordnung.ID DESC;"
        cmdSQL = New OleDb.OleDbCommand(sSQL, connSQL)
        cmdSQL.Parameters.AddWithValue("?", If(montageauftragsnummer, ""))
        connSQL.Open()
        Using connSQL

            drSQL = cmdSQL.ExecuteReader()

            If drSQL.HasRows Then
                drSQL.Read()
                ' A null ID from the unmatched LEFT JOIN leaves the empty default in place.
                If Not drSQL("ID") Is DBNull.Value Then
                    returnValue = drSQL("ID").ToString
                End If
            End If

        End Using

        Return returnValue

    End Function
#End Region

End Class
