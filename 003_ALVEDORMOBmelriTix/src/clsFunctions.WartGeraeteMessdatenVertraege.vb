' Reads and writes the maintenance data of an installation in a Jet (Access) database: devices in
' WartGeraete, measurement records in WartMessdaten, contracts in WartVertraege, and newly
' captured measurements held apart in WartMessdatenINSERT. Each method builds its own OleDb
' connection from Path2App_Data and FileNamebnMOBWartung, runs its statement (or one statement per
' item), and lets Using close the connection. The delete methods keyed on AnlagenNr clear a whole
' installation's rows, so calling them before the matching insert methods replaces the stored set
' instead of adding to it. transferWartMessdatenINSERTs moves held-apart rows into WartMessdaten,
' giving each a fresh key from getWartMessdatenNextMDatenKeyByAnlagenNr. Most methods report a
' failure by returning False.
Imports System.Data.OleDb

Imports System.Windows.Forms
Imports C1.Win.C1FlexGrid

Partial Public Class clsFunctions
#Region "Update bnMOBWartung-scope"
    ''' <summary>
    ''' Overwrites one WartGeraete row, chosen by idWartGeraete, with the values of updGerät. OleDb
    ''' binds "?" placeholders by position, not by the names given to AddWithValue, so the ten
    ''' parameters below must stay in the same order as the ten "?" in the SET list. Apostrophes are
    ''' removed from every text value except AnlagenNr. Every text property except AnlagenNr is used
    ''' with .Replace and must not be Nothing. If one is Nothing, the exception is raised before the
    ''' Try and reaches the caller instead of turning into False.
    ''' </summary>
    Public Shared Function updateWartGerät(ByVal updGerät As cls_WartungGerät) As Boolean
        Dim bReturnValue As Boolean = True
        ' A new connection per call; nothing is shared between methods, so each call pays for its
        ' own open and close of the database file.
        Dim myCon As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebnMOBWartung)
        Dim myCmd As OleDbCommand

        ' GeraetDrucken is written into the SQL as the text of its ToString rather than as a
        ' parameter, so it needs no entry in the parameter list.
        Dim mySQL As String = "UPDATE WartGeraete SET " &
            "WartGeraete.AnlagenNr = ?, " &
            "WartGeraete.Geraetedaten = ?, " &
            "WartGeraete.Bauteil = ?, " &
            "WartGeraete.Hersteller = ?, " &
            "WartGeraete.Type = ?, " &
            "WartGeraete.SerienNr = ?, " &
            "WartGeraete.Baujahr = ?, " &
            "WartGeraete.TextNr = ?, " &
            "WartGeraete.ArtikelNummer = ?, " &
            "WartGeraete.InfoText = ?, " &
            "WartGeraete.GeraetDrucken = " & updGerät.GeraetDrucken.ToString() & " "
        ' The id is an inlined number. If no row has this id, nothing is updated and the method
        ' still returns True, because the affected-row count from ExecuteNonQuery is not checked.
        mySQL = mySQL & "WHERE WartGeraete.idWartGeraete = " & updGerät.idWartGeraete.ToString
        myCmd = New OleDbCommand(mySQL, myCon)
        ' AnlagenNr alone is coalesced to an empty string, so a Nothing value is stored as ""
        ' rather than causing an error.
        myCmd.Parameters.AddWithValue("@AnlagenNr", If(updGerät.AnlagenNr, ""))
        myCmd.Parameters.AddWithValue("@Geraetedaten", updGerät.Geraetedaten.Replace("'", ""))
        myCmd.Parameters.AddWithValue("@Bauteil", updGerät.Bauteil.Replace("'", ""))
        myCmd.Parameters.AddWithValue("@Hersteller", updGerät.Hersteller.Replace("'", ""))
        myCmd.Parameters.AddWithValue("@Type", updGerät.Type.Replace("'", ""))
        myCmd.Parameters.AddWithValue("@SerienNr", updGerät.SerienNr.Replace("'", ""))
        myCmd.Parameters.AddWithValue("@Baujahr", updGerät.Baujahr.Replace("'", ""))
        myCmd.Parameters.AddWithValue("@TextNr", updGerät.TextNr.Replace("'", ""))
        myCmd.Parameters.AddWithValue("@ArtikelNummer", updGerät.ArtikelNummer.Replace("'", ""))
        myCmd.Parameters.AddWithValue("@InfoText", updGerät.InfoText.Replace("'", ""))

        ' Open sits inside the Try, so a missing or locked database file yields False. Using then
        ' closes the connection even if ExecuteNonQuery throws.
        Try
            myCon.Open()
            Using myCon
                myCmd.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            ' Unlike most methods here, this failure path shows no message; the caller learns of
            ' it only through the return value.
            bReturnValue = False
        End Try

        Return bReturnValue
    End Function
    ''' <summary>
    ''' Deletes at most the one device row whose idWartGeraete equals the given integer. Inlining
    ''' the id needs no quoting because it is an Integer. A non-existent id deletes nothing and
    ''' still returns True. Errors are swallowed into False without a message.
    ''' </summary>
    Public Shared Function deleteWartGerät(ByVal iIdWartGeraete As Integer) As Boolean
        Dim bReturnValue As Boolean = True
        Dim myCon As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebnMOBWartung)
        Dim myCmd As OleDbCommand
        Dim mySQL As String = ""

        mySQL = "DELETE FROM WartGeraete "
        mySQL = mySQL & "WHERE WartGeraete.idWartGeraete = " & iIdWartGeraete.ToString

        myCmd = New OleDbCommand(mySQL, myCon)

        Try
            myCon.Open()
            Using myCon
                myCmd.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            bReturnValue = False
        End Try

        Return bReturnValue
    End Function
    ''' <summary>
    ''' Removes every WartGeraete row whose AnlagenNr equals the installation's number.
    ''' oWartungsanlage is only read here, despite ByRef. A Nothing AnlagenNr is sent as "", which
    ''' matches only rows holding an empty string; rows whose AnlagenNr is NULL are not matched by
    ''' "=".
    ''' </summary>
    Public Shared Function deleteWartGeräte(ByRef oWartungsanlage As cls_Wartungsanlage) As Boolean
        Dim bReturnValue As Boolean = True
        Dim myCon As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebnMOBWartung)
        Dim myCmd As OleDbCommand

        Try
            myCon.Open()
            Using myCon
                Dim mySQL As String = "DELETE FROM WartGeraete WHERE AnlagenNr = ?"
                myCmd = New OleDbCommand(mySQL, myCon)
                myCmd.Parameters.AddWithValue("@AnlagenNr", If(oWartungsanlage.AnlagenNr, ""))
                myCmd.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            MessageBox.Show("Fehler beim Vorlöschen der WartungsGeräte: " & ex.ToString)
            bReturnValue = False
        End Try

        Return bReturnValue
    End Function

    ''' <summary>
    ''' Writes every item of WartMessdatenItemsContainer as a new WartMessdaten row. A Nothing
    ''' container writes nothing and returns True; an empty one does the same. All inserts share one
    ''' open connection but no transaction. If one insert throws, the loop stops, the rows already
    ''' written stay in the table, and the method returns False after showing the error.
    ''' </summary>
    Public Shared Function insertWartMessdaten(ByRef oWartungsanlage As cls_Wartungsanlage) As Boolean
        Dim bReturnValue As Boolean = True
        Dim myCon As OleDbConnection
        Dim myCmd As OleDbCommand
        Dim mySQL As String = ""

        If Not oWartungsanlage.WartMessdatenItemsContainer Is Nothing Then
            myCon = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebnMOBWartung)
            Try
                myCon.Open()
                Using myCon
                    For Each myWM As cls_WartungMessdaten In oWartungsanlage.WartMessdatenItemsContainer
                        ' The statement is rebuilt for every item, because whether Datum appears
                        ' as NULL or as a quoted literal can differ from item to item.
                        mySQL = "INSERT INTO WartMessdaten (MDatenKey, AnlagenNr, Datum, Messdaten) "
                        mySQL = mySQL & "VALUES (?, ?, "
                        ' A Datum equal to Nothing, meaning the default value of its type, is
                        ' stored as SQL NULL instead of a literal.
                        If myWM.Datum = Nothing Then
                            mySQL = mySQL & "NULL, "
                        Else
                            ' A set date goes into the SQL as quoted text from ToString, so it is
                            ' formatted by the current culture and parsed back by Jet. Datum
                            ' therefore has no placeholder, and only three parameters follow:
                            ' MDatenKey, AnlagenNr, Messdaten, in that order.
                            mySQL = mySQL & "'" & myWM.Datum.ToString & "', "
                        End If
                        mySQL = mySQL & "?)"
                        myCmd = New OleDbCommand(mySQL, myCon)
                        myCmd.Parameters.AddWithValue("@MDatenKey", If(myWM.MDatenKey, ""))
                        myCmd.Parameters.AddWithValue("@AnlagenNr", If(myWM.AnlagenNr, ""))
                        ' Messdaten is used with .Replace, so it must not be Nothing. If it is,
                        ' the exception is caught by the Try, ends the loop, and is reported like
                        ' any database error.
                        myCmd.Parameters.AddWithValue("@Messdaten", myWM.Messdaten.Replace("'", ""))
                        myCmd.ExecuteNonQuery()
                    Next
                End Using
            Catch ex As Exception
                MessageBox.Show("Fehler beim Einfügen der Wartungsmessdaten: " & ex.ToString)
                bReturnValue = False
            End Try
        End If

        Return bReturnValue
    End Function
    ''' <summary>
    ''' Single-item form of the same insert, used by transferWartMessdatenINSERTs for each moved
    ''' record. Its SQL and parameter order match the container version exactly, so a change to one
    ''' usually belongs in both.
    ''' </summary>
    Public Shared Function insertWartMessdaten(ByVal myWM As cls_WartungMessdaten) As Boolean
        Dim bReturnValue As Boolean = True
        Dim myCon As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebnMOBWartung)
        Dim myCmd As OleDbCommand
        Dim mySQL As String = ""

        Try
            myCon.Open()
            Using myCon
                mySQL = "INSERT INTO WartMessdaten (MDatenKey, AnlagenNr, Datum, Messdaten) "
                mySQL = mySQL & "VALUES (?, ?, "
                ' An unset (default) Datum becomes NULL; any other value is inlined as
                ' culture-formatted text, as in the container overload.
                If myWM.Datum = Nothing Then
                    mySQL = mySQL & "NULL, "
                Else
                    mySQL = mySQL & "'" & myWM.Datum.ToString & "', "
                End If
                mySQL = mySQL & "?)"
                myCmd = New OleDbCommand(mySQL, myCon)
                myCmd.Parameters.AddWithValue("@MDatenKey", If(myWM.MDatenKey, ""))
                myCmd.Parameters.AddWithValue("@AnlagenNr", If(myWM.AnlagenNr, ""))
                myCmd.Parameters.AddWithValue("@Messdaten", myWM.Messdaten.Replace("'", ""))
                myCmd.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            MessageBox.Show("Fehler beim Einfügen der Wartungsmessdaten: " & ex.ToString)
            bReturnValue = False
        End Try

        Return bReturnValue
    End Function
    ''' <summary>
    ''' Clears all WartMessdaten rows of the installation's AnlagenNr, typically before
    ''' insertWartMessdaten(container) writes the new set. Coalescing to "" means a Nothing number
    ''' matches only empty-string rows, never NULL ones.
    ''' </summary>
    Public Shared Function deleteWartMessdaten(ByRef oWartungsanlage As cls_Wartungsanlage) As Boolean
        Dim bReturnValue As Boolean = True
        Dim myCon As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebnMOBWartung)
        Dim myCmd As OleDbCommand

        Try
            myCon.Open()
            Using myCon
                Dim mySQL As String = "DELETE FROM WartMessdaten WHERE AnlagenNr = ?"
                myCmd = New OleDbCommand(mySQL, myCon)
                myCmd.Parameters.AddWithValue("@AnlagenNr", If(oWartungsanlage.AnlagenNr, ""))
                myCmd.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            MessageBox.Show("Fehler beim Vorlöschen der WartungsMessdaten: " & ex.ToString)
            bReturnValue = False
        End Try

        Return bReturnValue
    End Function
    ''' <summary>
    ''' Loads every WartVertraege row for one AnlagenNr, newest ErfasstDatum first, into
    ''' cls_WartungVertrag objects. There is no Try, so a failed open, a missing column or a reader
    ''' error goes to the caller as an exception. No rows gives an empty list, never Nothing.
    ''' </summary>
    Public Shared Function getWartVerträge(ByVal sAnlagenNr As String) As List(Of cls_WartungVertrag)
        Dim oVertrag As cls_WartungVertrag
        Dim oVerträge As New List(Of cls_WartungVertrag)
        Dim myCon As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebnMOBWartung)
        Dim myCmd As OleDbCommand
        ' DESC on ErfasstDatum puts the most recently recorded contract at index 0 of the returned
        ' list.
        Dim mySQL As String = "SELECT WartVertraege.* FROM WartVertraege WHERE WartVertraege.AnlagenNr = ? ORDER BY WartVertraege.ErfasstDatum DESC"
        myCmd = New OleDbCommand(mySQL, myCon)
        myCmd.Parameters.AddWithValue("@AnlagenNr", If(sAnlagenNr, ""))
        Dim myReader As OleDbDataReader

        myCon.Open()

        Using myCon
            ' The reader is not closed on its own; disposing the connection at the end of Using
            ' also ends the reader.
            myReader = myCmd.ExecuteReader()

            ' A - Verträge 
            If myReader.HasRows Then
                While myReader.Read()
                    oVertrag = New cls_WartungVertrag()

                    ' Each column is copied only when it is not DBNull, so a NULL column leaves
                    ' that property at whatever value a new cls_WartungVertrag starts with.
                    If Not myReader("AnlagenNr") Is DBNull.Value Then
                        oVertrag.AnlagenNr = myReader("AnlagenNr").ToString
                    End If
                    If Not myReader("Nummer") Is DBNull.Value Then
                        oVertrag.Nummer = myReader("Nummer").ToString
                    End If
                    If Not myReader("Bezeichnung") Is DBNull.Value Then
                        ' Apostrophes are removed on reading as well, for Bezeichnung, Selekt,
                        ' RechTextNr and Info1 to Info3; other text columns are taken unchanged.
                        oVertrag.Bezeichnung = myReader("Bezeichnung").ToString.Replace("'", "")
                    End If
                    If Not myReader("Datum") Is DBNull.Value Then
                        ' Date values pass through ToString and Date.TryParse in the current
                        ' culture. If the text does not parse, TryParse writes Date.MinValue.
                        ' Passing the member ByRef works for a property too, because VB copies the
                        ' result back after the call.
                        Date.TryParse(myReader("Datum").ToString, oVertrag.Datum)
                    End If
                    If Not myReader("Beginn") Is DBNull.Value Then
                        Date.TryParse(myReader("Beginn").ToString, oVertrag.Beginn)
                    End If
                    If Not myReader("Ende") Is DBNull.Value Then
                        Date.TryParse(myReader("Ende").ToString, oVertrag.Ende)
                    End If
                    If Not myReader("Betrag") Is DBNull.Value Then
                        ' Numbers are parsed from their culture-formatted text. A value that fails
                        ' to parse is set to 0, not left unchanged. For example, "12,5" under a
                        ' comma-decimal culture reads back as 12.5.
                        Double.TryParse(myReader("Betrag").ToString, oVertrag.Betrag)
                    End If
                    If Not myReader("BetragZuvor") Is DBNull.Value Then
                        Double.TryParse(myReader("BetragZuvor").ToString, oVertrag.BetragZuvor)
                    End If
                    If Not myReader("DatLetztePrAend") Is DBNull.Value Then
                        Date.TryParse(myReader("DatLetztePrAend").ToString, oVertrag.DatLetztePrAend)
                    End If
                    If Not myReader("DatPreisErhoehung") Is DBNull.Value Then
                        Date.TryParse(myReader("DatPreisErhoehung").ToString, oVertrag.DatPreisErhoehung)
                    End If
                    If Not myReader("IntervalErhoehung") Is DBNull.Value Then
                        Integer.TryParse(myReader("IntervalErhoehung").ToString, oVertrag.IntervalErhoehung)
                    End If
                    If Not myReader("ErhoehungsArt") Is DBNull.Value Then
                        Integer.TryParse(myReader("ErhoehungsArt").ToString, oVertrag.ErhoehungsArt)
                    End If
                    If Not myReader("Erhoehung") Is DBNull.Value Then
                        Double.TryParse(myReader("Erhoehung").ToString, oVertrag.Erhoehung)
                    End If
                    If Not myReader("VertragGedrucktAm") Is DBNull.Value Then
                        Date.TryParse(myReader("VertragGedrucktAm").ToString, oVertrag.VertragGedrucktAm)
                    End If
                    If Not myReader("Wiedervorlage") Is DBNull.Value Then
                        Date.TryParse(myReader("Wiedervorlage").ToString, oVertrag.Wiedervorlage)
                    End If
                    If Not myReader("VertragZurueck") Is DBNull.Value Then
                        Integer.TryParse(myReader("VertragZurueck").ToString, oVertrag.VertragZurueck)
                    End If
                    If Not myReader("WartungInclMaterial") Is DBNull.Value Then
                        ' Boolean.TryParse accepts only "True" or "False", ignoring case. Column
                        ' text in any other form, such as "-1", yields False.
                        Boolean.TryParse(myReader("WartungInclMaterial").ToString, oVertrag.WartungInclMaterial)
                    End If
                    If Not myReader("WartungInclMontage") Is DBNull.Value Then
                        Boolean.TryParse(myReader("WartungInclMontage").ToString, oVertrag.WartungInclMontage)
                    End If
                    If Not myReader("KalkStunden") Is DBNull.Value Then
                        Double.TryParse(myReader("KalkStunden").ToString, oVertrag.KalkStunden)
                    End If
                    If Not myReader("Rechnungsmonat") Is DBNull.Value Then
                        Integer.TryParse(myReader("Rechnungsmonat").ToString, oVertrag.Rechnungsmonat)
                    End If
                    If Not myReader("Rechnungszyklus") Is DBNull.Value Then
                        Integer.TryParse(myReader("Rechnungszyklus").ToString, oVertrag.Rechnungszyklus)
                    End If
                    If Not myReader("Selekt") Is DBNull.Value Then
                        oVertrag.Selekt = myReader("Selekt").ToString.Replace("'", "")
                    End If
                    If Not myReader("RechTextNr") Is DBNull.Value Then
                        oVertrag.RechTextNr = myReader("RechTextNr").ToString.Replace("'", "")
                    End If
                    If Not myReader("LetzteRechnung") Is DBNull.Value Then
                        Date.TryParse(myReader("LetzteRechnung").ToString, oVertrag.LetzteRechnung)
                    End If
                    If Not myReader("AbteilungsNr") Is DBNull.Value Then
                        Integer.TryParse(myReader("AbteilungsNr").ToString, oVertrag.AbteilungsNr)
                    End If
                    If Not myReader("AnlageHptVertrag") Is DBNull.Value Then
                        oVertrag.AnlageHptVertrag = myReader("AnlageHptVertrag").ToString
                    End If
                    If Not myReader("Kondition") Is DBNull.Value Then
                        Integer.TryParse(myReader("Kondition").ToString, oVertrag.Kondition)
                    End If
                    If Not myReader("KuendigungsGrund") Is DBNull.Value Then
                        oVertrag.KuendigungsGrund = myReader("KuendigungsGrund").ToString
                    End If
                    If Not myReader("Info1") Is DBNull.Value Then
                        oVertrag.Info1 = myReader("Info1").ToString.Replace("'", "")
                    End If
                    If Not myReader("Info2") Is DBNull.Value Then
                        oVertrag.Info2 = myReader("Info2").ToString.Replace("'", "")
                    End If
                    If Not myReader("Info3") Is DBNull.Value Then
                        oVertrag.Info3 = myReader("Info3").ToString.Replace("'", "")
                    End If
                    If Not myReader("ErfasstUser") Is DBNull.Value Then
                        oVertrag.ErfasstUser = myReader("ErfasstUser").ToString
                    End If
                    If Not myReader("ErfasstDatum") Is DBNull.Value Then
                        Date.TryParse(myReader("ErfasstDatum").ToString, oVertrag.ErfasstDatum)
                    End If
                    If Not myReader("GeaendertUser") Is DBNull.Value Then
                        oVertrag.GeaendertUser = myReader("GeaendertUser").ToString
                    End If
                    If Not myReader("GeaendertDatum") Is DBNull.Value Then
                        Date.TryParse(myReader("GeaendertDatum").ToString, oVertrag.GeaendertDatum)
                    End If
                    If Not myReader("LetzterLeistungsMonat") Is DBNull.Value Then
                        Date.TryParse(myReader("LetzterLeistungsMonat").ToString, oVertrag.LetzterLeistungsMonat)
                    End If
                    If Not myReader("KuendDatum") Is DBNull.Value Then
                        Date.TryParse(myReader("KuendDatum").ToString, oVertrag.KuendDatum)
                    End If
                    ' Every row becomes one list entry, even if some of its columns failed to
                    ' parse.
                    oVerträge.Add(oVertrag)
                End While
            End If
        End Using

        Return oVerträge
    End Function
    ''' <summary>
    ''' Writes each contract in WartVertragItemsContainer as a new WartVertraege row, across 37
    ''' columns. Twelve values go through "?" placeholders: AnlagenNr, Nummer, Bezeichnung, Selekt,
    ''' RechTextNr, AnlageHptVertrag, KuendigungsGrund, Info1, Info2, Info3, ErfasstUser,
    ''' GeaendertUser. The rest are written into the SQL text. The statement is built per contract
    ''' because each date may be NULL or a literal. A Nothing container returns True without
    ''' writing. As with the measurements, there is no transaction, so rows written before a failure
    ''' remain.
    ''' </summary>
    Public Shared Function insertWartVerträge(ByRef oWartungsanlage As cls_Wartungsanlage) As Boolean
        Dim bReturnValue As Boolean = True
        Dim myCon As OleDbConnection
        Dim myCmd As OleDbCommand
        Dim mySQL As String = ""

        If Not oWartungsanlage.WartVertragItemsContainer Is Nothing Then
            myCon = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebnMOBWartung)
            Try
                myCon.Open()
                Using myCon
                    For Each myVertrag As cls_WartungVertrag In oWartungsanlage.WartVertragItemsContainer
                        mySQL = "INSERT INTO WartVertraege (AnlagenNr, Nummer, Bezeichnung, Datum, Beginn, Ende, Betrag, BetragZuvor, DatLetztePrAend, DatPreisErhoehung, IntervalErhoehung, ErhoehungsArt, Erhoehung, VertragGedrucktAm, Wiedervorlage, VertragZurueck, WartungInclMaterial, WartungInclMontage, KalkStunden, Rechnungsmonat, Rechnungszyklus, Selekt, RechTextNr, LetzteRechnung, AbteilungsNr, AnlageHptVertrag, Kondition, KuendigungsGrund, Info1, Info2, Info3, ErfasstUser, ErfasstDatum, GeaendertUser, GeaendertDatum, LetzterLeistungsMonat, KuendDatum) "
                        ' The first three "?" are AnlagenNr, Nummer and Bezeichnung, and they
                        ' match the first three parameters added below.
                        mySQL = mySQL & "VALUES (?, ?, ?, "
                        ' Each date column follows one pattern: a default (Nothing) value becomes
                        ' NULL, and any other value becomes culture-formatted quoted text.
                        If myVertrag.Datum = Nothing Then
                            mySQL = mySQL & "NULL, "
                        Else
                            mySQL = mySQL & "'" & myVertrag.Datum.ToString & "', "
                        End If
                        If myVertrag.Beginn = Nothing Then
                            mySQL = mySQL & "NULL, "
                        Else
                            mySQL = mySQL & "'" & myVertrag.Beginn.ToString & "', "
                        End If
                        If myVertrag.Ende = Nothing Then
                            mySQL = mySQL & "NULL, "
                        Else
                            mySQL = mySQL & "'" & myVertrag.Ende.ToString & "', "
                        End If
                        ' Double values are inlined with any comma changed to a dot, so Jet reads
                        ' them as decimal numbers. Under a German culture, 1234.5 prints as
                        ' "1234,5" and is written as 1234.5. The same applies to BetragZuvor,
                        ' Erhoehung and KalkStunden.
                        mySQL = mySQL & myVertrag.Betrag.ToString.Replace(",", ".") & ", "
                        mySQL = mySQL & myVertrag.BetragZuvor.ToString.Replace(",", ".") & ", "
                        If myVertrag.DatLetztePrAend = Nothing Then
                            mySQL = mySQL & "NULL, "
                        Else
                            mySQL = mySQL & "'" & myVertrag.DatLetztePrAend.ToString & "', "
                        End If
                        If myVertrag.DatPreisErhoehung = Nothing Then
                            mySQL = mySQL & "NULL, "
                        Else
                            mySQL = mySQL & "'" & myVertrag.DatPreisErhoehung.ToString & "', "
                        End If
                        ' Integer values are inlined from ToString; they have no decimal
                        ' separator, so they need no conversion.
                        mySQL = mySQL & myVertrag.IntervalErhoehung.ToString & ", "
                        mySQL = mySQL & myVertrag.ErhoehungsArt.ToString & ", "
                        mySQL = mySQL & myVertrag.Erhoehung.ToString.Replace(",", ".") & ", "
                        If myVertrag.VertragGedrucktAm = Nothing Then
                            mySQL = mySQL & "NULL, "
                        Else
                            mySQL = mySQL & "'" & myVertrag.VertragGedrucktAm.ToString & "', "
                        End If
                        If myVertrag.Wiedervorlage = Nothing Then
                            mySQL = mySQL & "NULL, "
                        Else
                            mySQL = mySQL & "'" & myVertrag.Wiedervorlage.ToString & "', "
                        End If
                        mySQL = mySQL & myVertrag.VertragZurueck.ToString & ", "
                        ' The two flags are written as the Jet literals True and False.
                        If myVertrag.WartungInclMaterial = True Then
                            mySQL = mySQL & "True, "
                        Else
                            mySQL = mySQL & "False, "
                        End If
                        If myVertrag.WartungInclMontage = True Then
                            mySQL = mySQL & "True, "
                        Else
                            mySQL = mySQL & "False, "
                        End If
                        mySQL = mySQL & myVertrag.KalkStunden.ToString.Replace(",", ".") & ", "
                        mySQL = mySQL & myVertrag.Rechnungsmonat.ToString & ", "
                        mySQL = mySQL & myVertrag.Rechnungszyklus.ToString & ", "
                        ' These two placeholders are Selekt and RechTextNr, the fourth and fifth
                        ' parameters.
                        mySQL = mySQL & "?, "
                        mySQL = mySQL & "?, "
                        If myVertrag.LetzteRechnung = Nothing Then
                            mySQL = mySQL & "NULL, "
                        Else
                            mySQL = mySQL & "'" & myVertrag.LetzteRechnung.ToString & "', "
                        End If
                        mySQL = mySQL & myVertrag.AbteilungsNr.ToString & ", "
                        ' AnlageHptVertrag is the sixth parameter, and Kondition after it is
                        ' inlined.
                        mySQL = mySQL & "?, "
                        mySQL = mySQL & myVertrag.Kondition.ToString & ", "
                        mySQL = mySQL & "?, "
                        ' After KuendigungsGrund (the "?" before this), these four are Info1,
                        ' Info2, Info3 and ErfasstUser, in parameter order.
                        mySQL = mySQL & "?, ?, ?, ?, "
                        If myVertrag.ErfasstDatum = Nothing Then
                            mySQL = mySQL & "NULL, "
                        Else
                            mySQL = mySQL & "'" & myVertrag.ErfasstDatum.ToString & "', "
                        End If
                        ' GeaendertUser is the twelfth and last parameter.
                        mySQL = mySQL & "?, "
                        If myVertrag.GeaendertDatum = Nothing Then
                            mySQL = mySQL & "NULL, "
                        Else
                            mySQL = mySQL & "'" & myVertrag.GeaendertDatum.ToString & "', "
                        End If
                        If myVertrag.LetzterLeistungsMonat = Nothing Then
                            mySQL = mySQL & "NULL, "
                        Else
                            mySQL = mySQL & "'" & myVertrag.LetzterLeistungsMonat.ToString & "', "
                        End If
                        If myVertrag.KuendDatum = Nothing Then
                            ' KuendDatum is the last column, so this branch also closes the VALUES
                            ' list.
                            mySQL = mySQL & "NULL) " ' Vertrag
                        Else
                            mySQL = mySQL & "'" & myVertrag.KuendDatum.ToString & "') " ' Vertrag
                        End If
                        myCmd = New OleDbCommand(mySQL, myCon)
                        myCmd.Parameters.AddWithValue("@AnlagenNr", If(myVertrag.AnlagenNr, ""))
                        myCmd.Parameters.AddWithValue("@Nummer", If(myVertrag.Nummer, ""))
                        ' Bezeichnung, KuendigungsGrund and Info1 to Info3 lose both apostrophes
                        ' and commas, and must not be Nothing. The other text values are only
                        ' coalesced to "" and are stored unchanged.
                        myCmd.Parameters.AddWithValue("@Bezeichnung", myVertrag.Bezeichnung.Replace("'", "").Replace(",", ""))
                        myCmd.Parameters.AddWithValue("@Selekt", If(myVertrag.Selekt, ""))
                        myCmd.Parameters.AddWithValue("@RechTextNr", If(myVertrag.RechTextNr, ""))
                        myCmd.Parameters.AddWithValue("@AnlageHptVertrag", If(myVertrag.AnlageHptVertrag, ""))
                        myCmd.Parameters.AddWithValue("@KuendigungsGrund", myVertrag.KuendigungsGrund.Replace("'", "").Replace(",", ""))
                        myCmd.Parameters.AddWithValue("@Info1", myVertrag.Info1.Replace("'", "").Replace(",", ""))
                        myCmd.Parameters.AddWithValue("@Info2", myVertrag.Info2.Replace("'", "").Replace(",", ""))
                        myCmd.Parameters.AddWithValue("@Info3", myVertrag.Info3.Replace("'", "").Replace(",", ""))
                        myCmd.Parameters.AddWithValue("@ErfasstUser", If(myVertrag.ErfasstUser, ""))
                        myCmd.Parameters.AddWithValue("@GeaendertUser", If(myVertrag.GeaendertUser, ""))
                        myCmd.ExecuteNonQuery()
                    Next
                End Using
            Catch ex As Exception
                MessageBox.Show("Fehler beim Einfügen der Wartungsvertrags-Daten: " & ex.ToString)
                bReturnValue = False
            End Try
        End If

        Return bReturnValue
    End Function

    ''' <summary>
    ''' Clears all WartVertraege rows for the installation's AnlagenNr, typically before
    ''' insertWartVerträge writes the current set. Failures are shown and returned as False.
    ''' </summary>
    Public Shared Function deleteWartVerträge(ByRef oWartungsanlage As cls_Wartungsanlage) As Boolean
        Dim bReturnValue As Boolean = True
        Dim myCon As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebnMOBWartung)
        Dim myCmd As OleDbCommand

        Try
            myCon.Open()
            Using myCon
                Dim mySQL As String = "DELETE FROM WartVertraege WHERE AnlagenNr = ?"
                myCmd = New OleDbCommand(mySQL, myCon)
                myCmd.Parameters.AddWithValue("@AnlagenNr", If(oWartungsanlage.AnlagenNr, ""))
                myCmd.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            MessageBox.Show("Fehler beim Vorlöschen der WartungsVerträge: " & ex.ToString)
            bReturnValue = False
        End Try

        Return bReturnValue
    End Function
#End Region

#Region "New (INSERT) Messdaten von KD-App & Montage-App"
    ''' <summary>
    ''' Adds one record to WartMessdatenINSERT. This table holds measurements apart until
    ''' transferWartMessdatenINSERTs moves them into WartMessdaten. The record stores
    ''' Montageauftragsnummer in addition to the WartMessdaten columns. The AnlagenNr written is the
    ''' one on newMessdatum. Parameter order is MDatenKey, AnlagenNr, Messdaten,
    ''' Montageauftragsnummer, with Datum inlined between the second and third.
    ''' </summary>
    Public Shared Function insertWartMessdatenINSERT(ByVal sAnlagenNr As String, ByRef newMessdatum As cls_WartungMessdaten) As Boolean
        Dim bReturnValue As Boolean = True
        Dim myCon As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebnMOBWartung)
        Dim myCmd As OleDbCommand
        Dim mySQL As String = ""

        Try
            myCon.Open()
            Using myCon
                mySQL = "INSERT INTO WartMessdatenINSERT (MDatenKey, AnlagenNr, Datum, Messdaten, Montageauftragsnummer) "
                mySQL = mySQL & "VALUES (?, ?, "
                If newMessdatum.Datum = Nothing Then
                    mySQL = mySQL & "NULL, "
                Else
                    mySQL = mySQL & "'" & newMessdatum.Datum.ToString & "', "
                End If
                ' These two placeholders are Messdaten and Montageauftragsnummer, the third and
                ' fourth parameters.
                mySQL = mySQL & "?, "
                mySQL = mySQL & "?)"
                myCmd = New OleDbCommand(mySQL, myCon)
                myCmd.Parameters.AddWithValue("@MDatenKey", If(newMessdatum.MDatenKey, ""))
                myCmd.Parameters.AddWithValue("@AnlagenNr", If(newMessdatum.AnlagenNr, ""))
                myCmd.Parameters.AddWithValue("@Messdaten", newMessdatum.Messdaten.Replace("'", ""))
                myCmd.Parameters.AddWithValue("@Montageauftragsnummer", If(newMessdatum.Montageauftragsnummer, ""))
                myCmd.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            MessageBox.Show("Fehler beim Einfügen der neuen Wartungsmessdaten: " & ex.ToString)
            bReturnValue = False
        End Try

        Return bReturnValue
    End Function
    ''' <summary>
    ''' Updates the WartMessdatenINSERT row whose MDatenKey equals the record's key. The key itself
    ''' is never changed, so a record can only be updated under the key it was inserted with.
    ''' MDatenKey is added as the last parameter because its "?" sits in the WHERE clause, after the
    ''' three "?" of the SET list. A key that matches no row changes nothing and still returns True.
    ''' </summary>
    Public Shared Function updateWartMessdatenINSERT(ByVal sAnlagenNr As String, ByRef updMessdatum As cls_WartungMessdaten) As Boolean
        Dim bReturnValue As Boolean = True
        Dim myCon As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebnMOBWartung)
        Dim myCmd As OleDbCommand

        Dim mySQL As String = "UPDATE WartMessdatenINSERT SET " &
            "WartMessdatenINSERT.AnlagenNr = ?, " &
            "WartMessdatenINSERT.Datum = "
        ' As in the inserts, a default Datum is written as NULL, and any other value as
        ' culture-formatted quoted text.
        If updMessdatum.Datum = Nothing Then
            mySQL = mySQL & "NULL, "
        Else
            mySQL = mySQL & "'" & updMessdatum.Datum.ToString & "', "
        End If
        mySQL = mySQL & "WartMessdatenINSERT.Messdaten = ?, "
        mySQL = mySQL & "WartMessdatenINSERT.Montageauftragsnummer = ? "
        mySQL = mySQL & "WHERE WartMessdatenINSERT.MDatenKey = ?"
        myCmd = New OleDbCommand(mySQL, myCon)
        myCmd.Parameters.AddWithValue("@AnlagenNr", If(updMessdatum.AnlagenNr, ""))
        myCmd.Parameters.AddWithValue("@Messdaten", updMessdatum.Messdaten.Replace("'", ""))
        myCmd.Parameters.AddWithValue("@Montageauftragsnummer", If(updMessdatum.Montageauftragsnummer, ""))
        myCmd.Parameters.AddWithValue("@MDatenKey", If(updMessdatum.MDatenKey, ""))

        Try
            myCon.Open()
            Using myCon
                myCmd.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            bReturnValue = False
            MessageBox.Show("Fehler beim Update des Wartungs-Messdatensatzes: " & ex.ToString)
        End Try

        Return bReturnValue
    End Function
    ''' <summary>
    ''' Deletes the staging row or rows with the given MDatenKey. A Nothing key is sent as "", which
    ''' matches only rows with an empty key.
    ''' </summary>
    Public Shared Function deleteWartMessdatenINSERT(ByVal sMDatenKey As String) As Boolean
        Dim bReturnValue As Boolean = True
        Dim myCon As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebnMOBWartung)
        Dim myCmd As OleDbCommand
        Dim mySQL As String = ""

        mySQL = "DELETE FROM WartMessdatenINSERT "
        mySQL = mySQL & "WHERE WartMessdatenINSERT.MDatenKey = ?"
        myCmd = New OleDbCommand(mySQL, myCon)
        myCmd.Parameters.AddWithValue("@MDatenKey", If(sMDatenKey, ""))

        Try
            myCon.Open()
            Using myCon
                myCmd.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            bReturnValue = False
            MessageBox.Show("Fehler beim Löschen des Wartungs-Messdatensatzes: " & ex.ToString)
        End Try

        Return bReturnValue
    End Function
    ''' <summary>
    ''' Deletes every staging row for one installation and one Montageauftragsnummer. This is the
    ''' cleanup transferWartMessdatenINSERTs runs once every staged record has been copied. Both
    ''' values must match; a NULL column never matches.
    ''' </summary>
    Public Shared Function deleteWartMessdatenINSERT(ByVal sAnlagenNr As String, ByVal sMontageauftragsnummer As String) As Boolean
        Dim bReturnValue As Boolean = True
        Dim myCon As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & FileNamebnMOBWartung)
        Dim myCmd As OleDbCommand
        Dim mySQL As String = ""

        mySQL = "DELETE FROM WartMessdatenINSERT "
        mySQL = mySQL & "WHERE WartMessdatenINSERT.AnlagenNr = ? AND WartMessdatenINSERT.Montageauftragsnummer = ?"
        myCmd = New OleDbCommand(mySQL, myCon)
        myCmd.Parameters.AddWithValue("@AnlagenNr", If(sAnlagenNr, ""))
        myCmd.Parameters.AddWithValue("@Montageauftragsnummer", If(sMontageauftragsnummer, ""))

        Try
            myCon.Open()
            Using myCon
                myCmd.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            bReturnValue = False
            MessageBox.Show("Fehler beim Löschen der Wartungs-Messdaten(INSERT) Datensätze: " & ex.ToString)
        End Try

        Return bReturnValue
    End Function
    ''' <summary>
    ''' Copies records from getWartMessdatenINSERTsOnly into WartMessdaten with new keys, then
    ''' removes the staged rows, but only if every copy succeeded. Keys are computed against
    ''' oBestehendeMessdaten, and each inserted record is added to that list, so later records get
    ''' higher keys. After the first failure the remaining records are skipped and the staged rows
    ''' are kept. Records copied before the failure stay in WartMessdaten. The result of the final
    ''' delete is ignored, so True means only that the copying succeeded.
    ''' </summary>
    Public Shared Function transferWartMessdatenINSERTs(ByVal sAnlagenNr As String, ByVal sMontageauftragsnummer As String) As Boolean
        Dim bReturnValue As Boolean = True
        Dim oBestehendeMessdaten As List(Of cls_WartungMessdaten)
        Dim oNewMessdaten As List(Of cls_WartungMessdaten)

        oBestehendeMessdaten = getWartMessdatenBestehendeOnly(sAnlagenNr)
        oNewMessdaten = getWartMessdatenINSERTsOnly(sAnlagenNr, sMontageauftragsnummer)
        For Each myMessdatum As cls_WartungMessdaten In oNewMessdaten
            ' Once bReturnValue is False, the rest of the loop does nothing, so no further keys
            ' are computed or rows written.
            If bReturnValue Then
                ' Next MDatenKey 
                myMessdatum.MDatenKey = clsFunctions.getWartMessdatenNextMDatenKeyByAnlagenNr(sAnlagenNr, oBestehendeMessdaten)
                If Not myMessdatum.MDatenKey = "" Then

                    ' INSERT Messdatum
                    If insertWartMessdaten(myMessdatum) Then
                        ' Adding the inserted record to the list raises the maximum for the next
                        ' call. With existing keys ending in 0 and 1, the first new record gets 2
                        ' and the next gets 3, rather than both getting 2.
                        oBestehendeMessdaten.Add(myMessdatum)
                    Else
                        bReturnValue = False
                    End If
                Else
                    bReturnValue = False
                End If
            End If
        Next

        ' Transfer OK => delete new Messdaten by sAnlagenNr and Montageauftragsnummer 
        If bReturnValue Then deleteWartMessdatenINSERT(sAnlagenNr, sMontageauftragsnummer)

        Return bReturnValue
    End Function
    ''' <summary>
    ''' Builds the next measurement key as sAnlagenNr followed by one more than the highest numeric
    ''' suffix among the keys in _oMessdaten. Each key's suffix is what is left after removing as
    ''' many leading characters as that record's own AnlagenNr has. So each MDatenKey must be at
    ''' least that long, and neither value may be Nothing, or Remove or .Length throws. The list is
    ''' only read.
    ''' </summary>
    Public Shared Function getWartMessdatenNextMDatenKeyByAnlagenNr(ByVal sAnlagenNr As String, ByRef _oMessdaten As List(Of cls_WartungMessdaten)) As String
        Dim bReturnValue As String = sAnlagenNr & "0"
        Dim bIsUnique As Boolean = True
        Dim sCheckMDK As String = ""
        ' Starting at -1 means an empty list yields suffix 0. For example, sAnlagenNr "AB1" with
        ' no records gives "AB10".
        Dim iOldMax As Integer = -1
        Dim iCheck As Integer

        Dim sCheckNr As String

        For Each myMessdatum As cls_WartungMessdaten In _oMessdaten
            iCheck = 0
            sCheckNr = ""
            sCheckNr = myMessdatum.MDatenKey.Remove(0, myMessdatum.AnlagenNr.Length)
            ' A suffix that is not an integer leaves iCheck at 0. It then counts as 0 and cannot
            ' raise the maximum above 0.
            Integer.TryParse(sCheckNr, iCheck)
            If iCheck > iOldMax Then iOldMax = iCheck
        Next
        ' Worked case: keys "AB10", "AB11" and "AB15" for AnlagenNr "AB1" give suffixes 0, 1 and
        ' 5. The maximum is 5, so the result is "AB16". Gaps are not reused.
        iOldMax = iOldMax + 1
        bReturnValue = sAnlagenNr & iOldMax.ToString

        Return bReturnValue
    End Function
#End Region

End Class
