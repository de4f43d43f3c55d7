' Loads, deletes and replaces rows of the Regie table in a Jet database file whose path is built
' from Path2App_Data and FileNamebnMOBRegie. Both readers run one parameterised SELECT ordered by
' ProjAnlage descending and copy each non-null column into a new cls_Regieauftrag. The first keys
' the orders by ProjNr in a dictionary; the second collects them in a list per installation
' number. The delete methods remove rows by ProjNr or by AnlagenNummer, and insertRegieauftrag
' chains deleteRegieauftrag with insertRegieaufträge to overwrite a single order. Each database
' method opens its own connection per call and reports errors caught in its Try in a message box
' rather than rethrowing them.
Imports System.Data.OleDb

Partial Public Class clsFunctions


    ''' <summary>
    ''' Returns the orders whose ProjNr appears in sAuftragsnummern, keyed by ProjNr. Nothing
    ''' entries in the list are sent as empty strings. A number listed twice only repeats a
    ''' placeholder and does not duplicate results. On a database or parse error the rows read so
    ''' far are still returned.
    ''' </summary>
    Public Shared Function getRegieaufträge(sAuftragsnummern As List(Of String)) As Dictionary(Of String, cls_Regieauftrag)

        ' Created before the empty-list check so that each return statement hands back a
        ' dictionary rather than Nothing.
        Dim oRegieAufträge As New Dictionary(Of String, cls_Regieauftrag)

        ' The list itself must not be Nothing: Count is read here, outside the Try, so a Nothing
        ' list throws to the caller. Returning early also keeps the query from being built with an
        ' empty IN list.
        If sAuftragsnummern.Count = 0 Then
            Return oRegieAufträge
        End If

        ' Path2App_Data and FileNamebnMOBRegie are joined as they are, with no separator added
        ' here. The connection is only created at this point; it is opened inside the Try.
        Dim con As OleDbConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebnMOBRegie)
        Dim cmd As OleDbCommand
        Dim reader As OleDbDataReader

        ' Builds one positional placeholder per order number, so three numbers give "(?,?,?)".
        ' An empty list never reaches this point; it returns an empty dictionary above.
        Dim sAuftragsnummernList As String = "("

        ' Counts the placeholders written so far, so a comma goes before every placeholder except
        ' the first.
        Dim x As Integer = 0

        For Each sAuftragsnummer In sAuftragsnummern
            If x > 0 Then
                sAuftragsnummernList &= ","
            End If
            sAuftragsnummernList &= "?"
            x += 1
        Next

        sAuftragsnummernList &= ")"

        ' The IN list holds only question marks, so the order numbers never enter the SQL text and
        ' travel as parameters instead. The descending ProjAnlage sort decides which row survives
        ' when a ProjNr occurs more than once (see the ContainsKey check at the end of the loop).
        cmd = New OleDbCommand("SELECT Regie.* " &
                               "FROM Regie " &
                               "WHERE Regie.ProjNr IN " & sAuftragsnummernList & " ORDER BY Regie.ProjAnlage DESC", con)

        ' OleDb binds parameters by position, not by name, so they must be added in the same order
        ' and number as the placeholders; walking the same list a second time ensures this.
        ' Example: for the list "A", Nothing, "C" the SQL ends in "IN (?,?,?)" and the bound
        ' values are "A", "" and "C".
        For Each sAuftragsnummer In sAuftragsnummern
            cmd.Parameters.AddWithValue("?", If(sAuftragsnummer, ""))
        Next

        ' Errors from opening, reading or parsing all land in the Catch below, after which the
        ' method falls through and returns whatever was collected.
        Try

            ' Open is called before Using, so a failed Open never enters the block. Once inside,
            ' leaving the block by any route disposes the connection.
            con.Open()
            Using con
                reader = cmd.ExecuteReader()
                ' When no row matches, nothing is added and the empty dictionary is returned.
                If reader.HasRows Then

                    ' Read advances one row per pass and returns False after the last one, which
                    ' ends the loop.
                    Do While reader.Read

                        ' A fresh object is created for each row. Columns that are DBNull leave
                        ' their property at whatever default cls_Regieauftrag gives it.
                        Dim oRegie As New cls_Regieauftrag

                        ' Every column below follows the same pattern: skip DBNull, otherwise
                        ' convert the text from ToString(). Each returned row matched the IN list,
                        ' and a NULL ProjNr never satisfies IN, so ProjNr is always filled here.
                        If reader("ProjNr") IsNot DBNull.Value Then
                            ' ProjNr serves both as a property and, at the end of the loop, as the
                            ' dictionary key.
                            oRegie.ProjNr = reader("ProjNr").ToString()
                        End If

                        If reader("ProjAnlage") IsNot DBNull.Value Then
                            ' For a DateTime value, ToString() and Date.Parse both use the current
                            ' culture, so the text parses back. The default format carries no
                            ' fractional seconds, however, so those are dropped.
                            oRegie.ProjAnlage = Date.Parse(reader("ProjAnlage").ToString())
                        End If

                        If reader("PreisKZ") IsNot DBNull.Value Then
                            oRegie.PreisKZ = reader("PreisKZ").ToString()
                        End If

                        If reader("ProjBezeichnung") IsNot DBNull.Value Then
                            oRegie.ProjBezeichnung = reader("ProjBezeichnung").ToString()
                        End If

                        If reader("ProjAdr") IsNot DBNull.Value Then
                            oRegie.ProjAdr = reader("ProjAdr").ToString()
                        End If

                        If reader("RechAdr") IsNot DBNull.Value Then
                            oRegie.RechAdr = reader("RechAdr").ToString()
                        End If

                        If reader("ArchAdr") IsNot DBNull.Value Then
                            oRegie.ArchAdr = reader("ArchAdr").ToString()
                        End If

                        If reader("BauHrAdr") IsNot DBNull.Value Then
                            oRegie.BauHrAdr = reader("BauHrAdr").ToString()
                        End If

                        If reader("KoArt") IsNot DBNull.Value Then
                            oRegie.KoArt = reader("KoArt").ToString()
                        End If

                        If reader("RohstPr") IsNot DBNull.Value Then
                            oRegie.RohstPr = reader("RohstPr").ToString()
                        End If

                        If reader("LohnVorg") IsNot DBNull.Value Then
                            oRegie.LohnVorg = reader("LohnVorg").ToString()
                        End If

                        If reader("VerarbVoreinst") IsNot DBNull.Value Then
                            oRegie.VerarbVoreinst = reader("VerarbVoreinst").ToString()
                        End If

                        If reader("Sperrvermerk") IsNot DBNull.Value Then
                            oRegie.Sperrvermerk = reader("Sperrvermerk").ToString()
                        End If

                        If reader("RechnungGedruckt") IsNot DBNull.Value Then
                            oRegie.RechnungGedruckt = Date.Parse(reader("RechnungGedruckt").ToString())
                        End If

                        If reader("CheckDate") IsNot DBNull.Value Then
                            oRegie.CheckDate = Date.Parse(reader("CheckDate").ToString())
                        End If

                        If reader("AbtNr") IsNot DBNull.Value Then
                            ' Integer.Parse needs plain integer text. Text with a fraction, such
                            ' as 2.5, makes it throw, which ends the loop in the Catch and leaves
                            ' the later rows unloaded.
                            oRegie.AbtNr = Integer.Parse(reader("AbtNr").ToString())
                        End If

                        If reader("ZuProjNr") IsNot DBNull.Value Then
                            oRegie.ZuProjNr = reader("ZuProjNr").ToString()
                        End If

                        If reader("AuftragsNr") IsNot DBNull.Value Then
                            oRegie.AuftragsNr = reader("AuftragsNr").ToString()
                        End If

                        If reader("eCheck") IsNot DBNull.Value Then
                            oRegie.eCheck = reader("eCheck").ToString()
                        End If

                        If reader("mareonKey") IsNot DBNull.Value Then
                            oRegie.mareonKey = reader("mareonKey").ToString()
                        End If

                        If reader("SyncIN") IsNot DBNull.Value Then
                            oRegie.SyncIN = Date.Parse(reader("SyncIN").ToString())
                        End If

                        If reader("SyncOUT") IsNot DBNull.Value Then
                            oRegie.SyncOUT = Date.Parse(reader("SyncOUT").ToString())
                        End If

                        If reader("SachBearb") IsNot DBNull.Value Then
                            oRegie.SachBearb = reader("SachBearb").ToString()
                        End If

                        If reader("Auftraggeber") IsNot DBNull.Value Then
                            oRegie.Auftraggeber = reader("Auftraggeber").ToString()
                        End If

                        If reader("MittelLohn") IsNot DBNull.Value Then
                            oRegie.MittelLohn = reader("MittelLohn").ToString()
                        End If

                        If reader("Info1") IsNot DBNull.Value Then
                            oRegie.Info1 = reader("Info1").ToString()
                        End If

                        If reader("Info2") IsNot DBNull.Value Then
                            oRegie.Info2 = reader("Info2").ToString()
                        End If

                        If reader("Info3") IsNot DBNull.Value Then
                            oRegie.Info3 = reader("Info3").ToString()
                        End If

                        If reader("Kategorie") IsNot DBNull.Value Then
                            oRegie.Kategorie = reader("Kategorie").ToString()
                        End If

                        If reader("BAuftragStatus") IsNot DBNull.Value Then
                            ' The three status columns are parsed the same way as AbtNr; their
                            ' numeric values are passed through unchanged.
                            oRegie.BAuftragStatus = Integer.Parse(reader("BAuftragStatus").ToString())
                        End If

                        If reader("AuftragStatus") IsNot DBNull.Value Then
                            oRegie.AuftragStatus = Integer.Parse(reader("AuftragStatus").ToString())
                        End If

                        If reader("AAuftragStatus") IsNot DBNull.Value Then
                            oRegie.AAuftragStatus = Integer.Parse(reader("AAuftragStatus").ToString())
                        End If

                        If reader("Createuser") IsNot DBNull.Value Then
                            oRegie.CreateUser = reader("Createuser").ToString()
                        End If

                        If reader("Createdate") IsNot DBNull.Value Then
                            oRegie.CreateDate = Date.Parse(reader("Createdate").ToString())
                        End If

                        If reader("Edituser") IsNot DBNull.Value Then
                            oRegie.EditUser = reader("Edituser").ToString()
                        End If

                        If reader("Editdate") IsNot DBNull.Value Then
                            oRegie.EditDate = Date.Parse(reader("Editdate").ToString())
                        End If

                        If reader("RechnungNr") IsNot DBNull.Value Then
                            oRegie.RechnungNr = reader("RechnungNr").ToString()
                        End If

                        If reader("Qualifikation") IsNot DBNull.Value Then
                            oRegie.Qualifikation = reader("Qualifikation").ToString()
                        End If

                        If reader("Benutzer1") IsNot DBNull.Value Then
                            oRegie.Benutzer1 = reader("Benutzer1").ToString()
                        End If

                        If reader("fkAnsprechpartnerIDLiefAdr") IsNot DBNull.Value Then
                            oRegie.fkAnsprechpartnerIDLiefAdr = Integer.Parse(reader("fkAnsprechpartnerIDLiefAdr").ToString())
                        End If

                        If reader("fkAnsprechpartnerIDRechAdr") IsNot DBNull.Value Then
                            oRegie.fkAnsprechpartnerIDRechAdr = Integer.Parse(reader("fkAnsprechpartnerIDRechAdr").ToString())
                        End If

                        If reader("fkAnsprechpartnerIDKommAdr") IsNot DBNull.Value Then
                            oRegie.fkAnsprechpartnerIDKommAdr = Integer.Parse(reader("fkAnsprechpartnerIDKommAdr").ToString())
                        End If

                        If reader("NachunternehmerAdrKuerzel") IsNot DBNull.Value Then
                            oRegie.NachunternehmerAdrKuerzel = reader("NachunternehmerAdrKuerzel").ToString()
                        End If

                        If reader("IntervallAusfuehrungDatum") IsNot DBNull.Value Then
                            oRegie.IntervallAusfuehrungDatum = Date.Parse(reader("IntervallAusfuehrungDatum").ToString())
                        End If

                        If reader("NachUnternehmerLeistungstext") IsNot DBNull.Value Then
                            oRegie.NachUnternehmerLeistungstext = reader("NachUnternehmerLeistungstext").ToString()
                        End If

                        If reader("NachUnternehmerKonditionstext") IsNot DBNull.Value Then
                            oRegie.NachUnternehmerKonditionstext = reader("NachUnternehmerKonditionstext").ToString()
                        End If

                        If reader("Wartung") IsNot DBNull.Value Then
                            ' Boolean.Parse accepts only the text True or False, ignoring case and
                            ' surrounding spaces. That is what a Boolean value's ToString()
                            ' yields; any other text throws.
                            oRegie.Wartung = Boolean.Parse(reader("Wartung").ToString())
                        End If

                        If reader("Anlagenart") IsNot DBNull.Value Then
                            oRegie.Anlagenart = Integer.Parse(reader("Anlagenart").ToString())
                        End If

                        ' Herkunft is read as an integer here. getRegieaufträgeForWAnlagenNr
                        ' filters on its value in SQL rather than after loading.
                        If reader("Herkunft") IsNot DBNull.Value Then
                            oRegie.Herkunft = Integer.Parse(reader("Herkunft").ToString())
                        End If

                        If reader("Herkunftsart") IsNot DBNull.Value Then
                            oRegie.Herkunftsart = Integer.Parse(reader("Herkunftsart").ToString())
                        End If

                        If reader("HerkunftId") IsNot DBNull.Value Then
                            oRegie.HerkunftId = Integer.Parse(reader("HerkunftId").ToString())
                        End If

                        If reader("PlanStunden") IsNot DBNull.Value Then
                            ' Worked example: a stored 7.5 becomes the text "7.5" or "7,5"
                            ' depending on the current culture. Double.Parse reads that text back
                            ' in the same culture as 7.5, and CDec turns it into the Decimal 7.5.
                            oRegie.PlanStunden = CDec(Double.Parse(reader("PlanStunden").ToString()))
                        End If

                        If reader("DruckeVertragsPauschale") IsNot DBNull.Value Then
                            oRegie.DruckeVertragsPauschale = Boolean.Parse(reader("DruckeVertragsPauschale").ToString())
                        End If

                        If reader("FkEbeneId") IsNot DBNull.Value Then
                            oRegie.FkEbeneId = Integer.Parse(reader("FkEbeneId").ToString())
                        End If

                        If reader("BenutzerFeld1") IsNot DBNull.Value Then
                            oRegie.Benutzerfeld1 = reader("BenutzerFeld1").ToString()
                        End If

                        If reader("BenutzerFeld2") IsNot DBNull.Value Then
                            oRegie.Benutzerfeld2 = reader("BenutzerFeld2").ToString()
                        End If

                        If reader("BenutzerFeld3") IsNot DBNull.Value Then
                            oRegie.Benutzerfeld3 = reader("BenutzerFeld3").ToString()
                        End If

                        If reader("BenutzerFeld4") IsNot DBNull.Value Then
                            oRegie.Benutzerfeld4 = reader("BenutzerFeld4").ToString()
                        End If

                        If reader("BenutzerFeld5") IsNot DBNull.Value Then
                            oRegie.Benutzerfeld5 = reader("BenutzerFeld5").ToString()
                        End If

                        If reader("InfoFuerMonteur") IsNot DBNull.Value Then
                            oRegie.InfoFuerMonteur = reader("InfoFuerMonteur").ToString()
                        End If

                        If reader("Nachunternehmer") IsNot DBNull.Value Then
                            oRegie.Nachunternehmer = Boolean.Parse(reader("Nachunternehmer").ToString())
                        End If

                        If reader("Kondition") IsNot DBNull.Value Then
                            oRegie.Kondition = Integer.Parse(reader("Kondition").ToString())
                        End If

                        If reader("Sammelrechnungsnummer") IsNot DBNull.Value Then
                            oRegie.Sammelrechnungsnummer = reader("Sammelrechnungsnummer").ToString()
                        End If

                        ' AnlagenNummer is the column that getRegieaufträgeForWAnlagenNr selects
                        ' by and deleteRegieaufträgeForWAnlageNr deletes by.
                        If reader("AnlagenNummer") IsNot DBNull.Value Then
                            oRegie.AnlagenNummer = reader("AnlagenNummer").ToString()
                        End If

                        ' The first row for each ProjNr is kept and later ones are dropped without
                        ' notice. Because of the descending sort, the kept row is the one with the
                        ' latest ProjAnlage. Example: two rows for "A" created at 09:00 and at
                        ' 10:00 on the same day keep the 10:00 row.
                        If Not oRegieAufträge.ContainsKey(oRegie.ProjNr) Then
                            oRegieAufträge.Add(oRegie.ProjNr, oRegie)
                        End If

                    Loop

                End If
            End Using
        Catch ex As Exception
            ' The error is shown to the user and not rethrown. The dictionary keeps every row
            ' added before the failing one.
            MessageBox.Show("Fehler beim Zugriff auf Regieauftragsdaten (loadRegieaufträge). Systemmeldung: " & ex.Message, "Fehler beim Datenzugriff", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try

        ' Reached both on success and after a caught error.
        Return oRegieAufträge

    End Function

    ''' <summary>
    ''' Returns the orders for one installation number, newest ProjAnlage first, excluding rows with
    ''' Herkunft = 2 when bOhneVeträge is True. Unlike getRegieaufträge, it returns a list, so repeated ProjNr values all
    ''' appear.
    ''' </summary>
    Public Shared Function getRegieaufträgeForWAnlagenNr(sAnlagenNr As String, bOhneVeträge As Boolean) As List(Of cls_Regieauftrag)

        ' Filled in query order, newest ProjAnlage first. It stays empty when nothing matches or
        ' when the query fails before the first row.
        Dim oRegieAufträge As New List(Of cls_Regieauftrag)

        Dim con As OleDbConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebnMOBRegie)
        Dim cmd As OleDbCommand
        Dim reader As OleDbDataReader

        ' Only the constant Herkunft filter is appended as literal text; the installation number
        ' goes through the parameter. In SQL a NULL Herkunft does not satisfy Herkunft <> 2, so
        ' with bOhneVeträge True, rows with no Herkunft are left out too. Example: for "W1" and
        ' True the text reads WHERE Regie.AnlagenNummer = ? AND Regie.Herkunft <> 2 ORDER BY
        ' Regie.ProjAnlage DESC, with "W1" bound to the placeholder.
        cmd = New OleDbCommand("SELECT Regie.* " &
                               "FROM Regie " &
                               "WHERE Regie.AnlagenNummer = ?" & If(bOhneVeträge, " AND Regie.Herkunft <> 2", "") & " ORDER BY Regie.ProjAnlage DESC", con)
        ' A Nothing number is bound as an empty string. It then matches only rows whose
        ' AnlagenNummer is empty text, never rows where the column is NULL.
        cmd.Parameters.AddWithValue("?", If(sAnlagenNr, ""))
        Try

            con.Open()
            Using con
                reader = cmd.ExecuteReader()
                If reader.HasRows Then

                    Do While reader.Read

                        ' The column mapping below is the same field-by-field copy as in
                        ' getRegieaufträge. A column added to or changed in one method therefore
                        ' needs the same edit in the other.
                        Dim oRegie As New cls_Regieauftrag

                        If reader("ProjNr") IsNot DBNull.Value Then
                            oRegie.ProjNr = reader("ProjNr").ToString()
                        End If

                        If reader("ProjAnlage") IsNot DBNull.Value Then
                            ' Uses the same culture-dependent text round trip as above. A parse
                            ' error anywhere in this row stops the loop, and only the rows already
                            ' added are kept.
                            oRegie.ProjAnlage = Date.Parse(reader("ProjAnlage").ToString())
                        End If

                        If reader("PreisKZ") IsNot DBNull.Value Then
                            oRegie.PreisKZ = reader("PreisKZ").ToString()
                        End If

                        If reader("ProjBezeichnung") IsNot DBNull.Value Then
                            oRegie.ProjBezeichnung = reader("ProjBezeichnung").ToString()
                        End If

                        If reader("ProjAdr") IsNot DBNull.Value Then
                            oRegie.ProjAdr = reader("ProjAdr").ToString()
                        End If

                        If reader("RechAdr") IsNot DBNull.Value Then
                            oRegie.RechAdr = reader("RechAdr").ToString()
                        End If

                        If reader("ArchAdr") IsNot DBNull.Value Then
                            oRegie.ArchAdr = reader("ArchAdr").ToString()
                        End If

                        If reader("BauHrAdr") IsNot DBNull.Value Then
                            oRegie.BauHrAdr = reader("BauHrAdr").ToString()
                        End If

                        If reader("KoArt") IsNot DBNull.Value Then
                            oRegie.KoArt = reader("KoArt").ToString()
                        End If

                        If reader("RohstPr") IsNot DBNull.Value Then
                            oRegie.RohstPr = reader("RohstPr").ToString()
                        End If

                        If reader("LohnVorg") IsNot DBNull.Value Then
                            oRegie.LohnVorg = reader("LohnVorg").ToString()
                        End If

                        If reader("VerarbVoreinst") IsNot DBNull.Value Then
                            oRegie.VerarbVoreinst = reader("VerarbVoreinst").ToString()
                        End If

                        If reader("Sperrvermerk") IsNot DBNull.Value Then
                            oRegie.Sperrvermerk = reader("Sperrvermerk").ToString()
                        End If

                        If reader("RechnungGedruckt") IsNot DBNull.Value Then
                            oRegie.RechnungGedruckt = Date.Parse(reader("RechnungGedruckt").ToString())
                        End If

                        If reader("CheckDate") IsNot DBNull.Value Then
                            oRegie.CheckDate = Date.Parse(reader("CheckDate").ToString())
                        End If

                        If reader("AbtNr") IsNot DBNull.Value Then
                            oRegie.AbtNr = Integer.Parse(reader("AbtNr").ToString())
                        End If

                        If reader("ZuProjNr") IsNot DBNull.Value Then
                            oRegie.ZuProjNr = reader("ZuProjNr").ToString()
                        End If

                        If reader("AuftragsNr") IsNot DBNull.Value Then
                            oRegie.AuftragsNr = reader("AuftragsNr").ToString()
                        End If

                        If reader("eCheck") IsNot DBNull.Value Then
                            oRegie.eCheck = reader("eCheck").ToString()
                        End If

                        If reader("mareonKey") IsNot DBNull.Value Then
                            oRegie.mareonKey = reader("mareonKey").ToString()
                        End If

                        If reader("SyncIN") IsNot DBNull.Value Then
                            oRegie.SyncIN = Date.Parse(reader("SyncIN").ToString())
                        End If

                        If reader("SyncOUT") IsNot DBNull.Value Then
                            oRegie.SyncOUT = Date.Parse(reader("SyncOUT").ToString())
                        End If

                        If reader("SachBearb") IsNot DBNull.Value Then
                            oRegie.SachBearb = reader("SachBearb").ToString()
                        End If

                        If reader("Auftraggeber") IsNot DBNull.Value Then
                            oRegie.Auftraggeber = reader("Auftraggeber").ToString()
                        End If

                        If reader("MittelLohn") IsNot DBNull.Value Then
                            oRegie.MittelLohn = reader("MittelLohn").ToString()
                        End If

                        If reader("Info1") IsNot DBNull.Value Then
                            oRegie.Info1 = reader("Info1").ToString()
                        End If

                        If reader("Info2") IsNot DBNull.Value Then
                            oRegie.Info2 = reader("Info2").ToString()
                        End If

                        If reader("Info3") IsNot DBNull.Value Then
                            oRegie.Info3 = reader("Info3").ToString()
                        End If

                        If reader("Kategorie") IsNot DBNull.Value Then
                            oRegie.Kategorie = reader("Kategorie").ToString()
                        End If

                        If reader("BAuftragStatus") IsNot DBNull.Value Then
                            oRegie.BAuftragStatus = Integer.Parse(reader("BAuftragStatus").ToString())
                        End If

                        If reader("AuftragStatus") IsNot DBNull.Value Then
                            oRegie.AuftragStatus = Integer.Parse(reader("AuftragStatus").ToString())
                        End If

                        If reader("AAuftragStatus") IsNot DBNull.Value Then
                            oRegie.AAuftragStatus = Integer.Parse(reader("AAuftragStatus").ToString())
                        End If

                        If reader("Createuser") IsNot DBNull.Value Then
                            oRegie.CreateUser = reader("Createuser").ToString()
                        End If

                        If reader("Createdate") IsNot DBNull.Value Then
                            oRegie.CreateDate = Date.Parse(reader("Createdate").ToString())
                        End If

                        If reader("Edituser") IsNot DBNull.Value Then
                            oRegie.EditUser = reader("Edituser").ToString()
                        End If

                        If reader("Editdate") IsNot DBNull.Value Then
                            oRegie.EditDate = Date.Parse(reader("Editdate").ToString())
                        End If

                        If reader("RechnungNr") IsNot DBNull.Value Then
                            oRegie.RechnungNr = reader("RechnungNr").ToString()
                        End If

                        If reader("Qualifikation") IsNot DBNull.Value Then
                            oRegie.Qualifikation = reader("Qualifikation").ToString()
                        End If

                        If reader("Benutzer1") IsNot DBNull.Value Then
                            oRegie.Benutzer1 = reader("Benutzer1").ToString()
                        End If

                        If reader("fkAnsprechpartnerIDLiefAdr") IsNot DBNull.Value Then
                            oRegie.fkAnsprechpartnerIDLiefAdr = Integer.Parse(reader("fkAnsprechpartnerIDLiefAdr").ToString())
                        End If

                        If reader("fkAnsprechpartnerIDRechAdr") IsNot DBNull.Value Then
                            oRegie.fkAnsprechpartnerIDRechAdr = Integer.Parse(reader("fkAnsprechpartnerIDRechAdr").ToString())
                        End If

                        If reader("fkAnsprechpartnerIDKommAdr") IsNot DBNull.Value Then
                            oRegie.fkAnsprechpartnerIDKommAdr = Integer.Parse(reader("fkAnsprechpartnerIDKommAdr").ToString())
                        End If

                        If reader("NachunternehmerAdrKuerzel") IsNot DBNull.Value Then
                            oRegie.NachunternehmerAdrKuerzel = reader("NachunternehmerAdrKuerzel").ToString()
                        End If

                        If reader("IntervallAusfuehrungDatum") IsNot DBNull.Value Then
                            oRegie.IntervallAusfuehrungDatum = Date.Parse(reader("IntervallAusfuehrungDatum").ToString())
                        End If

                        If reader("NachUnternehmerLeistungstext") IsNot DBNull.Value Then
                            oRegie.NachUnternehmerLeistungstext = reader("NachUnternehmerLeistungstext").ToString()
                        End If

                        If reader("NachUnternehmerKonditionstext") IsNot DBNull.Value Then
                            oRegie.NachUnternehmerKonditionstext = reader("NachUnternehmerKonditionstext").ToString()
                        End If

                        If reader("Wartung") IsNot DBNull.Value Then
                            oRegie.Wartung = Boolean.Parse(reader("Wartung").ToString())
                        End If

                        If reader("Anlagenart") IsNot DBNull.Value Then
                            oRegie.Anlagenart = Integer.Parse(reader("Anlagenart").ToString())
                        End If

                        If reader("Herkunft") IsNot DBNull.Value Then
                            ' The value read here is the one the optional filter in the SELECT
                            ' compared against 2.
                            oRegie.Herkunft = Integer.Parse(reader("Herkunft").ToString())
                        End If

                        If reader("Herkunftsart") IsNot DBNull.Value Then
                            oRegie.Herkunftsart = Integer.Parse(reader("Herkunftsart").ToString())
                        End If

                        If reader("HerkunftId") IsNot DBNull.Value Then
                            oRegie.HerkunftId = Integer.Parse(reader("HerkunftId").ToString())
                        End If

                        If reader("PlanStunden") IsNot DBNull.Value Then
                            ' Goes through Double first and then CDec, so the stored number comes
                            ' back as a Decimal property.
                            oRegie.PlanStunden = CDec(Double.Parse(reader("PlanStunden").ToString()))
                        End If

                        If reader("DruckeVertragsPauschale") IsNot DBNull.Value Then
                            oRegie.DruckeVertragsPauschale = Boolean.Parse(reader("DruckeVertragsPauschale").ToString())
                        End If

                        If reader("FkEbeneId") IsNot DBNull.Value Then
                            oRegie.FkEbeneId = Integer.Parse(reader("FkEbeneId").ToString())
                        End If

                        If reader("BenutzerFeld1") IsNot DBNull.Value Then
                            oRegie.Benutzerfeld1 = reader("BenutzerFeld1").ToString()
                        End If

                        If reader("BenutzerFeld2") IsNot DBNull.Value Then
                            oRegie.Benutzerfeld2 = reader("BenutzerFeld2").ToString()
                        End If

                        If reader("BenutzerFeld3") IsNot DBNull.Value Then
                            oRegie.Benutzerfeld3 = reader("BenutzerFeld3").ToString()
                        End If

                        If reader("BenutzerFeld4") IsNot DBNull.Value Then
                            oRegie.Benutzerfeld4 = reader("BenutzerFeld4").ToString()
                        End If

                        If reader("BenutzerFeld5") IsNot DBNull.Value Then
                            oRegie.Benutzerfeld5 = reader("BenutzerFeld5").ToString()
                        End If

                        If reader("InfoFuerMonteur") IsNot DBNull.Value Then
                            oRegie.InfoFuerMonteur = reader("InfoFuerMonteur").ToString()
                        End If

                        If reader("Nachunternehmer") IsNot DBNull.Value Then
                            oRegie.Nachunternehmer = Boolean.Parse(reader("Nachunternehmer").ToString())
                        End If

                        If reader("Kondition") IsNot DBNull.Value Then
                            oRegie.Kondition = Integer.Parse(reader("Kondition").ToString())
                        End If

                        If reader("Sammelrechnungsnummer") IsNot DBNull.Value Then
                            oRegie.Sammelrechnungsnummer = reader("Sammelrechnungsnummer").ToString()
                        End If

                        If reader("AnlagenNummer") IsNot DBNull.Value Then
                            ' Every returned row has an AnlagenNummer that equalled sAnlagenNr
                            ' under the database's own comparison.
                            oRegie.AnlagenNummer = reader("AnlagenNummer").ToString()
                        End If

                        ' Added without a key check, unlike in getRegieaufträge, so the list
                        ' length equals the number of matching rows read.
                        oRegieAufträge.Add(oRegie)

                    Loop

                End If
            End Using
        Catch ex As Exception
            ' On error the list holds the rows read before the failure and is returned as it is.
            MessageBox.Show("Fehler beim Zugriff auf Regieauftragsdaten (WWv2). Systemmeldung: " & ex.Message, "Fehler beim Datenzugriff", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try

        ' Reached both on success and after a caught error.
        Return oRegieAufträge

    End Function

    ''' <summary>
    ''' Deletes every row whose ProjNr equals sProjNr. It returns True unless an exception occurs,
    ''' including when no row matched, because the affected-row count from ExecuteNonQuery is not
    ''' examined.
    ''' </summary>
    Public Shared Function deleteRegieauftrag(sProjNr As String) As Boolean

        ' VB returns the value last assigned to the function name, so True stands unless the Catch
        ' replaces it.
        deleteRegieauftrag = True

        Dim con As OleDbConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebnMOBRegie)
        Dim cmd As OleDbCommand
        Dim sSQL As String

        Try
            ' DELETE * FROM is Jet SQL syntax; Jet accepts the asterisk in a DELETE.
            sSQL = "DELETE * FROM Regie WHERE ProjNr=?"
            con.Open()
            Using con
                cmd = New OleDbCommand(sSQL, con)
                ' A Nothing number is bound as "", so only rows with an empty ProjNr would be
                ' removed.
                cmd.Parameters.AddWithValue("?", If(sProjNr, ""))
                cmd.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            ' Shows the full exception text, stack trace included, and then reports the failure
            ' through the return value.
            MessageBox.Show(ex.ToString)
            deleteRegieauftrag = False
        End Try

    End Function

    ''' <summary>
    ''' Removes every order with this installation number. It also removes the Herkunft = 2 rows
    ''' that getRegieaufträgeForWAnlagenNr leaves out when bOhneVeträge is True, so the deleted set can be larger than the
    ''' loaded one.
    ''' </summary>
    Public Shared Function deleteRegieaufträgeForWAnlageNr(sFKWAnlagenNr As String) As Boolean

        ' Starts as True and is set to False only in the Catch, so deleting zero rows still counts
        ' as success.
        deleteRegieaufträgeForWAnlageNr = True
        Dim con As OleDbConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebnMOBRegie)
        Dim cmd As OleDbCommand
        Dim sSQL As String

        Try
            ' Uses the same positional-parameter pattern as deleteRegieauftrag, filtered on
            ' AnlagenNummer instead of ProjNr. A Nothing number is bound as "".
            sSQL = "DELETE * FROM Regie WHERE AnlagenNummer=?"
            con.Open()
            Using con
                cmd = New OleDbCommand(sSQL, con)
                cmd.Parameters.AddWithValue("?", If(sFKWAnlagenNr, ""))
                cmd.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
            deleteRegieaufträgeForWAnlageNr = False
        End Try

    End Function

    ''' <summary>
    ''' Replaces an order by deleting any row with the same ProjNr and then inserting the given one.
    ''' The result is the insert's result, or True when ProjNr is empty or Nothing.
    ''' </summary>
    Public Shared Function insertRegieauftrag(oRegieAuftrag As cls_Regieauftrag) As Boolean

        ' This is the value returned by the early exit below.
        insertRegieauftrag = True

        ' VB's string "=" treats Nothing as "", so an empty or Nothing ProjNr ends here before
        ' any row is deleted.
        If oRegieAuftrag.ProjNr = "" Then
            Exit Function
        End If

        ' Clears any stored row for this ProjNr before the insert. This Boolean is overwritten by
        ' the insert's result two steps later, so the insert still runs and sets the return value
        ' even if this delete reported False.
        insertRegieauftrag = deleteRegieauftrag(oRegieAuftrag.ProjNr)


        ' insertRegieaufträge takes a list, so the single order is wrapped in a one-element list
        ' to reuse it.
        Dim aoRegieAuftraege As New List(Of cls_Regieauftrag)
        aoRegieAuftraege.Add(oRegieAuftrag)

        ' The outcome of the insert of this one order becomes the method's result.
        insertRegieauftrag = insertRegieaufträge(aoRegieAuftraege)

    End Function

End Class
