' Copies records between in-memory objects and the Jet (Access .mdb) files named by
' FileNamebnMOBRegie and FileNamebnMOBProjekt under Path2App_Data. It bulk-inserts Regie orders
' through a DataAdapter, reads one or several Projekt rows into cls_Projekt objects, deletes and
' re-inserts a project row, checks for a per-project .mdb file, and reads the ProjektAustauschinfo
' table. Each method builds its own OleDbConnection from the Jet 4.0 provider string and disposes
' it through Using, so no connection is shared between calls. insertProjekt runs deleteProjekt
' first so a project number is not stored twice, then calls setProjektAustauschinfoKopfdaten for
' the same number. The write methods and getProjektAustauschinfo catch exceptions, show a
' MessageBox and report failure, while getProjekt and getProjekte let exceptions reach the caller.
Imports System.Data.OleDb
Imports System.IO

Partial Public Class clsFunctions


#Region "Regieaufträge"

    ''' <summary>
    ''' Appends one Regie row per list element in a single DataAdapter.Update call. An empty list
    ''' adds no rows, so Update sends nothing and the result stays True. A Nothing list throws
    ''' inside the Try and is reported like any database error.
    ''' </summary>
    Public Shared Function insertRegieaufträge(oRegieAufträge As List(Of cls_Regieauftrag)) As Boolean
        ' Starts as success and only becomes False in the Catch block, so the caller gets False
        ' for any failure, from opening the file to the final Update.
        Dim returnvalue As Boolean = True

        'Verzeichnis auf dem sich die bnMOB-DB befindet
        Dim connDataBase As New OleDb.OleDbConnection( _
                "Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebnMOBRegie)
        ' Filled by the SELECT below; the DataTable it receives supplies the column layout that
        ' NewRow copies for every inserted row.
        Dim dsVorher As New DataSet


        ' TOP 1 keeps the read small: the query exists to give the adapter and command builder the
        ' table's schema, not its data. At most one existing row is loaded. It stays unchanged, so
        ' Update does not write it back.
        Dim sCmd_Select As String = "SELECT TOP 1 Regie.* FROM Regie"
        Try
            ' Opening happens inside the Try so that a missing or locked .mdb file ends in the
            ' error dialog and a False result instead of an exception.
            connDataBase.Open()

            ' Using disposes the already opened connection when the block ends, including when an
            ' exception jumps to the Catch.
            Using connDataBase

                ' The adapter must be built from the same SELECT that the command builder later
                ' reads. The builder derives the INSERT statement from this select command's table
                ' and columns.
                Dim dataAdapter As New OleDb.OleDbDataAdapter(sCmd_Select, connDataBase)
                ' Creates Tables(0) with the Regie columns, plus at most one data row. Everything
                ' below depends on this table existing.
                dataAdapter.Fill(dsVorher)

                ' Generates the INSERT command for the adapter from the SELECT above. It must
                ' exist before Update is called, or the adapter has no command for the added rows.
                Dim cmdBuild As New OleDb.OleDbCommandBuilder(dataAdapter)

                ' Rows are only collected in memory here. Nothing reaches the database until
                ' Update after the loop.
                For Each oRegieauftrag As cls_Regieauftrag In oRegieAufträge

                    ' NewRow gives a detached row with the table's columns. Each column name below
                    ' must match a Regie column exactly, or the Item assignment throws and the
                    ' whole call returns False.
                    Dim dsRow As Data.DataRow = dsVorher.Tables(0).NewRow()

                    dsRow.Item("ProjNr") = oRegieauftrag.ProjNr
                    dsRow.Item("ProjAnlage") = oRegieauftrag.ProjAnlage
                    dsRow.Item("PreisKZ") = oRegieauftrag.PreisKZ
                    dsRow.Item("ProjBezeichnung") = oRegieauftrag.ProjBezeichnung
                    dsRow.Item("ProjAdr") = oRegieauftrag.ProjAdr
                    dsRow.Item("RechAdr") = oRegieauftrag.RechAdr
                    dsRow.Item("ArchAdr") = oRegieauftrag.ArchAdr
                    dsRow.Item("BauHrAdr") = oRegieauftrag.BauHrAdr
                    dsRow.Item("KoArt") = oRegieauftrag.KoArt
                    dsRow.Item("RohstPr") = oRegieauftrag.RohstPr
                    dsRow.Item("LohnVorg") = oRegieauftrag.LohnVorg
                    dsRow.Item("VerarbVoreinst") = oRegieauftrag.VerarbVoreinst
                    dsRow.Item("Sperrvermerk") = oRegieauftrag.Sperrvermerk
                    dsRow.Item("RechnungGedruckt") = oRegieauftrag.RechnungGedruckt
                    ' CheckDate is copied unchanged. Any default or conversion depends on
                    ' cls_Regieauftrag and the column type.
                    dsRow.Item("CheckDate") = oRegieauftrag.CheckDate
                    dsRow.Item("AbtNr") = oRegieauftrag.AbtNr
                    dsRow.Item("ZuProjNr") = oRegieauftrag.ZuProjNr
                    dsRow.Item("AuftragsNr") = oRegieauftrag.AuftragsNr
                    dsRow.Item("eCheck") = oRegieauftrag.eCheck
                    dsRow.Item("mareonKey") = oRegieauftrag.mareonKey
                    dsRow.Item("SyncIN") = oRegieauftrag.SyncIN
                    dsRow.Item("SyncOUT") = oRegieauftrag.SyncOUT
                    dsRow.Item("SachBearb") = oRegieauftrag.SachBearb
                    dsRow.Item("Auftraggeber") = oRegieauftrag.Auftraggeber
                    dsRow.Item("MittelLohn") = oRegieauftrag.MittelLohn

                    ' The three Info fields are copied one-to-one, like the columns above.
                    dsRow.Item("Info1") = oRegieauftrag.Info1
                    dsRow.Item("Info2") = oRegieauftrag.Info2
                    dsRow.Item("Info3") = oRegieauftrag.Info3

                    ' Kategorie is stored as is, with no lookup or validation against other
                    ' tables.
                    dsRow.Item("Kategorie") = oRegieauftrag.Kategorie

                    'Status
                    dsRow.Item("BAuftragStatus") = oRegieauftrag.BAuftragStatus
                    ' Three separate status columns are written side by side. Keep this block in
                    ' step with the class if a status field is added.
                    dsRow.Item("AuftragStatus") = oRegieauftrag.AuftragStatus
                    dsRow.Item("AAuftragStatus") = oRegieauftrag.AAuftragStatus

                    ' The create and edit stamps come from the object. This method does not set
                    ' the current user or time, so the caller must fill them.
                    dsRow.Item("Createuser") = oRegieauftrag.CreateUser
                    dsRow.Item("Createdate") = oRegieauftrag.CreateDate
                    dsRow.Item("Edituser") = oRegieauftrag.EditUser
                    dsRow.Item("Editdate") = oRegieauftrag.EditDate

                    dsRow.Item("RechnungNr") = oRegieauftrag.RechnungNr
                    dsRow.Item("Qualifikation") = oRegieauftrag.Qualifikation
                    dsRow.Item("Benutzer1") = oRegieauftrag.Benutzer1

                    ' These three foreign-key values are written unchecked. Whether an unset value
                    ' violates a constraint is decided by the database during Update.
                    dsRow.Item("fkAnsprechpartnerIDLiefAdr") = oRegieauftrag.fkAnsprechpartnerIDLiefAdr
                    dsRow.Item("fkAnsprechpartnerIDRechAdr") = oRegieauftrag.fkAnsprechpartnerIDRechAdr
                    dsRow.Item("fkAnsprechpartnerIDKommAdr") = oRegieauftrag.fkAnsprechpartnerIDKommAdr
                    dsRow.Item("NachunternehmerAdrKuerzel") = oRegieauftrag.NachunternehmerAdrKuerzel
                    dsRow.Item("IntervallAusfuehrungDatum") = oRegieauftrag.IntervallAusfuehrungDatum
                    dsRow.Item("NachUnternehmerLeistungstext") = oRegieauftrag.NachUnternehmerLeistungstext
                    dsRow.Item("NachUnternehmerKonditionstext") = oRegieauftrag.NachUnternehmerKonditionstext
                    dsRow.Item("Wartung") = oRegieauftrag.Wartung
                    dsRow.Item("Anlagenart") = oRegieauftrag.Anlagenart

                    ' Origin fields link the order to its source record. They are copied verbatim,
                    ' like every other property.
                    dsRow.Item("Herkunft") = oRegieauftrag.Herkunft
                    dsRow.Item("Herkunftsart") = oRegieauftrag.Herkunftsart
                    dsRow.Item("HerkunftId") = oRegieauftrag.HerkunftId
                    dsRow.Item("PlanStunden") = oRegieauftrag.PlanStunden
                    dsRow.Item("DruckeVertragsPauschale") = oRegieauftrag.DruckeVertragsPauschale
                    dsRow.Item("FkEbeneId") = oRegieauftrag.FkEbeneId

                    ' Benutzerfelder
                    dsRow.Item("BenutzerFeld1") = oRegieauftrag.Benutzerfeld1
                    ' The property names use a lower-case f (Benutzerfeld) while the columns use
                    ' BenutzerFeld. DataRow column lookup is case-insensitive, so the mismatch
                    ' does not break the assignment.
                    dsRow.Item("BenutzerFeld2") = oRegieauftrag.Benutzerfeld2
                    dsRow.Item("BenutzerFeld3") = oRegieauftrag.Benutzerfeld3
                    dsRow.Item("BenutzerFeld4") = oRegieauftrag.Benutzerfeld4
                    dsRow.Item("BenutzerFeld5") = oRegieauftrag.Benutzerfeld5

                    ' The final block of direct copies. Any new Regie column must be added here
                    ' with the same name, or it stays at its database default on insert.
                    dsRow.Item("InfoFuerMonteur") = oRegieauftrag.InfoFuerMonteur
                    dsRow.Item("Nachunternehmer") = oRegieauftrag.Nachunternehmer
                    dsRow.Item("Kondition") = oRegieauftrag.Kondition
                    dsRow.Item("Sammelrechnungsnummer") = oRegieauftrag.Sammelrechnungsnummer
                    dsRow.Item("AnlagenNummer") = oRegieauftrag.AnlagenNummer

                    ' Adding the row marks it Added. Only rows in that state are turned into
                    ' INSERT commands by Update.
                    dsVorher.Tables(0).Rows.Add(dsRow)
                Next

                ' Sends one INSERT per added row. No transaction is opened, so if a later row
                ' fails, rows sent before it may already be stored while the method still returns
                ' False.
                dataAdapter.Update(dsVorher)
            End Using
        Catch ex As Exception
            ' ex.ToString includes the stack trace in the dialog, so the user sees the full
            ' exception rather than just its message.
            MessageBox.Show("Fehler beim Einfügen von Regieauftrags-Datensätzen (Wv2). " & _
                            "Systemmeldung: " & ex.ToString, "Fehler beim Schreiben in DB", _
                            MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            ' False is the only failure signal to the caller. The exception itself is not
            ' rethrown.
            returnvalue = False
        End Try
        ' True when every row reached the database, or when the list was empty.
        Return returnvalue
    End Function


    ''' <summary>
    ''' Reads one project by number. It returns a filled cls_Projekt when a matching row exists and
    ''' Nothing when none does. It has no Try, so a missing file, a bad column or a parse error
    ''' raises an exception to the caller.
    ''' </summary>
    Public Shared Function getProjekt(sProjNr As String) As cls_Projekt
        ' Created in advance and filled only for non-null columns. Properties whose column is NULL
        ' keep whatever default cls_Projekt gives them.
        Dim oProjekt As New cls_Projekt

        'Verzeichnis auf dem sich die bnMOB-DB befindet
        Dim conn As New OleDb.OleDbConnection( _
                "Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebnMOBProjekt)
        ' Declared outside Using so it can be assigned inside. It is never closed on its own;
        ' disposing the connection at the end of Using ends its use.
        Dim reader As OleDb.OleDbDataReader

        ' Every column is aliased to its own name, so the reader lookups below use exactly these
        ' names. A column added here also needs a matching reader block below.
        Dim sSQL As String = "SELECT Projekt.ProjNr As ProjNr, Projekt.ProjAnlage As ProjAnlage, " & _
                "Projekt.ProjBezeichnung As ProjBezeichnung, Projekt.ProjAdr As ProjAdr, " & _
                "Projekt.RechAdr As RechAdr, Projekt.ArchAdr As ArchAdr, Projekt.BauHrAdr As BauHrAdr, " & _
                "Projekt.KoArt As KoArt, Projekt.RohstPr As RohstPr, Projekt.LohnVorg As LohnVorg, " & _
                "Projekt.VerarbVoreinst As VerarbVoreinst, Projekt.Sperrvermerk As Sperrvermerk, " & _
                "Projekt.Beginn As Beginn, Projekt.FertigStellung As FertigStellung, " & _
                "Projekt.AuftragStatus As AuftragStatus, Projekt.CheckDate As CheckDate, " & _
                "Projekt.AbtNr As AbtNr, Projekt.Waehrung As Waehrung, Projekt.AuftragsNr As AuftragsNr, " & _
                "Projekt.SachBearb As SachBearb, Projekt.CheckOut As CheckOut, Projekt.eCheck As eCheck, " & _
                "Projekt.doPosition As doPosition, Projekt.doAufmass As doAufmass, " & _
                "Projekt.doBstLager As doBstLager, Projekt.doPosMat As doPosMat, " & _
                "Projekt.FestPreis As FestPreis, Projekt.FestPreisMaterial As FestPreisMaterial, " & _
                "Projekt.FestPreisLohn As FestPreisLohn, Projekt.SubProjekt As SubProjekt, " & _
                "Projekt.MittelLohn As MittelLohn, Projekt.Info1 As Info1, Projekt.Info2 As Info2, " & _
                "Projekt.Info3 As Info3, Projekt.Auftraggeber As Auftraggeber, Projekt.Kategorie As Kategorie " & _
                "FROM Projekt"
        ' The ? is a positional OLE DB parameter. The value comes from the parameter added below,
        ' not from string concatenation.
        sSQL &= " WHERE Projekt.ProjNr = ?"

        ' Bound to the connection before it is opened. Execution happens only after Open.
        Dim cmd As New OleDbCommand(sSQL, conn)
        ' A Nothing project number is sent as an empty string, so the query runs and normally
        ' finds no row instead of failing on a null parameter.
        cmd.Parameters.AddWithValue("?", If(sProjNr, ""))
        ' Opened outside any Try. A failure here propagates straight to the caller.
        conn.Open()
        ' Using disposes the connection even when a parse below throws.
        Using conn

            ' Reads the rows matching the project number. Duplicate project numbers are possible
            ' in the table; only the first one returned is used.
            reader = cmd.ExecuteReader()
            ' HasRows decides between a filled object and Nothing. An empty result never reaches
            ' the Read call.
            If reader.HasRows Then
                ' Only this single Read is done. With several rows for one number, which one comes
                ' first is not fixed, because the query has no ORDER BY.
                reader.Read()

                ' Each column is guarded against DBNull, because assigning DBNull.Value to a typed
                ' property would throw. A NULL column just leaves the property untouched.
                If Not reader("ProjNr") Is DBNull.Value Then
                    oProjekt.ProjNr = reader("ProjNr")
                End If
                If Not reader("ProjAnlage") Is DBNull.Value Then
                    ' Date values go through ToString and Date.Parse, so the conversion uses the
                    ' current culture both ways. A value that prints and re-parses in the same
                    ' culture round-trips unchanged.
                    oProjekt.ProjAnlage = Date.Parse(reader("ProjAnlage").ToString)
                End If
                If Not reader("ProjBezeichnung") Is DBNull.Value Then
                    oProjekt.ProjBezeichnung = reader("ProjBezeichnung")
                End If
                If Not reader("ProjAdr") Is DBNull.Value Then
                    oProjekt.ProjAdr = reader("ProjAdr")
                End If
                If Not reader("RechAdr") Is DBNull.Value Then
                    oProjekt.RechAdr = reader("RechAdr")
                End If
                If Not reader("ArchAdr") Is DBNull.Value Then
                    oProjekt.ArchAdr = reader("ArchAdr")
                End If
                If Not reader("BauHrAdr") Is DBNull.Value Then
                    oProjekt.BauHrAdr = reader("BauHrAdr")
                End If

                If Not reader("KoArt") Is DBNull.Value Then
                    oProjekt.KoArt = reader("KoArt")
                End If
                If Not reader("RohstPr") Is DBNull.Value Then
                    oProjekt.RohstPr = reader("RohstPr")
                End If
                If Not reader("LohnVorg") Is DBNull.Value Then
                    oProjekt.LohnVorg = reader("LohnVorg")
                End If
                If Not reader("VerarbVoreinst") Is DBNull.Value Then
                    oProjekt.VerarbVoreinst = reader("VerarbVoreinst")
                End If
                If Not reader("Sperrvermerk") Is DBNull.Value Then
                    oProjekt.Sperrvermerk = reader("Sperrvermerk")
                End If


                If Not reader("Beginn") Is DBNull.Value Then
                    oProjekt.Beginn = Date.Parse(reader("Beginn").ToString)
                End If
                If Not reader("FertigStellung") Is DBNull.Value Then
                    oProjekt.FertigStellung = Date.Parse(reader("FertigStellung").ToString)
                End If
                If Not reader("AuftragStatus") Is DBNull.Value Then
                    ' Integer.Parse on the text form: a stored 3 becomes "3" and then 3. A
                    ' non-integer text would throw here.
                    oProjekt.AuftragStatus = Integer.Parse(reader("AuftragStatus").ToString)
                End If
                If Not reader("CheckDate") Is DBNull.Value Then
                    oProjekt.CheckDate = Date.Parse(reader("CheckDate").ToString)
                End If
                If Not reader("AbtNr") Is DBNull.Value Then
                    oProjekt.AbtNr = Integer.Parse(reader("AbtNr").ToString)
                End If
                If Not reader("Waehrung") Is DBNull.Value Then
                    oProjekt.Waehrung = reader("Waehrung")
                End If
                If Not reader("AuftragsNr") Is DBNull.Value Then
                    oProjekt.AuftragsNr = reader("AuftragsNr")
                End If

                If Not reader("SachBearb") Is DBNull.Value Then
                    oProjekt.SachBearb = reader("SachBearb")
                End If

                If Not reader("CheckOut") Is DBNull.Value Then
                    oProjekt.CheckOut = Integer.Parse(reader("CheckOut").ToString)
                End If
                If Not reader("eCheck") Is DBNull.Value Then
                    oProjekt.eCheck = reader("eCheck")
                End If

                If Not reader("doPosition") Is DBNull.Value Then
                    ' A Jet Yes/No value prints as "True" or "False", which Boolean.Parse accepts.
                    ' Any other text form would throw.
                    oProjekt.doPosition = Boolean.Parse(reader("doPosition").ToString)
                End If
                If Not reader("doAufmass") Is DBNull.Value Then
                    oProjekt.doAufmass = Boolean.Parse(reader("doAufmass").ToString)
                End If
                If Not reader("doBstLager") Is DBNull.Value Then
                    oProjekt.doBstLager = Boolean.Parse(reader("doBstLager").ToString)
                End If
                If Not reader("doPosMat") Is DBNull.Value Then
                    oProjekt.doPosMat = Boolean.Parse(reader("doPosMat").ToString)
                End If
                If Not reader("FestPreis") Is DBNull.Value Then
                    oProjekt.FestPreis = Boolean.Parse(reader("FestPreis").ToString)
                End If

                If Not reader("FestPreisMaterial") Is DBNull.Value Then
                    ' Double.Parse uses the current culture, matching the culture ToString used,
                    ' so 12.5 survives as 12.5 whatever the decimal separator is.
                    oProjekt.FestPreisMaterial = Double.Parse(reader("FestPreisMaterial").ToString)
                End If
                If Not reader("FestPreisLohn") Is DBNull.Value Then
                    oProjekt.FestPreisLohn = Double.Parse(reader("FestPreisLohn").ToString)
                End If
                If Not reader("SubProjekt") Is DBNull.Value Then
                    oProjekt.SubProjekt = Boolean.Parse(reader("SubProjekt").ToString)
                End If
                If Not reader("MittelLohn") Is DBNull.Value Then
                    oProjekt.MittelLohn = reader("MittelLohn")
                End If

                If Not reader("Info1") Is DBNull.Value Then
                    oProjekt.Info1 = reader("Info1")
                End If
                If Not reader("Info2") Is DBNull.Value Then
                    oProjekt.Info2 = reader("Info2")
                End If
                If Not reader("Info3") Is DBNull.Value Then
                    oProjekt.Info3 = reader("Info3")
                End If
                If Not reader("Auftraggeber") Is DBNull.Value Then
                    oProjekt.Auftraggeber = reader("Auftraggeber")
                End If

                If Not reader("Kategorie") Is DBNull.Value Then
                    oProjekt.Kategorie = reader("Kategorie")
                End If

            Else
                ' No matching project gives Nothing, so callers must check for Nothing before
                ' using the result.
                oProjekt = Nothing
            End If

        End Using

        ' Either the filled object or Nothing. Errors never produce a value here because they are
        ' not caught.
        Return oProjekt
    End Function

    ''' <summary>
    ''' Batch version of getProjekt: one query with an IN list instead of one call per number. Found
    ''' projects come back in database order, not in list order. Numbers with no row are simply
    ''' missing from the result. A Nothing list throws at Count.
    ''' </summary>
    Public Shared Function getProjekte(sProjNrList As List(Of String)) As List(Of cls_Projekt)
        Dim oProjekte As New List(Of cls_Projekt)
        ' Returning early avoids building "IN ()", which Jet SQL cannot execute.
        If sProjNrList.Count = 0 Then
            Return oProjekte
        End If

        ' Starts the parenthesised placeholder list that is appended to the WHERE clause below.
        Dim sProjNrWhereString As New String("(")
        Dim iCount As Integer = 0
        For Each projnr As String In sProjNrList
            If iCount > 0 Then
                sProjNrWhereString &= ","
            End If
            ' One positional placeholder per number: three numbers give "(?,?,?)". An empty list
            ' has already returned above, so the list is never "()".
            sProjNrWhereString &= "?"
            iCount += 1
        Next
        ' Closes the list, giving for example "(?)" for one number and "(?,?)" for two.
        sProjNrWhereString &= ")"

        'Verzeichnis auf dem sich die bnMOB-DB befindet
        Dim conn As New OleDb.OleDbConnection( _
                "Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebnMOBProjekt)
        ' Declared here and assigned inside Using. It is released when the connection is disposed.
        Dim reader As OleDb.OleDbDataReader

        Dim sSQL As String = "SELECT Projekt.ProjNr As ProjNr, Projekt.ProjAnlage As ProjAnlage, " & _
                "Projekt.ProjBezeichnung As ProjBezeichnung, Projekt.ProjAdr As ProjAdr, " & _
                "Projekt.RechAdr As RechAdr, Projekt.ArchAdr As ArchAdr, Projekt.BauHrAdr As BauHrAdr, " & _
                "Projekt.KoArt As KoArt, Projekt.RohstPr As RohstPr, Projekt.LohnVorg As LohnVorg, " & _
                "Projekt.VerarbVoreinst As VerarbVoreinst, Projekt.Sperrvermerk As Sperrvermerk, " & _
                "Projekt.Beginn As Beginn, Projekt.FertigStellung As FertigStellung, " & _
                "Projekt.AuftragStatus As AuftragStatus, Projekt.CheckDate As CheckDate, " & _
                "Projekt.AbtNr As AbtNr, Projekt.Waehrung As Waehrung, Projekt.AuftragsNr As AuftragsNr, " & _
                "Projekt.SachBearb As SachBearb, Projekt.CheckOut As CheckOut, Projekt.eCheck As eCheck, " & _
                "Projekt.doPosition As doPosition, Projekt.doAufmass As doAufmass, " & _
                "Projekt.doBstLager As doBstLager, Projekt.doPosMat As doPosMat, " & _
                "Projekt.FestPreis As FestPreis, Projekt.FestPreisMaterial As FestPreisMaterial, " & _
                "Projekt.FestPreisLohn As FestPreisLohn, Projekt.SubProjekt As SubProjekt, " & _
                "Projekt.MittelLohn As MittelLohn, Projekt.Info1 As Info1, Projekt.Info2 As Info2, " & _
                "Projekt.Info3 As Info3, Projekt.Auftraggeber As Auftraggeber, Projekt.Kategorie As Kategorie " & _
                "FROM Projekt"
        ' The placeholder count equals the list count, which the parameter loop below must match.
        ' If a number appears twice, each project row still comes back only once, since IN matches
        ' a row at most once.
        sSQL &= " WHERE Projekt.ProjNr IN " & sProjNrWhereString

        ' The command text is complete now. Only the parameter values remain to be attached.
        Dim cmd As New OleDbCommand(sSQL, conn)
        ' Parameters are positional, so they must be added in the same order and number as the
        ' placeholders built from the same list. Nothing entries are sent as empty strings.
        For Each projnr As String In sProjNrList
            cmd.Parameters.AddWithValue("?", If(projnr, ""))
        Next
        ' As in getProjekt, Open and the reads are not wrapped in a Try, so any failure reaches
        ' the caller.
        conn.Open()
        Using conn

            ' Returns all projects whose number is in the list. Because there is no ORDER BY, the
            ' order is whatever the database delivers.
            reader = cmd.ExecuteReader()
            If reader.HasRows Then
                ' One cls_Projekt per row. Duplicate rows for the same number in the table produce
                ' duplicate objects.
                While reader.Read()
                    ' A fresh object per row, so values from a previous row never leak into a row
                    ' whose column is NULL.
                    Dim oProjekt As New cls_Projekt

                    If Not reader("ProjNr") Is DBNull.Value Then
                        oProjekt.ProjNr = reader("ProjNr")
                    End If
                    If Not reader("ProjAnlage") Is DBNull.Value Then
                        ' Same culture-dependent Date round trip as in getProjekt. Keep the two
                        ' mappings identical when changing either.
                        oProjekt.ProjAnlage = Date.Parse(reader("ProjAnlage").ToString)
                    End If
                    If Not reader("ProjBezeichnung") Is DBNull.Value Then
                        oProjekt.ProjBezeichnung = reader("ProjBezeichnung")
                    End If
                    If Not reader("ProjAdr") Is DBNull.Value Then
                        oProjekt.ProjAdr = reader("ProjAdr")
                    End If
                    If Not reader("RechAdr") Is DBNull.Value Then
                        oProjekt.RechAdr = reader("RechAdr")
                    End If
                    If Not reader("ArchAdr") Is DBNull.Value Then
                        oProjekt.ArchAdr = reader("ArchAdr")
                    End If
                    If Not reader("BauHrAdr") Is DBNull.Value Then
                        oProjekt.BauHrAdr = reader("BauHrAdr")
                    End If

                    If Not reader("KoArt") Is DBNull.Value Then
                        oProjekt.KoArt = reader("KoArt")
                    End If
                    If Not reader("RohstPr") Is DBNull.Value Then
                        oProjekt.RohstPr = reader("RohstPr")
                    End If
                    If Not reader("LohnVorg") Is DBNull.Value Then
                        oProjekt.LohnVorg = reader("LohnVorg")
                    End If
                    If Not reader("VerarbVoreinst") Is DBNull.Value Then
                        oProjekt.VerarbVoreinst = reader("VerarbVoreinst")
                    End If
                    If Not reader("Sperrvermerk") Is DBNull.Value Then
                        oProjekt.Sperrvermerk = reader("Sperrvermerk")
                    End If


                    If Not reader("Beginn") Is DBNull.Value Then
                        oProjekt.Beginn = Date.Parse(reader("Beginn").ToString)
                    End If
                    If Not reader("FertigStellung") Is DBNull.Value Then
                        oProjekt.FertigStellung = Date.Parse(reader("FertigStellung").ToString)
                    End If
                    If Not reader("AuftragStatus") Is DBNull.Value Then
                        oProjekt.AuftragStatus = Integer.Parse(reader("AuftragStatus").ToString)
                    End If
                    If Not reader("CheckDate") Is DBNull.Value Then
                        oProjekt.CheckDate = Date.Parse(reader("CheckDate").ToString)
                    End If
                    If Not reader("AbtNr") Is DBNull.Value Then
                        oProjekt.AbtNr = Integer.Parse(reader("AbtNr").ToString)
                    End If
                    If Not reader("Waehrung") Is DBNull.Value Then
                        oProjekt.Waehrung = reader("Waehrung")
                    End If
                    If Not reader("AuftragsNr") Is DBNull.Value Then
                        oProjekt.AuftragsNr = reader("AuftragsNr")
                    End If

                    If Not reader("SachBearb") Is DBNull.Value Then
                        oProjekt.SachBearb = reader("SachBearb")
                    End If

                    If Not reader("CheckOut") Is DBNull.Value Then
                        oProjekt.CheckOut = Integer.Parse(reader("CheckOut").ToString)
                    End If
                    If Not reader("eCheck") Is DBNull.Value Then
                        oProjekt.eCheck = reader("eCheck")
                    End If

                    If Not reader("doPosition") Is DBNull.Value Then
                        oProjekt.doPosition = Boolean.Parse(reader("doPosition").ToString)
                    End If
                    If Not reader("doAufmass") Is DBNull.Value Then
                        oProjekt.doAufmass = Boolean.Parse(reader("doAufmass").ToString)
                    End If
                    If Not reader("doBstLager") Is DBNull.Value Then
                        oProjekt.doBstLager = Boolean.Parse(reader("doBstLager").ToString)
                    End If
                    If Not reader("doPosMat") Is DBNull.Value Then
                        oProjekt.doPosMat = Boolean.Parse(reader("doPosMat").ToString)
                    End If
                    If Not reader("FestPreis") Is DBNull.Value Then
                        oProjekt.FestPreis = Boolean.Parse(reader("FestPreis").ToString)
                    End If

                    If Not reader("FestPreisMaterial") Is DBNull.Value Then
                        oProjekt.FestPreisMaterial = Double.Parse(reader("FestPreisMaterial").ToString)
                    End If
                    If Not reader("FestPreisLohn") Is DBNull.Value Then
                        oProjekt.FestPreisLohn = Double.Parse(reader("FestPreisLohn").ToString)
                    End If
                    If Not reader("SubProjekt") Is DBNull.Value Then
                        oProjekt.SubProjekt = Boolean.Parse(reader("SubProjekt").ToString)
                    End If
                    If Not reader("MittelLohn") Is DBNull.Value Then
                        oProjekt.MittelLohn = reader("MittelLohn")
                    End If

                    If Not reader("Info1") Is DBNull.Value Then
                        oProjekt.Info1 = reader("Info1")
                    End If
                    If Not reader("Info2") Is DBNull.Value Then
                        oProjekt.Info2 = reader("Info2")
                    End If
                    If Not reader("Info3") Is DBNull.Value Then
                        oProjekt.Info3 = reader("Info3")
                    End If
                    If Not reader("Auftraggeber") Is DBNull.Value Then
                        oProjekt.Auftraggeber = reader("Auftraggeber")
                    End If

                    If Not reader("Kategorie") Is DBNull.Value Then
                        oProjekt.Kategorie = reader("Kategorie")
                    End If

                    ' Only fully mapped rows are added. A parse exception on any column aborts the
                    ' whole call, with no partial list returned.
                    oProjekte.Add(oProjekt)

                End While
            End If

        End Using

        ' Empty when the input list was empty or no number matched.
        Return oProjekte
    End Function

    ''' <summary>
    ''' LÖSCHT bestehenden Datensatz in der Projekt-Tabelle in der bnMOBProjekt.mdb entsprechend der übergebenen ProjNr
    ''' </summary>
    ''' <param name="sProjNr"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function deleteProjekt(sProjNr As String) As Boolean
        ' Deletes every Projekt row with the given number, so duplicates are removed in one call.
        ' Deleting a number that does not exist is not an error and still returns True.
        Dim returnvalue As Boolean = True

        'Verzeichnis auf dem sich die bnMOB-DB befindet
        Dim connDataBase As New OleDb.OleDbConnection( _
                "Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebnMOBProjekt)
        Dim cmd As OleDbCommand

        ' Jet accepts the DELETE * form. The row is chosen by the positional parameter, not by
        ' concatenated text.
        Dim sDelete As String = _
            "DELETE * FROM Projekt WHERE ProjNr=?"
        ' Opening and executing are inside the Try, so any failure turns into a dialog and False.
        Try
            connDataBase.Open()

            Using connDataBase
                cmd = New OleDbCommand(sDelete, connDataBase)
                ' A Nothing number is sent as an empty string and deletes only rows whose ProjNr
                ' is exactly empty.
                cmd.Parameters.AddWithValue("?", If(sProjNr, ""))

                ' The affected-row count is discarded, so the caller cannot tell whether anything
                ' was deleted.
                cmd.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            ' Shows the whole exception text without a title. The caller only sees False.
            MessageBox.Show(ex.ToString)
            returnvalue = False
        End Try
        ' False only when an exception occurred, not when no row matched.
        Return returnvalue
    End Function

    ''' <summary>
    ''' Doubles each single quote so a text value can sit inside '...' in a Jet SQL string. For
    ''' example, O'Neil becomes O''Neil, which Jet reads back as O'Neil.
    ''' </summary>
    Private Shared Function EscapeSqlLiteral(sValue As String) As String
        ' Nothing is passed through as Nothing. When concatenated with & it then counts as an
        ' empty string, so the literal becomes ''.
        If sValue Is Nothing Then
            Return sValue
        End If
        ' Only single quotes are changed. Every other character is returned as is.
        Return sValue.Replace("'", "''")
    End Function

    ''' <summary>
    ''' legt einen neuen Datensatz in der Projekt-Tabelle in der bnMOBProjekt.mdb an
    ''' </summary>
    ''' <param name="oProjekt"></param>
    ''' <returns></returns>
    ''' <remarks>gibt true zurück wenn erfolgreich, sonst false. löscht vorher alle evtl existierenden Datensätze mit dem PK bzw. gleicher ProjNr</remarks>
    Public Shared Function insertProjekt(oProjekt As cls_Projekt) As Boolean
        ' The delete's result is kept. If the delete failed, the method reports False even when
        ' the insert below succeeds, because returnvalue is only ever set to False afterwards.
        Dim returnvalue As Boolean = True
        'zunächst existieren Datensätze löschen
        returnvalue = deleteProjekt(oProjekt.ProjNr)

        ' An empty or Nothing number (both compare equal to "" in VB) stops after the delete. No
        ' row is inserted, and the delete's result is returned.
        If oProjekt.ProjNr = "" Then
            Return returnvalue
        End If

        'Verzeichnis auf dem sich die bnMOB-DB befindet
        Dim connDataBase As New OleDb.OleDbConnection( _
                "Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebnMOBProjekt)
        'zu importierende Spalten
        Dim sInsert As String = _
            "INSERT INTO Projekt (ProjNr, ProjAnlage, ProjBezeichnung, ProjAdr, RechAdr, ArchAdr, BauHrAdr, KoArt, RohstPr, LohnVorg, VerarbVoreinst, Sperrvermerk, Beginn, FertigStellung, AuftragStatus, CheckDate, AbtNr, Waehrung, AuftragsNr, SachBearb, CheckOut, eCheck, doPosition, doAufmass, doBstLager, doPosMat, FestPreis, FestPreisMaterial, FestPreisLohn, SubProjekt, MittelLohn, Info1, Info2, Info3, Kategorie, Auftraggeber) "
        ' Values are spliced into the text. Strings pass through EscapeSqlLiteral, dates are
        ' quoted in their current-culture ToString form, Booleans appear unquoted as True or
        ' False, and doubles get their comma replaced by a point. For example, 12,5 under a German
        ' culture becomes 12.5. The column order here must match the column list above one-to-one.
        sInsert &= "VALUES ('" & EscapeSqlLiteral(oProjekt.ProjNr) & "', '" & oProjekt.ProjAnlage.ToString & "', '" & EscapeSqlLiteral(oProjekt.ProjBezeichnung) & "', '" & EscapeSqlLiteral(oProjekt.ProjAdr) & "', '" & EscapeSqlLiteral(oProjekt.RechAdr) & "', '" & EscapeSqlLiteral(oProjekt.ArchAdr) & "', '" & EscapeSqlLiteral(oProjekt.BauHrAdr) & "', '" & EscapeSqlLiteral(oProjekt.KoArt) & "', '" & EscapeSqlLiteral(oProjekt.RohstPr) & "', '" & EscapeSqlLiteral(oProjekt.LohnVorg) & "', '" & EscapeSqlLiteral(oProjekt.VerarbVoreinst) & "', '" & EscapeSqlLiteral(oProjekt.Sperrvermerk) & "', '" & oProjekt.Beginn.ToString & "', '" & oProjekt.FertigStellung.ToString & "', " & oProjekt.AuftragStatus.ToString & ", '" & oProjekt.CheckDate.ToString & "', " & oProjekt.AbtNr.ToString & ", '" & EscapeSqlLiteral(oProjekt.Waehrung) & "', '" & EscapeSqlLiteral(oProjekt.AuftragsNr) & "', '" & EscapeSqlLiteral(oProjekt.SachBearb) & "', " & oProjekt.CheckOut.ToString & ", '" & EscapeSqlLiteral(oProjekt.eCheck) & "', " & oProjekt.doPosition.ToString & ", " & oProjekt.doAufmass.ToString & ", " & oProjekt.doBstLager.ToString & ", " & oProjekt.doPosMat.ToString & ", " & oProjekt.FestPreis.ToString & ", " & oProjekt.FestPreisMaterial.ToString.Replace(",", ".") & ", " & oProjekt.FestPreisLohn.ToString.Replace(",", ".") & ", " & oProjekt.SubProjekt.ToString & ", '" & EscapeSqlLiteral(oProjekt.MittelLohn) & "', '" & EscapeSqlLiteral(oProjekt.Info1) & "', '" & EscapeSqlLiteral(oProjekt.Info2) & "', '" & EscapeSqlLiteral(oProjekt.Info3) & "', '" & EscapeSqlLiteral(oProjekt.Kategorie) & "', '" & EscapeSqlLiteral(oProjekt.Auftraggeber) & "')"

        ' Created before the Try. Only Open and Execute are guarded.
        Dim cmd As New OleDbCommand(sInsert, connDataBase)

        Try
            ' The connection is opened only after the delete's own connection has been disposed,
            ' so the two steps do not share a connection or a transaction.
            connDataBase.Open()

            Using connDataBase
                cmd.ExecuteNonQuery()
            End Using

            ' Runs only after the INSERT succeeded and inside the Try, so an exception from it
            ' also makes the method return False, although the project row is already stored.
            setProjektAustauschinfoKopfdaten(oProjekt.ProjNr)

        Catch ex As Exception
            ' The message covers both the INSERT and the follow-up call, since both are in this
            ' Try.
            MessageBox.Show("Fehler beim Einfügen der Projekt-Daten: " & ex.ToString)
            returnvalue = False
        End Try

        ' True only when both the delete and the insert succeeded, or when the number was empty
        ' and the delete succeeded.
        Return returnvalue
    End Function

    ''' <summary>
    ''' Checks whether a per-project database file exists in the App_Data folder. The file name is
    ''' the project number passed through ReplaceStringFileSafe with .mdb appended. No database is
    ''' opened.
    ''' </summary>
    Public Shared Function getProjektCheckFileExists(sProjNr As String) As Boolean
        Dim returnvalue As Boolean = True
        ' Path2App_Data is used as a prefix with no separator added, so it must already end with a
        ' path separator for the path to point inside the folder.
        Dim sFilePath As String = Path2App_Data & _
            ReplaceStringFileSafe(sProjNr) & ".mdb"

        ' File.Exists returns False rather than throwing for a missing file or an invalid path, so
        ' this check itself does not raise exceptions.
        If Not File.Exists(sFilePath) Then
            returnvalue = False
        End If

        Return returnvalue
    End Function

    ''' <summary>
    ''' Reads every ProjektAustauschinfo row into a list. On error it shows a dialog and returns the
    ''' rows collected so far, which may be none or only part of the table, so callers cannot tell a
    ''' failed read from a short one.
    ''' </summary>
    Public Shared Function getProjektAustauschinfo() As List(Of cls_ProjektAustauschinfo)
        Dim returnlist As New List(Of cls_ProjektAustauschinfo)

        ' Sorted by ProjNr descending. As a text column, this is string order, so "9" comes before
        ' "10".
        Dim sSQLSelectProjekt As String = "SELECT ProjektAustauschinfo.* FROM ProjektAustauschinfo ORDER BY ProjNr DESC"

        'connect to db
        Dim conn As New OleDb.OleDbConnection( _
        "Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebnMOBProjekt)
        ' The command is created before the Try, but nothing touches the database until Open.
        Dim cmd As New OleDbCommand(sSQLSelectProjekt, conn)

        ' Open, read and parse errors are all caught here and none reach the caller.
        Try
            conn.Open()

            Using conn
                Dim oReader As OleDbDataReader
                oReader = cmd.ExecuteReader

                ' Without rows the loop is skipped and an empty list is returned.
                If oReader.HasRows Then
                    While oReader.Read

                        Dim oProjektAustauschinfo As New cls_ProjektAustauschinfo

                        ' ID is parsed without a DBNull check, so a NULL ID throws and ends the
                        ' read at this row, while earlier rows stay in the list.
                        oProjektAustauschinfo.ID = Integer.Parse(oReader("ID").ToString)
                        If Not oReader("ProjNr") Is DBNull.Value Then
                            oProjektAustauschinfo.ProjNr = oReader("ProjNr")
                        End If
                        If Not oReader("SyncKopfdaten") Is DBNull.Value Then
                            ' The three Sync timestamps stay at their defaults when NULL.
                            ' Otherwise they use the same culture-dependent Date round trip as the
                            ' Projekt readers.
                            oProjektAustauschinfo.SyncKopfdaten = Date.Parse(oReader("SyncKopfdaten").ToString)
                        End If
                        If Not oReader("SyncAustauschDB") Is DBNull.Value Then
                            oProjektAustauschinfo.SyncAustauschDB = Date.Parse(oReader("SyncAustauschDB").ToString)
                        End If
                        If Not oReader("SyncArchiv") Is DBNull.Value Then
                            oProjektAustauschinfo.SyncArchiv = Date.Parse(oReader("SyncArchiv").ToString)
                        End If

                        ' Added only after all of its columns are mapped, so a row that fails to
                        ' parse is never in the list.
                        returnlist.Add(oProjektAustauschinfo)
                    End While
                End If

            End Using

        Catch ex As Exception
            ' Only ex.Message is shown here, unlike the insert methods, which show the full
            ' ex.ToString.
            MessageBox.Show("Fehler beim Zugriff auf die Projekt-Austauschinfos. Systemmeldung: " & ex.Message, _
                            "Fehler beim Datenzugriff", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try

        ' Holds every row read before any error, in ProjNr-descending order.
        Return returnlist
    End Function

#End Region

End Class
