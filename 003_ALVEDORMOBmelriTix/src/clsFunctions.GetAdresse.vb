' Loads one address record from the Access address database by its AdrNrGes key and returns it as
' a cls_Adresse, with its contacts and contact persons attached. getAdresse opens a Jet OLE DB
' connection and runs a joined query for the address row. It copies each non-null column onto the
' object, then runs two more queries on the same open connection, keyed by the AdrNrGes value read
' back from that row. Each contact row becomes a cls_AdressKontakt and each contact-person row a
' cls_AdressAnsprechpartner, both added through the address object's container methods. When the
' first query finds no row, the caller gets Nothing and the follow-up queries never run.
Imports ALVEDOR.MOB.melriTix.clsFunctions

Partial Public Class clsFunctions

    ''' <summary>
    ''' Callers must check for Nothing before use. An address whose Ort, Anrede, Selekt1 or Selekt2
    ''' has no matching row in its lookup table also comes back as Nothing, because the query uses
    ''' inner joins.
    ''' </summary>
    Public Shared Function getAdresse(ByVal sAdrNrGes As String) As cls_Adresse
        Dim funcReturn As cls_Adresse
        ' The object is created before the query runs. It is either filled from the row or
        ' replaced with Nothing in the Else branch, so it is never returned half-built without a
        ' matching row.
        Dim cAdresse As New cls_Adresse
        ' The database path is Path2App_Data joined directly to FileNamebnMOBAdressen, so any
        ' separator between folder and file name has to come from one of those two values.
        Dim conn As New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebnMOBAdressen)
        Dim cmd As OleDb.OleDbCommand
        Dim reader As OleDb.OleDbDataReader
        Dim sSQL As String

        ' Jet SQL needs the nested parentheses to chain more than one join. adrSelekts is joined
        ' twice under the aliases adrSelekts1 and adrSelekts2 so that each selection id gets its
        ' own text. TOP 1 limits the result to a single row. The column aliases are the keys the
        ' reader lookups use below, so renaming an alias means changing the matching reader(...)
        ' call.
        sSQL = "SELECT TOP 1 " &
            "adrAdressen.AdrNrGes As AdrNrGes, " &
            "adrAdressen.AdrNrA As AdrNrA, " &
            "adrAdressen.AdrNrN As AdrNrN, " &
            "adrAdressen.AdressArt As AdressArt, " &
            "adrAdressen.Anrede As AnredeId, " &
            "adrAnreden.Anrede As Anrede, " &
            "adrAdressen.Name As Name, " &
            "adrAdressen.Vorname As Vorname, " &
            "adrAdressen.Zusatz As Zusatz, " &
            "adrAdressen.Strasse As Strasse, " &
            "adrAdressen.StrassePstf As StrassePstf, " &
            "adrAdressen.Ort As OrtId, " &
            "adrOrte.PLZ As PLZ, " &
            "adrOrte.Ort As Ort, " &
            "adrOrte.Land As Land, " &
            "adrAdressen.OrtPstf As OrtPstfId, " &
            "adrAdressen.SperrVermerk As SperrVermerk, " &
            "adrAdressen.SperrVermerkText As SperrVermerkText, " &
            "adrAdressen.Hinweis As Hinweis , " &
            "adrAdressen.Briefanrede As Briefanrede, " &
            "adrAdressen.Selekt1 As Selekt1Id, " &
            "adrSelekts1.Selekt As Selekt1, " &
            "adrAdressen.Selekt2 As Selekt2Id, " &
            "adrSelekts2.Selekt As Selekt2, " &
            "adrAdressen.DebitKreditNr As DebitKreditNr, " &
            "adrAdressen.MahnSperre As MahnSperre, " &
            "adrAdressen.MwStPflicht As MwStPflicht, " &
            "adrAdressen.Waehrung As Waehrung, " &
            "adrAdressen.AbteilungsNr As AbteilungsNr, " &
            "adrAdressen.KST As KST, " &
            "adrAdressen.SonderFaktor As SonderFaktor, " &
            "adrAdressen.GenerellerNachlass As GenerellerNachlass, " &
            "adrAdressen.ZahlungsKondition As ZahlungsKondition, " &
            "adrAdressen.UserErfasst As UserErfasst, " &
            "adrAdressen.DatumErfasst As DatumErfasst, " &
            "adrAdressen.UserAenderung As UserAenderung, " &
            "adrAdressen.DatumAenderung As DatumAenderung, " &
            "adrAdressen.UserLetzterZugriff As UserLetzterZugriff, " &
            "adrAdressen.DatumLetzterZugriff As DatumLetzterZugriff, " &
            "adrAdressen.SyncDate As SyncDate, " &
            "adrAdressen.Kontakt1 As Kontakt1Id, " &
            "adrAdressen.Kontakt2 As Kontakt2Id, " &
            "adrAdressen.Kontakt3 As Kontakt3Id, " &
            "adrAdressen.UmsatzSteuerID As UmsatzSteuerID, " &
            "adrAdressen.EigeneKundenNr As EigeneKundenNr, " &
            "adrAdressen.KreditLimit As KreditLimit, " &
            "adrAdressen.Bank As Bank, " &
            "adrAdressen.KtoNr As KtoNr, " &
            "adrAdressen.KtoNrN As KtoNrN, " &
            "adrAdressen.InfoText As InfoText, " &
            "adrAdressen.BenutzerFeld1 As BenutzerFeld1, " &
            "adrAdressen.BenutzerFeld2 As BenutzerFeld2, " &
            "adrAdressen.BenutzerFeld3 As BenutzerFeld3, " &
            "adrAdressen.BenutzerFeld4 As BenutzerFeld4, " &
            "adrAdressen.BenutzerFeld5 As BenutzerFeld5, " &
            "adrAdressen.FibuStatus As FibuStatus, " &
            "adrAdressen.Latitude As Latitude, " &
            "adrAdressen.Longitude As Longitude " &
            "FROM " &
            "adrSelekts AS adrSelekts2 " &
            "INNER JOIN (adrSelekts AS adrSelekts1 " &
            "INNER JOIN (adrAnreden INNER JOIN (adrOrte INNER JOIN " &
            "adrAdressen ON adrOrte.OrtID = adrAdressen.Ort) ON " &
            "adrAnreden.AnredeID = adrAdressen.Anrede) ON " &
            "adrSelekts1.SelektID = adrAdressen.Selekt1) ON " &
            "adrSelekts2.SelektID = adrAdressen.Selekt2 " &
            "WHERE (adrAdressen.AdrNrGes = ?)"

        cmd = New OleDb.OleDbCommand(sSQL, conn)
        ' OleDb binds "?" placeholders by position, not by name, so "@AdrNrGes" is only a label. A
        ' Nothing argument is turned into an empty string so the parameter always has a value.
        cmd.Parameters.AddWithValue("@AdrNrGes", If(sAdrNrGes, String.Empty))

        ' The connection is opened before the Using block. Once inside, the Using block closes and
        ' disposes it on every exit path, including an exception thrown while a field is being
        ' read.
        conn.Open()
        Using conn
            reader = cmd.ExecuteReader()

            ' This check decides the result. With no row, the mapping and both child queries are
            ' skipped and Nothing is returned.
            If reader.HasRows = True Then
                reader.Read()

                ' This value, as read back from the database, is what keys the contact and
                ' contact-person queries below, rather than the raw method argument.
                cAdresse.AdrNrGes = reader("AdrNrGes").ToString

                cAdresse.AdrNrA = reader("AdrNrA").ToString
                ' Unlike the other fields, this uses Parse. A non-numeric AdrNrN throws
                ' and ends the whole call, while the Using block still disposes the connection.
                If reader("AdrNrN") IsNot DBNull.Value Then cAdresse.AdrNrN = Integer.Parse(reader("AdrNrN"))
                ' The column value is converted to a string implicitly before TryParse runs. On
                ' failure, TryParse sets the target to 0. For example, a stored value of "abc"
                ' leaves AdressArt at 0 without raising an error.
                If reader("AdressArt") IsNot DBNull.Value Then Integer.TryParse(reader("AdressArt"), cAdresse.AdressArt)
                'Anrede
                If reader("AnredeId") IsNot DBNull.Value Then Integer.TryParse(reader("AnredeId"), cAdresse.AnredeId)
                ' The DBNull guard is needed because assigning DBNull to a String property throws.
                ' A null column leaves the property at whatever the cls_Adresse constructor set.
                If reader("Anrede") IsNot DBNull.Value Then cAdresse.Anrede = reader("Anrede")
                If reader("Name") IsNot DBNull.Value Then cAdresse.Name = reader("Name")
                If reader("Vorname") IsNot DBNull.Value Then cAdresse.Vorname = reader("Vorname")
                If reader("Zusatz") IsNot DBNull.Value Then cAdresse.Zusatz = reader("Zusatz")
                If reader("Strasse") IsNot DBNull.Value Then cAdresse.Strasse = reader("Strasse")
                If reader("StrassePstf") IsNot DBNull.Value Then cAdresse.StrassePstf = reader("StrassePstf")
                'Ort
                If reader("OrtId") IsNot DBNull.Value Then Integer.TryParse(reader("OrtId"), cAdresse.OrtId)
                If reader("Ort") IsNot DBNull.Value Then cAdresse.Ort = reader("Ort")
                If reader("PLZ") IsNot DBNull.Value Then cAdresse.PLZ = reader("PLZ")
                If reader("Land") IsNot DBNull.Value Then cAdresse.Land = reader("Land")
                If reader("OrtPstfId") IsNot DBNull.Value Then Integer.TryParse(reader("OrtPstfId"), cAdresse.OrtPstfId)
                'SperrVermerk
                If reader("SperrVermerk") IsNot DBNull.Value Then Integer.TryParse(reader("SperrVermerk"), cAdresse.SperrVermerk)
                If reader("SperrVermerkText") IsNot DBNull.Value Then cAdresse.SperrVermerkText = reader("SperrVermerkText")
                If reader("Hinweis") IsNot DBNull.Value Then cAdresse.Hinweis = reader("Hinweis")
                'Selektionen
                Integer.TryParse(reader("Selekt1Id").ToString, cAdresse.Selekt1Id)
                If reader("Selekt1") IsNot DBNull.Value Then cAdresse.Selekt1 = reader("Selekt1")
                Integer.TryParse(reader("Selekt2Id").ToString, cAdresse.Selekt2Id)
                If reader("Selekt2") IsNot DBNull.Value Then cAdresse.Selekt2 = reader("Selekt2")

                ' "Mahnsperre" differs in case from the alias "MahnSperre". The data reader's name
                ' lookup falls back to a case-insensitive match, so it still finds the column. A
                ' boolean value converts to "True" or "False", which Boolean.TryParse accepts.
                If reader("Mahnsperre") IsNot DBNull.Value Then Boolean.TryParse(reader("Mahnsperre"), cAdresse.MahnSperre)
                If reader("DebitKreditNr") IsNot DBNull.Value Then cAdresse.DebitKreditNr = reader("DebitKreditNr")
                If reader("KST") IsNot DBNull.Value Then cAdresse.KST = reader("KST")
                'SonderFaktor
                If reader("SonderFaktor") IsNot DBNull.Value Then Integer.TryParse(reader("SonderFaktor"), cAdresse.SonderFaktor)
                If reader("GenerellerNachlass") IsNot DBNull.Value Then Integer.TryParse(reader("GenerellerNachlass"), cAdresse.GenerellerNachlass)
                If reader("Zahlungskondition") IsNot DBNull.Value Then Integer.TryParse(reader("Zahlungskondition"), cAdresse.ZahlungsKondition)
                If reader("EigeneKundenNr") IsNot DBNull.Value Then cAdresse.EigeneKundenNr = reader("EigeneKundenNr")
                If reader("InfoText") IsNot DBNull.Value Then cAdresse.InfoText = reader("InfoText")
                If reader("Benutzerfeld1") IsNot DBNull.Value Then cAdresse.Benutzerfeld1 = reader("Benutzerfeld1")
                If reader("Benutzerfeld2") IsNot DBNull.Value Then cAdresse.Benutzerfeld2 = reader("Benutzerfeld2")
                If reader("Benutzerfeld3") IsNot DBNull.Value Then cAdresse.Benutzerfeld3 = reader("Benutzerfeld3")
                If reader("Benutzerfeld4") IsNot DBNull.Value Then cAdresse.Benutzerfeld4 = reader("Benutzerfeld4")
                If reader("Benutzerfeld5") IsNot DBNull.Value Then cAdresse.Benutzerfeld5 = reader("Benutzerfeld5")
                If reader("UserErfasst") IsNot DBNull.Value Then cAdresse.UserErfasst = reader("UserErfasst")
                ' Dates are converted to a string and parsed back, both using the current culture,
                ' so the round trip stays consistent. A value that fails to parse becomes
                ' DateTime.MinValue.
                If reader("DatumErfasst") IsNot DBNull.Value Then DateTime.TryParse(reader("DatumErfasst"), cAdresse.DatumErfasst)
                If reader("UserAenderung") IsNot DBNull.Value Then cAdresse.UserAenderung = reader("UserAenderung")
                If reader("DatumAenderung") IsNot DBNull.Value Then DateTime.TryParse(reader("DatumAenderung"), cAdresse.DatumAenderung)
                If reader("UserLetzterZugriff") IsNot DBNull.Value Then cAdresse.UserLetzterZugriff = reader("UserLetzterZugriff")
                If reader("DatumLetzterZugriff") IsNot DBNull.Value Then DateTime.TryParse(reader("DatumLetzterZugriff"), cAdresse.DatumLetzterZugriff)
                If reader("AbteilungsNr") IsNot DBNull.Value Then Integer.TryParse(reader("AbteilungsNr"), cAdresse.AbteilungsNr)
                'Latitude
                If reader("Latitude") IsNot DBNull.Value Then Decimal.TryParse(reader("Latitude"), cAdresse.Latitude)
                'Longitude
                If reader("Longitude") IsNot DBNull.Value Then Decimal.TryParse(reader("Longitude"), cAdresse.Longitude)
                'Kontakt1
                If reader("Kontakt1Id") IsNot DBNull.Value Then Integer.TryParse(reader("Kontakt1Id"), cAdresse.Kontakt1Id)
                'Kontakt2
                If reader("Kontakt2Id") IsNot DBNull.Value Then Integer.TryParse(reader("Kontakt2Id"), cAdresse.Kontakt2Id)
                'Kontakt3
                If reader("Kontakt3Id") IsNot DBNull.Value Then Integer.TryParse(reader("Kontakt3Id"), cAdresse.Kontakt3Id)

                'Kontakte einlesen
                Dim sSQL2 As String = "SELECT " &
                    "adrKontakte.KontaktID As KontaktId, " &
                    "adrKontakte.AdrNrGes As AdrNrGes, " &
                    "adrKontakte.KontaktArt As KontaktArt, " &
                    "adrKontakte.Kontakt As Kontakt, " &
                    "adrKontakte.KontaktName As KontaktName, " &
                    "adrKontakte.Bemerkung As Bemerkung, " &
                    "adrKontakte.TelNrN As TelNrN, " &
                    "adrKontakte.AnsprechpartnerID As AnsprechpartnerID, " &
                    "adrKontakte.KontaktArtTyp As KontaktArtTyp " &
                    "FROM adrKontakte WHERE adrKontakte.AdrNrGes = ?"

                ' The second command reuses the same open connection. It is bound to the AdrNrGes
                ' value from the loaded row, and it replaces the earlier command and reader in the
                ' same variables.
                cmd = New OleDb.OleDbCommand(sSQL2, conn)
                cmd.Parameters.AddWithValue("@AdrNrGes", cAdresse.AdrNrGes)
                reader = cmd.ExecuteReader()
                If reader.HasRows = True Then

                    ' Contacts are added in the order the database returns them, since the query
                    ' has no ORDER BY. With no matching rows, the address keeps an empty contact
                    ' container.
                    While reader.Read()
                        Dim aKontakt As New cls_AdressKontakt

                        ' KontaktID is read without a DBNull guard, unlike the other columns in
                        ' this loop.
                        Integer.TryParse(reader("KontaktID"), aKontakt.KontaktId)
                        If reader("AdrNrGes") IsNot DBNull.Value Then aKontakt.AdrNrGes = reader("AdrNrGes")
                        'KontaktArt
                        If reader("KontaktArt") IsNot DBNull.Value Then Integer.TryParse(reader("KontaktArt"), aKontakt.KontaktArt)
                        If reader("Kontakt") IsNot DBNull.Value Then aKontakt.Kontakt = reader("Kontakt")
                        If reader("KontaktName") IsNot DBNull.Value Then aKontakt.KontaktName = reader("KontaktName")
                        If reader("Bemerkung") IsNot DBNull.Value Then aKontakt.Bemerkung = reader("Bemerkung")
                        'TelefonNrZahlen
                        If reader("TelNrN") IsNot DBNull.Value Then aKontakt.TelefonNrZahlen = reader("TelNrN")
                        'AnsprechpartnerID
                        If reader("AnsprechpartnerID") IsNot DBNull.Value Then Integer.TryParse(reader("AnsprechpartnerID"), aKontakt.AnsprechpartnerID)
                        'KontaktArtTyp
                        If reader("KontaktArtTyp") IsNot DBNull.Value Then Integer.TryParse(reader("KontaktArtTyp"), aKontakt.KontaktArtTyp)

                        cAdresse.KontakteItemsContainerAdd(aKontakt)
                    End While
                End If


                'Ansprechpartner hinzufügen
                Dim sSQL3 As String = "SELECT " &
                    "adrAnsprechpartner.AnsprechpartnerID As AnsprechpartnerID, " &
                    "adrAnsprechpartner.AdrNrGes As AdrNrGes, " &
                    "adrAnsprechpartner.Anrede As Anrede, " &
                    "adrAnsprechpartner.Nachname As Nachname, " &
                    "adrAnsprechpartner.Vorname As Vorname, " &
                    "adrAnsprechpartner.Zusatz As Zusatz, " &
                    "adrAnsprechpartner.Bemerkung As Bemerkung, " &
                    "adrAnsprechpartner.BenutzerFeld1 As BenutzerFeld1, " &
                     "adrAnsprechpartner.BenutzerFeld2 As BenutzerFeld2, " &
                     "adrAnsprechpartner.BenutzerFeld3 As BenutzerFeld3, " &
                     "adrAnsprechpartner.BenutzerFeld4 As BenutzerFeld4, " &
                     "adrAnsprechpartner.BenutzerFeld5 As BenutzerFeld5 " &
                     "FROM adrAnsprechpartner WHERE adrAnsprechpartner.AdrNrGes = ?"
                ' The third query follows the same pattern as the contact query: the same
                ' connection, the same positional parameter bound from the loaded AdrNrGes, and
                ' one object per row.
                cmd = New OleDb.OleDbCommand(sSQL3, conn)
                cmd.Parameters.AddWithValue("@AdrNrGes", cAdresse.AdrNrGes)
                reader = cmd.ExecuteReader()
                If reader.HasRows = True Then

                    While reader.Read()
                        Dim cAnsprechpartner As New cls_AdressAnsprechpartner

                        Integer.TryParse(reader("AnsprechpartnerID"), cAnsprechpartner.AnsprechpartnerID)
                        If reader("AdrNrGes") IsNot DBNull.Value Then cAnsprechpartner.AdrNrGes = reader("AdrNrGes")
                        ' Here Anrede is kept as the numeric id from adrAnsprechpartner. No text
                        ' is joined in, unlike the address's Anrede, which comes from adrAnreden.
                        If reader("Anrede") IsNot DBNull.Value Then Integer.TryParse(reader("Anrede"), cAnsprechpartner.Anrede)
                        If reader("Nachname") IsNot DBNull.Value Then cAnsprechpartner.Nachname = reader("Nachname")
                        If reader("Vorname") IsNot DBNull.Value Then cAnsprechpartner.Vorname = reader("Vorname")
                        If reader("Zusatz") IsNot DBNull.Value Then cAnsprechpartner.Zusatz = reader("Zusatz")
                        If reader("Bemerkung") IsNot DBNull.Value Then cAnsprechpartner.Bemerkung = reader("Bemerkung")
                        If reader("BenutzerFeld1") IsNot DBNull.Value Then cAnsprechpartner.BenutzerFeld1 = reader("BenutzerFeld1")
                        If reader("BenutzerFeld2") IsNot DBNull.Value Then cAnsprechpartner.BenutzerFeld2 = reader("BenutzerFeld2")
                        If reader("BenutzerFeld3") IsNot DBNull.Value Then cAnsprechpartner.BenutzerFeld3 = reader("BenutzerFeld3")
                        If reader("BenutzerFeld4") IsNot DBNull.Value Then cAnsprechpartner.BenutzerFeld4 = reader("BenutzerFeld4")
                        If reader("BenutzerFeld5") IsNot DBNull.Value Then cAnsprechpartner.BenutzerFeld5 = reader("BenutzerFeld5")

                        ' Contact persons are collected in the order the reader returns them. Like
                        ' contacts, none are added if the query yields no rows.
                        cAdresse.AnsprechpartnerItemsContainerAdd(cAnsprechpartner)
                    End While
                End If


            Else
                ' Replacing the pre-built object with Nothing is the only signal a caller gets
                ' that no matching address row was found.
                cAdresse = Nothing
            End If

        End Using
        ' The result is assigned after End Using, so by the time a caller receives the object the
        ' connection has already been closed. All child lists are already fully loaded at that
        ' point.
        funcReturn = cAdresse
        Return funcReturn
    End Function


End Class
