' Reads, deletes and rewrites address records in the Jet/Access database file built from
' Path2App_Data and FileNamebnMOBAdressen, together with their contacts and contact persons. Every
' method opens its own OleDb connection and closes it at the end of a Using block. getAdressen
' loads addresses for a list of AdrNrGes values by joining the address table to its salutation,
' place and selection lookup tables. insertAdresse saves an address by first calling deleteAdresse
' for its AdrNrGes, which also clears that address's contacts, contact persons and
' MontJournHistory rows. It then writes the address row and re-inserts each contact and contact
' person through the private delete and insert helpers. In the write paths, errors are shown in a
' message box and reported as a False result rather than thrown.
Partial Public Class clsFunctions


#Region "Adressen"
    ''' <summary>
    ''' Rows come back in the order the database returns them, not in the order of the input list,
    ''' and numbers with no matching address are simply absent from the result.
    ''' </summary>
    Public Shared Function getAdressen(sAdrNrGesList As List(Of String)) As List(Of cls_Adresse)
        'Liefert alle Adressen, deren AdrNrGes in der übergebenen Liste enthalten sind!

        Dim tmpList As New List(Of cls_Adresse)
        ' An empty list returns the new empty list without opening the database, so the IN clause
        ' below always has at least one placeholder.
        If sAdrNrGesList.Count = 0 Then Return tmpList
        ' Builds one positional placeholder per entry, with a comma before every entry but the
        ' first, as tracked by cnt: for three numbers the loop yields "(?,?,?)".
        Dim sAdrNrGesString = "("
        Dim cnt As Integer = 0
        For Each sAdrNrGes In sAdrNrGesList
            If cnt > 0 Then sAdrNrGesString = sAdrNrGesString & ","
            sAdrNrGesString = sAdrNrGesString & "?"
            cnt = cnt + 1
        Next
        sAdrNrGesString = sAdrNrGesString & ")"


        Dim dbConnection As System.Data.OleDb.OleDbConnection
        Dim dbCommand As System.Data.OleDb.OleDbCommand
        Dim dbReader As System.Data.OleDb.OleDbDataReader
        Dim sSQL As String
        dbConnection = New System.Data.OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebnMOBAdressen)
        ' The lookups are INNER JOINs, so an address is returned only if its Ort, Anrede, Selekt1
        ' and Selekt2 each match a row in adrOrte, adrAnreden and adrSelekts; adrSelekts is joined
        ' twice under two aliases. A number listed twice gives two placeholders, but IN still
        ' returns the row once.
        sSQL = "SELECT adrAdressen.AdrNrGes As AdrNrGes, adrAdressen.AdrNrA As AdrNrA, adrAdressen.AdrNrN As AdrNrN, adrAdressen.AdressArt As AdressArt, adrAdressen.Anrede As AnredeId, adrAnreden.Anrede As Anrede, adrAdressen.Name As Name, adrAdressen.Vorname As Vorname, adrAdressen.Zusatz As Zusatz, adrAdressen.Strasse As Strasse, adrAdressen.StrassePstf As StrassePstf, adrAdressen.Ort As OrtId, adrOrte.PLZ As PLZ, adrOrte.Ort As Ort, adrOrte.Land As Land, adrAdressen.OrtPstf As OrtPstfId, adrAdressen.SperrVermerk As SperrVermerk, adrAdressen.SperrVermerkText As SperrVermerkText, adrAdressen.Hinweis As Hinweis , adrAdressen.Briefanrede As Briefanrede, adrAdressen.Selekt1 As Selekt1Id, adrSelekts1.Selekt As Selekt1, adrAdressen.Selekt2 As Selekt2Id, adrSelekts2.Selekt As Selekt2, adrAdressen.DebitKreditNr As DebitKreditNr, adrAdressen.MahnSperre As MahnSperre, adrAdressen.MwStPflicht As MwStPflicht, adrAdressen.Waehrung As Waehrung, adrAdressen.AbteilungsNr As AbteilungsNr, adrAdressen.KST As KST, adrAdressen.SonderFaktor As SonderFaktor, adrAdressen.GenerellerNachlass As GenerellerNachlass, adrAdressen.ZahlungsKondition As ZahlungsKondition, adrAdressen.UserErfasst As UserErfasst, adrAdressen.DatumErfasst As DatumErfasst, adrAdressen.UserAenderung As UserAenderung, adrAdressen.DatumAenderung As DatumAenderung, adrAdressen.UserLetzterZugriff As UserLetzterZugriff, adrAdressen.DatumLetzterZugriff As DatumLetzterZugriff, adrAdressen.SyncDate As SyncDate, adrAdressen.Kontakt1 As Kontakt1Id, adrAdressen.Kontakt2 As Kontakt2Id, adrAdressen.Kontakt3 As Kontakt3Id, adrAdressen.UmsatzSteuerID As UmsatzSteuerID, adrAdressen.EigeneKundenNr As EigeneKundenNr, adrAdressen.KreditLimit As KreditLimit, adrAdressen.Bank As Bank, adrAdressen.KtoNr As KtoNr, adrAdressen.KtoNrN As KtoNrN, adrAdressen.InfoText As InfoText, adrAdressen.BenutzerFeld1 As BenutzerFeld1, adrAdressen.BenutzerFeld2 As BenutzerFeld2, adrAdressen.BenutzerFeld3 As BenutzerFeld3, adrAdressen.BenutzerFeld4 As BenutzerFeld4, adrAdressen.BenutzerFeld5 As BenutzerFeld5, adrAdressen.FibuStatus As FibuStatus, adrAdressen.Latitude As Latitude, adrAdressen.Longitude As Longitude FROM adrSelekts AS adrSelekts2 INNER JOIN (adrSelekts AS adrSelekts1 INNER JOIN (adrAnreden INNER JOIN (adrOrte INNER JOIN adrAdressen ON adrOrte.OrtID = adrAdressen.Ort) ON adrAnreden.AnredeID = adrAdressen.Anrede) ON adrSelekts1.SelektID = adrAdressen.Selekt1) ON adrSelekts2.SelektID = adrAdressen.Selekt2 WHERE (adrAdressen.AdrNrGes IN " & sAdrNrGesString & ")"
        dbCommand = New System.Data.OleDb.OleDbCommand(sSQL, dbConnection)
        ' OleDb binds ? placeholders by position, not by name, so the repeated name @AdrNrGes does
        ' no harm, and the parameters must be added in list order, one per placeholder built
        ' above. Prefixing "" turns a Nothing entry into an empty string.
        For Each sAdrNrGes In sAdrNrGesList
            dbCommand.Parameters.AddWithValue("@AdrNrGes", "" & sAdrNrGes)
        Next
        ' The Using closes the connection when reading ends or when an exception leaves the block;
        ' nothing in this method catches errors, so they reach the caller.
        dbConnection.Open()
        Using dbConnection
            dbReader = dbCommand.ExecuteReader
            If dbReader.HasRows Then
                While dbReader.Read
                    Dim tmpAdresse As New cls_Adresse
                    tmpAdresse.AdrNrGes = dbReader("AdrNrGes").ToString
                    tmpAdresse.AdrNrA = dbReader("AdrNrA").ToString
                    ' Integer.Parse is used here, unlike the TryParse calls around it, so an
                    ' AdrNrN value that does not parse raises an exception that leaves this
                    ' method.
                    tmpAdresse.AdrNrN = Integer.Parse(dbReader("AdrNrN"))
                    ' TryParse gets the property ByRef, so VB copies the parsed number back into
                    ' it, or 0 when parsing fails.
                    Integer.TryParse(dbReader("AdressArt"), tmpAdresse.AdressArt)
                    Integer.TryParse(dbReader("AnredeId"), tmpAdresse.AnredeId)
                    If Not dbReader("Anrede") Is DBNull.Value Then tmpAdresse.Anrede = dbReader("Anrede")
                    If Not dbReader("Name") Is DBNull.Value Then tmpAdresse.Name = dbReader("Name")
                    If Not dbReader("Vorname") Is DBNull.Value Then tmpAdresse.Vorname = dbReader("Vorname")
                    If Not dbReader("Zusatz") Is DBNull.Value Then tmpAdresse.Zusatz = dbReader("Zusatz")
                    If Not dbReader("Strasse") Is DBNull.Value Then tmpAdresse.Strasse = dbReader("Strasse")
                    If Not dbReader("StrassePstf") Is DBNull.Value Then tmpAdresse.StrassePstf = dbReader("StrassePstf")
                    If Not dbReader("OrtId") Is DBNull.Value Then Integer.TryParse(dbReader("OrtId"), tmpAdresse.OrtId)
                    If Not dbReader("Ort") Is DBNull.Value Then tmpAdresse.Ort = dbReader("Ort")
                    If Not dbReader("PLZ") Is DBNull.Value Then tmpAdresse.PLZ = dbReader("PLZ")
                    If Not dbReader("Land") Is DBNull.Value Then tmpAdresse.Land = dbReader("Land")
                    If Not dbReader("OrtPstfId") Is DBNull.Value Then Integer.TryParse(dbReader("OrtPstfId"), tmpAdresse.OrtPstfId)
                    If Not dbReader("SperrVermerk") Is DBNull.Value Then Integer.TryParse(dbReader("SperrVermerk"), tmpAdresse.SperrVermerk)
                    If Not dbReader("SperrVermerkText") Is DBNull.Value Then tmpAdresse.SperrVermerkText = dbReader("SperrVermerkText")
                    If Not dbReader("Hinweis") Is DBNull.Value Then tmpAdresse.Hinweis = dbReader("Hinweis")
                    ' ToString turns a DBNull Selekt1Id into text that does not parse, so the id
                    ' becomes 0 instead of raising an error; Selekt2Id below works the same way.
                    Integer.TryParse(dbReader("Selekt1Id").ToString, tmpAdresse.Selekt1Id)
                    If Not dbReader("Selekt1") Is DBNull.Value Then tmpAdresse.Selekt1 = dbReader("Selekt1")
                    Integer.TryParse(dbReader("Selekt2Id").ToString, tmpAdresse.Selekt2Id)
                    If Not dbReader("Selekt2") Is DBNull.Value Then tmpAdresse.Selekt2 = dbReader("Selekt2")
                    ' The column is looked up as Mahnsperre although its alias is MahnSperre;
                    ' OleDbDataReader falls back to a case-insensitive name match, so it is still
                    ' found. Boolean.TryParse accepts the texts True and False and leaves False
                    ' for anything else.
                    If Not dbReader("Mahnsperre") Is DBNull.Value Then Boolean.TryParse(dbReader("Mahnsperre"), tmpAdresse.MahnSperre)
                    If Not dbReader("DebitKreditNr") Is DBNull.Value Then tmpAdresse.DebitKreditNr = dbReader("DebitKreditNr")
                    If Not dbReader("KST") Is DBNull.Value Then tmpAdresse.KST = dbReader("KST")
                    If Not dbReader("SonderFaktor") Is DBNull.Value Then Integer.TryParse(dbReader("SonderFaktor"), tmpAdresse.SonderFaktor)
                    If Not dbReader("GenerellerNachlass") Is DBNull.Value Then Integer.TryParse(dbReader("GenerellerNachlass"), tmpAdresse.GenerellerNachlass)
                    If Not dbReader("Zahlungskondition") Is DBNull.Value Then Integer.TryParse(dbReader("Zahlungskondition"), tmpAdresse.ZahlungsKondition)
                    If Not dbReader("EigeneKundenNr") Is DBNull.Value Then tmpAdresse.EigeneKundenNr = dbReader("EigeneKundenNr")
                    If Not dbReader("InfoText") Is DBNull.Value Then tmpAdresse.InfoText = dbReader("InfoText")
                    If Not dbReader("Benutzerfeld1") Is DBNull.Value Then tmpAdresse.Benutzerfeld1 = dbReader("Benutzerfeld1")
                    If Not dbReader("Benutzerfeld2") Is DBNull.Value Then tmpAdresse.Benutzerfeld2 = dbReader("Benutzerfeld2")
                    If Not dbReader("Benutzerfeld3") Is DBNull.Value Then tmpAdresse.Benutzerfeld3 = dbReader("Benutzerfeld3")
                    If Not dbReader("Benutzerfeld4") Is DBNull.Value Then tmpAdresse.Benutzerfeld4 = dbReader("Benutzerfeld4")
                    If Not dbReader("Benutzerfeld5") Is DBNull.Value Then tmpAdresse.Benutzerfeld5 = dbReader("Benutzerfeld5")
                    If Not dbReader("UserErfasst") Is DBNull.Value Then tmpAdresse.UserErfasst = dbReader("UserErfasst")
                    ' A date that fails to parse leaves Date.MinValue, which insertAdresse treats
                    ' as "no date", so nothing is written to that column.
                    If Not dbReader("DatumErfasst") Is DBNull.Value Then Date.TryParse(dbReader("DatumErfasst"), tmpAdresse.DatumErfasst)
                    If Not dbReader("UserAenderung") Is DBNull.Value Then tmpAdresse.UserAenderung = dbReader("UserAenderung")
                    If Not dbReader("DatumAenderung") Is DBNull.Value Then Date.TryParse(dbReader("DatumAenderung"), tmpAdresse.DatumAenderung)
                    If Not dbReader("UserLetzterZugriff") Is DBNull.Value Then tmpAdresse.UserLetzterZugriff = dbReader("UserLetzterZugriff")
                    If Not dbReader("DatumLetzterZugriff") Is DBNull.Value Then Date.TryParse(dbReader("DatumLetzterZugriff"), tmpAdresse.DatumLetzterZugriff)
                    If Not dbReader("AbteilungsNr") Is DBNull.Value Then Int32.TryParse(dbReader("AbteilungsNr"), tmpAdresse.AbteilungsNr)
                    ' Latitude and Longitude pass through text and are parsed with the current
                    ' culture; a value that does not parse becomes 0.
                    If Not dbReader("Latitude") Is DBNull.Value Then Decimal.TryParse(dbReader("Latitude"), tmpAdresse.Latitude)
                    If Not dbReader("Longitude") Is DBNull.Value Then Decimal.TryParse(dbReader("Longitude"), tmpAdresse.Longitude)

                    If Not dbReader("Kontakt1Id") Is DBNull.Value Then Integer.TryParse(dbReader("Kontakt1Id"), tmpAdresse.Kontakt1Id)
                    If Not dbReader("Kontakt2Id") Is DBNull.Value Then Integer.TryParse(dbReader("Kontakt2Id"), tmpAdresse.Kontakt2Id)
                    If Not dbReader("Kontakt3Id") Is DBNull.Value Then Integer.TryParse(dbReader("Kontakt3Id"), tmpAdresse.Kontakt3Id)

                    tmpList.Add(tmpAdresse)
                End While
            End If
        End Using
        Return tmpList
    End Function

    ''' <summary>
    ''' Returns True when all four statements ran, even if no row matched; False only when opening
    ''' or executing raised an exception.
    ''' </summary>
    Public Shared Function deleteAdresse(ByVal sAdrNrGes As String) As Boolean
        Dim result As Boolean = True
        Dim dbConnection As New System.Data.OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebnMOBAdressen)
        Dim dbCommand As System.Data.OleDb.OleDbCommand
        ' The four deletes remove the address and every contact, contact person and
        ' MontJournHistory row with the same AdrNrGes; insertAdresse relies on this to replace a
        ' record as a whole.
        Dim sSQL As String = "DELETE * FROM AdrAdressen WHERE AdrNrGes=?"
        Dim sSQL2 As String = "DELETE * FROM AdrKontakte WHERE AdrNrGes=?"
        Dim sSQL3 As String = "DELETE * FROM AdrAnsprechpartner WHERE AdrNrGes=?"
        Dim sSQL4 As String = "DELETE * FROM MontJournHistory WHERE AdrNrGes=?"
        Try
            dbConnection.Open()
            Using dbConnection
                ' The statements run one after another on one connection without a transaction: if
                ' one fails, the deletes before it stay done, the rest are skipped, the error is
                ' shown and the result is False.
                dbCommand = New System.Data.OleDb.OleDbCommand(sSQL, dbConnection)
                dbCommand.Parameters.AddWithValue("@AdrNrGes", "" & sAdrNrGes)
                dbCommand.ExecuteNonQuery()
                dbCommand = New System.Data.OleDb.OleDbCommand(sSQL2, dbConnection)
                dbCommand.Parameters.AddWithValue("@AdrNrGes", "" & sAdrNrGes)
                dbCommand.ExecuteNonQuery()
                dbCommand = New System.Data.OleDb.OleDbCommand(sSQL3, dbConnection)
                dbCommand.Parameters.AddWithValue("@AdrNrGes", "" & sAdrNrGes)
                dbCommand.ExecuteNonQuery()
                dbCommand = New System.Data.OleDb.OleDbCommand(sSQL4, dbConnection)
                dbCommand.Parameters.AddWithValue("@AdrNrGes", "" & sAdrNrGes)
                dbCommand.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
            result = False
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Returns False if deleting, a lookup update or writing the address, a contact or a contact
    ''' person fails. Errors are shown in a message box, not thrown.
    ''' </summary>
    Public Shared Function insertAdresse(oAdresse As cls_Adresse) As Boolean

        Dim result As Boolean = True

        ' Saving is a replace: the old address and its dependent rows are removed first, so
        ' afterwards the containers below are the only source of contacts, contact persons and
        ' history, and a Nothing container leaves that kind empty.
        result = deleteAdresse(oAdresse.AdrNrGes)

        ' A negative lookup id skips its update. Each step runs only while result is True, so the
        ' first failed step stops the later updates, but the address row is still written below
        ' and only the final return reports the False.
        If result And oAdresse.AnredeId >= 0 Then
            result = updateAnrede(oAdresse.AnredeId, oAdresse.Anrede)
        End If

        If result And oAdresse.OrtId >= 0 Then
            result = updateOrt(oAdresse.OrtId, oAdresse.Ort, oAdresse.PLZ, oAdresse.Land, 0)
        End If

        If result And oAdresse.OrtPstfId >= 0 Then
            result = updateOrt(oAdresse.OrtPstfId, oAdresse.OrtPstf, oAdresse.PLZPstf, oAdresse.Land, 1)
        End If

        If result And oAdresse.Selekt1Id >= 0 Then result = updateSelekt(oAdresse.Selekt1Id, 1, oAdresse.Selekt1)
        If result And oAdresse.Selekt2Id >= 0 Then result = updateSelekt(oAdresse.Selekt2Id, 2, oAdresse.Selekt2)

        Dim dbConnection As New System.Data.OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebnMOBAdressen)
        Dim ds As New DataSet
        Dim oAdapter As OleDb.OleDbDataAdapter
        ' TOP 1 loads at most one row; the fill only serves to give the DataTable the table's
        ' columns, and Fill creates them even when the table is empty.
        Dim sSQL As String = "SELECT TOP 1 AdrAdressen.* FROM AdrAdressen"
        Try
            dbConnection.Open()
            Using dbConnection
                oAdapter = New OleDb.OleDbDataAdapter(sSQL, dbConnection)
                oAdapter.Fill(ds)
                ' The command builder derives an INSERT from the adapter's SELECT, and
                ' oAdapter.Update uses it for the row added below, so it must be created before
                ' Update is called.
                Dim cb = New OleDb.OleDbCommandBuilder(oAdapter)

                ' The new row holds only what is set below; columns left unassigned, such as
                ' skipped dates, stay empty when the row is inserted.
                Dim row As DataRow = ds.Tables(0).NewRow()
                row("AdrNrGes") = oAdresse.AdrNrGes
                row("AdrNrA") = oAdresse.AdrNrA
                row("AdrNrN") = oAdresse.AdrNrN
                row("AdressArt") = oAdresse.AdressArt
                ' The lookup columns Anrede, Ort, OrtPstf, Selekt1 and Selekt2 receive the ids
                ' that were passed to the updates above, not the texts.
                row("Anrede") = oAdresse.AnredeId
                row("Name") = oAdresse.Name
                row("Vorname") = oAdresse.Vorname
                row("Zusatz") = oAdresse.Zusatz
                row("Strasse") = oAdresse.Strasse
                row("StrassePstf") = oAdresse.StrassePstf
                row("Ort") = oAdresse.OrtId
                row("OrtPstf") = oAdresse.OrtPstfId
                row("SperrVermerk") = oAdresse.SperrVermerk
                row("SperrVermerkText") = oAdresse.SperrVermerkText
                row("Hinweis") = oAdresse.Hinweis
                row("Briefanrede") = -1
                row("Selekt1") = oAdresse.Selekt1Id
                row("Selekt2") = oAdresse.Selekt2Id

                Dim dDC As Double = 0
                ' DebitKreditNr is text on the object but is written as a number: "10042" becomes
                ' 10042, while text that does not parse becomes 0.
                Double.TryParse(oAdresse.DebitKreditNr, dDC)

                row("DebitKreditNr") = dDC
                row("KST") = oAdresse.KST
                row("SonderFaktor") = oAdresse.SonderFaktor
                row("GenerellerNachlass") = oAdresse.GenerellerNachlass
                row("ZahlungsKondition") = oAdresse.ZahlungsKondition
                row("Kontakt1") = oAdresse.Kontakt1Id
                row("Kontakt2") = oAdresse.Kontakt2Id
                row("Kontakt3") = oAdresse.Kontakt3Id
                row("EigeneKundenNr") = oAdresse.EigeneKundenNr
                row("Bank") = -1
                row("InfoText") = oAdresse.InfoText
                row("BenutzerFeld1") = oAdresse.Benutzerfeld1
                row("BenutzerFeld2") = oAdresse.Benutzerfeld2
                row("BenutzerFeld3") = oAdresse.Benutzerfeld3
                row("BenutzerFeld4") = oAdresse.Benutzerfeld4
                row("BenutzerFeld5") = oAdresse.Benutzerfeld5
                row("AbteilungsNr") = oAdresse.AbteilungsNr
                row("Latitude") = oAdresse.Latitude
                row("Longitude") = oAdresse.Longitude
                row("MahnSperre") = oAdresse.MahnSperre
                row("UserErfasst") = oAdresse.UserErfasst
                ' Date.MinValue marks an unset date, for instance one that failed to parse in
                ' getAdressen, and leaves the column empty instead of writing year 1.
                If oAdresse.DatumErfasst <> Date.MinValue Then row("DatumErfasst") = oAdresse.DatumErfasst
                row("UserAenderung") = oAdresse.UserAenderung
                If oAdresse.DatumAenderung <> Date.MinValue Then row("DatumAenderung") = oAdresse.DatumAenderung
                row("UserLetzterZugriff") = oAdresse.UserLetzterZugriff
                If oAdresse.DatumLetzterZugriff <> Date.MinValue Then row("DatumLetzterZugriff") = oAdresse.DatumLetzterZugriff
                ds.Tables(0).Rows.Add(row)
                ' Update sends the single added row as one INSERT; a duplicate key or a type
                ' mismatch lands in the outer Catch and makes the result False.
                oAdapter.Update(ds)
            End Using
            'Übernehme Kontakte, Insert sonst leer 
            If Not oAdresse.KontakteItemsContainer Is Nothing Then
                For Each oKontakt As cls_AdressKontakt In oAdresse.KontakteItemsContainer
                    ' The contact is also removed by its own id, which clears a row with that id
                    ' even under another address. A failed delete only shows a message; a failed
                    ' insert shows one and makes the save return False.
                    deleteAdressKontakt(oKontakt.KontaktId)
                    If Not insertAdressKontakt(oKontakt) Then result = False
                Next
            End If

            'Übernehme Ansprechpartner, Insert sonst leer 
            If Not oAdresse.AnsprechpartnerItemsContainer Is Nothing Then
                ' This runs after the address connection is closed, so each helper opens its own;
                ' contact persons follow the contact pattern of delete by AnsprechpartnerID, then
                ' insert.
                For Each oAP As cls_AdressAnsprechpartner In oAdresse.AnsprechpartnerItemsContainer
                    deleteAdressAnsprechpartner(oAP.AnsprechpartnerID)
                    If Not insertAdressAnsprechpartner(oAP) Then result = False
                Next
            End If

            'Übernehme MontJournHistory (Auftragshistorie), Insert sonst leer 
            Try
                ' This block catches only its own exceptions, shows a notice and leaves result
                ' unchanged, so history problems do not turn an otherwise successful save into
                ' False.
                If Not oAdresse.MontJournHistoryItemsContainer Is Nothing Then
                    For Each oAuftrag As cls_Auftrag In oAdresse.MontJournHistoryItemsContainer
                        insertAdressMontJournHistoryAuftrag(oAuftrag)
                    Next
                End If
            Catch ex As Exception
                MessageBox.Show("Fehler beim Einfügen der Auftragshistorie zur Adresse - die Adresse wird aber trotzdem übernommen.", "Fehler", MessageBoxButtons.OK)
            End Try

        Catch ex As Exception
            ' Reached when opening, filling or writing the address row fails; contacts, contact
            ' persons and history are then not written, while the earlier deletes stay in effect.
            MessageBox.Show(ex.ToString)
            result = False
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Writes one contact row as given, including its KontaktID; it does not delete first, and
    ''' insertAdresse calls deleteAdressKontakt before it.
    ''' </summary>
    Private Shared Function insertAdressKontakt(oKontakt As cls_AdressKontakt) As Boolean
        Dim result As Boolean = True
        Dim dbConnection As New System.Data.OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebnMOBAdressen)
        Dim dbCommand As System.Data.OleDb.OleDbCommand
        ' KontaktId, KontaktArt, AnsprechpartnerID and KontaktArtTyp go into the SQL as their
        ' ToString text; the five ? placeholders take the string values in the order the
        ' parameters are added below, so that order must follow the column list.
        Dim sSQL As String = "INSERT INTO AdrKontakte (KontaktID, AdrNrGes, KontaktArt, Kontakt, KontaktName, Bemerkung, TelNrN, AnsprechpartnerID, KontaktArtTyp) VALUES (" & oKontakt.KontaktId.ToString & ", ?, " & oKontakt.KontaktArt.ToString & ", ?, ?, ?, ?, " & oKontakt.AnsprechpartnerID.ToString & ", " & oKontakt.KontaktArtTyp.ToString & ")"
        dbCommand = New System.Data.OleDb.OleDbCommand(sSQL, dbConnection)
        ' Each value is prefixed with "" so that a Nothing becomes an empty string rather than a
        ' parameter without a value.
        dbCommand.Parameters.AddWithValue("@AdrNrGes", "" & oKontakt.AdrNrGes)
        dbCommand.Parameters.AddWithValue("@Kontakt", "" & oKontakt.Kontakt)
        dbCommand.Parameters.AddWithValue("@KontaktName", "" & oKontakt.KontaktName)
        dbCommand.Parameters.AddWithValue("@Bemerkung", "" & oKontakt.Bemerkung)
        dbCommand.Parameters.AddWithValue("@TelNrN", "" & oKontakt.TelefonNrZahlen)

        Try
            ' Opening inside the Try means a failed open is also shown and returns False; callers
            ' get the Boolean instead of an exception.
            dbConnection.Open()
            Using dbConnection
                dbCommand.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
            result = False
        End Try
        Return result
    End Function

    Private Shared Function deleteAdressKontakt(ByVal iKontaktId As Integer) As Boolean
        Dim result As Boolean = True
        Dim dbConnection As New System.Data.OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebnMOBAdressen)
        Dim dbCommand As System.Data.OleDb.OleDbCommand
        ' A KontaktID with no matching row deletes nothing and still returns True; only an
        ' exception makes the result False.
        Dim sSQL As String = "DELETE FROM AdrKontakte WHERE KontaktID=" & iKontaktId.ToString & ""

        Try
            dbConnection.Open()
            Using dbConnection
                dbCommand = New System.Data.OleDb.OleDbCommand(sSQL, dbConnection)
                dbCommand.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
            result = False
        End Try
        Return result
    End Function

    Private Shared Function insertAdressAnsprechpartner(oAP As cls_AdressAnsprechpartner) As Boolean
        Dim result As Boolean = True
        Dim dbConnection As New System.Data.OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebnMOBAdressen)
        Dim dbCommand As System.Data.OleDb.OleDbCommand
        ' AnsprechpartnerID and Anrede go into the SQL as text; the remaining ten columns match
        ' the ten ? placeholders, bound in the order of the ten parameters added below.
        Dim sSQL As String = "INSERT INTO AdrAnsprechpartner (AnsprechpartnerID, AdrNrGes, Anrede, Nachname, Vorname, Zusatz, Bemerkung, BenutzerFeld1, BenutzerFeld2, BenutzerFeld3, BenutzerFeld4, BenutzerFeld5) VALUES (" & oAP.AnsprechpartnerID.ToString & ", ?, " & oAP.Anrede.ToString & ", ?, ?, ?, ?, ?, ?, ?, ?, ?)"
        dbCommand = New System.Data.OleDb.OleDbCommand(sSQL, dbConnection)
        ' The order AdrNrGes, Nachname, Vorname, Zusatz, Bemerkung, then BenutzerFeld1 to 5, must
        ' follow the column list, because OleDb ignores the parameter names.
        dbCommand.Parameters.AddWithValue("@AdrNrGes", "" & oAP.AdrNrGes)
        dbCommand.Parameters.AddWithValue("@Nachname", "" & oAP.Nachname)
        dbCommand.Parameters.AddWithValue("@Vorname", "" & oAP.Vorname)
        dbCommand.Parameters.AddWithValue("@Zusatz", "" & oAP.Zusatz)
        dbCommand.Parameters.AddWithValue("@Bemerkung", "" & oAP.Bemerkung)
        dbCommand.Parameters.AddWithValue("@BenutzerFeld1", "" & oAP.BenutzerFeld1)
        dbCommand.Parameters.AddWithValue("@BenutzerFeld2", "" & oAP.BenutzerFeld2)
        dbCommand.Parameters.AddWithValue("@BenutzerFeld3", "" & oAP.BenutzerFeld3)
        dbCommand.Parameters.AddWithValue("@BenutzerFeld4", "" & oAP.BenutzerFeld4)
        dbCommand.Parameters.AddWithValue("@BenutzerFeld5", "" & oAP.BenutzerFeld5)

        Try
            ' As with contacts, a failure to open or insert is shown, and insertAdresse turns the
            ' False into a failed save.
            dbConnection.Open()
            Using dbConnection
                dbCommand.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
            result = False
        End Try
        Return result
    End Function

    Private Shared Function deleteAdressAnsprechpartner(ByVal iAnsprechpartnerId As Integer) As Boolean
        Dim result As Boolean = True
        Dim dbConnection As New System.Data.OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebnMOBAdressen)
        Dim dbCommand As System.Data.OleDb.OleDbCommand
        ' Removes the contact person by id alone, whatever its AdrNrGes; a missing id deletes
        ' nothing and still returns True.
        Dim sSQL As String = "DELETE FROM AdrAnsprechpartner WHERE AnsprechpartnerID=" & iAnsprechpartnerId.ToString & ""

        Try
            dbConnection.Open()
            Using dbConnection
                dbCommand = New System.Data.OleDb.OleDbCommand(sSQL, dbConnection)
                dbCommand.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
            result = False
        End Try
        Return result
    End Function

#End Region
End Class
