' Two shared loaders read the devices recorded for one plant number and one assembly order number.
' One reads from the WartungsGeraeteINSERT table and the other from WartungsGeraeteUPDATE, and
' both return them as a List(Of cls_W2Geraet). Each call builds its own Jet OLE DB connection to
' the file named by clsFunctions.Path2App_Data plus clsFunctions.FileNamebnMOBWartungV2, runs a
' two-parameter SELECT, and copies every matching row column by column onto a new cls_W2Geraet
' whose constructor receives an eHerkunftstyp value naming the source table. The two methods share
' no state apart from those two path fields, so they can be called independently and in any order.
' Any exception is shown in a message box and swallowed, so callers always receive a list,
' possibly empty or partly filled.
Imports Microsoft.Win32
Imports System.Data.OleDb
Imports C1.Win.C1FlexGrid

Partial Public Class clsFunctions

#Region "Properties"

#End Region

#Region "Public Shared Functions"

    ''' <summary>
    ''' Öffnen Tabelle WartungsGeraeteINSERT und die darin enthaltenen Datensätze
    ''' Voraussetzung: Öffnen der Verbindung zur Datenbank bnMOBWartungV2.mdb
    ''' </summary>
    ''' <param name="sAnlagenNr">Pflichtwert - Anlagennummer, für die die W2-Gerätedatensätze ermittelt werden sollen</param>
    ''' <param name="sMontageauftragsnummer">Pflichtwert - Montageauftragsnummer, in deren Zuge das W2-Gerät erfasst wurde</param>
    ''' <returns>Liste der geladenen W2-Geräte im Zuge der Montageauftragsnummer</returns>
    Public Shared Function getW2GeräteINSERTsOnly(ByVal sAnlagenNr As String _
                                         , ByVal sMontageauftragsnummer As String) As List(Of cls_W2Geraet)

        '*** Vorbereitung des Ergebnis(ses)
        Dim lW2Geräte As New List(Of cls_W2Geraet)

        '*** Öffnen einer OleDb-Connection
        Dim OleDbCon As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & clsFunctions.Path2App_Data & clsFunctions.FileNamebnMOBWartungV2)

        '*** Öffnen der DB
        Try

            ' Open runs before the Using block begins. If the database file is missing or the OLE
            ' DB provider cannot be loaded, control goes straight to the Catch and the method
            ' returns the still empty list.
            OleDbCon.Open()

            ' End Using disposes the connection whether the row loop finishes normally or a row
            ' throws. Each call therefore ends with its connection closed before the list is
            ' returned.
            Using OleDbCon

                ' The SELECT text is assembled piece by piece; the two values to match are never
                ' concatenated into it but are passed as command parameters below.
                Dim i_sql As String
                ' A fresh command and reader are created on every call; nothing here is cached
                ' between calls.
                Dim oleDbCmd As OleDbCommand
                Dim oleDbRd As OleDbDataReader
                ' i_cls is reassigned to a new instance for each row read, so every list entry is
                ' its own object even though one variable is reused.
                Dim i_cls As cls_W2Geraet

                '*** Aufbau des SELECT-Statements
                i_sql = "SELECT WartungsGeraeteINSERT.* FROM WartungsGeraeteINSERT"
                ' The ? placeholders are positional. OLE DB binds parameters in the order they are
                ' added to the collection and does not match them by name, so the first
                ' AddWithValue below fills this placeholder.
                i_sql = i_sql & " WHERE WartungsGeraeteINSERT.FkAnlagenNr = ?"
                ' Both conditions must hold, so a row comes back only when its plant number and
                ' its assembly order number both equal the arguments. SELECT with .* returns every
                ' column, and the mapping below looks each one up by name.
                i_sql = i_sql & " AND WartungsGeraeteINSERT.WGMontageauftragsnummer = ?"

                '*** Vorbereitung des  Select-Befehls
                oleDbCmd = New OleDbCommand(i_sql, OleDbCon)
                ' If(..., String.Empty) turns a Nothing argument into an empty string, so
                ' AddWithValue never receives Nothing. A Nothing argument then matches only rows
                ' whose FkAnlagenNr holds that same empty text and never rows where the column is
                ' NULL, because = is never true against NULL. The "@FkAnlagenNr" name is only a
                ' label.
                oleDbCmd.Parameters.AddWithValue("@FkAnlagenNr", If(sAnlagenNr, String.Empty))
                ' Being added second, this value binds to the second ?, the order number.
                ' Exchanging the two AddWithValue lines would exchange the filters without any
                ' error and usually return no rows.
                oleDbCmd.Parameters.AddWithValue("@WGMontageauftragsnummer", If(sMontageauftragsnummer, String.Empty))

                '*** Erzeugung des DataReaders
                oleDbRd = oleDbCmd.ExecuteReader

                '*** Durchlauf des Select-Ergebnisses
                If oleDbRd.HasRows Then

                    ' Read moves to the next row and returns False after the last one. With no
                    ' matching rows HasRows is False, the loop is skipped, and the method returns
                    ' an empty list.
                    Do While oleDbRd.Read

                        '*** Vorbereitung des Klassen-Datensatzes
                        i_cls = New cls_W2Geraet(cls_W2Geraet.eHerkunftstyp.INSERT_MobMonteur)

                        '*** GUID-Information für den Geräte-Update in der Gruppe Gruppe_GUID
                        If Not oleDbRd.Item("WGGuid") Is DBNull.Value Then
                            ' Every column below is guarded by a DBNull test, so a NULL leaves
                            ' that property as the cls_W2Geraet constructor set it instead of
                            ' overwriting it. WGGuid is kept as text via ToString; for a
                            ' GUID-typed column that gives the standard hyphenated form.
                            i_cls._INSERTGuid = oleDbRd.Item("WGGuid").ToString
                        End If

                        '*** GUID der Auftragsnummer, in deren Zuge das W2-Gerät erfasst wurde
                        If Not oleDbRd.Item("WGMontageauftragsnummer") Is DBNull.Value Then
                            ' Jet compares text without regard to letter case by default, so the
                            ' stored order number can differ in case from sMontageauftragsnummer.
                            ' It is the stored spelling that is copied here.
                            i_cls._INSERTMontageauftragsnummer = oleDbRd.Item("WGMontageauftragsnummer").ToString
                        End If

                        '*** geraeteid variablen
                        If Not oleDbRd.Item("GeraeteId") Is DBNull.Value Then
                            ' Numbers pass through ToString and Integer.Parse rather than a direct
                            ' cast. An integer column such as 4711 parses to 4711, but a
                            ' fractional value such as 12.5 renders with a decimal separator, and
                            ' Integer.Parse then throws FormatException. That jumps to the Catch
                            ' and stops the load for all following rows.
                            i_cls.GeraeteId = Integer.Parse(oleDbRd.Item("GeraeteId").ToString)
                        End If

                        If Not oleDbRd.Item("Bauteil") Is DBNull.Value Then
                            ' All text fields except the two user names drop every single and
                            ' double quote character. For example, a stored Bauteil of Kessel
                            ' "Nord" 'A' arrives as Kessel Nord A. The caller sees only the
                            ' stripped value, never the stored one.
                            i_cls.Bauteil = oleDbRd.Item("Bauteil").ToString.Replace("'", "").Replace("""", "")
                        End If

                        If Not oleDbRd.Item("FkGruppeId") Is DBNull.Value Then
                            ' FkGruppeId uses the same Parse path as GeraeteId, so it must hold a
                            ' whole number that fits in an Integer; a larger value throws
                            ' OverflowException and ends the load like a format error.
                            i_cls.fkGruppeId = Integer.Parse(oleDbRd.Item("FkGruppeId").ToString)
                        End If

                        If Not oleDbRd.Item("FkEbeneId") Is DBNull.Value Then
                            ' FkEbeneId follows the same rule. A NULL here keeps the constructor's
                            ' value, which the caller cannot tell apart from a stored value equal
                            ' to it.
                            i_cls.fkEbeneId = Integer.Parse(oleDbRd.Item("FkEbeneId").ToString)
                        End If

                        If Not oleDbRd.Item("Hersteller") Is DBNull.Value Then
                            ' Hersteller is kept as text with quotes removed; other punctuation
                            ' such as hyphens or ampersands passes through unchanged.
                            i_cls.Hersteller = oleDbRd.Item("Hersteller").ToString.Replace("'", "").Replace("""", "")
                        End If

                        If Not oleDbRd.Item("Typ") Is DBNull.Value Then
                            ' Typ is treated like Hersteller: quotes are stripped and nothing else
                            ' changes.
                            i_cls.Typ = oleDbRd.Item("Typ").ToString.Replace("'", "").Replace("""", "")
                        End If

                        If Not oleDbRd.Item("Leistung") Is DBNull.Value Then
                            ' Leistung is taken as text, not parsed, so whatever units or
                            ' separators are stored in the column are kept as they are, minus
                            ' quote characters.
                            i_cls.Leistung = oleDbRd.Item("Leistung").ToString.Replace("'", "").Replace("""", "")
                        End If

                        If Not oleDbRd.Item("Baujahr") Is DBNull.Value Then
                            ' Baujahr goes through Integer.Parse, so it must be a plain whole
                            ' number. A stored text such as ca. 1998 throws FormatException and
                            ' aborts the remaining rows.
                            i_cls.Baujahr = Integer.Parse(oleDbRd.Item("Baujahr").ToString)
                        End If

                        If Not oleDbRd.Item("Seriennummer") Is DBNull.Value Then
                            ' Seriennummer stays text, so leading zeros survive: 00123 stays
                            ' 00123, whereas the Integer.Parse path used for Baujahr would turn it
                            ' into 123.
                            i_cls.Seriennummer = oleDbRd.Item("Seriennummer").ToString.Replace("'", "").Replace("""", "")
                        End If

                        If Not oleDbRd.Item("Wartungsminuten") Is DBNull.Value Then
                            ' Wartungsminuten is handled like the text fields, with quote
                            ' stripping and no Integer.Parse, unlike Menge and Baujahr.
                            i_cls.Wartungsminuten = oleDbRd.Item("Wartungsminuten").ToString.Replace("'", "").Replace("""", "")
                        End If

                        If Not oleDbRd.Item("Raumzuordnung") Is DBNull.Value Then
                            ' Raumzuordnung is parsed as a whole number, so the same format and
                            ' overflow rules as GeraeteId apply.
                            i_cls.Raumzuordnung = Integer.Parse(oleDbRd.Item("Raumzuordnung").ToString)
                        End If

                        If Not oleDbRd.Item("HerkunftPoskey") Is DBNull.Value Then
                            ' The column is requested as HerkunftPoskey. OleDbDataReader tries an
                            ' exact name match first and then falls back to a case-insensitive
                            ' one, so a column stored as HerkunftPosKey is still found.
                            i_cls.HerkunftPosKey = oleDbRd.Item("HerkunftPoskey").ToString.Replace("'", "").Replace("""", "")
                        End If

                        If Not oleDbRd.Item("Drucken") Is DBNull.Value Then
                            ' Boolean.Parse accepts only the texts True and False, ignoring case
                            ' and surrounding blanks. A Yes/No column yields a Boolean whose
                            ' ToString is one of those, but a numeric column holding -1 or 1 would
                            ' throw.
                            i_cls.Drucken = Boolean.Parse(oleDbRd.Item("Drucken").ToString)
                        End If

                        If Not oleDbRd.Item("FuehrungsArtikel") Is DBNull.Value Then
                            ' FuehrungsArtikel is copied as text with quotes removed, in the same
                            ' way as Bauteil.
                            i_cls.FuehrungsArtikel = oleDbRd.Item("FuehrungsArtikel").ToString.Replace("'", "").Replace("""", "")
                        End If

                        If Not oleDbRd.Item("Info") Is DBNull.Value Then
                            ' Info is often free text; any quotes typed into it are lost here, so
                            ' a note reading 5" Rohr comes back as 5 Rohr.
                            i_cls.Info = oleDbRd.Item("Info").ToString.Replace("'", "").Replace("""", "")
                        End If

                        If Not oleDbRd.Item("ErfasstUser") Is DBNull.Value Then
                            ' ErfasstUser and GeaendertUser are the only text fields copied
                            ' without removing quotes, so a stored value like ab'c keeps its
                            ' apostrophe.
                            i_cls.ErfasstUser = oleDbRd.Item("ErfasstUser").ToString
                        End If

                        If Not oleDbRd.Item("ErfasstDatum") Is DBNull.Value Then
                            ' The date makes a round trip through text. A Date column renders in
                            ' the current culture's general format, and DateTime.Parse reads it
                            ' back in the same culture, so the value keeps date and time to the
                            ' second but loses any fraction of a second.
                            i_cls.ErfasstDatum = DateTime.Parse(oleDbRd.Item("ErfasstDatum").ToString)
                        End If

                        If Not oleDbRd.Item("GeaendertUser") Is DBNull.Value Then
                            ' GeaendertUser is copied verbatim, like ErfasstUser.
                            i_cls.GeaendertUser = oleDbRd.Item("GeaendertUser").ToString
                        End If

                        If Not oleDbRd.Item("GeaendertDatum") Is DBNull.Value Then
                            ' GeaendertDatum goes through the same culture-bound ToString and
                            ' Parse round trip as ErfasstDatum.
                            i_cls.GeaendertDatum = DateTime.Parse(oleDbRd.Item("GeaendertDatum").ToString)
                        End If

                        If Not oleDbRd.Item("Menge") Is DBNull.Value Then
                            ' Menge must be a whole number. A stored quantity of 2.5 fails
                            ' Integer.Parse, ends the loop, and leaves earlier rows in the list.
                            i_cls.Menge = Integer.Parse(oleDbRd.Item("Menge").ToString)
                        End If

                        If Not oleDbRd.Item("NichtKonvertierbar") Is DBNull.Value Then
                            ' NichtKonvertierbar is kept as quote-stripped text.
                            i_cls.NichtKonvertierbar = oleDbRd.Item("NichtKonvertierbar").ToString.Replace("'", "").Replace("""", "")
                        End If

                        '*** Variablen für zusätzliche Benutzer-Informationen
                        '*** max. 50 Wert sind hier vorgesehen
                        If Not oleDbRd.Item("Benutzer1") Is DBNull.Value Then
                            ' Each of the fifty columns Benutzer1 to Benutzer50 is read by name,
                            ' so the table must contain all of them. A single missing name makes
                            ' Item throw IndexOutOfRangeException on the first row, and the method
                            ' then returns an empty list after the error message.
                            i_cls.Benutzer1 = oleDbRd.Item("Benutzer1").ToString.Replace("'", "").Replace("""", "")
                        End If

                        If Not oleDbRd.Item("Benutzer2") Is DBNull.Value Then
                            i_cls.Benutzer2 = oleDbRd.Item("Benutzer2").ToString.Replace("'", "").Replace("""", "")
                        End If

                        If Not oleDbRd.Item("Benutzer3") Is DBNull.Value Then
                            i_cls.Benutzer3 = oleDbRd.Item("Benutzer3").ToString.Replace("'", "").Replace("""", "")
                        End If

                        If Not oleDbRd.Item("Benutzer4") Is DBNull.Value Then
                            i_cls.Benutzer4 = oleDbRd.Item("Benutzer4").ToString.Replace("'", "").Replace("""", "")
                        End If

                        If Not oleDbRd.Item("Benutzer5") Is DBNull.Value Then
                            i_cls.Benutzer5 = oleDbRd.Item("Benutzer5").ToString.Replace("'", "").Replace("""", "")
                        End If

                        If Not oleDbRd.Item("Benutzer6") Is DBNull.Value Then
                            i_cls.Benutzer6 = oleDbRd.Item("Benutzer6").ToString.Replace("'", "").Replace("""", "")
                        End If

                        If Not oleDbRd.Item("Benutzer7") Is DBNull.Value Then
                            i_cls.Benutzer7 = oleDbRd.Item("Benutzer7").ToString.Replace("'", "").Replace("""", "")
                        End If

                        If Not oleDbRd.Item("Benutzer8") Is DBNull.Value Then
                            i_cls.Benutzer8 = oleDbRd.Item("Benutzer8").ToString.Replace("'", "").Replace("""", "")
                        End If

                        If Not oleDbRd.Item("Benutzer9") Is DBNull.Value Then
                            i_cls.Benutzer9 = oleDbRd.Item("Benutzer9").ToString.Replace("'", "").Replace("""", "")
                        End If

                        If Not oleDbRd.Item("Benutzer10") Is DBNull.Value Then
                            i_cls.Benutzer10 = oleDbRd.Item("Benutzer10").ToString.Replace("'", "").Replace("""", "")
                        End If

                        If Not oleDbRd.Item("Benutzer11") Is DBNull.Value Then
                            ' The Benutzer fields get no parsing or trimming; apart from quote
                            ' removal, the stored text, including blanks, reaches the object
                            ' unchanged.
                            i_cls.Benutzer11 = oleDbRd.Item("Benutzer11").ToString.Replace("'", "").Replace("""", "")
                        End If

                        If Not oleDbRd.Item("Benutzer12") Is DBNull.Value Then
                            i_cls.Benutzer12 = oleDbRd.Item("Benutzer12").ToString.Replace("'", "").Replace("""", "")
                        End If

                        If Not oleDbRd.Item("Benutzer13") Is DBNull.Value Then
                            i_cls.Benutzer13 = oleDbRd.Item("Benutzer13").ToString.Replace("'", "").Replace("""", "")
                        End If

                        If Not oleDbRd.Item("Benutzer14") Is DBNull.Value Then
                            i_cls.Benutzer14 = oleDbRd.Item("Benutzer14").ToString.Replace("'", "").Replace("""", "")
                        End If

                        If Not oleDbRd.Item("Benutzer15") Is DBNull.Value Then
                            i_cls.Benutzer15 = oleDbRd.Item("Benutzer15").ToString.Replace("'", "").Replace("""", "")
                        End If

                        If Not oleDbRd.Item("Benutzer16") Is DBNull.Value Then
                            i_cls.Benutzer16 = oleDbRd.Item("Benutzer16").ToString.Replace("'", "").Replace("""", "")
                        End If

                        If Not oleDbRd.Item("Benutzer17") Is DBNull.Value Then
                            i_cls.Benutzer17 = oleDbRd.Item("Benutzer17").ToString.Replace("'", "").Replace("""", "")
                        End If

                        If Not oleDbRd.Item("Benutzer18") Is DBNull.Value Then
                            i_cls.Benutzer18 = oleDbRd.Item("Benutzer18").ToString.Replace("'", "").Replace("""", "")
                        End If

                        If Not oleDbRd.Item("Benutzer19") Is DBNull.Value Then
                            i_cls.Benutzer19 = oleDbRd.Item("Benutzer19").ToString.Replace("'", "").Replace("""", "")
                        End If

                        If Not oleDbRd.Item("Benutzer20") Is DBNull.Value Then
                            i_cls.Benutzer20 = oleDbRd.Item("Benutzer20").ToString.Replace("'", "").Replace("""", "")
                        End If

                        If Not oleDbRd.Item("Benutzer21") Is DBNull.Value Then
                            i_cls.Benutzer21 = oleDbRd.Item("Benutzer21").ToString.Replace("'", "").Replace("""", "")
                        End If

                        If Not oleDbRd.Item("Benutzer22") Is DBNull.Value Then
                            i_cls.Benutzer22 = oleDbRd.Item("Benutzer22").ToString.Replace("'", "").Replace("""", "")
                        End If

                        If Not oleDbRd.Item("Benutzer23") Is DBNull.Value Then
                            i_cls.Benutzer23 = oleDbRd.Item("Benutzer23").ToString.Replace("'", "").Replace("""", "")
                        End If

                        If Not oleDbRd.Item("Benutzer24") Is DBNull.Value Then
                            i_cls.Benutzer24 = oleDbRd.Item("Benutzer24").ToString.Replace("'", "").Replace("""", "")
                        End If

                        If Not oleDbRd.Item("Benutzer25") Is DBNull.Value Then
                            i_cls.Benutzer25 = oleDbRd.Item("Benutzer25").ToString.Replace("'", "").Replace("""", "")
                        End If

                        If Not oleDbRd.Item("Benutzer26") Is DBNull.Value Then
                            i_cls.Benutzer26 = oleDbRd.Item("Benutzer26").ToString.Replace("'", "").Replace("""", "")
                        End If

                        If Not oleDbRd.Item("Benutzer27") Is DBNull.Value Then
                            i_cls.Benutzer27 = oleDbRd.Item("Benutzer27").ToString.Replace("'", "").Replace("""", "")
                        End If

                        If Not oleDbRd.Item("Benutzer28") Is DBNull.Value Then
                            i_cls.Benutzer28 = oleDbRd.Item("Benutzer28").ToString.Replace("'", "").Replace("""", "")
                        End If

                        If Not oleDbRd.Item("Benutzer29") Is DBNull.Value Then
                            i_cls.Benutzer29 = oleDbRd.Item("Benutzer29").ToString.Replace("'", "").Replace("""", "")
                        End If

                        If Not oleDbRd.Item("Benutzer30") Is DBNull.Value Then
                            i_cls.Benutzer30 = oleDbRd.Item("Benutzer30").ToString.Replace("'", "").Replace("""", "")
                        End If

                        If Not oleDbRd.Item("Benutzer31") Is DBNull.Value Then
                            i_cls.Benutzer31 = oleDbRd.Item("Benutzer31").ToString.Replace("'", "").Replace("""", "")
                        End If

                        If Not oleDbRd.Item("Benutzer32") Is DBNull.Value Then
                            i_cls.Benutzer32 = oleDbRd.Item("Benutzer32").ToString.Replace("'", "").Replace("""", "")
                        End If

                        If Not oleDbRd.Item("Benutzer33") Is DBNull.Value Then
                            i_cls.Benutzer33 = oleDbRd.Item("Benutzer33").ToString.Replace("'", "").Replace("""", "")
                        End If

                        If Not oleDbRd.Item("Benutzer34") Is DBNull.Value Then
                            i_cls.Benutzer34 = oleDbRd.Item("Benutzer34").ToString.Replace("'", "").Replace("""", "")
                        End If

                        If Not oleDbRd.Item("Benutzer35") Is DBNull.Value Then
                            i_cls.Benutzer35 = oleDbRd.Item("Benutzer35").ToString.Replace("'", "").Replace("""", "")
                        End If

                        If Not oleDbRd.Item("Benutzer36") Is DBNull.Value Then
                            i_cls.Benutzer36 = oleDbRd.Item("Benutzer36").ToString.Replace("'", "").Replace("""", "")
                        End If

                        If Not oleDbRd.Item("Benutzer37") Is DBNull.Value Then
                            ' The Benutzer columns are read in ascending order, but reading by
                            ' name means their physical order in the table does not matter.
                            i_cls.Benutzer37 = oleDbRd.Item("Benutzer37").ToString.Replace("'", "").Replace("""", "")
                        End If

                        If Not oleDbRd.Item("Benutzer38") Is DBNull.Value Then
                            i_cls.Benutzer38 = oleDbRd.Item("Benutzer38").ToString.Replace("'", "").Replace("""", "")
                        End If

                        If Not oleDbRd.Item("Benutzer39") Is DBNull.Value Then
                            i_cls.Benutzer39 = oleDbRd.Item("Benutzer39").ToString.Replace("'", "").Replace("""", "")
                        End If

                        If Not oleDbRd.Item("Benutzer40") Is DBNull.Value Then
                            i_cls.Benutzer40 = oleDbRd.Item("Benutzer40").ToString.Replace("'", "").Replace("""", "")
                        End If

                        If Not oleDbRd.Item("Benutzer41") Is DBNull.Value Then
                            i_cls.Benutzer41 = oleDbRd.Item("Benutzer41").ToString.Replace("'", "").Replace("""", "")
                        End If

                        If Not oleDbRd.Item("Benutzer42") Is DBNull.Value Then
                            i_cls.Benutzer42 = oleDbRd.Item("Benutzer42").ToString.Replace("'", "").Replace("""", "")
                        End If

                        If Not oleDbRd.Item("Benutzer43") Is DBNull.Value Then
                            i_cls.Benutzer43 = oleDbRd.Item("Benutzer43").ToString.Replace("'", "").Replace("""", "")
                        End If

                        If Not oleDbRd.Item("Benutzer44") Is DBNull.Value Then
                            i_cls.Benutzer44 = oleDbRd.Item("Benutzer44").ToString.Replace("'", "").Replace("""", "")
                        End If

                        If Not oleDbRd.Item("Benutzer45") Is DBNull.Value Then
                            i_cls.Benutzer45 = oleDbRd.Item("Benutzer45").ToString.Replace("'", "").Replace("""", "")
                        End If

                        If Not oleDbRd.Item("Benutzer46") Is DBNull.Value Then
                            i_cls.Benutzer46 = oleDbRd.Item("Benutzer46").ToString.Replace("'", "").Replace("""", "")
                        End If

                        If Not oleDbRd.Item("Benutzer47") Is DBNull.Value Then
                            i_cls.Benutzer47 = oleDbRd.Item("Benutzer47").ToString.Replace("'", "").Replace("""", "")
                        End If

                        If Not oleDbRd.Item("Benutzer48") Is DBNull.Value Then
                            i_cls.Benutzer48 = oleDbRd.Item("Benutzer48").ToString.Replace("'", "").Replace("""", "")
                        End If

                        If Not oleDbRd.Item("Benutzer49") Is DBNull.Value Then
                            i_cls.Benutzer49 = oleDbRd.Item("Benutzer49").ToString.Replace("'", "").Replace("""", "")
                        End If

                        If Not oleDbRd.Item("Benutzer50") Is DBNull.Value Then
                            ' This is the last column read for the row. The object is added to the
                            ' list only after every assignment above has succeeded, so a row that
                            ' throws partway through never appears half filled in the result.
                            i_cls.Benutzer50 = oleDbRd.Item("Benutzer50").ToString.Replace("'", "").Replace("""", "")
                        End If

                        '*** Speichern im Ergebnis-Array
                        lW2Geräte.Add(i_cls)

                    Loop

                End If

            End Using

        Catch ex As Exception

            '*** Info-Message
            MessageBox.Show("Fehler beim Zugriff auf die W2-Gerätedaten / Stammdaten, Updates und/oder Inserts. Systemmeldung: " & ex.Message _
                                , "Fehler beim Datenzugriff" _
                                , MessageBoxButtons.OK _
                                , MessageBoxIcon.Error _
                                , MessageBoxDefaultButton.Button1)
        End Try

        ' Return lies outside the Try, so it is reached after success and after an error alike,
        ' and the caller always gets a list, never Nothing. For example, if the third matching row
        ' has Baujahr unbekannt, the first two objects are returned and the message box has
        ' already been shown.
        Return lW2Geräte

    End Function

    ''' <summary>
    ''' Öffnen Tabelle WartungsGeraeteUPDATE und die darin enthaltenen Datensätze
    ''' Voraussetzung: Öffnen der Verbindung zur Datenbank bnMOBWartungV2.mdb
    ''' </summary>
    ''' <param name="sAnlagenNr">Pflichtwert - Anlagennummer, für die die W2-Gerätedatensätze ermittelt werden sollen</param>
    ''' <param name="sMontageauftragsnummer">Pflichtwert - Montageauftragsnummer, in deren Zuge das W2-Gerät erfasst wurde</param>
    ''' <returns>Liste der geladenen W2-Geräte im Zuge der Montageauftragsnummer</returns>
    Public Shared Function getW2GeräteUPDATEsOnly(ByVal sAnlagenNr As String _
                                         , ByVal sMontageauftragsnummer As String) As List(Of cls_W2Geraet)

        '*** Vorbereitung des Ergebnis(ses)
        Dim lW2Geräte As New List(Of cls_W2Geraet)

        '*** Öffnen einer OleDb-Connection
        Dim OleDbCon As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & clsFunctions.Path2App_Data & clsFunctions.FileNamebnMOBWartungV2)

        '*** Öffnen der DB
        Try

            ' This loader mirrors getW2GeräteINSERTsOnly but reads WartungsGeraeteUPDATE. It opens
            ' its own connection, so calling both loaders for one order opens and closes the file
            ' twice, one after the other.
            OleDbCon.Open()

            ' The connection is released at End Using on both the normal path and the exception
            ' path, before the list is returned.
            Using OleDbCon

                Dim i_sql As String
                Dim oleDbCmd As OleDbCommand
                Dim oleDbRd As OleDbDataReader
                ' As in the INSERT loader, this variable is pointed at a new object on every pass
                ' of the loop.
                Dim i_cls As cls_W2Geraet

                '*** Aufbau des SELECT-Statements
                i_sql = "SELECT WartungsGeraeteUPDATE.* FROM WartungsGeraeteUPDATE"
                ' The filter columns have the same names as in the INSERT table, so
                ' WartungsGeraeteUPDATE must also have FkAnlagenNr and WGMontageauftragsnummer, or
                ' ExecuteReader throws and the list comes back empty.
                i_sql = i_sql & " WHERE WartungsGeraeteUPDATE.FkAnlagenNr = ?"
                ' Only rows matching both plant number and order number are returned; rows for
                ' other orders of the same plant are left out.
                i_sql = i_sql & " AND WartungsGeraeteUPDATE.WGMontageauftragsnummer = ?"

                '*** Vorbereitung des  Select-Befehls
                oleDbCmd = New OleDbCommand(i_sql, OleDbCon)
                ' Binds to the first ? because it is added first; the parameter name does not take
                ' part in matching.
                oleDbCmd.Parameters.AddWithValue("@FkAnlagenNr", If(sAnlagenNr, String.Empty))
                ' Binds to the second ?, the order number. A Nothing argument again becomes an
                ' empty string, so it never matches NULL values in the table.
                oleDbCmd.Parameters.AddWithValue("@WGMontageauftragsnummer", If(sMontageauftragsnummer, String.Empty))

                '*** Erzeugung des DataReaders
                oleDbRd = oleDbCmd.ExecuteReader

                '*** Durchlauf des Select-Ergebnisses
                If oleDbRd.HasRows Then

                    ' Zero matches skip this loop entirely and produce an empty list, which the
                    ' caller cannot tell apart from an error without the message box.
                    Do While oleDbRd.Read

                        '*** Vorbereitung des Klassen-Datensatzes
                        i_cls = New cls_W2Geraet(cls_W2Geraet.eHerkunftstyp.UPDATE_MobMonteur)

                        '*** GUID-Information für den Geräte-Update in der Gruppe Gruppe_GUID
                        If Not oleDbRd.Item("WGGuid") Is DBNull.Value Then
                            ' The UPDATE row's WGGuid goes into the same _INSERTGuid field the
                            ' INSERT loader fills. In the shown code, the objects from the two
                            ' loaders differ only in the eHerkunftstyp passed to the constructor,
                            ' UPDATE_MobMonteur here.
                            i_cls._INSERTGuid = oleDbRd.Item("WGGuid").ToString
                        End If

                        '*** GUID der Auftragsnummer, in deren Zuge das W2-Gerät erfasst wurde
                        If Not oleDbRd.Item("WGMontageauftragsnummer") Is DBNull.Value Then
                            ' Likewise, the order number is stored in
                            ' _INSERTMontageauftragsnummer, the same field the INSERT loader uses.
                            i_cls._INSERTMontageauftragsnummer = oleDbRd.Item("WGMontageauftragsnummer").ToString
                        End If

                        '*** geraeteid variablen
                        If Not oleDbRd.Item("GeraeteId") Is DBNull.Value Then
                            ' GeraeteId is parsed exactly as in the INSERT loader: a value stored
                            ' as 4711 becomes 4711, and a non-integral or oversized value ends the
                            ' load.
                            i_cls.GeraeteId = Integer.Parse(oleDbRd.Item("GeraeteId").ToString)
                        End If

                        If Not oleDbRd.Item("Bauteil") Is DBNull.Value Then
                            ' Quote characters are removed here too, so an UPDATE record and an
                            ' INSERT record with the same stored Bauteil produce equal text.
                            i_cls.Bauteil = oleDbRd.Item("Bauteil").ToString.Replace("'", "").Replace("""", "")
                        End If

                        If Not oleDbRd.Item("FkGruppeId") Is DBNull.Value Then
                            i_cls.fkGruppeId = Integer.Parse(oleDbRd.Item("FkGruppeId").ToString)
                        End If

                        If Not oleDbRd.Item("FkEbeneId") Is DBNull.Value Then
                            i_cls.fkEbeneId = Integer.Parse(oleDbRd.Item("FkEbeneId").ToString)
                        End If

                        If Not oleDbRd.Item("Hersteller") Is DBNull.Value Then
                            i_cls.Hersteller = oleDbRd.Item("Hersteller").ToString.Replace("'", "").Replace("""", "")
                        End If

                        If Not oleDbRd.Item("Typ") Is DBNull.Value Then
                            i_cls.Typ = oleDbRd.Item("Typ").ToString.Replace("'", "").Replace("""", "")
                        End If

                        If Not oleDbRd.Item("Leistung") Is DBNull.Value Then
                            i_cls.Leistung = oleDbRd.Item("Leistung").ToString.Replace("'", "").Replace("""", "")
                        End If

                        If Not oleDbRd.Item("Baujahr") Is DBNull.Value Then
                            ' A non-numeric Baujahr throws here just as in the INSERT loader, so
                            ' UPDATE rows before the bad one are returned and the rest are
                            ' dropped.
                            i_cls.Baujahr = Integer.Parse(oleDbRd.Item("Baujahr").ToString)
                        End If

                        If Not oleDbRd.Item("Seriennummer") Is DBNull.Value Then
                            ' Seriennummer keeps its leading zeros because it is not parsed.
                            i_cls.Seriennummer = oleDbRd.Item("Seriennummer").ToString.Replace("'", "").Replace("""", "")
                        End If

                        If Not oleDbRd.Item("Wartungsminuten") Is DBNull.Value Then
                            i_cls.Wartungsminuten = oleDbRd.Item("Wartungsminuten").ToString.Replace("'", "").Replace("""", "")
                        End If

                        If Not oleDbRd.Item("Raumzuordnung") Is DBNull.Value Then
                            i_cls.Raumzuordnung = Integer.Parse(oleDbRd.Item("Raumzuordnung").ToString)
                        End If

                        If Not oleDbRd.Item("HerkunftPoskey") Is DBNull.Value Then
                            i_cls.HerkunftPosKey = oleDbRd.Item("HerkunftPoskey").ToString.Replace("'", "").Replace("""", "")
                        End If

                        If Not oleDbRd.Item("Drucken") Is DBNull.Value Then
                            ' Drucken must read back as True or False; anything else raises
                            ' FormatException and stops the loop.
                            i_cls.Drucken = Boolean.Parse(oleDbRd.Item("Drucken").ToString)
                        End If

                        If Not oleDbRd.Item("FuehrungsArtikel") Is DBNull.Value Then
                            i_cls.FuehrungsArtikel = oleDbRd.Item("FuehrungsArtikel").ToString.Replace("'", "").Replace("""", "")
                        End If

                        If Not oleDbRd.Item("Info") Is DBNull.Value Then
                            i_cls.Info = oleDbRd.Item("Info").ToString.Replace("'", "").Replace("""", "")
                        End If

                        If Not oleDbRd.Item("ErfasstUser") Is DBNull.Value Then
                            ' The user name is copied without quote removal, matching the INSERT
                            ' loader.
                            i_cls.ErfasstUser = oleDbRd.Item("ErfasstUser").ToString
                        End If

                        If Not oleDbRd.Item("ErfasstDatum") Is DBNull.Value Then
                            ' As in the INSERT loader, the date is rebuilt from its
                            ' current-culture text and keeps whole seconds only.
                            i_cls.ErfasstDatum = DateTime.Parse(oleDbRd.Item("ErfasstDatum").ToString)
                        End If

                        If Not oleDbRd.Item("GeaendertUser") Is DBNull.Value Then
                            i_cls.GeaendertUser = oleDbRd.Item("GeaendertUser").ToString
                        End If

                        If Not oleDbRd.Item("GeaendertDatum") Is DBNull.Value Then
                            i_cls.GeaendertDatum = DateTime.Parse(oleDbRd.Item("GeaendertDatum").ToString)
                        End If

                        If Not oleDbRd.Item("Menge") Is DBNull.Value Then
                            ' Menge must parse as a whole number within Integer range.
                            i_cls.Menge = Integer.Parse(oleDbRd.Item("Menge").ToString)
                        End If

                        If Not oleDbRd.Item("NichtKonvertierbar") Is DBNull.Value Then
                            i_cls.NichtKonvertierbar = oleDbRd.Item("NichtKonvertierbar").ToString.Replace("'", "").Replace("""", "")
                        End If

                        '*** Variablen für zusätzliche Benutzer-Informationen
                        '*** max. 50 Wert sind hier vorgesehen
                        If Not oleDbRd.Item("Benutzer1") Is DBNull.Value Then
                            ' All fifty Benutzer columns must exist in WartungsGeraeteUPDATE as
                            ' well, since each is looked up by name on every row.
                            i_cls.Benutzer1 = oleDbRd.Item("Benutzer1").ToString.Replace("'", "").Replace("""", "")
                        End If

                        If Not oleDbRd.Item("Benutzer2") Is DBNull.Value Then
                            i_cls.Benutzer2 = oleDbRd.Item("Benutzer2").ToString.Replace("'", "").Replace("""", "")
                        End If

                        If Not oleDbRd.Item("Benutzer3") Is DBNull.Value Then
                            i_cls.Benutzer3 = oleDbRd.Item("Benutzer3").ToString.Replace("'", "").Replace("""", "")
                        End If

                        If Not oleDbRd.Item("Benutzer4") Is DBNull.Value Then
                            i_cls.Benutzer4 = oleDbRd.Item("Benutzer4").ToString.Replace("'", "").Replace("""", "")
                        End If

                        If Not oleDbRd.Item("Benutzer5") Is DBNull.Value Then
                            i_cls.Benutzer5 = oleDbRd.Item("Benutzer5").ToString.Replace("'", "").Replace("""", "")
                        End If

                        If Not oleDbRd.Item("Benutzer6") Is DBNull.Value Then
                            i_cls.Benutzer6 = oleDbRd.Item("Benutzer6").ToString.Replace("'", "").Replace("""", "")
                        End If

                        If Not oleDbRd.Item("Benutzer7") Is DBNull.Value Then
                            i_cls.Benutzer7 = oleDbRd.Item("Benutzer7").ToString.Replace("'", "").Replace("""", "")
                        End If

                        If Not oleDbRd.Item("Benutzer8") Is DBNull.Value Then
                            i_cls.Benutzer8 = oleDbRd.Item("Benutzer8").ToString.Replace("'", "").Replace("""", "")
                        End If

                        If Not oleDbRd.Item("Benutzer9") Is DBNull.Value Then
                            i_cls.Benutzer9 = oleDbRd.Item("Benutzer9").ToString.Replace("'", "").Replace("""", "")
                        End If

                        If Not oleDbRd.Item("Benutzer10") Is DBNull.Value Then
                            i_cls.Benutzer10 = oleDbRd.Item("Benutzer10").ToString.Replace("'", "").Replace("""", "")
                        End If

                        If Not oleDbRd.Item("Benutzer11") Is DBNull.Value Then
                            i_cls.Benutzer11 = oleDbRd.Item("Benutzer11").ToString.Replace("'", "").Replace("""", "")
                        End If

                        If Not oleDbRd.Item("Benutzer12") Is DBNull.Value Then
                            i_cls.Benutzer12 = oleDbRd.Item("Benutzer12").ToString.Replace("'", "").Replace("""", "")
                        End If

                        If Not oleDbRd.Item("Benutzer13") Is DBNull.Value Then
                            i_cls.Benutzer13 = oleDbRd.Item("Benutzer13").ToString.Replace("'", "").Replace("""", "")
                        End If

                        If Not oleDbRd.Item("Benutzer14") Is DBNull.Value Then
                            i_cls.Benutzer14 = oleDbRd.Item("Benutzer14").ToString.Replace("'", "").Replace("""", "")
                        End If

                        If Not oleDbRd.Item("Benutzer15") Is DBNull.Value Then
                            i_cls.Benutzer15 = oleDbRd.Item("Benutzer15").ToString.Replace("'", "").Replace("""", "")
                        End If

                        If Not oleDbRd.Item("Benutzer16") Is DBNull.Value Then
                            i_cls.Benutzer16 = oleDbRd.Item("Benutzer16").ToString.Replace("'", "").Replace("""", "")
                        End If

                        If Not oleDbRd.Item("Benutzer17") Is DBNull.Value Then
                            i_cls.Benutzer17 = oleDbRd.Item("Benutzer17").ToString.Replace("'", "").Replace("""", "")
                        End If

                        If Not oleDbRd.Item("Benutzer18") Is DBNull.Value Then
                            i_cls.Benutzer18 = oleDbRd.Item("Benutzer18").ToString.Replace("'", "").Replace("""", "")
                        End If

                        If Not oleDbRd.Item("Benutzer19") Is DBNull.Value Then
                            i_cls.Benutzer19 = oleDbRd.Item("Benutzer19").ToString.Replace("'", "").Replace("""", "")
                        End If

                        If Not oleDbRd.Item("Benutzer20") Is DBNull.Value Then
                            i_cls.Benutzer20 = oleDbRd.Item("Benutzer20").ToString.Replace("'", "").Replace("""", "")
                        End If

                        If Not oleDbRd.Item("Benutzer21") Is DBNull.Value Then
                            i_cls.Benutzer21 = oleDbRd.Item("Benutzer21").ToString.Replace("'", "").Replace("""", "")
                        End If

                        If Not oleDbRd.Item("Benutzer22") Is DBNull.Value Then
                            i_cls.Benutzer22 = oleDbRd.Item("Benutzer22").ToString.Replace("'", "").Replace("""", "")
                        End If

                        If Not oleDbRd.Item("Benutzer23") Is DBNull.Value Then
                            i_cls.Benutzer23 = oleDbRd.Item("Benutzer23").ToString.Replace("'", "").Replace("""", "")
                        End If

                        If Not oleDbRd.Item("Benutzer24") Is DBNull.Value Then
                            i_cls.Benutzer24 = oleDbRd.Item("Benutzer24").ToString.Replace("'", "").Replace("""", "")
                        End If

                        If Not oleDbRd.Item("Benutzer25") Is DBNull.Value Then
                            i_cls.Benutzer25 = oleDbRd.Item("Benutzer25").ToString.Replace("'", "").Replace("""", "")
                        End If

                        If Not oleDbRd.Item("Benutzer26") Is DBNull.Value Then
                            i_cls.Benutzer26 = oleDbRd.Item("Benutzer26").ToString.Replace("'", "").Replace("""", "")
                        End If

                        If Not oleDbRd.Item("Benutzer27") Is DBNull.Value Then
                            i_cls.Benutzer27 = oleDbRd.Item("Benutzer27").ToString.Replace("'", "").Replace("""", "")
                        End If

                        If Not oleDbRd.Item("Benutzer28") Is DBNull.Value Then
                            i_cls.Benutzer28 = oleDbRd.Item("Benutzer28").ToString.Replace("'", "").Replace("""", "")
                        End If

                        If Not oleDbRd.Item("Benutzer29") Is DBNull.Value Then
                            i_cls.Benutzer29 = oleDbRd.Item("Benutzer29").ToString.Replace("'", "").Replace("""", "")
                        End If

                        If Not oleDbRd.Item("Benutzer30") Is DBNull.Value Then
                            i_cls.Benutzer30 = oleDbRd.Item("Benutzer30").ToString.Replace("'", "").Replace("""", "")
                        End If

                        If Not oleDbRd.Item("Benutzer31") Is DBNull.Value Then
                            i_cls.Benutzer31 = oleDbRd.Item("Benutzer31").ToString.Replace("'", "").Replace("""", "")
                        End If

                        If Not oleDbRd.Item("Benutzer32") Is DBNull.Value Then
                            i_cls.Benutzer32 = oleDbRd.Item("Benutzer32").ToString.Replace("'", "").Replace("""", "")
                        End If

                        If Not oleDbRd.Item("Benutzer33") Is DBNull.Value Then
                            i_cls.Benutzer33 = oleDbRd.Item("Benutzer33").ToString.Replace("'", "").Replace("""", "")
                        End If

                        If Not oleDbRd.Item("Benutzer34") Is DBNull.Value Then
                            i_cls.Benutzer34 = oleDbRd.Item("Benutzer34").ToString.Replace("'", "").Replace("""", "")
                        End If

                        If Not oleDbRd.Item("Benutzer35") Is DBNull.Value Then
                            i_cls.Benutzer35 = oleDbRd.Item("Benutzer35").ToString.Replace("'", "").Replace("""", "")
                        End If

                        If Not oleDbRd.Item("Benutzer36") Is DBNull.Value Then
                            i_cls.Benutzer36 = oleDbRd.Item("Benutzer36").ToString.Replace("'", "").Replace("""", "")
                        End If

                        If Not oleDbRd.Item("Benutzer37") Is DBNull.Value Then
                            i_cls.Benutzer37 = oleDbRd.Item("Benutzer37").ToString.Replace("'", "").Replace("""", "")
                        End If

                        If Not oleDbRd.Item("Benutzer38") Is DBNull.Value Then
                            i_cls.Benutzer38 = oleDbRd.Item("Benutzer38").ToString.Replace("'", "").Replace("""", "")
                        End If

                        If Not oleDbRd.Item("Benutzer39") Is DBNull.Value Then
                            i_cls.Benutzer39 = oleDbRd.Item("Benutzer39").ToString.Replace("'", "").Replace("""", "")
                        End If

                        If Not oleDbRd.Item("Benutzer40") Is DBNull.Value Then
                            i_cls.Benutzer40 = oleDbRd.Item("Benutzer40").ToString.Replace("'", "").Replace("""", "")
                        End If

                        If Not oleDbRd.Item("Benutzer41") Is DBNull.Value Then
                            i_cls.Benutzer41 = oleDbRd.Item("Benutzer41").ToString.Replace("'", "").Replace("""", "")
                        End If

                        If Not oleDbRd.Item("Benutzer42") Is DBNull.Value Then
                            i_cls.Benutzer42 = oleDbRd.Item("Benutzer42").ToString.Replace("'", "").Replace("""", "")
                        End If

                        If Not oleDbRd.Item("Benutzer43") Is DBNull.Value Then
                            i_cls.Benutzer43 = oleDbRd.Item("Benutzer43").ToString.Replace("'", "").Replace("""", "")
                        End If

                        If Not oleDbRd.Item("Benutzer44") Is DBNull.Value Then
                            i_cls.Benutzer44 = oleDbRd.Item("Benutzer44").ToString.Replace("'", "").Replace("""", "")
                        End If

                        If Not oleDbRd.Item("Benutzer45") Is DBNull.Value Then
                            i_cls.Benutzer45 = oleDbRd.Item("Benutzer45").ToString.Replace("'", "").Replace("""", "")
                        End If

                        If Not oleDbRd.Item("Benutzer46") Is DBNull.Value Then
                            i_cls.Benutzer46 = oleDbRd.Item("Benutzer46").ToString.Replace("'", "").Replace("""", "")
                        End If

                        If Not oleDbRd.Item("Benutzer47") Is DBNull.Value Then
                            i_cls.Benutzer47 = oleDbRd.Item("Benutzer47").ToString.Replace("'", "").Replace("""", "")
                        End If

                        If Not oleDbRd.Item("Benutzer48") Is DBNull.Value Then
                            i_cls.Benutzer48 = oleDbRd.Item("Benutzer48").ToString.Replace("'", "").Replace("""", "")
                        End If

                        If Not oleDbRd.Item("Benutzer49") Is DBNull.Value Then
                            i_cls.Benutzer49 = oleDbRd.Item("Benutzer49").ToString.Replace("'", "").Replace("""", "")
                        End If

                        If Not oleDbRd.Item("Benutzer50") Is DBNull.Value Then
                            ' The object is appended only after this final column succeeds, so the
                            ' list holds only completely mapped rows.
                            i_cls.Benutzer50 = oleDbRd.Item("Benutzer50").ToString.Replace("'", "").Replace("""", "")
                        End If

                        '*** Speichern im Ergebnis-Array
                        lW2Geräte.Add(i_cls)

                    Loop

                End If

            End Using

        Catch ex As Exception

            '*** Info-Message
            MessageBox.Show("Fehler beim Zugriff auf die W2-Gerätedaten / Stammdaten, Updates und/oder Inserts. Systemmeldung: " & ex.Message _
                                , "Fehler beim Datenzugriff" _
                                , MessageBoxButtons.OK _
                                , MessageBoxIcon.Error _
                                , MessageBoxDefaultButton.Button1)
        End Try

        ' Like the INSERT loader, this always returns a list, containing all rows completed before
        ' any failure.
        Return lW2Geräte

    End Function

#End Region

End Class
