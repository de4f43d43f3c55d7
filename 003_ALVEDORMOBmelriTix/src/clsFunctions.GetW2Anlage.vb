' Loads one maintenance installation record from a Jet/Access database file into a cls_W2Anlage
' object, choosing the source table by installation kind. getW2Anlage builds a parameterised
' SELECT, opens an OleDb connection, copies each non-null column of the matching row into the
' object's properties, and then adds columns that depend on the kind. Errors are shown to the user
' in a message box instead of being thrown. The caller therefore gets an object back whether it
' was filled, partly filled or left at its defaults.
Partial Public Class clsFunctions

#Region "DB-Backend Filenames"
#End Region

#Region "Datenzugriffsfunktionen W2-Anlage"
    ''' <summary>
    ''' Returns a cls_W2Anlage for installation number sAnlagenNr. An iAnlagenArt of 1 reads
    ''' WartungsGruppenanlagen, and 2 or any other value reads WartungsAnlagen. When no row matches,
    ''' the result is the freshly constructed object with its default property values, including
    ''' _AnlagenArt, which is set only once a row has been read.
    ''' </summary>
    Public Shared Function getW2Anlage(ByVal sAnlagenNr As String, iAnlagenArt As Integer) As cls_W2Anlage
        Dim objW2Anlage As New cls_W2Anlage

        ' The connection string names the Jet 4.0 OLE DB provider and a data source built by plain
        ' concatenation of Path2App_Data and FileNamebnMOBWartungV2, so the separator between
        ' folder and file name has to come from one of those two values.
        Dim objCon As New System.Data.OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebnMOBWartungV2)
        Dim objCmd As System.Data.OleDb.OleDbCommand
        Dim objDR As System.Data.OleDb.OleDbDataReader

        Dim strSQL As String = ""

        'Abh. von Anlagenart die passende Anlage in der W2-appDB ermitteln
        Select Case iAnlagenArt
            ' Kind 1 queries the group table. Both queries use TOP 1, so at most one row comes
            ' back even if an installation number occurs more than once.
            Case 1 'Rahmenanlage
                strSQL = "SELECT TOP 1 " &
                     "WartungsGruppenanlagen.* " &
                     "FROM WartungsGruppenanlagen " &
                     "WHERE WartungsGruppenanlagen.AnlagenNr = ?"
            Case 2 'Einzelanlage
                strSQL = "SELECT TOP 1 " &
                     "WartungsAnlagen.* " &
                     "FROM WartungsAnlagen " &
                     "WHERE WartungsAnlagen.AnlagenNr = ?"
            ' Any kind other than 1 or 2, for example 0 or 3, queries WartungsAnlagen exactly like
            ' kind 2, but the kind-specific block further down reads no extra columns for it.
            Case Else
                strSQL = "SELECT TOP 1 " &
                     "WartungsAnlagen.* " &
                     "FROM WartungsAnlagen " &
                     "WHERE WartungsAnlagen.AnlagenNr = ?"
        End Select

        ' The statement is built only from fixed text, and the installation number enters solely
        ' through the ? placeholder, so its content cannot alter the SQL.
        objCmd = New System.Data.OleDb.OleDbCommand(strSQL, objCon)
        ' OleDb binds ? placeholders by position, not by name, so the "@AnlagenNr" label has no
        ' effect and the order of Add calls is what matters if more placeholders are added. A
        ' Nothing number is passed as an empty string so the parameter carries a value.
        objCmd.Parameters.AddWithValue("@AnlagenNr", If(sAnlagenNr, ""))

        Try
            ' Opening happens inside Try, so an unreachable or locked database file ends up in the
            ' Catch below, and the method still returns the unfilled object.
            objCon.Open()
            'Daten einlesen
            Using objCon
                ' ExecuteReader needs the connection opened just above. All reading happens within
                ' the Using block, which disposes the connection on leaving it.
                objDR = objCmd.ExecuteReader
                ' With no matching row the loop is skipped and the object keeps its constructor
                ' defaults. Callers can detect "not found" only by inspecting its fields.
                If objDR.HasRows Then
                    ' Because of TOP 1, this body runs at most once. Every column named below must
                    ' exist in the queried table; otherwise the reader indexer throws, the Catch
                    ' reports it, and the properties assigned so far stay in place. Both tables
                    ' therefore have to carry all the common columns read here.
                    While objDR.Read

                        'W2-Anlagedaten einlesen
                        If Not objDR("AnlagenNr") Is DBNull.Value Then objW2Anlage.AnlagenNr = objDR("AnlagenNr")

                        ' Each column is copied only when it is not DBNull, so a null field leaves
                        ' the property at its default instead of failing. Plain assignments rely
                        ' on implicit conversion to the property type. Numeric fields go through
                        ' ToString and Integer.Parse: "12" becomes 12, while "1.5" or text throws
                        ' FormatException and lands in the Catch.
                        If Not objDR("Abteilungsnummer") Is DBNull.Value Then objW2Anlage.Abteilungsnummer = Integer.Parse(objDR("Abteilungsnummer").ToString)

                        ' Line feeds become vbNewLine (CR+LF), and apostrophes and double quotes
                        ' are stripped. For example, the stored text It's "new" comes back as Its
                        ' new. Only the returned object changes, not the stored record.
                        If Not objDR("Bemerkung") Is DBNull.Value Then objW2Anlage.Bemerkung = objDR("Bemerkung").ToString.Replace(vbLf, vbNewLine).Replace("'", "").Replace("""", "")

                        ' Bezeichnung gets the same clean-up as Bemerkung in a different order.
                        ' Since the three replacements touch different characters, the result is
                        ' identical either way.
                        If Not objDR("Bezeichnung") Is DBNull.Value Then
                            objW2Anlage.Bezeichnung = objDR("Bezeichnung")
                            If Not objW2Anlage.Bezeichnung Is Nothing Then
                                objW2Anlage.Bezeichnung = objW2Anlage.Bezeichnung.Replace("'", "")
                                objW2Anlage.Bezeichnung = objW2Anlage.Bezeichnung.Replace("""", "")
                                objW2Anlage.Bezeichnung = objW2Anlage.Bezeichnung.Replace(vbLf, vbNewLine)
                            End If
                        End If

                        ' The twenty user fields are copied unchanged, without the quote and
                        ' line-break clean-up applied to Bemerkung and Bezeichnung.
                        If Not objDR("BenutzerFeld1") Is DBNull.Value Then objW2Anlage.Benutzerfeld1 = objDR("BenutzerFeld1")
                        If Not objDR("BenutzerFeld2") Is DBNull.Value Then objW2Anlage.Benutzerfeld2 = objDR("BenutzerFeld2")
                        If Not objDR("BenutzerFeld3") Is DBNull.Value Then objW2Anlage.Benutzerfeld3 = objDR("BenutzerFeld3")
                        If Not objDR("BenutzerFeld4") Is DBNull.Value Then objW2Anlage.Benutzerfeld4 = objDR("BenutzerFeld4")
                        If Not objDR("BenutzerFeld5") Is DBNull.Value Then objW2Anlage.Benutzerfeld5 = objDR("BenutzerFeld5")
                        If Not objDR("BenutzerFeld6") Is DBNull.Value Then objW2Anlage.Benutzerfeld6 = objDR("BenutzerFeld6")
                        If Not objDR("BenutzerFeld7") Is DBNull.Value Then objW2Anlage.Benutzerfeld7 = objDR("BenutzerFeld7")
                        If Not objDR("BenutzerFeld8") Is DBNull.Value Then objW2Anlage.Benutzerfeld8 = objDR("BenutzerFeld8")
                        If Not objDR("BenutzerFeld9") Is DBNull.Value Then objW2Anlage.Benutzerfeld9 = objDR("BenutzerFeld9")
                        If Not objDR("BenutzerFeld10") Is DBNull.Value Then objW2Anlage.Benutzerfeld10 = objDR("BenutzerFeld10")
                        If Not objDR("BenutzerFeld11") Is DBNull.Value Then objW2Anlage.Benutzerfeld11 = objDR("BenutzerFeld11")
                        If Not objDR("BenutzerFeld12") Is DBNull.Value Then objW2Anlage.Benutzerfeld12 = objDR("BenutzerFeld12")
                        If Not objDR("BenutzerFeld13") Is DBNull.Value Then objW2Anlage.Benutzerfeld13 = objDR("BenutzerFeld13")
                        If Not objDR("BenutzerFeld14") Is DBNull.Value Then objW2Anlage.Benutzerfeld14 = objDR("BenutzerFeld14")
                        If Not objDR("BenutzerFeld15") Is DBNull.Value Then objW2Anlage.Benutzerfeld15 = objDR("BenutzerFeld15")
                        If Not objDR("BenutzerFeld16") Is DBNull.Value Then objW2Anlage.Benutzerfeld16 = objDR("BenutzerFeld16")
                        If Not objDR("BenutzerFeld17") Is DBNull.Value Then objW2Anlage.Benutzerfeld17 = objDR("BenutzerFeld17")
                        If Not objDR("BenutzerFeld18") Is DBNull.Value Then objW2Anlage.Benutzerfeld18 = objDR("BenutzerFeld18")
                        If Not objDR("BenutzerFeld19") Is DBNull.Value Then objW2Anlage.Benutzerfeld19 = objDR("BenutzerFeld19")
                        If Not objDR("BenutzerFeld20") Is DBNull.Value Then objW2Anlage.Benutzerfeld20 = objDR("BenutzerFeld20")

                        If Not objDR("AdresseEigentuemer") Is DBNull.Value Then objW2Anlage.AdresseEigentuemer = objDR("AdresseEigentuemer")
                        If Not objDR("ErfasstUser") Is DBNull.Value Then objW2Anlage.ErfasstUser = objDR("ErfasstUser")
                        ' Dates are converted to text and parsed back with DateTime.Parse under
                        ' the current culture, so this works as long as the text produced by
                        ' ToString parses again in that culture. GeaendertDatum and LockDate
                        ' follow the same path.
                        If Not objDR("ErfasstDatum") Is DBNull.Value Then objW2Anlage.ErfasstDatum = DateTime.Parse(objDR("ErfasstDatum").ToString)

                        If Not objDR("GeaendertUser") Is DBNull.Value Then objW2Anlage.GeaendertUser = objDR("GeaendertUser")
                        If Not objDR("GeaendertDatum") Is DBNull.Value Then objW2Anlage.GeaendertDatum = DateTime.Parse(objDR("GeaendertDatum").ToString)

                        If Not objDR("InfoText") Is DBNull.Value Then objW2Anlage.InfoText = objDR("InfoText")
                        If Not objDR("Monteur") Is DBNull.Value Then objW2Anlage.Monteur = objDR("Monteur")
                        If Not objDR("AdresseRechnung") Is DBNull.Value Then objW2Anlage.AdresseRechnung = objDR("AdresseRechnung")
                        If Not objDR("Selekt") Is DBNull.Value Then objW2Anlage.Selekt = objDR("Selekt")
                        If Not objDR("ZuProjNr") Is DBNull.Value Then objW2Anlage.ZuProjNr = objDR("ZuProjNr")
                        If Not objDR("Rufname") Is DBNull.Value Then objW2Anlage.Rufname = objDR("Rufname")
                        If Not objDR("EntstandenAusProjNr") Is DBNull.Value Then objW2Anlage.EntstandenAusProjNr = objDR("EntstandenAusProjNr")
                        If Not objDR("Ansprechzeiten") Is DBNull.Value Then objW2Anlage.Ansprechzeiten = objDR("Ansprechzeiten")
                        If Not objDR("AnsprechpartnerVorOrt") Is DBNull.Value Then objW2Anlage.AnsprechpartnerVorOrt = objDR("AnsprechpartnerVorOrt")
                        ' Column and property names differ here: PositionAnsprechpartner fills
                        ' PositionAnsprechpartnerVorOrt, and on the next line
                        ' RufnummerAnsprechpartner fills RufnummerAnsprechpartnerVorOrt. Renaming
                        ' either side must keep this mapping.
                        If Not objDR("PositionAnsprechpartner") Is DBNull.Value Then objW2Anlage.PositionAnsprechpartnerVorOrt = objDR("PositionAnsprechpartner")
                        If Not objDR("RufnummerAnsprechpartner") Is DBNull.Value Then objW2Anlage.RufnummerAnsprechpartnerVorOrt = objDR("RufnummerAnsprechpartner")
                        If Not objDR("Organisation") Is DBNull.Value Then objW2Anlage.Organisation = objDR("Organisation")
                        If Not objDR("ZuBeachten") Is DBNull.Value Then objW2Anlage.ZuBeachten = objDR("ZuBeachten")
                        If Not objDR("AdresseAnlage") Is DBNull.Value Then objW2Anlage.AdresseAnlage = objDR("AdresseAnlage")
                        If Not objDR("AnlagenOrt") Is DBNull.Value Then objW2Anlage.AnlagenOrt = objDR("AnlagenOrt")
                        If Not objDR("AdresseHausmeister") Is DBNull.Value Then objW2Anlage.AdresseHausmeister = objDR("AdresseHausmeister")
                        If Not objDR("AdresseHausverwalter") Is DBNull.Value Then objW2Anlage.AdresseHausverwalter = objDR("AdresseHausverwalter")
                        If Not objDR("AdresseMieter") Is DBNull.Value Then objW2Anlage.AdresseMieter = objDR("AdresseMieter")
                        If Not objDR("AdressePaechter") Is DBNull.Value Then objW2Anlage.AdressePaechter = objDR("AdressePaechter")
                        If Not objDR("AdresseLeistungsempfaenger") Is DBNull.Value Then objW2Anlage.AdresseLeistungsempfaenger = objDR("AdresseLeistungsempfaenger")
                        If Not objDR("Qualifikation") Is DBNull.Value Then objW2Anlage.Qualifikation = objDR("Qualifikation")

                        If Not objDR("AnlagenStrasse") Is DBNull.Value Then objW2Anlage.AnlagenStrasse = objDR("AnlagenStrasse")
                        If Not objDR("AnlagenPlz") Is DBNull.Value Then objW2Anlage.AnlagenPlz = objDR("AnlagenPlz")
                        If Not objDR("AnlagenStadt") Is DBNull.Value Then objW2Anlage.AnlagenStadt = objDR("AnlagenStadt")
                        If Not objDR("Geokoordinaten") Is DBNull.Value Then objW2Anlage.Geokoordinaten = objDR("Geokoordinaten")
                        If Not objDR("Parkmoeglichkeiten") Is DBNull.Value Then objW2Anlage.Parkmoeglichkeiten = objDR("Parkmoeglichkeiten")
                        If Not objDR("ZugangHaupteingang") Is DBNull.Value Then objW2Anlage.ZugangHaupteingang = objDR("ZugangHaupteingang")
                        If Not objDR("ZugangTechnikraeume") Is DBNull.Value Then objW2Anlage.ZugangTechnikraeume = objDR("ZugangTechnikraeume")
                        If Not objDR("Schluesselnummer") Is DBNull.Value Then objW2Anlage.Schluesselnummer = objDR("Schluesselnummer")

                        ' LockUser and LockDate are only read here like any other field; this
                        ' method sets no lock.
                        If Not objDR("LockUser") Is DBNull.Value Then objW2Anlage.LockUser = objDR("LockUser")
                        If Not objDR("LockDate") Is DBNull.Value Then objW2Anlage.LockDate = DateTime.Parse(objDR("LockDate").ToString)

                        ' The contact keys for each address role are parsed to Integer the same
                        ' way as Abteilungsnummer, and a null column leaves the matching property
                        ' at its default.
                        If Not objDR("FkAnsprechpartnerIdEigentuemer") Is DBNull.Value Then objW2Anlage.fkAnsprechpartnerIDEigentuemer = Integer.Parse(objDR("FkAnsprechpartnerIdEigentuemer").ToString)
                        If Not objDR("FkAnsprechpartnerIdRechnung") Is DBNull.Value Then objW2Anlage.fkAnsprechpartnerIDRechnung = Integer.Parse(objDR("FkAnsprechpartnerIdRechnung").ToString)
                        If Not objDR("FkAnsprechpartnerIdAnlage") Is DBNull.Value Then objW2Anlage.fkAnsprechpartnerIDAnlage = Integer.Parse(objDR("FkAnsprechpartnerIdAnlage").ToString)

                        If Not objDR("FkAnsprechpartnerIdHausmeister") Is DBNull.Value Then objW2Anlage.fkAnsprechpartnerIDHausmeister = Integer.Parse(objDR("FkAnsprechpartnerIdHausmeister").ToString)

                        If Not objDR("FkAnsprechpartnerIdHausverwalter") Is DBNull.Value Then objW2Anlage.fkAnsprechpartnerIDHausverwalter = Integer.Parse(objDR("FkAnsprechpartnerIdHausverwalter").ToString)

                        If Not objDR("FkAnsprechpartnerIdMieter") Is DBNull.Value Then objW2Anlage.fkAnsprechpartnerIDMieter = Integer.Parse(objDR("FkAnsprechpartnerIdMieter").ToString)

                        If Not objDR("FkAnsprechpartnerIdPaechter") Is DBNull.Value Then objW2Anlage.fkAnsprechpartnerIDPaechter = Integer.Parse(objDR("FkAnsprechpartnerIdPaechter").ToString)

                        If Not objDR("FkAnsprechpartnerIdLeistungsempfaenger") Is DBNull.Value Then objW2Anlage.fkAnsprechpartnerIDLeistungsempfaenger = Integer.Parse(objDR("FkAnsprechpartnerIdLeistungsempfaenger").ToString)

                        If Not objDR("EmailAdresse") Is DBNull.Value Then objW2Anlage.EmailAdresse = objDR("EmailAdresse")
                        If Not objDR("NaechsterEinsatzInfos") Is DBNull.Value Then objW2Anlage.NaechsterEinsatzInfos = objDR("NaechsterEinsatzInfos")

                        ' FkAntrittsprioritaetKennziffer and Kondition take the same Integer.Parse
                        ' path, so non-integer contents end in the Catch.
                        If Not objDR("FkAntrittsprioritaetKennziffer") Is DBNull.Value Then objW2Anlage.fkAntrittsprioritaetKennziffer = Integer.Parse(objDR("FkAntrittsprioritaetKennziffer").ToString)

                        If Not objDR("Kondition") Is DBNull.Value Then objW2Anlage.Kondition = Integer.Parse(objDR("Kondition").ToString) '389: neu

                        If Not objDR("Zusatzartikel") Is DBNull.Value Then objW2Anlage.Zusatzartikel = objDR("Zusatzartikel")

                        ' The kind is taken from the argument, not from the data, and it is stored
                        ' inside the loop, so it is set only when a row was found.
                        objW2Anlage._AnlagenArt = iAnlagenArt

                        'Abh. von der Anlagenart zusätzliche Daten der W2-Anlage einlesen
                        Select Case iAnlagenArt
                            ' These columns are read only for kind 1, whose query targets
                            ' WartungsGruppenanlagen. They are assigned without Parse and rely on
                            ' implicit conversion to the property types.
                            Case 1 'Rahmenanlage
                                If Not objDR("fkRahmenanlage") Is DBNull.Value Then objW2Anlage._fkRahmenanlage = objDR("fkRahmenanlage")

                                'CONTRACT#170907
                                If Not objDR("NaechsteWartungFaelligAm") Is DBNull.Value Then objW2Anlage._NaechsteWartungFaelligAm = objDR("NaechsteWartungFaelligAm")
                                If Not objDR("NaechsteWartungInfo") Is DBNull.Value Then objW2Anlage._NaechsteWartungInfo = objDR("NaechsteWartungInfo")
                            ' Kind 2 adds the fuel type, the group link and
                            ' NaechsterEinsatzAusfuehrenBei. The last one is parsed as an Integer
                            ' like the other numeric fields.
                            Case 2 'Einzelanlage
                                If Not objDR("Brennstoffart") Is DBNull.Value Then objW2Anlage.Brennstoffart = objDR("Brennstoffart")
                                If Not objDR("fkGruppenanlage") Is DBNull.Value Then objW2Anlage.fkGruppenanlage = objDR("fkGruppenanlage")
                                If Not objDR("NaechsterEinsatzAusfuehrenBei") Is DBNull.Value Then objW2Anlage.NaechsterEinsatzAusfuehrenBei = Integer.Parse(objDR("NaechsterEinsatzAusfuehrenBei").ToString) '389: neu
                            ' Other kinds get no extra fields, matching the fallback query above.
                            Case Else
                        End Select
                    End While
                Else
                    'Keine Daten vorhanden
                End If
            End Using

        Catch ex As Exception
            ' Any exception from opening, reading or converting is shown in a modal error dialog
            ' with the system message appended. Execution then continues to the Return, so the
            ' caller learns of the failure only through the object's contents.
            MessageBox.Show("Fehler beim Zugriff auf die W2-Anlagedaten. Systemmeldung: " & ex.Message, "Fehler beim Datenzugriff", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
        ' objW2Anlage is created at the start and never replaced, so the result is never Nothing.
        Return objW2Anlage
    End Function

#End Region

End Class
