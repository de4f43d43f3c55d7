' Reads pending change records (the INSERT and UPDATE tables) and a single Regie work order out of
' Jet/Access database files, and turns each row into a typed object. Each reader opens its own
' connection from Path2App_Data plus a file-name constant, binds its filter values as positional
' "?" parameters and copies every non-null column onto a freshly created object. Any exception
' shows a message box and ends that reader, which still returns what it has built so far: a list
' with the rows read before the failure, or a partly filled Regie object. The transfer functions
' do no copying of their own and return exactly the Boolean of the matching delete call.
Imports System.Data.OleDb

Partial Public Class clsFunctions

#Region "Lis"

    ''' <summary>
    ''' Returns the WartungsGeraeteEbenenINSERT rows for one AnlagenNr and Montageauftragsnummer,
    ''' sorted by Bezeichnung, each tagged with Herkunftstyp INSERT_MobMonteur. A Nothing argument
    ''' is sent as an empty string rather than as a null parameter.
    ''' </summary>
    Public Shared Function getW2GeräteEbenenINSERTsOnly(sAnlagenNr As String, sMontageauftragsnummer As String) As List(Of cls_W2GeraeteEbene)
        Dim aW2GeräteEbenenINSERTs As New List(Of cls_W2GeraeteEbene)
        ' The Jet 4.0 OLE DB provider is only available to 32-bit processes, so this connection
        ' fails under a 64-bit host and the Catch branch shows the error.
        Dim cn As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebnMOBWartungV2)

        Try
            cn.Open()
            ' Using closes and disposes the connection at the end of the block, also when a read
            ' or parse inside it throws.
            Using cn
                ' OleDb ignores parameter names and binds by position, so the two AddWithValue
                ' calls must stay in the same order as the two "?" markers: first FkAnlagenNr,
                ' then WGEMontageauftragsnummer.
                Dim command As OleDbCommand = New OleDbCommand("SELECT WartungsGeraeteEbenenINSERT.* FROM WartungsGeraeteEbenenINSERT WHERE WartungsGeraeteEbenenINSERT.FkAnlagenNr = ? AND WartungsGeraeteEbenenINSERT.WGEMontageauftragsnummer = ? ORDER BY WartungsGeraeteEbenenINSERT.Bezeichnung ASC", cn)
                command.Parameters.AddWithValue("?", If(sAnlagenNr, String.Empty))
                command.Parameters.AddWithValue("?", If(sMontageauftragsnummer, String.Empty))
                Dim dataReader As OleDbDataReader
                dataReader = command.ExecuteReader
                ' With no matching rows the loop is skipped and the empty list is returned.
                If (dataReader.HasRows) Then
                    Do While dataReader.Read()
                        ' Each row gets a new object whose origin type is fixed to
                        ' INSERT_MobMonteur by the constructor, before any column is copied.
                        Dim oW2GeraeteEbene As New cls_W2GeraeteEbene(cls_W2GeraeteEbene.eHerkunftstyp.INSERT_MobMonteur)
                        ' Id is turned into text and parsed back. A value that is not an integer
                        ' throws, ends the whole loop and goes to Catch. If the second of three
                        ' rows fails, the returned list holds only the first row.
                        If Not (dataReader!Id Is DBNull.Value) Then oW2GeraeteEbene.Id = Integer.Parse(dataReader!Id.ToString)
                        If Not (dataReader!FkAnlagenNr Is DBNull.Value) Then oW2GeraeteEbene.fkAnlagenNr = dataReader!FkAnlagenNr.ToString
                        If Not (dataReader!Bezeichnung Is DBNull.Value) Then oW2GeraeteEbene.Bezeichnung = dataReader!Bezeichnung.ToString
                        ' The guid and the Montageauftragsnummer from the row go into the _INSERT
                        ' fields. Fields whose column is DBNull keep whatever the constructor set.
                        If Not (dataReader!WGEGuid Is DBNull.Value) Then oW2GeraeteEbene._INSERTGuid = dataReader!WGEGuid.ToString
                        If Not (dataReader!WGEMontageauftragsnummer Is DBNull.Value) Then oW2GeraeteEbene._INSERTMontageauftragsnummer = dataReader!WGEMontageauftragsnummer.ToString
                        aW2GeräteEbenenINSERTs.Add(oW2GeraeteEbene)
                    Loop
                End If
            End Using
        Catch ex As Exception
            ' The message box appears and the method then falls through to Return. A caller gets a
            ' list in both cases and cannot tell a failed read from an empty result.
            MessageBox.Show("Fehler beim Zugriff auf die W2-Geräteebenen/INSERTs. Systemmeldung: " & ex.Message, "Fehler beim Datenzugriff", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try

        Return aW2GeräteEbenenINSERTs
    End Function

    ''' <summary>
    ''' Same pattern as the Ebenen reader, over WartungsGeraeteGruppenINSERT with the WGG-prefixed
    ''' columns. FkEbeneId is also copied, so each group carries the integer id from that column.
    ''' </summary>
    Public Shared Function getW2GeräteGruppenINSERTsOnly(sAnlagenNr As String, sMontageauftragsnummer As String) As List(Of cls_W2GeraeteGruppe)
        Dim aW2GeräteGruppenINSERTs As New List(Of cls_W2GeraeteGruppe)
        Dim cn As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebnMOBWartungV2)

        Try
            cn.Open()
            Using cn
                Dim command As OleDbCommand = New OleDbCommand("SELECT WartungsGeraeteGruppenINSERT.* FROM WartungsGeraeteGruppenINSERT WHERE WartungsGeraeteGruppenINSERT.FkAnlagenNr = ? AND WartungsGeraeteGruppenINSERT.WGGMontageauftragsnummer = ? ORDER BY WartungsGeraeteGruppenINSERT.Bezeichnung ASC", cn)
                ' Position matters here too: FkAnlagenNr comes first, WGGMontageauftragsnummer
                ' second.
                command.Parameters.AddWithValue("?", If(sAnlagenNr, String.Empty))
                command.Parameters.AddWithValue("?", If(sMontageauftragsnummer, String.Empty))
                Dim dataReader As OleDbDataReader
                dataReader = command.ExecuteReader
                If (dataReader.HasRows) Then
                    Do While dataReader.Read()
                        Dim oW2GeraeteGruppe As New cls_W2GeraeteGruppe(cls_W2GeraeteGruppe.eHerkunftstyp.INSERT_MobMonteur)
                        If Not (dataReader!Id Is DBNull.Value) Then oW2GeraeteGruppe.Id = Integer.Parse(dataReader!Id.ToString)
                        If Not (dataReader!FkAnlagenNr Is DBNull.Value) Then oW2GeraeteGruppe.fkAnlagenNr = dataReader!FkAnlagenNr.ToString
                        ' FkEbeneId is parsed as an integer. Non-numeric content throws and stops
                        ' the read at this row, like an invalid Id.
                        If Not (dataReader!FkEbeneId Is DBNull.Value) Then oW2GeraeteGruppe.fkEbeneId = Integer.Parse(dataReader!FkEbeneId.ToString)
                        If Not (dataReader!Bezeichnung Is DBNull.Value) Then oW2GeraeteGruppe.Bezeichnung = dataReader!Bezeichnung.ToString
                        If Not (dataReader!WGGGuid Is DBNull.Value) Then oW2GeraeteGruppe._INSERTGuid = dataReader!WGGGuid.ToString
                        If Not (dataReader!WGGMontageauftragsnummer Is DBNull.Value) Then oW2GeraeteGruppe._INSERTMontageauftragsnummer = dataReader!WGGMontageauftragsnummer.ToString
                        aW2GeräteGruppenINSERTs.Add(oW2GeraeteGruppe)
                    Loop
                End If
            End Using
        Catch ex As Exception
            ' Like the Ebenen reader, any rows added before the exception are still returned after
            ' the message.
            MessageBox.Show("Fehler beim Zugriff auf die W2-Gerätegruppen/INSERTs. Systemmeldung: " & ex.Message, "Fehler beim Datenzugriff", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try

        Return aW2GeräteGruppenINSERTs
    End Function

    ''' <summary>
    ''' Loads every WartungsAnlagenUPDATE row for one AnlagenNr. Unlike the INSERT readers, it does
    ''' not filter by Montageauftragsnummer. The query has no ORDER BY, so rows come in whatever
    ''' order the provider returns.
    ''' </summary>
    Public Shared Function getW2AnlagenUPDATEs(sAnlagenNr As String) As List(Of cls_W2AnlagenUpdate)

        Dim aW2AnlagenUpdates As New List(Of cls_W2AnlagenUpdate)
        Dim cn As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebnMOBWartungV2)

        Try
            cn.Open()
            Using cn
                Dim sql As String = "SELECT WartungsAnlagenUPDATE.* FROM WartungsAnlagenUPDATE"
                ' The WHERE clause has a single "?", so exactly one parameter must be added below.
                sql &= " WHERE WartungsAnlagenUPDATE.AnlagenNr = ?"

                Dim command As OleDbCommand = New OleDbCommand(sql, cn)
                command.Parameters.AddWithValue("?", If(sAnlagenNr, String.Empty))

                Dim dataReader As OleDbDataReader
                dataReader = command.ExecuteReader

                If (dataReader.HasRows) Then
                    Do While dataReader.Read()

                        ' Each row yields its own cls_W2AnlagenUpdate. Its FieldId, FieldName and
                        ' FieldVal plus five typed parameter columns describe the change.
                        Dim oW2AnlagenUpdate As New cls_W2AnlagenUpdate
                        If Not (dataReader!WAUGUID Is DBNull.Value) Then oW2AnlagenUpdate.GUID = dataReader!WAUGUID.ToString
                        If Not (dataReader!AnlagenNr Is DBNull.Value) Then oW2AnlagenUpdate.AnlagenNr = dataReader!AnlagenNr.ToString
                        If Not (dataReader!WAUMontageauftragsnummer Is DBNull.Value) Then oW2AnlagenUpdate.Montageauftragsnummer = dataReader!WAUMontageauftragsnummer.ToString
                        ' FieldId and FieldParam3 go through Integer.Parse. Any non-integer text
                        ' throws and ends the read at this row.
                        If Not (dataReader!FieldId Is DBNull.Value) Then oW2AnlagenUpdate.FieldId = Integer.Parse(dataReader!FieldId.ToString)
                        If Not (dataReader!FieldName Is DBNull.Value) Then oW2AnlagenUpdate.FieldName = dataReader!FieldName.ToString
                        If Not (dataReader!FieldVal Is DBNull.Value) Then oW2AnlagenUpdate.FieldVal = dataReader!FieldVal.ToString
                        If Not (dataReader!FieldParam1 Is DBNull.Value) Then oW2AnlagenUpdate.FieldParam1 = dataReader!FieldParam1.ToString
                        If Not (dataReader!FieldParam2 Is DBNull.Value) Then oW2AnlagenUpdate.FieldParam2 = dataReader!FieldParam2.ToString
                        If Not (dataReader!FieldParam3 Is DBNull.Value) Then oW2AnlagenUpdate.FieldParam3 = Integer.Parse(dataReader!FieldParam3.ToString)
                        ' Boolean.Parse accepts only "True" or "False" in any letter case. A Jet
                        ' Yes/No value becomes such text through ToString, but a number such as
                        ' "1" would throw.
                        If Not (dataReader!FieldParam4 Is DBNull.Value) Then oW2AnlagenUpdate.FieldParam4 = Boolean.Parse(dataReader!FieldParam4.ToString)
                        ' Decimal.Parse reads the text made by ToString under the same current
                        ' culture. For example, 1.5 becomes "1,5" under a German culture and
                        ' parses back to 1.5.
                        If Not (dataReader!FieldParam5 Is DBNull.Value) Then oW2AnlagenUpdate.FieldParam5 = Decimal.Parse(dataReader!FieldParam5.ToString)
                        If Not (dataReader!GeaendertVon Is DBNull.Value) Then oW2AnlagenUpdate.GeaendertVon = dataReader!GeaendertVon.ToString
                        ' GeaendertAm makes the same round trip through text: ToString and then
                        ' DateTime.Parse, both under the current culture.
                        If Not (dataReader!GeaendertAm Is DBNull.Value) Then oW2AnlagenUpdate.GeaendertAm = DateTime.Parse(dataReader!GeaendertAm.ToString)

                        aW2AnlagenUpdates.Add(oW2AnlagenUpdate)

                    Loop
                End If
            End Using
        Catch ex As Exception
            MessageBox.Show("Fehler beim Zugriff auf die W2-Anlagenupdate. Systemmeldung: " & ex.Message, "Fehler beim Datenzugriff", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try

        Return aW2AnlagenUpdates
    End Function

#End Region

#Region "Trans"

    ''' <summary>
    ''' Returns True or False exactly as deleteW2MessdatenINSERT does. The initial True is always
    ''' overwritten.
    ''' </summary>
    Public Shared Function transferW2MessdatenINSERTs(sAnlagenNr As String, sMontageauftragsnummer As String) As Boolean
        Dim bOK As Boolean = True
        bOK = deleteW2MessdatenINSERT(sAnlagenNr, sMontageauftragsnummer)
        Return bOK
    End Function
    Public Shared Function transferW2GeräteINSERTs(sAnlagenNr As String, sMontageauftragsnummer As String) As Boolean
        Dim bOK As Boolean = True
        ' Passes -1 for both trailing arguments of the delete call. The device-UPDATE transfer
        ' below does the same.
        bOK = deleteW2GeräteINSERT(sAnlagenNr, sMontageauftragsnummer, -1, -1)
        Return bOK
    End Function
    Public Shared Function transferW2GeräteUPDATEs(sAnlagenNr As String, sMontageauftragsnummer As String) As Boolean
        Dim bOK As Boolean = True
        bOK = deleteW2GeräteUPDATE(sAnlagenNr, sMontageauftragsnummer, -1, -1)
        Return bOK
    End Function
    ''' <summary>
    ''' The group and Ebene transfers pass only AnlagenNr and Montageauftragsnummer to their delete
    ''' calls.
    ''' </summary>
    Public Shared Function transferW2GeräteGruppenINSERTs(sAnlagenNr As String, sMontageauftragsnummer As String) As Boolean
        Dim bOK As Boolean = True
        bOK = deleteW2GeräteGruppeINSERT(sAnlagenNr, sMontageauftragsnummer)
        Return bOK
    End Function
    Public Shared Function transferW2GeräteEbenenINSERTs(sAnlagenNr As String, sMontageauftragsnummer As String) As Boolean
        Dim bOK As Boolean = True
        bOK = deleteW2GeräteEbeneINSERT(sAnlagenNr, sMontageauftragsnummer)
        Return bOK
    End Function
    ''' <summary>
    ''' Hands AnlagenNr, Montageauftragsnummer and a trailing -1 to deleteW2AnlagenUPDATE and
    ''' returns its result.
    ''' </summary>
    Public Shared Function transferW2AnlagenUPDATEs(sAnlagenNr As String, iAnlagenArt As Integer, sMontageauftragsnummer As String) As Boolean
        Dim bOK As Boolean = True
        bOK = deleteW2AnlagenUPDATE(sAnlagenNr, sMontageauftragsnummer, -1)
        Return bOK
    End Function

#End Region

#Region "Reg1-Daten"

    ''' <summary>
    ''' Loads the first Regie row whose ProjNr matches from the FileNamebnMOBRegie database, not the
    ''' maintenance file used above. If nothing matches or an error occurs, a new cls_Regieauftrag
    ''' with its default values is returned, never Nothing.
    ''' </summary>
    Public Shared Function getRegieauftrag(sProjNr As String) As cls_Regieauftrag
        Dim oRegieauftrag As New cls_Regieauftrag
        Dim cn As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebnMOBRegie)
        ' TOP 1 caps the result at one row. If several rows share a ProjNr, the query has no ORDER
        ' BY to decide which one is returned.
        Dim command As OleDbCommand = New OleDbCommand("SELECT TOP 1 Regie.* FROM Regie WHERE Regie.ProjNr = ?", cn)
        ' The only positional parameter; a Nothing ProjNr is sent as an empty string.
        command.Parameters.AddWithValue("?", If(sProjNr, String.Empty))

        Try
            cn.Open()

            Using cn

                Dim dataReader As OleDbDataReader
                dataReader = command.ExecuteReader
                If (dataReader.HasRows) Then
                    ' HasRows guarantees at least one row, so this single Read positions the
                    ' reader on it without checking the return value.
                    dataReader.Read()
                    If Not (dataReader!ProjNr Is DBNull.Value) Then oRegieauftrag.ProjNr = dataReader!ProjNr.ToString
                    ' Date columns become text and are parsed back with DateTime.Parse under the
                    ' current culture, the same round trip used for GeaendertAm above.
                    If Not (dataReader!ProjAnlage Is DBNull.Value) Then oRegieauftrag.ProjAnlage = DateTime.Parse(dataReader!ProjAnlage.ToString)
                    If Not (dataReader!PreisKZ Is DBNull.Value) Then oRegieauftrag.PreisKZ = dataReader!PreisKZ.ToString
                    If Not (dataReader!ProjBezeichnung Is DBNull.Value) Then oRegieauftrag.ProjBezeichnung = dataReader!ProjBezeichnung.ToString
                    If Not (dataReader!ProjAdr Is DBNull.Value) Then oRegieauftrag.ProjAdr = dataReader!ProjAdr.ToString
                    If Not (dataReader!RechAdr Is DBNull.Value) Then oRegieauftrag.RechAdr = dataReader!RechAdr.ToString
                    If Not (dataReader!ArchAdr Is DBNull.Value) Then oRegieauftrag.ArchAdr = dataReader!ArchAdr.ToString
                    If Not (dataReader!BauHrAdr Is DBNull.Value) Then oRegieauftrag.BauHrAdr = dataReader!BauHrAdr.ToString
                    If Not (dataReader!KoArt Is DBNull.Value) Then oRegieauftrag.KoArt = dataReader!KoArt.ToString
                    ' RohstPr, LohnVorg and MittelLohn are copied as text, with no numeric
                    ' parsing.
                    If Not (dataReader!RohstPr Is DBNull.Value) Then oRegieauftrag.RohstPr = dataReader!RohstPr.ToString
                    If Not (dataReader!LohnVorg Is DBNull.Value) Then oRegieauftrag.LohnVorg = dataReader!LohnVorg.ToString
                    If Not (dataReader!VerarbVoreinst Is DBNull.Value) Then oRegieauftrag.VerarbVoreinst = dataReader!VerarbVoreinst.ToString
                    If Not (dataReader!Sperrvermerk Is DBNull.Value) Then oRegieauftrag.Sperrvermerk = dataReader!Sperrvermerk.ToString
                    If Not (dataReader!RechnungGedruckt Is DBNull.Value) Then oRegieauftrag.RechnungGedruckt = DateTime.Parse(dataReader!RechnungGedruckt.ToString)
                    If Not (dataReader!CheckDate Is DBNull.Value) Then oRegieauftrag.CheckDate = DateTime.Parse(dataReader!CheckDate.ToString)
                    ' AbtNr is the first integer column here. From now on, any non-integer content
                    ' throws and leaves the object with only the fields set above this line.
                    If Not (dataReader!AbtNr Is DBNull.Value) Then oRegieauftrag.AbtNr = Integer.Parse(dataReader!AbtNr.ToString)
                    If Not (dataReader!ZuProjNr Is DBNull.Value) Then oRegieauftrag.ZuProjNr = dataReader!ZuProjNr.ToString
                    If Not (dataReader!AuftragsNr Is DBNull.Value) Then oRegieauftrag.AuftragsNr = dataReader!AuftragsNr.ToString
                    If Not (dataReader!eCheck Is DBNull.Value) Then oRegieauftrag.eCheck = dataReader!eCheck.ToString
                    If Not (dataReader!mareonKey Is DBNull.Value) Then oRegieauftrag.mareonKey = dataReader!mareonKey.ToString
                    If Not (dataReader!SyncIN Is DBNull.Value) Then oRegieauftrag.SyncIN = DateTime.Parse(dataReader!SyncIN.ToString)
                    If Not (dataReader!SyncOUT Is DBNull.Value) Then oRegieauftrag.SyncOUT = DateTime.Parse(dataReader!SyncOUT.ToString)
                    If Not (dataReader!SachBearb Is DBNull.Value) Then oRegieauftrag.SachBearb = dataReader!SachBearb.ToString
                    If Not (dataReader!Auftraggeber Is DBNull.Value) Then oRegieauftrag.Auftraggeber = dataReader!Auftraggeber.ToString
                    If Not (dataReader!MittelLohn Is DBNull.Value) Then oRegieauftrag.MittelLohn = dataReader!MittelLohn.ToString
                    If Not (dataReader!Info1 Is DBNull.Value) Then oRegieauftrag.Info1 = dataReader!Info1.ToString
                    If Not (dataReader!Info2 Is DBNull.Value) Then oRegieauftrag.Info2 = dataReader!Info2.ToString
                    If Not (dataReader!Info3 Is DBNull.Value) Then oRegieauftrag.Info3 = dataReader!Info3.ToString
                    If Not (dataReader!Kategorie Is DBNull.Value) Then oRegieauftrag.Kategorie = dataReader!Kategorie.ToString
                    ' The three status columns BAuftragStatus, AuftragStatus and AAuftragStatus
                    ' are each parsed as integers.
                    If Not (dataReader!BAuftragStatus Is DBNull.Value) Then oRegieauftrag.BAuftragStatus = Integer.Parse(dataReader!BAuftragStatus.ToString)
                    If Not (dataReader!AuftragStatus Is DBNull.Value) Then oRegieauftrag.AuftragStatus = Integer.Parse(dataReader!AuftragStatus.ToString)
                    If Not (dataReader!AAuftragStatus Is DBNull.Value) Then oRegieauftrag.AAuftragStatus = Integer.Parse(dataReader!AAuftragStatus.ToString)
                    If Not (dataReader!Createuser Is DBNull.Value) Then oRegieauftrag.CreateUser = dataReader!Createuser.ToString
                    If Not (dataReader!Createdate Is DBNull.Value) Then oRegieauftrag.CreateDate = DateTime.Parse(dataReader!Createdate.ToString)
                    If Not (dataReader!Edituser Is DBNull.Value) Then oRegieauftrag.EditUser = dataReader!Edituser.ToString
                    If Not (dataReader!Editdate Is DBNull.Value) Then oRegieauftrag.EditDate = DateTime.Parse(dataReader!Editdate.ToString)
                    If Not (dataReader!RechnungNr Is DBNull.Value) Then oRegieauftrag.RechnungNr = dataReader!RechnungNr.ToString
                    If Not (dataReader!Qualifikation Is DBNull.Value) Then oRegieauftrag.Qualifikation = dataReader!Qualifikation.ToString
                    If Not (dataReader!Benutzer1 Is DBNull.Value) Then oRegieauftrag.Benutzer1 = dataReader!Benutzer1.ToString
                    ' The three Ansprechpartner foreign keys are parsed as integers independently
                    ' of one another.
                    If Not (dataReader!fkAnsprechpartnerIDLiefAdr Is DBNull.Value) Then oRegieauftrag.fkAnsprechpartnerIDLiefAdr = Integer.Parse(dataReader!fkAnsprechpartnerIDLiefAdr.ToString)
                    If Not (dataReader!fkAnsprechpartnerIDRechAdr Is DBNull.Value) Then oRegieauftrag.fkAnsprechpartnerIDRechAdr = Integer.Parse(dataReader!fkAnsprechpartnerIDRechAdr.ToString)
                    If Not (dataReader!fkAnsprechpartnerIDKommAdr Is DBNull.Value) Then oRegieauftrag.fkAnsprechpartnerIDKommAdr = Integer.Parse(dataReader!fkAnsprechpartnerIDKommAdr.ToString)
                    If Not (dataReader!NachunternehmerAdrKuerzel Is DBNull.Value) Then oRegieauftrag.NachunternehmerAdrKuerzel = dataReader!NachunternehmerAdrKuerzel.ToString
                    If Not (dataReader!IntervallAusfuehrungDatum Is DBNull.Value) Then oRegieauftrag.IntervallAusfuehrungDatum = DateTime.Parse(dataReader!IntervallAusfuehrungDatum.ToString)
                    If Not (dataReader!NachUnternehmerLeistungstext Is DBNull.Value) Then oRegieauftrag.NachUnternehmerLeistungstext = dataReader!NachUnternehmerLeistungstext.ToString
                    If Not (dataReader!NachUnternehmerKonditionstext Is DBNull.Value) Then oRegieauftrag.NachUnternehmerKonditionstext = dataReader!NachUnternehmerKonditionstext.ToString
                    ' Wartung, DruckeVertragsPauschale and Nachunternehmer go through
                    ' Boolean.Parse, so each column's text must read "True" or "False".
                    If Not (dataReader!Wartung Is DBNull.Value) Then oRegieauftrag.Wartung = Boolean.Parse(dataReader!Wartung.ToString)
                    If Not (dataReader!Anlagenart Is DBNull.Value) Then oRegieauftrag.Anlagenart = Integer.Parse(dataReader!Anlagenart.ToString)
                    If Not (dataReader!Herkunft Is DBNull.Value) Then oRegieauftrag.Herkunft = Integer.Parse(dataReader!Herkunft.ToString)
                    If Not (dataReader!Herkunftsart Is DBNull.Value) Then oRegieauftrag.Herkunftsart = Integer.Parse(dataReader!Herkunftsart.ToString)
                    If Not (dataReader!HerkunftId Is DBNull.Value) Then oRegieauftrag.HerkunftId = Integer.Parse(dataReader!HerkunftId.ToString)
                    ' PlanStunden is parsed as a Double and then converted with CDec. Under a
                    ' German culture, "7,5" becomes 7.5 as a Double and then 7.5 as a Decimal.
                    If Not (dataReader!PlanStunden Is DBNull.Value) Then oRegieauftrag.PlanStunden = CDec(Double.Parse(dataReader!PlanStunden.ToString))
                    If Not (dataReader!DruckeVertragsPauschale Is DBNull.Value) Then oRegieauftrag.DruckeVertragsPauschale = Boolean.Parse(dataReader!DruckeVertragsPauschale.ToString)
                    If Not (dataReader!FkEbeneId Is DBNull.Value) Then oRegieauftrag.FkEbeneId = Integer.Parse(dataReader!FkEbeneId.ToString)
                    ' BenutzerFeld1 to BenutzerFeld5 map onto properties spelled Benutzerfeld1 to
                    ' Benutzerfeld5, with a lower-case f.
                    If Not (dataReader!BenutzerFeld1 Is DBNull.Value) Then oRegieauftrag.Benutzerfeld1 = dataReader!BenutzerFeld1.ToString
                    If Not (dataReader!BenutzerFeld2 Is DBNull.Value) Then oRegieauftrag.Benutzerfeld2 = dataReader!BenutzerFeld2.ToString
                    If Not (dataReader!BenutzerFeld3 Is DBNull.Value) Then oRegieauftrag.Benutzerfeld3 = dataReader!BenutzerFeld3.ToString
                    If Not (dataReader!BenutzerFeld4 Is DBNull.Value) Then oRegieauftrag.Benutzerfeld4 = dataReader!BenutzerFeld4.ToString
                    If Not (dataReader!BenutzerFeld5 Is DBNull.Value) Then oRegieauftrag.Benutzerfeld5 = dataReader!BenutzerFeld5.ToString
                    If Not (dataReader!InfoFuerMonteur Is DBNull.Value) Then oRegieauftrag.InfoFuerMonteur = dataReader!InfoFuerMonteur.ToString
                    If Not (dataReader!Nachunternehmer Is DBNull.Value) Then oRegieauftrag.Nachunternehmer = Boolean.Parse(dataReader!Nachunternehmer.ToString)
                    If Not (dataReader!Kondition Is DBNull.Value) Then oRegieauftrag.Kondition = Integer.Parse(dataReader!Kondition.ToString)
                    If Not (dataReader!Sammelrechnungsnummer Is DBNull.Value) Then oRegieauftrag.Sammelrechnungsnummer = dataReader!Sammelrechnungsnummer.ToString
                    ' AnlagenNummer is the last column copied. A parse failure in any earlier line
                    ' skips it and every column after the failing one.
                    If Not (dataReader!AnlagenNummer Is DBNull.Value) Then oRegieauftrag.AnlagenNummer = dataReader!AnlagenNummer.ToString
                End If
            End Using
        Catch ex As Exception
            ' Shows the error and continues to Return, so the caller gets whatever fields were set
            ' before the failure.
            MessageBox.Show("Fehler beim Zugriff auf Regieauftragsdaten (WWv2). " & "Systemmeldung: " & ex.Message, "Fehler beim Datenzugriff", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try

        ' Returns the object whether the read succeeded, found no row or failed.
        Return oRegieauftrag
    End Function


#End Region
End Class
