' Reads maintenance installations and their contracts from a Jet database and turns each row into
' a cls_W2Anlage or cls_W2Vertrag object. The file path is Path2App_Data joined directly to
' FileNamebnMOBWartungV2, with no separator added between them. Both functions take the same path.
' They build a parameterized SELECT, open their own OleDb connection, walk the reader row by row,
' copy each non-null column into a new object and append it to a list. They share only those two
' path values. No error reaches the caller: it is shown in a message box and the list built so far
' is returned, so an empty list can mean no matching rows or a failed read.
Imports System.Windows.Forms

Partial Public Class clsFunctions

#Region "W2-Routinen"

    ''' <summary>
    ''' Returns one cls_W2Anlage per matching row for the given numbers. iAnlagenArt picks the
    ''' table: 2 reads WartungsAnlagen and 1 reads WartungsGruppenanlagen. The same value is stored
    ''' in every result and decides which extra columns are read. With any other value the command
    ''' text stays empty, executing it raises an error inside the Try, and the method shows the
    ''' message and returns the empty list. The query has no ORDER BY, so rows come back in whatever
    ''' order the provider delivers them.
    ''' </summary>
    Public Shared Function getW2Anlagen(ByVal sListAnlagenNr As List(Of String), ByVal iAnlagenArt As Integer) As List(Of cls_W2Anlage)

        ' Created before the empty-list check, so every exit returns a list rather than Nothing:
        ' the early return, the normal end and the error path.
        Dim ListW2Anlage As New List(Of cls_W2Anlage)

        'Kriterien zusammensetzen:
        Dim sKriApoNr As String = "("
        ' Builds one "?" per list entry, separated by commas, so three numbers give "(?,?,?)". The
        ' count must match the parameters added below. An empty list returns an empty result at
        ' once, since "IN ()" is not valid.
        If sListAnlagenNr.Count = 0 Then Return ListW2Anlage
        ' The loop variable itself is unused, because only the number of entries matters here;
        ' iCount tells whether a comma must go before the next mark.
        Dim iCount As Integer = 0
        For Each sAnlagenNr As String In sListAnlagenNr
            If iCount > 0 Then sKriApoNr += ","
            sKriApoNr += "?"
            iCount += 1
        Next
        sKriApoNr += ")"


        'MOB-Wartungen-Datenbank öffnen:
        Dim oConn As New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebnMOBWartungV2)

        Dim sSQL As String = ""
        ' Only the placeholder marks are appended to the statement text. The installation numbers
        ' themselves travel solely as parameter values.
        If iAnlagenArt = 2 Then
            sSQL = "SELECT WartungsAnlagen.* FROM WartungsAnlagen WHERE WartungsAnlagen.AnlagenNr IN " & sKriApoNr
        ElseIf iAnlagenArt = 1 Then
            sSQL = "SELECT WartungsGruppenanlagen.* FROM WartungsGruppenanlagen WHERE WartungsGruppenanlagen.AnlagenNr IN " & sKriApoNr
        End If
        ' The connection is handed to the command while still closed; it only has to be open when
        ' ExecuteReader runs.
        Dim oCmd As New OleDb.OleDbCommand(sSQL, oConn)
        ' OleDb binds ? marks by position and ignores parameter names, so this loop must walk the
        ' same list in the same order as the loop that built the marks: the first entry fills the
        ' first ?, and so on. A Nothing entry is sent as an empty string and then matches only
        ' rows whose AnlagenNr is empty. Listing a number twice does not duplicate rows, because
        ' IN matches each row once, and a number with no row simply yields nothing.
        For Each sAnlagenNr As String In sListAnlagenNr
            oCmd.Parameters.AddWithValue("?", If(sAnlagenNr, ""))
        Next
        ' Everything from opening the file to reading the last row is guarded. A missing database
        ' file, a column name the table lacks or a value that Parse cannot read all end in the
        ' message box below.
        Try
            oConn.Open()

            ' The Using block disposes, and so closes, the connection when the block ends, whether
            ' it ends normally or through an exception. The reader is not closed on its own.
            Using oConn

                ' The reader is forward-only: each Read moves to the next row, and columns are
                ' then fetched by name, so a renamed or absent column raises an error as soon as
                ' that line runs.
                Dim oReader_Apo As OleDb.OleDbDataReader = oCmd.ExecuteReader

                ' Wenn die Abfrage Ergebnisse geliefert hat:
                If oReader_Apo.HasRows Then

                    ' Each pass builds a fresh object. A property whose column holds DBNull keeps
                    ' whatever default cls_W2Anlage gives it, and callers cannot tell that apart
                    ' from a stored value equal to the default.
                    While oReader_Apo.Read

                        Dim oW2Anlage As New cls_W2Anlage

                        ' Every column follows one pattern: test for DBNull first, so a missing
                        ' value leaves the property untouched instead of being parsed or assigned.
                        If Not oReader_Apo.Item("AnlagenNr") Is DBNull.Value Then oW2Anlage.AnlagenNr = oReader_Apo("AnlagenNr")

                        ' Integer.Parse works on the text form of the value, so a stored 12 goes
                        ' 12 to "12" to 12. Text that is not a whole number, such as "12a", throws
                        ' and ends the whole read in the catch.
                        If Not oReader_Apo.Item("Abteilungsnummer") Is DBNull.Value Then oW2Anlage.Abteilungsnummer = Integer.Parse(oReader_Apo.Item("Abteilungsnummer").ToString)

                        ' Line feeds become CR LF so the text breaks into lines in Windows
                        ' controls; for example, "Kessel" LF "Keller" becomes "Kessel" CR LF
                        ' "Keller". Single and double quotes are then removed, so Zugang 'Nord'
                        ' becomes Zugang Nord.
                        If Not oReader_Apo.Item("Bemerkung") Is DBNull.Value Then oW2Anlage.Bemerkung = oReader_Apo.Item("Bemerkung").ToString.Replace(ControlChars.Lf, ControlChars.CrLf).Replace("'", "").Replace("""", "")

                        ' Gets the same clean-up as Bemerkung, done in separate steps. The quotes
                        ' are stripped first and line feeds converted last, and the order does not
                        ' change the result because each replacement touches different characters.
                        ' The Nothing check guards the string calls.
                        If Not oReader_Apo.Item("Bezeichnung") Is DBNull.Value Then
                            oW2Anlage.Bezeichnung = oReader_Apo("Bezeichnung")
                            If Not oW2Anlage.Bezeichnung Is Nothing Then
                                oW2Anlage.Bezeichnung = oW2Anlage.Bezeichnung.Replace("'", "")
                                oW2Anlage.Bezeichnung = oW2Anlage.Bezeichnung.Replace("""", "")
                                oW2Anlage.Bezeichnung = oW2Anlage.Bezeichnung.Replace(ControlChars.Lf, ControlChars.CrLf)
                            End If
                        End If

                        ' The twenty user fields, like most text columns that follow, are copied
                        ' as the reader returns them, without removing quotes or converting line
                        ' breaks, unlike Bemerkung and Bezeichnung.
                        If Not oReader_Apo.Item("BenutzerFeld1") Is DBNull.Value Then oW2Anlage.Benutzerfeld1 = oReader_Apo.Item("BenutzerFeld1")
                        If Not oReader_Apo.Item("BenutzerFeld2") Is DBNull.Value Then oW2Anlage.Benutzerfeld2 = oReader_Apo.Item("BenutzerFeld2")
                        If Not oReader_Apo.Item("BenutzerFeld3") Is DBNull.Value Then oW2Anlage.Benutzerfeld3 = oReader_Apo.Item("BenutzerFeld3")
                        If Not oReader_Apo.Item("BenutzerFeld4") Is DBNull.Value Then oW2Anlage.Benutzerfeld4 = oReader_Apo.Item("BenutzerFeld4")
                        If Not oReader_Apo.Item("BenutzerFeld5") Is DBNull.Value Then oW2Anlage.Benutzerfeld5 = oReader_Apo.Item("BenutzerFeld5")
                        If Not oReader_Apo.Item("BenutzerFeld6") Is DBNull.Value Then oW2Anlage.Benutzerfeld6 = oReader_Apo.Item("BenutzerFeld6")
                        If Not oReader_Apo.Item("BenutzerFeld7") Is DBNull.Value Then oW2Anlage.Benutzerfeld7 = oReader_Apo.Item("BenutzerFeld7")
                        If Not oReader_Apo.Item("BenutzerFeld8") Is DBNull.Value Then oW2Anlage.Benutzerfeld8 = oReader_Apo.Item("BenutzerFeld8")
                        If Not oReader_Apo.Item("BenutzerFeld9") Is DBNull.Value Then oW2Anlage.Benutzerfeld9 = oReader_Apo.Item("BenutzerFeld9")
                        If Not oReader_Apo.Item("BenutzerFeld10") Is DBNull.Value Then oW2Anlage.Benutzerfeld10 = oReader_Apo.Item("BenutzerFeld10")
                        If Not oReader_Apo.Item("BenutzerFeld11") Is DBNull.Value Then oW2Anlage.Benutzerfeld11 = oReader_Apo.Item("BenutzerFeld11")
                        If Not oReader_Apo.Item("BenutzerFeld12") Is DBNull.Value Then oW2Anlage.Benutzerfeld12 = oReader_Apo.Item("BenutzerFeld12")
                        If Not oReader_Apo.Item("BenutzerFeld13") Is DBNull.Value Then oW2Anlage.Benutzerfeld13 = oReader_Apo.Item("BenutzerFeld13")
                        If Not oReader_Apo.Item("BenutzerFeld14") Is DBNull.Value Then oW2Anlage.Benutzerfeld14 = oReader_Apo.Item("BenutzerFeld14")
                        If Not oReader_Apo.Item("BenutzerFeld15") Is DBNull.Value Then oW2Anlage.Benutzerfeld15 = oReader_Apo.Item("BenutzerFeld15")
                        If Not oReader_Apo.Item("BenutzerFeld16") Is DBNull.Value Then oW2Anlage.Benutzerfeld16 = oReader_Apo.Item("BenutzerFeld16")
                        If Not oReader_Apo.Item("BenutzerFeld17") Is DBNull.Value Then oW2Anlage.Benutzerfeld17 = oReader_Apo.Item("BenutzerFeld17")
                        If Not oReader_Apo.Item("BenutzerFeld18") Is DBNull.Value Then oW2Anlage.Benutzerfeld18 = oReader_Apo.Item("BenutzerFeld18")
                        If Not oReader_Apo.Item("BenutzerFeld19") Is DBNull.Value Then oW2Anlage.Benutzerfeld19 = oReader_Apo.Item("BenutzerFeld19")
                        If Not oReader_Apo.Item("BenutzerFeld20") Is DBNull.Value Then oW2Anlage.Benutzerfeld20 = oReader_Apo.Item("BenutzerFeld20")

                        If Not oReader_Apo.Item("AdresseEigentuemer") Is DBNull.Value Then oW2Anlage.AdresseEigentuemer = oReader_Apo.Item("AdresseEigentuemer")
                        If Not oReader_Apo.Item("ErfasstUser") Is DBNull.Value Then oW2Anlage.ErfasstUser = oReader_Apo.Item("ErfasstUser")
                        ' Each date goes through its text form. The reader's value is turned into
                        ' a string and parsed back with Date.Parse under the same current culture,
                        ' so the date round-trips. Text that does not parse as a date throws into
                        ' the catch. LockDate below is read the same way.
                        If Not oReader_Apo.Item("ErfasstDatum") Is DBNull.Value Then oW2Anlage.ErfasstDatum = Date.Parse(oReader_Apo.Item("ErfasstDatum").ToString)
                        If Not oReader_Apo.Item("GeaendertUser") Is DBNull.Value Then oW2Anlage.GeaendertUser = oReader_Apo.Item("GeaendertUser")
                        If Not oReader_Apo.Item("GeaendertDatum") Is DBNull.Value Then oW2Anlage.GeaendertDatum = Date.Parse(oReader_Apo.Item("GeaendertDatum").ToString)
                        If Not oReader_Apo.Item("InfoText") Is DBNull.Value Then oW2Anlage.InfoText = oReader_Apo.Item("InfoText")
                        If Not oReader_Apo.Item("Monteur") Is DBNull.Value Then oW2Anlage.Monteur = oReader_Apo.Item("Monteur")


                        If Not oReader_Apo.Item("AdresseRechnung") Is DBNull.Value Then oW2Anlage.AdresseRechnung = oReader_Apo.Item("AdresseRechnung")

                        If Not oReader_Apo.Item("Selekt") Is DBNull.Value Then oW2Anlage.Selekt = oReader_Apo.Item("Selekt")

                        If Not oReader_Apo.Item("ZuProjNr") Is DBNull.Value Then oW2Anlage.ZuProjNr = oReader_Apo.Item("ZuProjNr")
                        If Not oReader_Apo.Item("Rufname") Is DBNull.Value Then oW2Anlage.Rufname = oReader_Apo.Item("Rufname")
                        If Not oReader_Apo.Item("EntstandenAusProjNr") Is DBNull.Value Then oW2Anlage.EntstandenAusProjNr = oReader_Apo.Item("EntstandenAusProjNr")

                        If Not oReader_Apo.Item("Ansprechzeiten") Is DBNull.Value Then oW2Anlage.Ansprechzeiten = oReader_Apo.Item("Ansprechzeiten")
                        If Not oReader_Apo.Item("AnsprechpartnerVorOrt") Is DBNull.Value Then oW2Anlage.AnsprechpartnerVorOrt = oReader_Apo.Item("AnsprechpartnerVorOrt")
                        If Not oReader_Apo.Item("PositionAnsprechpartner") Is DBNull.Value Then oW2Anlage.PositionAnsprechpartnerVorOrt = oReader_Apo.Item("PositionAnsprechpartner")
                        If Not oReader_Apo.Item("RufnummerAnsprechpartner") Is DBNull.Value Then oW2Anlage.RufnummerAnsprechpartnerVorOrt = oReader_Apo.Item("RufnummerAnsprechpartner")

                        If Not oReader_Apo.Item("Organisation") Is DBNull.Value Then oW2Anlage.Organisation = oReader_Apo.Item("Organisation")
                        If Not oReader_Apo.Item("ZuBeachten") Is DBNull.Value Then oW2Anlage.ZuBeachten = oReader_Apo.Item("ZuBeachten")

                        If Not oReader_Apo.Item("AdresseAnlage") Is DBNull.Value Then oW2Anlage.AdresseAnlage = oReader_Apo.Item("AdresseAnlage")
                        If Not oReader_Apo.Item("AnlagenOrt") Is DBNull.Value Then oW2Anlage.AnlagenOrt = oReader_Apo.Item("AnlagenOrt")

                        If Not oReader_Apo.Item("AdresseHausmeister") Is DBNull.Value Then oW2Anlage.AdresseHausmeister = oReader_Apo.Item("AdresseHausmeister")

                        If Not oReader_Apo.Item("AdresseHausverwalter") Is DBNull.Value Then oW2Anlage.AdresseHausverwalter = oReader_Apo.Item("AdresseHausverwalter")
                        If Not oReader_Apo.Item("AdresseMieter") Is DBNull.Value Then oW2Anlage.AdresseMieter = oReader_Apo.Item("AdresseMieter")
                        If Not oReader_Apo.Item("AdressePaechter") Is DBNull.Value Then oW2Anlage.AdressePaechter = oReader_Apo.Item("AdressePaechter")

                        If Not oReader_Apo.Item("AdresseLeistungsempfaenger") Is DBNull.Value Then oW2Anlage.AdresseLeistungsempfaenger = oReader_Apo.Item("AdresseLeistungsempfaenger")

                        If Not oReader_Apo.Item("Qualifikation") Is DBNull.Value Then oW2Anlage.Qualifikation = oReader_Apo.Item("Qualifikation")

                        If Not oReader_Apo.Item("AnlagenStrasse") Is DBNull.Value Then oW2Anlage.AnlagenStrasse = oReader_Apo.Item("AnlagenStrasse")
                        If Not oReader_Apo.Item("AnlagenPlz") Is DBNull.Value Then oW2Anlage.AnlagenPlz = oReader_Apo.Item("AnlagenPlz")
                        If Not oReader_Apo.Item("AnlagenStadt") Is DBNull.Value Then oW2Anlage.AnlagenStadt = oReader_Apo.Item("AnlagenStadt")
                        If Not oReader_Apo.Item("Geokoordinaten") Is DBNull.Value Then oW2Anlage.Geokoordinaten = oReader_Apo.Item("Geokoordinaten")

                        If Not oReader_Apo.Item("Parkmoeglichkeiten") Is DBNull.Value Then oW2Anlage.Parkmoeglichkeiten = oReader_Apo.Item("Parkmoeglichkeiten")
                        If Not oReader_Apo.Item("ZugangHaupteingang") Is DBNull.Value Then oW2Anlage.ZugangHaupteingang = oReader_Apo.Item("ZugangHaupteingang")
                        If Not oReader_Apo.Item("ZugangTechnikraeume") Is DBNull.Value Then oW2Anlage.ZugangTechnikraeume = oReader_Apo.Item("ZugangTechnikraeume")
                        If Not oReader_Apo.Item("Schluesselnummer") Is DBNull.Value Then oW2Anlage.Schluesselnummer = oReader_Apo.Item("Schluesselnummer")

                        If Not oReader_Apo.Item("LockUser") Is DBNull.Value Then oW2Anlage.LockUser = oReader_Apo.Item("LockUser")
                        If Not oReader_Apo.Item("LockDate") Is DBNull.Value Then oW2Anlage.LockDate = Date.Parse(oReader_Apo.Item("LockDate").ToString)

                        ' Each FkAnsprechpartnerId column is parsed as a whole number into the
                        ' matching fk property, one for each role column read above.
                        If Not oReader_Apo.Item("FkAnsprechpartnerIdEigentuemer") Is DBNull.Value Then oW2Anlage.fkAnsprechpartnerIDEigentuemer = Integer.Parse(oReader_Apo.Item("FkAnsprechpartnerIdEigentuemer").ToString)
                        If Not oReader_Apo.Item("FkAnsprechpartnerIdRechnung") Is DBNull.Value Then oW2Anlage.fkAnsprechpartnerIDRechnung = Integer.Parse(oReader_Apo.Item("FkAnsprechpartnerIdRechnung").ToString)
                        If Not oReader_Apo.Item("FkAnsprechpartnerIdAnlage") Is DBNull.Value Then oW2Anlage.fkAnsprechpartnerIDAnlage = Integer.Parse(oReader_Apo.Item("FkAnsprechpartnerIdAnlage").ToString)
                        If Not oReader_Apo.Item("FkAnsprechpartnerIdHausmeister") Is DBNull.Value Then oW2Anlage.fkAnsprechpartnerIDHausmeister = Integer.Parse(oReader_Apo.Item("FkAnsprechpartnerIdHausmeister").ToString)
                        If Not oReader_Apo.Item("FkAnsprechpartnerIdHausverwalter") Is DBNull.Value Then oW2Anlage.fkAnsprechpartnerIDHausverwalter = Integer.Parse(oReader_Apo.Item("FkAnsprechpartnerIdHausverwalter").ToString)
                        If Not oReader_Apo.Item("FkAnsprechpartnerIdMieter") Is DBNull.Value Then oW2Anlage.fkAnsprechpartnerIDMieter = Integer.Parse(oReader_Apo.Item("FkAnsprechpartnerIdMieter").ToString)
                        If Not oReader_Apo.Item("FkAnsprechpartnerIdPaechter") Is DBNull.Value Then oW2Anlage.fkAnsprechpartnerIDPaechter = Integer.Parse(oReader_Apo.Item("FkAnsprechpartnerIdPaechter").ToString)
                        If Not oReader_Apo.Item("FkAnsprechpartnerIdLeistungsempfaenger") Is DBNull.Value Then oW2Anlage.fkAnsprechpartnerIDLeistungsempfaenger = Integer.Parse(oReader_Apo.Item("FkAnsprechpartnerIdLeistungsempfaenger").ToString)

                        If Not oReader_Apo.Item("EmailAdresse") Is DBNull.Value Then oW2Anlage.EmailAdresse = oReader_Apo.Item("EmailAdresse")

                        If Not oReader_Apo.Item("NaechsterEinsatzInfos") Is DBNull.Value Then oW2Anlage.NaechsterEinsatzInfos = oReader_Apo.Item("NaechsterEinsatzInfos")

                        ' FkAntrittsprioritaetKennziffer and Kondition are parsed from text like
                        ' Abteilungsnummer, so a non-numeric value stops the read for all
                        ' remaining rows.
                        If Not oReader_Apo.Item("FkAntrittsprioritaetKennziffer") Is DBNull.Value Then oW2Anlage.fkAntrittsprioritaetKennziffer = Integer.Parse(oReader_Apo.Item("FkAntrittsprioritaetKennziffer").ToString)
                        If Not oReader_Apo.Item("Kondition") Is DBNull.Value Then oW2Anlage.Kondition = Integer.Parse(oReader_Apo.Item("Kondition").ToString)

                        If Not oReader_Apo.Item("Zusatzartikel") Is DBNull.Value Then oW2Anlage.Zusatzartikel = oReader_Apo.Item("Zusatzartikel")

                        ' The kind passed in, not a column, sets _AnlagenArt, so every object in
                        ' one result carries the same kind as the table it came from.
                        oW2Anlage._AnlagenArt = iAnlagenArt

                        ' The shared block above is read from both tables, so each table must
                        ' supply all of those columns. The columns in this branch are looked up
                        ' only in the table that was actually queried.
                        If iAnlagenArt = 1 Then
                            If Not oReader_Apo.Item("fkRahmenanlage") Is DBNull.Value Then oW2Anlage._fkRahmenanlage = oReader_Apo.Item("fkRahmenanlage")

                            ' Unlike the other date columns, this one is assigned as the reader
                            ' returns it, without going through Date.Parse.
                            If Not oReader_Apo.Item("NaechsteWartungFaelligAm") Is DBNull.Value Then oW2Anlage._NaechsteWartungFaelligAm = oReader_Apo.Item("NaechsteWartungFaelligAm")
                            If Not oReader_Apo.Item("NaechsteWartungInfo") Is DBNull.Value Then oW2Anlage._NaechsteWartungInfo = oReader_Apo.Item("NaechsteWartungInfo")

                        ElseIf iAnlagenArt = 2 Then

                            ' For single installations (kind 2), fuel type and the link to a group
                            ' installation are copied, and NaechsterEinsatzAusfuehrenBei is parsed
                            ' as a whole number.
                            If Not oReader_Apo.Item("Brennstoffart") Is DBNull.Value Then oW2Anlage.Brennstoffart = oReader_Apo.Item("Brennstoffart")

                            If Not oReader_Apo.Item("fkGruppenanlage") Is DBNull.Value Then oW2Anlage.fkGruppenanlage = oReader_Apo.Item("fkGruppenanlage")

                            If Not oReader_Apo.Item("NaechsterEinsatzAusfuehrenBei") Is DBNull.Value Then oW2Anlage.NaechsterEinsatzAusfuehrenBei = Integer.Parse(oReader_Apo.Item("NaechsterEinsatzAusfuehrenBei").ToString)

                        End If

                        ' Only a row read in full is added. If a later row fails, the rows already
                        ' in the list are still returned after the message.
                        ListW2Anlage.Add(oW2Anlage)

                    End While

                End If

            End Using

        Catch ex As Exception
            ' The error is shown to the user and not rethrown. The caller receives the list as it
            ' stood, possibly empty, with no sign that anything failed.
            MessageBox.Show("Fehler beim Zugriff auf die W2-Anlagedaten. Systemmeldung: " & ex.Message, "Fehler beim Datenzugriff", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try

        Return ListW2Anlage
    End Function

    ' -----------------------------------------------------------------
    ''' <summary>
    ''' Funktion zum Lesen der W2-Vertragsdaten für eine bestimmte Anlage aus der W2-Wartungsdatenbank. 
    ''' Die Funktion liefert eine Liste, welche die Vertragsdatensätze enthält.
    ''' </summary>
    ''' <param name="sAnlagenNr">Anlagennummer der W2-Anlage, für die die Vertragsdaten gelesen werden sollen</param>
    ''' <returns>Liste mit W2-Vertragsdaten</returns>
    ' -----------------------------------------------------------------
    Public Shared Function getW2Verträge(ByVal sAnlagenNr As String) As List(Of cls_W2Vertrag)

        ' Created before the Try, so the function always returns a list: empty when the number
        ' matches no contract or when the read fails at the first row.
        Dim oW2Verträge As New List(Of cls_W2Vertrag)

        'MOB-Wartungsdatenbank öffnen:
        Dim oConn As New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebnMOBWartungV2)

        'SQL zum Lesen der Verträge, welche der angegebenen Anlage zugeordnet sind:
        Dim sSQL As String = "SELECT WartungsVertraege.* FROM WartungsVertraege WHERE WartungsVertraege.fkAnlagenNr = ? ORDER BY WartungsVertraege.ErfasstDatum ASC"
        ' The single ? is bound by position to the one parameter added next. A Nothing number is
        ' sent as an empty string and then finds only contracts whose fkAnlagenNr is empty.
        Dim oCmd As New OleDb.OleDbCommand(sSQL, oConn)
        oCmd.Parameters.AddWithValue("?", If(sAnlagenNr, ""))
        Try
            oConn.Open()

            Using oConn

                ' The ORDER BY delivers rows oldest first by ErfasstDatum, and the list keeps that
                ' order because each object is appended as it is read.
                Dim oReader_V As OleDb.OleDbDataReader = oCmd.ExecuteReader

                ' Wenn die Abfrage Ergebnisse geliefert hat:
                If oReader_V.HasRows Then
                    ' Datensätze in Liste aufnehmen:
                    While oReader_V.Read
                        Dim oVertrag As New cls_W2Vertrag

                        ' Numeric columns are parsed from their text form; an ID of 57 goes 57 to
                        ' "57" to 57.
                        If Not oReader_V.Item("ID") Is DBNull.Value Then
                            oVertrag.Id = Integer.Parse(oReader_V.Item("ID").ToString)
                        End If


                        If Not oReader_V.Item("VertragsNr") Is DBNull.Value Then
                            ' VertragsNr and fkAnlagenNr are kept as text through ToString, so a
                            ' numeric value such as 1001 becomes "1001".
                            oVertrag.VertragsNr = oReader_V.Item("VertragsNr").ToString
                        End If

                        If Not oReader_V.Item("fkAnlagenNr") Is DBNull.Value Then
                            oVertrag.fkAnlagenNr = oReader_V.Item("fkAnlagenNr").ToString
                        End If

                        If Not oReader_V.Item("Anlagenart") Is DBNull.Value Then
                            oVertrag.Anlagenart = Integer.Parse(oReader_V.Item("Anlagenart").ToString)
                        End If

                        If Not oReader_V.Item("Bezeichnung") Is DBNull.Value Then
                            ' Descriptive text fields lose their single and double quotes, so
                            ' Wartung "Plus" becomes Wartung Plus. Unlike Bemerkung on
                            ' installations, their line breaks are left as stored.
                            oVertrag.Bezeichnung = oReader_V.Item("Bezeichnung").ToString.Replace("'", "").Replace("""", "")
                        End If

                        If Not oReader_V.Item("Beschreibung") Is DBNull.Value Then
                            oVertrag.Beschreibung = oReader_V.Item("Beschreibung").ToString.Replace("'", "").Replace("""", "")
                        End If

                        If Not oReader_V.Item("Datum") Is DBNull.Value Then
                            ' Contract dates take the same text round trip as the installation
                            ' dates: ToString and Date.Parse both use the current culture.
                            oVertrag.Datum = Date.Parse(oReader_V.Item("Datum").ToString)
                        End If

                        If Not oReader_V.Item("Beginn") Is DBNull.Value Then
                            oVertrag.Beginn = Date.Parse(oReader_V.Item("Beginn").ToString)
                        End If


                        If Not oReader_V.Item("Ende") Is DBNull.Value Then
                            oVertrag.Ende = Date.Parse(oReader_V.Item("Ende").ToString)
                        End If


                        If Not oReader_V.Item("Betrag") Is DBNull.Value Then
                            ' Decimal.Parse reads a string that was produced under the same
                            ' culture. Under a comma-decimal culture, 12.5 becomes "12,5" and
                            ' parses back to 12.5, and no rounding happens here.
                            oVertrag.Betrag = Decimal.Parse(oReader_V.Item("Betrag").ToString)
                        End If

                        If Not oReader_V.Item("BetragZuvor") Is DBNull.Value Then
                            oVertrag.BetragZuvor = Decimal.Parse(oReader_V.Item("BetragZuvor").ToString)
                        End If

                        If Not oReader_V.Item("LetztePreisAenderung") Is DBNull.Value Then
                            oVertrag.LetztePreisAenderung = Date.Parse(oReader_V.Item("LetztePreisAenderung").ToString)
                        End If


                        ' The interval, the increase type, the billing month and cycle, the
                        ' department, the condition and the status are all parsed as whole numbers
                        ' in the same way.
                        If Not oReader_V.Item("IntervalErhoehung") Is DBNull.Value Then
                            oVertrag.IntervalErhoehung = Integer.Parse(oReader_V.Item("IntervalErhoehung").ToString)
                        End If


                        If Not oReader_V.Item("ErhoehungsArt") Is DBNull.Value Then
                            oVertrag.ErhoehungsArt = Integer.Parse(oReader_V.Item("ErhoehungsArt").ToString)
                        End If


                        If Not oReader_V.Item("Erhoehung") Is DBNull.Value Then
                            oVertrag.Erhoehung = Decimal.Parse(oReader_V.Item("Erhoehung").ToString)
                        End If

                        If Not oReader_V.Item("VertragGedrucktAm") Is DBNull.Value Then
                            oVertrag.VertragGedrucktAm = Date.Parse(oReader_V.Item("VertragGedrucktAm").ToString)
                        End If

                        If Not oReader_V.Item("VertragZurueck") Is DBNull.Value Then
                            ' Boolean.Parse accepts only the words True or False in any case,
                            ' which is what a Boolean value's ToString produces. Any other text,
                            ' such as a number, throws into the catch.
                            oVertrag.VertragZurueck = Boolean.Parse(oReader_V.Item("VertragZurueck").ToString)
                        End If

                        If Not oReader_V.Item("KalkStunden") Is DBNull.Value Then
                            oVertrag.KalkStunden = Decimal.Parse(oReader_V.Item("KalkStunden").ToString)
                        End If

                        If Not oReader_V.Item("Rechnungsmonat") Is DBNull.Value Then
                            oVertrag.Rechnungsmonat = Integer.Parse(oReader_V.Item("Rechnungsmonat").ToString)
                        End If

                        If Not oReader_V.Item("Rechnungszyklus") Is DBNull.Value Then
                            oVertrag.Rechnungszyklus = Integer.Parse(oReader_V.Item("Rechnungszyklus").ToString)
                        End If


                        If Not oReader_V.Item("Selekt") Is DBNull.Value Then
                            ' Selekt has its quotes stripped here, whereas getW2Anlagen copies the
                            ' installation's Selekt unchanged.
                            oVertrag.Selekt = oReader_V.Item("Selekt").ToString.Replace("'", "").Replace("""", "")
                        End If

                        If Not oReader_V.Item("RechTextNr") Is DBNull.Value Then
                            oVertrag.RechTextNr = oReader_V.Item("RechTextNr").ToString.Replace("'", "").Replace("""", "")
                        End If

                        If Not oReader_V.Item("LetzteRechnung") Is DBNull.Value Then
                            oVertrag.LetzteRechnung = Date.Parse(oReader_V.Item("LetzteRechnung").ToString)
                        End If

                        If Not oReader_V.Item("AbteilungsNr") Is DBNull.Value Then
                            oVertrag.AbteilungsNr = Integer.Parse(oReader_V.Item("AbteilungsNr").ToString)
                        End If


                        If Not oReader_V.Item("Kondition") Is DBNull.Value Then
                            oVertrag.Kondition = Integer.Parse(oReader_V.Item("Kondition").ToString)
                        End If
                        If Not oReader_V.Item("KuendigungsGrund") Is DBNull.Value Then
                            oVertrag.KuendigungsGrund = oReader_V.Item("KuendigungsGrund").ToString.Replace("'", "").Replace("""", "")
                        End If


                        If Not oReader_V.Item("KuendigungsDatum") Is DBNull.Value Then
                            oVertrag.KuendigungsDatum = Date.Parse(oReader_V.Item("KuendigungsDatum").ToString)
                        End If


                        If Not oReader_V.Item("LetzterLeistungsMonat") Is DBNull.Value Then
                            oVertrag.LetzterLeistungsMonat = Date.Parse(oReader_V.Item("LetzterLeistungsMonat").ToString)
                        End If


                        ' All ten contract user fields have quotes removed, unlike the twenty
                        ' installation user fields, which are copied raw.
                        If Not oReader_V.Item("Benutzerfeld1") Is DBNull.Value Then
                            oVertrag.Benutzerfeld1 = oReader_V.Item("Benutzerfeld1").ToString.Replace("'", "").Replace("""", "")
                        End If

                        If Not oReader_V.Item("Benutzerfeld2") Is DBNull.Value Then
                            oVertrag.Benutzerfeld2 = oReader_V.Item("Benutzerfeld2").ToString.Replace("'", "").Replace("""", "")
                        End If

                        If Not oReader_V.Item("Benutzerfeld3") Is DBNull.Value Then
                            oVertrag.Benutzerfeld3 = oReader_V.Item("Benutzerfeld3").ToString.Replace("'", "").Replace("""", "")
                        End If

                        If Not oReader_V.Item("Benutzerfeld4") Is DBNull.Value Then
                            oVertrag.Benutzerfeld4 = oReader_V.Item("Benutzerfeld4").ToString.Replace("'", "").Replace("""", "")
                        End If

                        If Not oReader_V.Item("Benutzerfeld5") Is DBNull.Value Then
                            oVertrag.Benutzerfeld5 = oReader_V.Item("Benutzerfeld5").ToString.Replace("'", "").Replace("""", "")
                        End If

                        If Not oReader_V.Item("Benutzerfeld6") Is DBNull.Value Then
                            oVertrag.Benutzerfeld6 = oReader_V.Item("Benutzerfeld6").ToString.Replace("'", "").Replace("""", "")
                        End If

                        If Not oReader_V.Item("Benutzerfeld7") Is DBNull.Value Then
                            oVertrag.Benutzerfeld7 = oReader_V.Item("Benutzerfeld7").ToString.Replace("'", "").Replace("""", "")
                        End If

                        If Not oReader_V.Item("Benutzerfeld8") Is DBNull.Value Then
                            oVertrag.Benutzerfeld8 = oReader_V.Item("Benutzerfeld8").ToString.Replace("'", "").Replace("""", "")
                        End If

                        If Not oReader_V.Item("Benutzerfeld9") Is DBNull.Value Then
                            oVertrag.Benutzerfeld9 = oReader_V.Item("Benutzerfeld9").ToString.Replace("'", "").Replace("""", "")
                        End If

                        If Not oReader_V.Item("Benutzerfeld10") Is DBNull.Value Then
                            oVertrag.Benutzerfeld10 = oReader_V.Item("Benutzerfeld10").ToString.Replace("'", "").Replace("""", "")
                        End If

                        If Not oReader_V.Item("ErfasstUser") Is DBNull.Value Then
                            ' ErfasstUser and GeaendertUser are copied as returned, without the
                            ' quote stripping applied to the descriptive fields.
                            oVertrag.ErfasstUser = oReader_V.Item("ErfasstUser")
                        End If

                        If Not oReader_V.Item("ErfasstDatum") Is DBNull.Value Then
                            oVertrag.ErfasstDatum = Date.Parse(oReader_V.Item("ErfasstDatum").ToString)
                        End If

                        If Not oReader_V.Item("GeaendertUser") Is DBNull.Value Then
                            oVertrag.GeaendertUser = oReader_V.Item("GeaendertUser")
                        End If

                        If Not oReader_V.Item("GeaendertDatum") Is DBNull.Value Then
                            oVertrag.GeaendertDatum = Date.Parse(oReader_V.Item("GeaendertDatum").ToString)
                        End If

                        If Not oReader_V.Item("Status") Is DBNull.Value Then
                            oVertrag.Status = Integer.Parse(oReader_V.Item("Status").ToString)
                        End If

                        If Not oReader_V.Item("AbrechnungNachErbrachterLeistung") Is DBNull.Value Then
                            ' Parsed with Boolean.Parse like VertragZurueck, so the same rule on
                            ' True or False text applies.
                            oVertrag.AbrechnungNachErbrachterLeistung = Boolean.Parse(oReader_V.Item("AbrechnungNachErbrachterLeistung").ToString)
                        End If

                        If Not oReader_V.Item("Auftragsnummer") Is DBNull.Value Then
                            ' Copied as the reader returns it, with no conversion or clean-up.
                            oVertrag.Auftragsnummer = oReader_V.Item("Auftragsnummer")
                        End If

                        'Datensatz in Liste aufnehmen:
                        oW2Verträge.Add(oVertrag)

                    End While
                End If

            End Using

        Catch ex As Exception
            ' As in getW2Anlagen, the failure is only shown. Contracts read before the failing row
            ' stay in the list, and those after it are absent.
            MessageBox.Show("Fehler beim Zugriff auf die W2-Vertragsdaten. Systemmeldung: " & ex.Message, "Fehler beim Datenzugriff", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try

        ' The list is returned oldest first, possibly empty, whether or not an error occurred.
        Return oW2Verträge
    End Function

#End Region

End Class
