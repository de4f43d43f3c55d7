' Reads and writes article data in per-catalog Jet databases through OleDb, and copies sync-status
' values between a status object and stored settings fields. Each database method looks up the
' catalog for a catalog code with getKatalog and builds a Jet 4.0 connection string from
' Path2App_Data plus the catalog's PfadA. Errors are shown in a MessageBox and not rethrown, so
' callers get an empty, default or partial result instead. getArtikel loads one complete article
' with its long text, getArtikelnummernLike and getArtikelTextOnlyRange serve lookup and paged
' listing, and insertArtikelLANGTEXT bulk-inserts long-text rows. The two status methods mirror
' each other: one reads named fields through getGrdFeld into the object, and the other writes the
' server-side part back through setGrdFeld under the same keys.
Imports System.Data.OleDb


Partial Public Class clsFunctions



    ''' <summary>
    ''' Inserts the given rows into the LANGTEXT table of the catalog database. No INSERT text is
    ''' written by hand: the adapter learns the table schema from a one-row query, and the command
    ''' builder derives the INSERT from that query.
    ''' </summary>
    Public Shared Sub insertArtikelLANGTEXT(ByRef myRows As DataRowCollection, ByRef myKat As cls_Katalog)
        Dim bsp As Boolean = True
        Dim stmError As String = ""

        ' A Nothing collection is a silent no-op, with no connection and no message.
        If myRows Is Nothing = False Then

            Dim myConn As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & myKat.PfadA)
            Try
                myConn.Open()
                ' Using closes the connection when the block ends, including when Fill or Update
                ' throws inside it.
                Using (myConn)
                    ' TOP 1 only fetches the column schema for aDS.Tables(0), and the command
                    ' builder bases its INSERT on this SELECT. The fetched row stays Unchanged, so
                    ' Update does not send it again.
                    Dim aStm As String = "SELECT TOP 1 LANGTEXT.* FROM LANGTEXT"
                    Dim aDS As New DataSet
                    Dim myCmd As New OleDbCommand(aStm, myConn)
                    Dim myAdapter As New OleDbDataAdapter(myCmd)
                    myAdapter.Fill(aDS)

                    Dim builder As OleDbCommandBuilder = New OleDbCommandBuilder(myAdapter)
                    myAdapter.InsertCommand = builder.GetInsertCommand

                    For Each aDRow As DataRow In myRows
                        ' SetAdded only works on rows in the Unchanged state, so rows must have
                        ' had AcceptChanges applied or have been loaded freshly. Any other state
                        ' throws, the catch below runs, and Update is never reached, so nothing is
                        ' written. The caller's rows keep the Added state afterwards.
                        aDRow.SetAdded()
                        ' ImportRow copies values and row state, matching columns by name; source
                        ' columns that LANGTEXT lacks are dropped.
                        aDS.Tables(0).ImportRow(aDRow)
                    Next
                    ' Update sends one INSERT for each Added row in the table, in table order.
                    myAdapter.Update(aDS.Tables(0))
                End Using

            Catch ex As Exception
                ' The error is only shown to the user; the Sub has no return value, so the caller
                ' cannot tell that the insert failed.
                MessageBox.Show("Fehler beim Einfügen des Artikel-Datensatzes in LANGTEXT, bei folgender Anweisung: " & vbNewLine & vbNewLine & stmError & vbNewLine & vbNewLine & "Systemmeldung: " & vbNewLine & ex.ToString, "Fehler bei Abfrage", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                bsp = False
            End Try
        End If
    End Sub


    ''' <summary>
    ''' Returns a new, empty cls_Artikel when the catalog has no path, the number matches no row, or
    ''' the read fails. Otherwise it returns the first matching article with fields from ARTSATZA,
    ''' ARTSATZB and LANGTEXT.
    ''' </summary>
    Public Shared Function getArtikel(sArtNr As String, KatZ As String) As cls_Artikel
        Dim objArtikel As New cls_Artikel
        Dim objKat As New cls_Katalog
        objKat = getKatalog(KatZ)

        ' A catalog without a database path cannot be opened, so the empty article is returned
        ' before any connection is built.
        If objKat.PfadA = "" Then
            Return objArtikel
        End If

        Dim myConn As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & objKat.PfadA)
        ' The long-text key is the catalog code plus "T" plus the article's LangtextNr. For KatZ
        ' "AB" and LangtextNr "00012", the row joined is LANGTEXT.LangtextNr "ABT00012". KatZ is
        ' placed as a literal, so single quotes are doubled. The LEFT JOIN keeps articles with no
        ' long text, while the INNER JOIN drops articles that lack an ARTSATZB row.
        Dim sstm As String = "SELECT ARTSATZA.*, ARTSATZB.*, LANGTEXT.* FROM (ARTSATZA INNER JOIN ARTSATZB ON ARTSATZA.Schluessel = ARTSATZB.Schluessel) LEFT JOIN LANGTEXT ON '" & Replace(KatZ, "'", "''") & "T' + ARTSATZA.LangtextNr = LANGTEXT.LangtextNr "
        ' OleDb binds "?" placeholders by position, not by name; the name given in AddWithValue is
        ' only a label.
        sstm = sstm & "WHERE (ARTSATZA.Artikelnummer = ?)"
        Dim cmdA As New OleDbCommand(sstm, myConn)
        cmdA.Parameters.AddWithValue("@Artikelnummer", If(sArtNr, ""))
        Try
            myConn.Open()
            Using (myConn)
                Dim myRead As OleDbDataReader = cmdA.ExecuteReader
                ' Only the first matching row is read; further rows with the same Artikelnummer
                ' are ignored.
                If myRead.HasRows Then
                    myRead.Read()
                    Dim objArtikel2 As New cls_Artikel

                    ' Schluessel exists in both ARTSATZA and ARTSATZB, so the reader exposes it
                    ' under the table-qualified name. LangtextNr below is read the same way.
                    objArtikel2.Schluessel = myRead("ARTSATZA.Schluessel").ToString
                    objArtikel2.Bereich = myRead("Bereich").ToString
                    objArtikel2.Artikelnummer = myRead("Artikelnummer").ToString
                    ' DBNull columns are skipped, so the property keeps the default it has in a
                    ' new cls_Artikel.
                    If myRead("Kurztext1") Is DBNull.Value = False Then objArtikel2.Kurztext1 = myRead("Kurztext1").ToString
                    If myRead("Kurztext2") Is DBNull.Value = False Then objArtikel2.Kurztext2 = myRead("Kurztext2").ToString
                    If myRead("Mengeneinheit") Is DBNull.Value = False Then objArtikel2.Mengeneinheit = myRead("Mengeneinheit").ToString
                    If myRead("Hauptwarengruppe") Is DBNull.Value = False Then objArtikel2.Hauptwarengruppe = myRead("Hauptwarengruppe").ToString
                    If myRead("Warengruppe") Is DBNull.Value = False Then objArtikel2.Warengruppe = myRead("Warengruppe").ToString
                    If myRead("Matchcode") Is DBNull.Value = False Then objArtikel2.Matchcode = myRead("Matchcode").ToString
                    If myRead("AltNrKurzel") Is DBNull.Value = False Then objArtikel2.AltNrKurzel = myRead("AltNrKurzel").ToString
                    If myRead("AlternativNr") Is DBNull.Value = False Then objArtikel2.AlternativNr = myRead("AlternativNr").ToString
                    If myRead("EANNr") Is DBNull.Value = False Then objArtikel2.EANNr = myRead("EANNr").ToString
                    If myRead("Katalogseite") Is DBNull.Value = False Then objArtikel2.Katalogseite = myRead("Katalogseite").ToString
                    If myRead("HerstKurzel") Is DBNull.Value = False Then objArtikel2.HerstKurzel = myRead("HerstKurzel").ToString
                    If myRead("HerstNummer") Is DBNull.Value = False Then objArtikel2.HerstNummer = myRead("HerstNummer").ToString
                    If myRead("HerstType") Is DBNull.Value = False Then objArtikel2.HerstType = myRead("HerstType").ToString
                    ' TryParse parses the column's text form with the current culture. If parsing
                    ' fails, the out value becomes 0, and VB copies that back into the property.
                    If myRead("VerpMenge") Is DBNull.Value = False Then Integer.TryParse(myRead("VerpMenge").ToString, objArtikel2.VerpMenge)
                    If myRead("RevKurzel") Is DBNull.Value = False Then objArtikel2.RevKurzel = myRead("RevKurzel").ToString
                    If myRead("RevNummer") Is DBNull.Value = False Then objArtikel2.RevNummer = myRead("RevNummer").ToString
                    If myRead("AnbindNr") Is DBNull.Value = False Then objArtikel2.AnbindNr = myRead("AnbindNr").ToString
                    If myRead("ARTSATZA.LangtextNr") Is DBNull.Value = False Then objArtikel2.LangtextNr = myRead("ARTSATZA.LangtextNr").ToString
                    If myRead("TextKz") Is DBNull.Value = False Then objArtikel2.TextKz = myRead("TextKz").ToString
                    If myRead("KalkUmrFakt") Is DBNull.Value = False Then objArtikel2.KalkUmrFakt = myRead("KalkUmrFakt").ToString
                    If myRead("KalkEinheit") Is DBNull.Value = False Then objArtikel2.KalkEinheit = myRead("KalkEinheit").ToString
                    If myRead("Dimensionstext") Is DBNull.Value = False Then objArtikel2.Dimensionstext = myRead("Dimensionstext").ToString
                    If myRead("IXHerstNummer") Is DBNull.Value = False Then objArtikel2.IXHerstNummer = myRead("IXHerstNummer").ToString
                    If myRead("IXHerstType") Is DBNull.Value = False Then objArtikel2.IXHerstType = myRead("IXHerstType").ToString
                    If myRead("IXMatchcode") Is DBNull.Value = False Then objArtikel2.IXMatchcode = myRead("IXMatchcode").ToString
                    If myRead("IXEAN_Nr") Is DBNull.Value = False Then objArtikel2.IXEAN_Nr = myRead("IXEAN_Nr").ToString
                    If myRead("IXAlternativNr") Is DBNull.Value = False Then objArtikel2.IXAlternativNr = myRead("IXAlternativNr").ToString
                    If myRead("IXHauptwarengruppe") Is DBNull.Value = False Then objArtikel2.IXHauptwarengruppe = myRead("IXHauptwarengruppe").ToString
                    If myRead("IXKatalogseite") Is DBNull.Value = False Then objArtikel2.IXKatalogseite = myRead("IXKatalogseite").ToString
                    If myRead("Rabatt") Is DBNull.Value = False Then Double.TryParse(myRead("Rabatt").ToString, objArtikel2.Rabatt)
                    If myRead("Preiskennzeichen") Is DBNull.Value = False Then Integer.TryParse(myRead("Preiskennzeichen").ToString, objArtikel2.Preiskennzeichen)
                    If myRead("Preiseinheit") Is DBNull.Value = False Then Integer.TryParse(myRead("Preiseinheit").ToString, objArtikel2.Preiseinheit)
                    If myRead("Kostenart") Is DBNull.Value = False Then Integer.TryParse(myRead("Kostenart").ToString, objArtikel2.Kostenart)
                    If myRead("Mwst") Is DBNull.Value = False Then Integer.TryParse(myRead("Mwst").ToString, objArtikel2.Mwst)
                    If myRead("NettoPreis") Is DBNull.Value = False Then Double.TryParse(myRead("NettoPreis").ToString, objArtikel2.NettoPreis)
                    If myRead("BruttoPreis") Is DBNull.Value = False Then Double.TryParse(myRead("BruttoPreis").ToString, objArtikel2.BruttoPreis)
                    If myRead("SonderPreis") Is DBNull.Value = False Then Double.TryParse(myRead("SonderPreis").ToString, objArtikel2.SonderPreis)
                    If myRead("ZubehorPreis") Is DBNull.Value = False Then Double.TryParse(myRead("ZubehorPreis").ToString, objArtikel2.ZubehorPreis)
                    If myRead("Rabattgruppe") Is DBNull.Value = False Then objArtikel2.Rabattgruppe = myRead("Rabattgruppe").ToString
                    If myRead("ZuschlagSatz") Is DBNull.Value = False Then objArtikel2.ZuschlagSatz = myRead("ZuschlagSatz").ToString
                    If myRead("MontageZt") Is DBNull.Value = False Then Double.TryParse(myRead("MontageZt").ToString, objArtikel2.MontageZt)
                    If myRead("WerkstattZt") Is DBNull.Value = False Then Double.TryParse(myRead("WerkstattZt").ToString, objArtikel2.WerkstattZt)
                    If myRead("DemontZt") Is DBNull.Value = False Then Double.TryParse(myRead("DemontZt").ToString, objArtikel2.DemontZt)
                    If myRead("ZeitKz") Is DBNull.Value = False Then Integer.TryParse(myRead("ZeitKz").ToString, objArtikel2.ZeitKz)
                    ' A date that cannot be parsed leaves Date.MinValue in the property.
                    If myRead("AendDatum") Is DBNull.Value = False Then Date.TryParse(myRead("AendDatum").ToString, objArtikel2.AendDatum)
                    If myRead("VkPreis1") Is DBNull.Value = False Then Double.TryParse(myRead("VkPreis1").ToString, objArtikel2.VkPreis1)
                    If myRead("VkPreis2") Is DBNull.Value = False Then Double.TryParse(myRead("VkPreis2").ToString, objArtikel2.VkPreis2)
                    If myRead("VkPreis3") Is DBNull.Value = False Then Double.TryParse(myRead("VkPreis3").ToString, objArtikel2.VkPreis3)
                    If myRead("VkZubehor") Is DBNull.Value = False Then Double.TryParse(myRead("VkZubehor").ToString, objArtikel2.VkZubehor)
                    If myRead("VkPreisMontage") Is DBNull.Value = False Then Double.TryParse(myRead("VkPreisMontage").ToString, objArtikel2.VkPreisMontage)
                    If myRead("VkPreisWerkstatt") Is DBNull.Value = False Then Double.TryParse(myRead("VkPreisWerkstatt").ToString, objArtikel2.VkPreisWerkstatt)
                    If myRead("VkPreisDemontage") Is DBNull.Value = False Then Double.TryParse(myRead("VkPreisDemontage").ToString, objArtikel2.VkPreisDemontage)
                    If myRead("GueltigDatum") Is DBNull.Value = False Then Date.TryParse(myRead("GueltigDatum").ToString, objArtikel2.GueltigDatum)
                    If myRead("GueltigBrutto") Is DBNull.Value = False Then Double.TryParse(myRead("GueltigBrutto").ToString, objArtikel2.GueltigBrutto)
                    If myRead("GueltigNetto") Is DBNull.Value = False Then Double.TryParse(myRead("GueltigNetto").ToString, objArtikel2.GueltigNetto)
                    If myRead("VAufruf") Is DBNull.Value = False Then objArtikel2.VAufruf = myRead("VAufruf").ToString
                    If myRead("StreckenPr") Is DBNull.Value = False Then Double.TryParse(myRead("StreckenPr").ToString, objArtikel2.StreckenPr)
                    If myRead("RichtPr") Is DBNull.Value = False Then Double.TryParse(myRead("RichtPr").ToString, objArtikel2.RichtPr)
                    If myRead("LagerMk") Is DBNull.Value = False Then Integer.TryParse(myRead("LagerMk").ToString, objArtikel2.LagerMk)
                    If myRead("LoeschMk") Is DBNull.Value = False Then Integer.TryParse(myRead("LoeschMk").ToString, objArtikel2.LoeschMk)
                    If myRead("LoeschDat") Is DBNull.Value = False Then Date.TryParse(myRead("LoeschDat").ToString, objArtikel2.LoeschDat)
                    If myRead("LadenVK") Is DBNull.Value = False Then Double.TryParse(myRead("LadenVK").ToString, objArtikel2.LadenVK)
                    If myRead("Langtext") Is DBNull.Value = False Then
                        ' Long text is only taken when the article has a LangtextNr that is not
                        ' blank after removing spaces. For example, "   " counts as no long text.
                        If Not objArtikel2.LangtextNr.Replace(" ", "") = "" Then objArtikel2.Langtext = myRead("Langtext").ToString
                    End If

                    If myRead("Pruffeld") Is DBNull.Value = False Then objArtikel2.Pruffeld = myRead("Pruffeld").ToString
                    If myRead("AbhNr") Is DBNull.Value = False Then objArtikel2.AbhNr = myRead("AbhNr").ToString
                    If myRead("AbhDat") Is DBNull.Value = False Then Date.TryParse(myRead("AbhDat").ToString, objArtikel2.AbhDat)

                    ' The result is swapped in only after all fields are mapped. If a column
                    ' access throws midway, the function returns the empty article, not a
                    ' half-filled one.
                    objArtikel = objArtikel2
                End If
            End Using
        Catch ex As Exception
            ' The message names the article and catalog; the function then returns the empty
            ' article.
            MessageBox.Show("Fehler beim Auslesen des Artikels Nummer '" & sArtNr & "' aus Katalog '" & KatZ & "'. Systemmeldung: " & ex.Message, "Datenzugriffsfehler", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try

        Return objArtikel
    End Function


    ''' <summary>
    ''' Returns up to 50 article numbers whose Schluessel starts with the catalog code followed by
    ''' sArtNrBegin, in key order, as one pipe-delimited string. For KatZ "AB" and prefix "12", the
    ''' pattern is "AB12%" and a result could be "|1234|1250|". No match or an error gives just "|".
    ''' </summary>
    Public Shared Function getArtikelnummernLike(sArtNrBegin As String, KatZ As String) As String
        ' The leading "|" and the "|" after each number make every entry enclosed by pipes on both
        ' sides.
        Dim retval As String = "|"

        Dim objKat As New cls_Katalog
        objKat = getKatalog(KatZ)

        Dim myConn As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & objKat.PfadA)
        Dim sstm As String = "SELECT TOP 50 ARTSATZA.Artikelnummer FROM ARTSATZA WHERE ARTSATZA.Schluessel LIKE ? ORDER BY ARTSATZA.Schluessel ASC"
        Dim cmdA As New OleDbCommand(sstm, myConn)
        ' The Jet OLE DB provider uses "%" as the LIKE wildcard. Catalog code and prefix are
        ' passed as one parameter, so they need no quoting.
        cmdA.Parameters.AddWithValue("@Schluessel", KatZ & sArtNrBegin & "%")

        Try
            myConn.Open()
            Using (myConn)

                Dim myRead As OleDbDataReader = cmdA.ExecuteReader
                If myRead.HasRows Then
                    While myRead.Read = True
                        retval = retval & myRead("Artikelnummer").ToString
                        retval = retval & "|"
                    End While
                End If
            End Using
        Catch ex As Exception
            ' On error, the numbers collected before the failure are still returned.
            MessageBox.Show("Fehler beim Aufbau der Artikelauswahl-Hilfe '" & sArtNrBegin & "' aus Katalog '" & KatZ & "'. Systemmeldung: " & ex.Message, "Datenzugriffsfehler", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try

        Return retval
    End Function


    ''' <summary>
    ''' Gibt Objekte des Typs cls_Artikel in Listenform zurück, wobei für jeden Artikel im Katalog aber nur die folgenden Felder gefüllt sind: Schluessel, Bereich, Artikelnummer, Kurztext1, Kurztext2, Matchcode, EANNr, HerstNummer. Pro Durchlauf werden AnzTreffer Objekte abgearbeitet.
    ''' </summary>
    ''' <param name="sLastSchluessel">Der letze ausgelesene Schlüssel. Bei erstmaligem Aufruf übergeben werden "AAA00000.99999".</param>
    ''' <param name="AnzTreffer">Die Anzahl der Objekte, die beim Durchlauf abgearbeitet werden sollen. Hinweis: Bitte nicht Beliebig große Werte angeben sondern im Verhältnis zu den Rechner-Ämpen sinnvolle Zahlen verwenden, um unnötige Prozess-Last zu vermeiden.</param>
    Public Shared Function getArtikelTextOnlyRange(KatZ As String, sLastSchluessel As String, AnzTreffer As Integer) As List(Of cls_Artikel)
        ' This works as keyset paging. Each call returns rows whose Schluessel sorts after
        ' sLastSchluessel, and passing the Schluessel of the last returned entry fetches the next
        ' page. An empty list means no rows are left or the read failed.
        Dim retVal As New List(Of cls_Artikel)

        Dim objKat As New cls_Katalog
        objKat = getKatalog(KatZ)

        Dim myConn As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & objKat.PfadA)
        Dim sstm As String
        ' The row count is written directly into the SQL text, not passed as a parameter.
        sstm = "SELECT TOP " & AnzTreffer.ToString
        sstm = sstm & " ARTSATZA.Schluessel, ARTSATZA.Bereich, ARTSATZA.Artikelnummer, ARTSATZA.Kurztext1, ARTSATZA.Kurztext2, ARTSATZA.Matchcode, ARTSATZA.EANNr, ARTSATZA.HerstNummer"
        sstm = sstm & " FROM ARTSATZA WHERE ARTSATZA.Schluessel > ?"
        sstm = sstm & " ORDER BY ARTSATZA.Schluessel ASC"
        Dim cmdA As New OleDbCommand(sstm, myConn)
        ' Nothing is sent as an empty string, which sorts before any non-empty key, so every row
        ' qualifies.
        cmdA.Parameters.AddWithValue("@Schluessel", If(sLastSchluessel, ""))
        Try
            myConn.Open()
            Using (myConn)
                Dim myRead As OleDbDataReader = cmdA.ExecuteReader
                If myRead.HasRows Then
                    ' One instance is reused for all rows. Every selected field is set again on
                    ' each row, and null columns are set to "", so no value from the previous row
                    ' remains in the instance before it is cloned.
                    Dim objArtikel As New cls_Artikel
                    While myRead.Read
                        objArtikel.Schluessel = myRead("Schluessel").ToString
                        objArtikel.Bereich = myRead("Bereich").ToString
                        objArtikel.Artikelnummer = myRead("Artikelnummer").ToString
                        If myRead("Kurztext1") Is DBNull.Value = False Then
                            objArtikel.Kurztext1 = CStr(myRead("Kurztext1"))
                        Else
                            objArtikel.Kurztext1 = ""
                        End If
                        If myRead("Kurztext2") Is DBNull.Value = False Then
                            objArtikel.Kurztext2 = CStr(myRead("Kurztext2"))
                        Else
                            objArtikel.Kurztext2 = ""
                        End If
                        If myRead("Matchcode") Is DBNull.Value = False Then
                            objArtikel.Matchcode = CStr(myRead("Matchcode"))
                        Else
                            objArtikel.Matchcode = ""
                        End If
                        If myRead("EANNr") Is DBNull.Value = False Then
                            objArtikel.EANNr = CStr(myRead("EANNr"))
                        Else
                            objArtikel.EANNr = ""
                        End If
                        If myRead("HerstNummer") Is DBNull.Value = False Then
                            objArtikel.HerstNummer = CStr(myRead("HerstNummer"))
                        Else
                            objArtikel.HerstNummer = ""
                        End If

                        ' The list receives the Clone result, not the shared instance, which the
                        ' next row overwrites.
                        retVal.Add(CType(objArtikel.Clone, cls_Artikel))
                    End While
                End If
            End Using
        Catch ex As Exception
            ' On error, the list holds the articles read before the failure and is returned as it
            ' is.
            MessageBox.Show("Fehler beim Auslesen der Artikel. Systemmeldung: " & ex.Message, "Datenzugriffsfehler", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try

        Return retVal
    End Function


    ''' <summary>
    ''' Builds a status-sync object from the device's local settings and stored fields. Identity and
    ''' version come from objSetting; the timestamps and server-side texts come from getGrdFeld by
    ''' key.
    ''' </summary>
    Public Shared Function getStatusAbgleichObjektLokal(ByRef objSetting As clsSettings) As de.velvoro.mob.MobStatusAbgleich
        Dim objAbgleich As New de.velvoro.mob.MobStatusAbgleich
        objAbgleich.MobUser = objSetting.Benutzername
        objAbgleich.MobAccount = objSetting.ALVEDORFirmenID
        objAbgleich.MobDeviceId = objSetting.DeviceID
        objAbgleich.MobAktuelleVersion = objSetting.MobMonteurVersion
        ' The settings date is turned into text and parsed back. If parsing fails,
        ' MobLetzteEinstPruefung is Date.MinValue.
        Date.TryParse(CStr(objSetting.ALVEDORSettingsAktualisiertAm), objAbgleich.MobLetzteEinstPruefung)
        ' The Mob* keys are only read here; setStatusAbgleichObjektWeb does not write them.
        Date.TryParse(getGrdFeld("MobLKatalogAkt").GrdInhalt, objAbgleich.MobLetzteKatalogAktualisierung)
        Date.TryParse(getGrdFeld("MobLDatenabgleichMA").GrdInhalt, objAbgleich.MobLetzterDatenabgleichMA)
        Date.TryParse(getGrdFeld("MobLStatusabgleichMA").GrdInhalt, objAbgleich.MobLetzterStatusabgleichMA)
        ' The Allg* and Acc* keys match those written in setStatusAbgleichObjektWeb, so values
        ' stored from a sync object come back here unchanged.
        objAbgleich.AllgOffizielleVersion = getGrdFeld("AllgOffVers").GrdInhalt
        objAbgleich.AllgOffizielleVersionDownloadLink = getGrdFeld("AllgOffVersDL").GrdInhalt
        objAbgleich.AllgNachricht = getGrdFeld("AllgNachricht").GrdInhalt
        objAbgleich.AccFreigegebeneVersion = getGrdFeld("AccOffVersOverride").GrdInhalt
        objAbgleich.AccFreigegebeneVersionDownloadLink = getGrdFeld("AccOffVersOverrideDL").GrdInhalt
        objAbgleich.AccBenachrichtigung = getGrdFeld("AccBenachrichtigung").GrdInhalt
        ' Unparsable or empty stored dates give Date.MinValue.
        Date.TryParse(getGrdFeld("AccBenachrichtigungB").GrdInhalt, objAbgleich.AccBenachrichtigungBis)
        Date.TryParse(getGrdFeld("AccLetzteEinstellung").GrdInhalt, objAbgleich.AccLetzteEinstAenderung)
        Date.TryParse(getGrdFeld("AccLetzteKatAkt").GrdInhalt, objAbgleich.AccLetzteKatalogAktualisierung)

        Return objAbgleich
    End Function


    ''' <summary>
    ''' Saves the server-side part of a sync object (general version, download link, message and the
    ''' account values) under the keys that getStatusAbgleichObjektLokal reads. The Mob* values are
    ''' not stored. It returns True whatever setGrdFeld does.
    ''' </summary>
    Public Shared Function setStatusAbgleichObjektWeb(ByRef oStatusAbgleich As de.velvoro.mob.MobStatusAbgleich) As Boolean
        Dim bRet As Boolean = True

        setGrdFeld("AllgOffVers", oStatusAbgleich.AllgOffizielleVersion)
        setGrdFeld("AllgOffVersDL", oStatusAbgleich.AllgOffizielleVersionDownloadLink)
        setGrdFeld("AllgNachricht", oStatusAbgleich.AllgNachricht)
        setGrdFeld("AccOffVersOverride", oStatusAbgleich.AccFreigegebeneVersion)
        setGrdFeld("AccOffVersOverrideDL", oStatusAbgleich.AccFreigegebeneVersionDownloadLink)
        setGrdFeld("AccBenachrichtigung", oStatusAbgleich.AccBenachrichtigung)
        ' Dates are stored with ToString in the current culture and read back with Date.TryParse,
        ' so the round trip depends on the same culture on both sides. Date.MinValue is stored as
        ' its text and parses back to Date.MinValue.
        setGrdFeld("AccBenachrichtigungB", oStatusAbgleich.AccBenachrichtigungBis.ToString)
        setGrdFeld("AccLetzteEinstellung", oStatusAbgleich.AccLetzteEinstAenderung.ToString)
        setGrdFeld("AccLetzteKatAkt", oStatusAbgleich.AccLetzteKatalogAktualisierung.ToString)

        Return bRet
    End Function

End Class
