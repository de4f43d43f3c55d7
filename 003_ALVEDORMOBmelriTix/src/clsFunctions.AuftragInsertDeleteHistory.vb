' Inserts, deletes, archives, restores and partly updates work orders (MontAuftrag rows) in local
' Jet/Access database files under Path2App_Data. Every method picks its file from the order type
' and a history flag, opens a new OleDbConnection, and runs one SQL statement built as text. The
' archive and restore methods chain the others: they read an order and all related rows from one
' store, delete any copy with the same order number in the other store, insert the order, then
' insert the related rows pointing at the new row's ID. Failures are shown in message boxes and
' returned as False instead of being rethrown.
Option Strict Off
Option Explicit On
Imports System
Imports System.Data.OleDb
Imports System.Threading

Imports ALVEDOR.MOB.melriTix.clsACDB
Imports System.Web
Imports System.Data.Common

Partial Public Class clsFunctions

#Region "COMMON Auftrag"
    ' Text value for a SQL string literal (single quotes doubled)
    Private Shared Function SqlTextValue(oValue As Object) As String
        ' Nothing and DBNull both become an empty string, so the column gets '' rather than NULL.
        ' Single quotes are doubled so the value stays inside its literal: it's becomes it''s,
        ' which Jet stores as it's.
        If oValue Is Nothing OrElse TypeOf oValue Is DBNull Then Return ""
        Return CStr(oValue).Replace("'", "''")
    End Function

    ''' <summary>
    ''' Returns True unless opening the connection or running the INSERT throws. On failure the
    ''' exception is shown to the user and the serialized order is appended to the
    ''' Error_InsertAuftrag log. The text fields of newAuftrag are shortened in place, so the
    ''' caller's object keeps the shortened values after the call.
    ''' </summary>
    Public Shared Function insertAuftrag(newAuftrag As cls_Auftrag, iHistoryDaten As Integer) As Boolean
        insertAuftrag = True

        ' The file depends on the history flag and the order type. For example, type 4 with
        ' iHistoryDaten = 1 gives FileNamebnMOBAufmasseHistory. Any type other than 3 or 4 uses
        ' the Auftraege files, and any flag other than 1 uses the live file.
        Dim strFileDB As String = FileNamebnMOBAuftraege
        If iHistoryDaten = 1 Then strFileDB = FileNamebnMOBAuftraegeHistoryConst()
        ' Types 3 and 4 replace the Auftraege choice made just above, but the history flag is
        ' checked again inside each branch.
        If newAuftrag.MontageauftragsART = 3 Then
            strFileDB = FileNamebnMOBTagesberichte
            If iHistoryDaten = 1 Then strFileDB = FileNamebnMOBTagesberichteHistory
        ElseIf newAuftrag.MontageauftragsART = 4 Then
            strFileDB = FileNamebnMOBAufmasse
            If iHistoryDaten = 1 Then strFileDB = FileNamebnMOBAufmasseHistory
        End If
        ' Each call builds its own connection string and connection, so no connection is shared
        ' between the methods.
        Dim acConnectionHist As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & strFileDB)

        Dim objMontAuftragCmd As OleDbCommand

        ' Restrict field lengths to datatype of DB table column
        ' Important parts of description should appear at the beginning of the line
        If newAuftrag.Montageauftragsnummer.Length >= 50 Then
            ' Values are cut to fit the column widths. A 60-character order number becomes 49
            ' characters. A 50-character number also becomes 49, because the test uses >= 50.
            newAuftrag.Montageauftragsnummer = newAuftrag.Montageauftragsnummer.Substring(0, 49)
        End If

        ' A 120-character VorgangsNr keeps its first 99 characters.
        If newAuftrag.VorgangsNr.Length >= 100 Then
            newAuftrag.VorgangsNr = newAuftrag.VorgangsNr.Substring(0, 99)
        End If

        ' A 300-character Betreff becomes 250 characters. One of exactly 250 passes the test, and
        ' Substring(0, 250) leaves it unchanged.
        If newAuftrag.Betreff.Length >= 250 Then
            newAuftrag.Betreff = newAuftrag.Betreff.Substring(0, 250)
        End If

        ' Same rule as the order number: any AuftrGeber of 50 or more characters ends up with 49.
        If newAuftrag.AuftrGeber.Length >= 50 Then
            newAuftrag.AuftrGeber = newAuftrag.AuftrGeber.Substring(0, 49)
        End If

        ' IntBem, Bemerkung, Qualifikation, FolgeauftragBeschreibung and ExtAuftragsNummer all
        ' follow the 250-character rule used for Betreff.
        If newAuftrag.IntBem.Length >= 250 Then
            newAuftrag.IntBem = newAuftrag.IntBem.Substring(0, 250)
        End If

        If newAuftrag.Bemerkung.Length >= 250 Then
            newAuftrag.Bemerkung = newAuftrag.Bemerkung.Substring(0, 250)
        End If

        If newAuftrag.Qualifikation.Length >= 250 Then
            newAuftrag.Qualifikation = newAuftrag.Qualifikation.Substring(0, 250)
        End If

        If newAuftrag.FolgeauftragBeschreibung.Length >= 250 Then
            newAuftrag.FolgeauftragBeschreibung = newAuftrag.FolgeauftragBeschreibung.Substring(0, 250)
        End If

        If newAuftrag.ExtAuftragsNummer.Length >= 250 Then
            newAuftrag.ExtAuftragsNummer = newAuftrag.ExtAuftragsNummer.Substring(0, 250)
        End If
        ' insert objAuftrag to datastorage
        Dim strInsertClause As String = "INSERT INTO MontAuftrag (" & _
            "MontJournId, " & _
            "Montageauftragsnummer, " & _
            "VorgangsNr, " & _
            "VorgangsArt, " & _
            "WAnlagenNr, " & _
            "Betreff, " & _
            "TerminId, " & _
            "Termin, " & _
            "TerminBis, " & _
            "AdrNrGes, " & _
            "Name, " & _
            "Vorname, " & _
            "Zusatz, " & _
            "Strasse, " & _
            "PLZ, " & _
            "Ort, " & _
            "Kontakt1, " & _
            "Kontakt2, " & _
            "Kontakt3, " & _
            "AuftrGeber, " & _
            "IntBem, " & _
            "Kategorie, " & _
            "RegieZuProjekt, " & _
            "AbtNr, " & _
            "Bemerkung, " & _
            "Status, " & _
            "AuftrErledigt, " & _
            "AuftrErledigtZusatz, " & _
            "AuftrAusgefArb, " & _
            "CreateUser, " & _
            "CreateDate, " & _
            "EditUser, " & _
            "EditDate, " & _
            "anStderfUeberg, " & _
            "Wiedervorlage, " & _
            "MOBStatus, " & _
            "MontageauftragsART, " & _
            "PlanStunden, " & _
            "RechAdrNrGes, " & _
            "RechName, " & _
            "RechVorname, " & _
            "RechZusatz, " & _
            "RechStrasse, " & _
            "RechPLZ, " & _
            "RechOrt, " & _
            "ExtAuftragsNummer, " & _
            "Unterzeichner, " & _
            "Zustellungsart, " & _
            "Hauptmonteur, " & _
            "Qualifikation, " & _
            "mobBedarfsmeldung, " & _
            "FolgeauftragPlanstunden, " & _
            "FolgeauftragBeschreibung, " & _
            "Folgeauftrag, " & _
            "TerminISTVon, " & _
            "TerminISTBis, " & _
            "fkAnsprechpartnerIDRechAdr, " & _
            "fkAnsprechpartnerIDLieferAdr, " & _
            "NachunternehmerAdrKuerzel, " & _
            "NachUnternehmerLeistungstext, " & _
            "NachUnternehmerKonditionstext, " & _
            "AmpelKennzeichenMobMonteur, " & _
            "Anlagenart, " & _
            "UnterstatusId, " & _
            "InfoFuerMonteur) " & _
            "VALUES (" & _
            newAuftrag.MontJournID.ToString() & ", " & _
            "'" & SqlTextValue(newAuftrag.Montageauftragsnummer) & "', " & _
            "'" & SqlTextValue(newAuftrag.VorgangsNr) & "', " & _
            newAuftrag.VorgangsArt.ToString() & ", " & _
            "'" & SqlTextValue(newAuftrag.WAnlagenNr) & "', " & _
            "'" & SqlTextValue(newAuftrag.Betreff) & "', " & _
            newAuftrag.TerminId.ToString() & ", "
        ' Values are appended by position, so they must stay in exactly the order of the column
        ' list above; a new column needs an entry in both places. DateTime.MinValue means "no
        ' date" and is written as NULL. Any other date goes out as a #...# literal, which Jet
        ' reads as a date.
        If newAuftrag.Termin <> System.DateTime.MinValue Then
            strInsertClause &= _
                "#" & newAuftrag.Termin.ToString("yyyy-MM-dd HH:mm:ss") & "#, "
        Else
            strInsertClause &= "NULL, "
        End If

        ' TerminBis follows the same MinValue-to-NULL rule as Termin.
        If newAuftrag.TerminBis <> System.DateTime.MinValue Then
            strInsertClause &= _
                "#" & newAuftrag.TerminBis.ToString("yyyy-MM-dd HH:mm:ss") & "#, "
        Else
            strInsertClause &= "NULL, "
        End If

        ' Address, contact and remark fields are single-quoted text literals passed through
        ' SqlTextValue. AbtNr and Status are written as bare numbers.
        strInsertClause &= _
            "'" & SqlTextValue(newAuftrag.AdrNrGes) & "', " & _
            "'" & SqlTextValue(newAuftrag.Name) & "', " & _
            "'" & SqlTextValue(newAuftrag.Vorname) & "', " & _
            "'" & SqlTextValue(newAuftrag.Zusatz) & "', " & _
            "'" & SqlTextValue(newAuftrag.Strasse) & "', " & _
            "'" & SqlTextValue(newAuftrag.PLZ) & "', " & _
            "'" & SqlTextValue(newAuftrag.Ort) & "', " & _
            "'" & SqlTextValue(newAuftrag.Kontakt1) & "', " & _
            "'" & SqlTextValue(newAuftrag.Kontakt2) & "', " & _
            "'" & SqlTextValue(newAuftrag.Kontakt3) & "', " & _
            "'" & SqlTextValue(newAuftrag.AuftrGeber) & "', " & _
            "'" & SqlTextValue(newAuftrag.IntBem) & "', " & _
            "'" & SqlTextValue(newAuftrag.Kategorie) & "', " & _
            "'" & SqlTextValue(newAuftrag.RegieZuProjekt) & "', " & _
            newAuftrag.AbtNr.ToString() & ", " & _
            "'" & SqlTextValue(newAuftrag.Bemerkung) & "', " & _
            newAuftrag.Status.ToString() & ", "

        ' An AuftrErledigt value of 0 is stored as NULL instead of 0. Any other value is written
        ' as its number.
        If newAuftrag.AuftrErledigt = 0 Then
            strInsertClause &= "NULL, "
        Else
            strInsertClause &= newAuftrag.AuftrErledigt.ToString() & ", "
        End If

        ' AuftrErledigtZusatz
        strInsertClause &= "'" & SqlTextValue(newAuftrag.AuftrErledigtZusatz.TrimEnd) & "', "

        ' AuftrAusgefArb and CreateUser are text literals quoted through SqlTextValue.
        strInsertClause &= _
            "'" & SqlTextValue(newAuftrag.AuftrAusgefArb) & "', " & _
            "'" & SqlTextValue(newAuftrag.CreateUser) & "', "

        ' CreateDate, EditDate and Wiedervorlage each use the MinValue-to-NULL rule.
        If newAuftrag.CreateDate <> System.DateTime.MinValue Then
            strInsertClause &= _
                "#" & newAuftrag.CreateDate.ToString("yyyy-MM-dd HH:mm:ss") & "#, "
        Else
            strInsertClause &= "NULL, "
        End If

        strInsertClause &= _
            "'" & SqlTextValue(newAuftrag.EditUser) & "', "

        If newAuftrag.EditDate <> System.DateTime.MinValue Then
            strInsertClause &= _
                "#" & newAuftrag.EditDate.ToString("yyyy-MM-dd HH:mm:ss") & "#, "
        Else
            strInsertClause &= "NULL, "
        End If

        ' Written as a bare value with no quotes, like the other numeric columns.
        strInsertClause &= newAuftrag.anStderfUeberg.ToString() & ", "

        If newAuftrag.Wiedervorlage <> System.DateTime.MinValue Then
            strInsertClause &= _
                "#" & newAuftrag.Wiedervorlage.ToString("yyyy-MM-dd HH:mm:ss") & "#, "
        Else
            strInsertClause &= "NULL, "
        End If

        ' MOBStatus and MontageauftragsART are written as bare numbers. The stored type is the
        ' same value that chose the database file above.
        strInsertClause &= newAuftrag.MOBStatus.ToString() & ", "
        strInsertClause &= newAuftrag.MontageauftragsART.ToString() & ", "
        ' Under a culture with a comma decimal separator, 7,5 hours would become "7,5" and split
        ' into two values. Replacing the comma gives 7.5, the form the SQL parser expects.
        strInsertClause &= newAuftrag.PlanStunden.ToString().Replace(",", ".") & ", "
        ' The billing-address fields, ExtAuftragsNummer and Unterzeichner are quoted text.
        ' Zustellungsart, Hauptmonteur and mobBedarfsmeldung are bare numbers.
        strInsertClause &= "'" & SqlTextValue(newAuftrag.RechAdrNrGes) & "', " & _
            "'" & SqlTextValue(newAuftrag.RechName) & "', " & _
            "'" & SqlTextValue(newAuftrag.RechVorname) & "', " & _
            "'" & SqlTextValue(newAuftrag.RechZusatz) & "', " & _
            "'" & SqlTextValue(newAuftrag.RechStrasse) & "', " & _
            "'" & SqlTextValue(newAuftrag.RechPLZ) & "', " & _
            "'" & SqlTextValue(newAuftrag.RechOrt) & "', " & _
            "'" & SqlTextValue(newAuftrag.ExtAuftragsNummer) & "', " & _
            "'" & SqlTextValue(newAuftrag.Unterzeichner) & "', " & _
            newAuftrag.Zustellungsart.ToString() & ", " & _
            newAuftrag.Hauptmonteur.ToString() & ", " & _
            "'" & SqlTextValue(newAuftrag.Qualifikation) & "', " & _
            newAuftrag.mobBedarfsmeldung.ToString() & ", "

        ' FolgeauftragPlanstunden gets the same comma-to-point conversion as PlanStunden.
        strInsertClause &= newAuftrag.FolgeauftragPlanstunden.ToString().Replace(",", ".") & ", " & _
            "'" & SqlTextValue(newAuftrag.FolgeauftragBeschreibung) & "', " & _
            newAuftrag.Folgeauftrag.ToString() & ", "
        ' The actual start and end times (TerminISTVon, TerminISTBis) use the MinValue-to-NULL
        ' rule.
        If newAuftrag.TerminISTVon <> System.DateTime.MinValue Then
            strInsertClause &= _
                "#" & newAuftrag.TerminISTVon.ToString("yyyy-MM-dd HH:mm:ss") & "#, "
        Else
            strInsertClause &= "NULL, "
        End If

        If newAuftrag.TerminISTBis <> System.DateTime.MinValue Then
            strInsertClause &= _
                "#" & newAuftrag.TerminISTBis.ToString("yyyy-MM-dd HH:mm:ss") & "#, "
        Else
            strInsertClause &= "NULL, "
        End If

        ' The two contact-person foreign keys are written as bare numbers. The subcontractor texts
        ' are quoted through SqlTextValue.
        strInsertClause &= newAuftrag.fkAnsprechpartnerIDRechAdr.ToString() & ", " & _
            newAuftrag.fkAnsprechpartnerIDLieferAdr.ToString() & ", " & _
            "'" & SqlTextValue(newAuftrag.NachunternehmerAdrKuerzel) & "', " & _
            "'" & SqlTextValue(newAuftrag.NachUnternehmerLeistungstext) & "', " & _
            "'" & SqlTextValue(newAuftrag.NachUnternehmerKonditionstext) & "', "
        strInsertClause &= newAuftrag.AmpelKennzeichenMobMonteur.ToString() & ", "

        ' InfoFuerMonteur is not passed through SqlTextValue: its single quotes are removed rather
        ' than doubled, so it's is stored as its. The closing parenthesis ends the VALUES list.
        strInsertClause &= newAuftrag.Anlagenart.ToString() & ", " & _
            newAuftrag.UnterstatusId.ToString() & ", " & _
            "'" & newAuftrag.InfoFuerMonteur.Replace("'", "") & "')"

        ' insert to DB
        objMontAuftragCmd = New OleDbCommand(strInsertClause, acConnectionHist)

        ' Stays empty on success. On failure it collects the header text that is shown to the user
        ' and then written to the log file.
        Dim sLogHead As String = ""
        Try
            ' The connection is opened before the Using block. The Using block then disposes it
            ' once ExecuteNonQuery returns or throws.
            acConnectionHist.Open()
            Using acConnectionHist
                objMontAuftragCmd.ExecuteNonQuery()
            End Using

        Catch ex As Exception
            ' The message (in German) says the order data went to an Error_InsertAuftrag file
            ' under the temp folder. It includes the order number and the application version.
            sLogHead &= "Schwerwiegender Fehler beim Einfügen von Auftragsdaten in die lokale Datenbank." & vbNewLine
            sLogHead &= "AuftragsNr: " & newAuftrag.Montageauftragsnummer & vbNewLine
            sLogHead &= "Version: " & My.Application.Info.Version.ToString() & vbNewLine
            sLogHead &= "Die Auftragsdaten wurden in ein Fehler-Logfile geschrieben (Vz: %temp%\bnMOBMonteurLog\Error_InsertAuftrag-xxx.txt) !" & vbNewLine
            sLogHead &= "Bitte senden Sie diese Fehlermeldung (Screenshot) und das Error-Logfile an support@vendor.example" & vbNewLine

            ' The dialog shows the full exception text including the stack trace. Only ex.Message
            ' is added to the header kept for the log file.
            MessageBox.Show(sLogHead & vbNewLine + vbNewLine + ex.ToString, "Fehler insert Auftragsdaten", MessageBoxButtons.OK, MessageBoxIcon.Error)
            sLogHead &= vbNewLine + vbNewLine & ex.Message & vbNewLine + vbNewLine

            ' Setting the return value to False is also the signal the next block uses to write
            ' the log.
            insertAuftrag = False
        End Try

        ' This separate Try discards any error from serializing or writing the log. The method
        ' then still returns False rather than throwing.
        Try

            If insertAuftrag = False Then
                If Not newAuftrag Is Nothing Then
                    ' The whole order is serialized so its data can be read from the log even
                    ' though the insert failed.
                    Dim sDetails As String = SerializeAuftrag(newAuftrag)
                    logFileAppendLine("Error_InsertAuftrag", sLogHead & sDetails)
                End If
            End If

        Catch ex As Exception

        End Try
    End Function

    ''' <summary>
    ''' Deletes one order by its ID, together with its related rows, from the store chosen by type
    ''' and history flag. Returns False only if the final DELETE of the MontAuftrag row throws.
    ''' </summary>
    Public Shared Function deleteAuftrag(ID As Integer, iMontageauftragsART As Integer, iHistoryDaten As Integer) As Boolean
        deleteAuftrag = True
        ' The file is chosen by the same type and history rules as insertAuftrag.
        Dim strFileDB As String = FileNamebnMOBAuftraegeConst
        If iHistoryDaten = 1 Then strFileDB = FileNamebnMOBAuftraegeHistoryConst()
        If iMontageauftragsART = 3 Then
            strFileDB = FileNamebnMOBTagesberichte
            If iHistoryDaten = 1 Then strFileDB = FileNamebnMOBTagesberichteHistory
        ElseIf iMontageauftragsART = 4 Then
            strFileDB = FileNamebnMOBAufmasse
            If iHistoryDaten = 1 Then strFileDB = FileNamebnMOBAufmasseHistory
        End If

        Dim acConnectionHist As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & strFileDB)

        Dim objMontAuftragCmd As OleDbCommand

        ' delete all objAuftrag relations

        Dim objAuftrag As New cls_Auftrag
        ' The order is loaded first. Its number and stored type drive the related-row deletes, and
        ' its ID drives the final DELETE.
        objAuftrag = getAuftrag(ID, iMontageauftragsART, iHistoryDaten)

        ' Related rows are removed before the order row. Warehouse info and positions are matched
        ' by order number; work times, logs and Base64 items by ID. Their return values are
        ' ignored, so the order row is deleted even if one of these fails.
        deleteAuftragPositionenLagerinfos(objAuftrag.Montageauftragsnummer, iMontageauftragsART, iHistoryDaten)
        deleteAuftragPositionen(objAuftrag.Montageauftragsnummer, iMontageauftragsART, iHistoryDaten)
        deleteAuftragAZten(objAuftrag.ID, iMontageauftragsART, iHistoryDaten)
        deleteAuftragLogs(objAuftrag.ID, iMontageauftragsART, iHistoryDaten)
        deleteAuftragBase64Items(objAuftrag.ID, iMontageauftragsART, iHistoryDaten)

        ' Measurement rows are deleted only when the stored order type is 4, not the type passed
        ' in.
        If objAuftrag.MontageauftragsART = 4 Then
            deleteAuftragAufmasse(objAuftrag.ID, iMontageauftragsART, iHistoryDaten)
        End If

        ' The WHERE clause uses the ID read back from the loaded order, not the parameter.
        Dim strDelClause As String = "DELETE FROM MontAuftrag " & _
            "WHERE MontAuftrag.ID = " & objAuftrag.ID.ToString()

        ' delete from DB

        objMontAuftragCmd = New OleDbCommand(strDelClause, acConnectionHist)

        ' Any exception from opening the connection or running the DELETE is shown in full and
        ' turns the result into False.
        Try
            acConnectionHist.Open()
            Using acConnectionHist
                objMontAuftragCmd.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
            deleteAuftrag = False
        End Try
    End Function
    ''' <summary>
    ''' Same cascade as the ID overload, but the order is found by its number. The ID used for the
    ''' related rows and the final DELETE comes from that lookup.
    ''' </summary>
    Public Shared Function deleteAuftrag(sMontageauftragsnummer As String, iMontageauftragsART As Integer, iHistoryDaten As Integer) As Boolean
        deleteAuftrag = True
        Dim strFileDB As String = FileNamebnMOBAuftraege
        If iHistoryDaten = 1 Then strFileDB = FileNamebnMOBAuftraegeHistoryConst()
        If iMontageauftragsART = 3 Then
            strFileDB = FileNamebnMOBTagesberichte
            If iHistoryDaten = 1 Then strFileDB = FileNamebnMOBTagesberichteHistory
        ElseIf iMontageauftragsART = 4 Then
            strFileDB = FileNamebnMOBAufmasse
            If iHistoryDaten = 1 Then strFileDB = FileNamebnMOBAufmasseHistory
        End If

        Dim acConnectionHist As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & strFileDB)

        Dim objMontAuftragCmd As OleDbCommand

        Dim objAuftrag As New cls_Auftrag
        ' The type and history flag passed in choose the store the lookup reads from.
        objAuftrag = getAuftrag(sMontageauftragsnummer, iMontageauftragsART, iHistoryDaten)

        ' delete all objAuftrag relations

        deleteAuftragPositionenLagerinfos(objAuftrag.Montageauftragsnummer, iMontageauftragsART, iHistoryDaten)
        ' Positions go after their warehouse info, then work times, logs and Base64 items,
        ' matching the ID overload.
        deleteAuftragPositionen(objAuftrag.Montageauftragsnummer, iMontageauftragsART, iHistoryDaten)
        deleteAuftragAZten(objAuftrag.ID, iMontageauftragsART, iHistoryDaten)
        deleteAuftragLogs(objAuftrag.ID, iMontageauftragsART, iHistoryDaten)
        deleteAuftragBase64Items(objAuftrag.ID, iMontageauftragsART, iHistoryDaten)

        ' Measurement rows are again removed only for a stored order type of 4.
        If objAuftrag.MontageauftragsART = 4 Then
            deleteAuftragAufmasse(objAuftrag.ID, iMontageauftragsART, iHistoryDaten)
        End If

        ' The order number was only used to find the row; the delete itself matches by ID.
        Dim strDelClause As String = "DELETE FROM MontAuftrag " & _
            "WHERE MontAuftrag.ID = " & objAuftrag.ID.ToString()

        ' delete from DB

        objMontAuftragCmd = New OleDbCommand(strDelClause, acConnectionHist)

        ' Failure handling is the same as in the ID overload: the message box shows ex.ToString
        ' and the result is False.
        Try
            acConnectionHist.Open()
            Using acConnectionHist
                objMontAuftragCmd.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
            deleteAuftrag = False
        End Try
    End Function

    ''' <summary>
    ''' Copies a live order and all its related rows into the matching history file. The live rows
    ''' are not removed. Returns False if the history file is missing, the size check throws, the
    ''' insert fails, or any step throws.
    ''' </summary>
    Public Shared Function copyAuftragToHistory(ID As Integer, iMontageauftragsART As Integer) As Boolean
        copyAuftragToHistory = True

        ' Everything is read from the live store (flag 0) before anything is written. The later
        ' delete and insert only touch the history store.
        Dim objAuftrag As cls_Auftrag = getAuftrag(ID, iMontageauftragsART, 0)
        Dim objPositionen As cls_Positionen = getAuftragPositionen(objAuftrag.Montageauftragsnummer, iMontageauftragsART, 0)
        Dim lstPositionsLager As List(Of cls_PositionLager) = getAuftragPositionenLagerinfos(objAuftrag.Montageauftragsnummer, iMontageauftragsART, 0)
        Dim lstAZten As List(Of cls_Arbeitszeit) = getAuftragAZten(ID, iMontageauftragsART, 0)
        Dim lstLogs As List(Of cls_AuftragLog) = getAuftragLog(ID, iMontageauftragsART, 0, False)
        Dim lstBase64Items As List(Of cls_Base64Item) = getAuftragBase64Item(ID, -1, iMontageauftragsART, 0)
        Dim objProjAufmass As cls_ProjektAufmasse = getAuftragAufmasse(ID, iMontageauftragsART, 0)

        Dim strFileDBAuftrag As String = FileNamebnMOBAuftraege
        ' The history file follows the same type rule: 3 gives Tagesberichte, 4 gives Aufmasse,
        ' anything else gives Auftraege.
        Dim strFileDBHistory As String = FileNamebnMOBAuftraegeHistoryConst()
        If iMontageauftragsART = 3 Then
            strFileDBAuftrag = FileNamebnMOBTagesberichte
            strFileDBHistory = FileNamebnMOBTagesberichteHistory
        ElseIf iMontageauftragsART = 4 Then
            strFileDBAuftrag = FileNamebnMOBAufmasse
            strFileDBHistory = FileNamebnMOBAufmasseHistory
        End If
        Try
            ' The target history file must already exist; this method never creates it.
            Dim finfo As New IO.FileInfo(Path2App_Data & strFileDBHistory)
            If finfo.Exists Then
                ' Above 1932735283 bytes, which the message calls almost 2 GB, the user is warned
                ' and the archive is compacted before the copy continues.
                If finfo.Length > 1932735283 Then
                    MessageBox.Show("Achtung: Es wird nach erfolgreicher Rückübertragung eine Archivierung des Auftrages '" & objAuftrag.Montageauftragsnummer & "' durchgeführt. Allerdings hat die History-Datenbank bei Ihnen schon fast 2 GB Grösse erreicht, was den maximalen Wert einer solchen Datenbank darstellt." & vbNewLine + vbNewLine +
                                           "Bitte informieren Sie Ihren Administrator über diesen Umstand." & vbNewLine + vbNewLine +
                                           "Es wird nun eine Komprimierung der Archiv-Datenbank versucht um ggf. Speicherplatz wieder freigeben zu können. Dies kann jedoch einige Minuten dauern !",
                                           "Kritische DB-Grösse erreicht", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                    ' Source and target are the same path, so the history file is compacted in
                    ' place. The one-second pause comes before the next connection to that file is
                    ' opened.
                    CompressAccessDataBase(Path2App_Data & strFileDBHistory, Path2App_Data & strFileDBHistory)
                    Threading.Thread.Sleep(1000)
                End If
            Else
                ' With no history file nothing is copied and the method returns False.
                copyAuftragToHistory = False
                Exit Function
            End If
        Catch ex As Exception
            copyAuftragToHistory = False
            Exit Function
        End Try

        Try

            ' If Auftrag with same ID exists in History Table delete it
            Dim objOldAuftrag As cls_Auftrag = getAuftrag(objAuftrag.Montageauftragsnummer, iMontageauftragsART, 1)
            ' An earlier archived copy with the same order number is deleted, together with its
            ' related rows. Archiving again therefore replaces the copy instead of adding a second
            ' one.
            If Not objOldAuftrag Is Nothing Then
                If objOldAuftrag.Montageauftragsnummer <> "" Then
                    deleteAuftrag(objAuftrag.Montageauftragsnummer, iMontageauftragsART, 1)
                End If
            End If

            ' insert Auftrag
            If insertAuftrag(objAuftrag, 1) = True Then

                ' The new row's ID is taken as the highest ID in the history store, so this
                ' assumes the row just inserted has the largest ID there.
                Dim intNewID As Integer = -1
                intNewID = getAuftragMaxID(iMontageauftragsART, 1)

                ' If no ID above 0 is found, no related rows are copied, yet the method still
                ' returns True.
                If intNewID > 0 Then
                    ' Positions and their warehouse info are keyed by order number, so they are
                    ' inserted unchanged. The return values of these inserts are not checked.
                    For Each pos In objPositionen.oPositionen
                        insertAuftragPosition(pos, iMontageauftragsART, 1)
                    Next

                    For Each posLager In lstPositionsLager
                        insertAuftragPositionLagerinfo(posLager, iMontageauftragsART, 1)
                    Next

                    ' Work times, logs and Base64 items carry the old live ID. Each one is pointed
                    ' at the new history ID before it is inserted.
                    For Each objAZ In lstAZten
                        objAZ.fk_MontAuftragID = intNewID
                        insertAuftragAZt(objAZ, iMontageauftragsART, 1)
                    Next

                    For Each objLog In lstLogs
                        objLog.fk_MontAuftragID = intNewID
                        insertAuftragLog(objLog, iMontageauftragsART, 1)
                    Next

                    For Each objBase64 In lstBase64Items
                        objBase64.fk_MontAuftragID = intNewID
                        insertAuftragBase64Item(objBase64, iMontageauftragsART, 1)
                    Next

                    ' Measurement lines are read and copied for every order type. Each line gets
                    ' the new ID both on the object and as a separate argument.
                    For Each objProjAufmasszeile In objProjAufmass.oAufmasszeilen
                        objProjAufmasszeile.fk_MontAuftragID = intNewID
                        insertAuftragAufmass(intNewID, objProjAufmasszeile, iMontageauftragsART, 1)
                    Next
                End If
            Else
                ' If insertAuftrag fails, no related rows are copied, and that method has already
                ' shown its own error.
                copyAuftragToHistory = False
            End If

        Catch ex As Exception
            ' Any exception during the delete-and-insert steps is reported and gives False. Rows
            ' written before the exception stay in the history file.
            MessageBox.Show("Fehler beim archivieren des Auftrags: " & ex.Message)
            copyAuftragToHistory = False
        Finally

        End Try
    End Function

    ''' <summary>
    ''' The reverse of copyAuftragToHistory: reads an order and its related rows from the history
    ''' store (flag 1) and writes them into the live store. The history copy is not removed.
    ''' </summary>
    Public Shared Function copyAuftragFromHistoryRestore(ID As Integer, iMontageauftragsART As Integer) As Boolean
        copyAuftragFromHistoryRestore = True

        ' All history data is read before the live store is changed.
        Dim objAuftrag As cls_Auftrag = getAuftrag(ID, iMontageauftragsART, 1)
        Dim objPositionen As cls_Positionen = getAuftragPositionen(objAuftrag.Montageauftragsnummer, iMontageauftragsART, 1)
        Dim lstPositionsLager As List(Of cls_PositionLager) = getAuftragPositionenLagerinfos(objAuftrag.Montageauftragsnummer, iMontageauftragsART, 1)
        Dim lstAZten As List(Of cls_Arbeitszeit) = getAuftragAZten(ID, iMontageauftragsART, 1)
        Dim lstLogs As List(Of cls_AuftragLog) = getAuftragLog(ID, iMontageauftragsART, 1, False)
        Dim lstBase64Items As List(Of cls_Base64Item) = getAuftragBase64Item(ID, -1, iMontageauftragsART, 1)
        Dim objProjAufmass As cls_ProjektAufmasse = getAuftragAufmasse(ID, iMontageauftragsART, 1)

        Dim strFileDBAuftrag As String = FileNamebnMOBAuftraege
        Dim strFileDBHistory As String = FileNamebnMOBAuftraegeHistoryConst()

        If iMontageauftragsART = 3 Then
            strFileDBAuftrag = FileNamebnMOBTagesberichte
            strFileDBHistory = FileNamebnMOBTagesberichteHistory
        ElseIf iMontageauftragsART = 4 Then
            strFileDBAuftrag = FileNamebnMOBAufmasse
            strFileDBHistory = FileNamebnMOBAufmasseHistory
        End If
        Try
            ' Here the live target file is checked for size. It is compacted in place without a
            ' warning dialog when it exceeds the same byte limit.
            Dim finfo As New IO.FileInfo(Path2App_Data & strFileDBAuftrag)
            If finfo.Exists Then
                If finfo.Length > 1932735283 Then
                    CompressAccessDataBase(Path2App_Data & strFileDBAuftrag, Path2App_Data & strFileDBAuftrag)
                    Threading.Thread.Sleep(1000)
                End If
            Else
                ' If the live file does not exist, nothing is restored and the method returns
                ' False.
                copyAuftragFromHistoryRestore = False
                Exit Function
            End If
        Catch ex As Exception
            copyAuftragFromHistoryRestore = False
            Exit Function
        End Try

        Try

            ' If Auftrag with same ID exists in Auftrag Table delete it
            Dim objOldAuftrag As cls_Auftrag = getAuftrag(objAuftrag.Montageauftragsnummer, iMontageauftragsART, 0)
            ' Any live order with the same number is deleted with its related rows first, so the
            ' restored version replaces it.
            If Not objOldAuftrag Is Nothing Then
                If objOldAuftrag.Montageauftragsnummer <> "" Then
                    deleteAuftrag(objAuftrag.Montageauftragsnummer, iMontageauftragsART, 0)
                End If
            End If

            ' insert Auftrag
            If insertAuftrag(objAuftrag, 0) = True Then

                Dim intNewID As Integer = -1
                ' As in archiving, the restored row's ID is taken as the highest ID now in the
                ' live store.
                intNewID = getAuftragMaxID(iMontageauftragsART, 0)

                ' Positions and warehouse info keep their order-number link. The ID-linked rows
                ' are redirected to intNewID below.
                If intNewID > 0 Then
                    For Each pos In objPositionen.oPositionen
                        insertAuftragPosition(pos, iMontageauftragsART, 0)
                    Next

                    For Each posLager In lstPositionsLager
                        insertAuftragPositionLagerinfo(posLager, iMontageauftragsART, 0)
                    Next

                    For Each objAZ In lstAZten
                        objAZ.fk_MontAuftragID = intNewID
                        insertAuftragAZt(objAZ, iMontageauftragsART, 0)
                    Next

                    For Each objLog In lstLogs
                        objLog.fk_MontAuftragID = intNewID
                        insertAuftragLog(objLog, iMontageauftragsART, 0)
                    Next

                    For Each objBase64 In lstBase64Items
                        objBase64.fk_MontAuftragID = intNewID
                        insertAuftragBase64Item(objBase64, iMontageauftragsART, 0)
                    Next

                    For Each objProjAufmasszeile In objProjAufmass.oAufmasszeilen
                        objProjAufmasszeile.fk_MontAuftragID = intNewID
                        insertAuftragAufmass(intNewID, objProjAufmasszeile, iMontageauftragsART, 0)
                    Next
                End If
            Else
                ' False here means insertAuftrag failed and none of the related rows were
                ' restored.
                copyAuftragFromHistoryRestore = False
            End If

        Catch ex As Exception
            ' Partial restores are possible: rows inserted before the exception remain in the live
            ' file.
            MessageBox.Show("Fehler beim Restore des Auftrags: " & ex.Message)
            copyAuftragFromHistoryRestore = False
        Finally

        End Try
    End Function

    ''' <summary>
    ''' Overwrites Betreff, AuftrGeber, ExtAuftragsNummer and PlanStunden of the row with the given
    ''' ID. Returns False only when opening the connection or the UPDATE throws.
    ''' </summary>
    Public Shared Function updateAuftragDetails(iAuftragsID As Integer, sAuftrGeber As String, sExtAuftrNr As String, sBetreff As String,
                                                dPlanstunden As Decimal, iMontageauftragsART As Integer, iHistoryDaten As Integer) As Boolean
        updateAuftragDetails = True
        Dim strFileDBAuftrag As String = FileNamebnMOBAuftraege
        If iHistoryDaten = 1 Then strFileDBAuftrag = FileNamebnMOBAuftraegeHistoryConst()
        If iMontageauftragsART = 3 Then
            strFileDBAuftrag = FileNamebnMOBTagesberichte
            If iHistoryDaten = 1 Then strFileDBAuftrag = FileNamebnMOBTagesberichteHistory
        ElseIf iMontageauftragsART = 4 Then
            strFileDBAuftrag = FileNamebnMOBAufmasse
            If iHistoryDaten = 1 Then strFileDBAuftrag = FileNamebnMOBAufmasseHistory
        End If
        ' The file is chosen by the same type and history rules as insertAuftrag.
        Dim acConnectionAuftr As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & strFileDBAuftrag)

        Dim acCommandAddAuftr As OleDbCommand

        Dim strMontageClause As String = "UPDATE MontAuftrag SET "

        ' Single quotes are removed from the text values rather than doubled, so it's is saved as
        ' its. PlanStunden is written with a decimal point, e.g. 7,5 becomes 7.5.
        strMontageClause &= _
            "Betreff = '" & sBetreff.Replace("'", "") & "', " & _
            "AuftrGeber = '" & sAuftrGeber.Replace("'", "") & "', " & _
            "ExtAuftragsNummer = '" & sExtAuftrNr.Replace("'", "") & "', " & _
            "PlanStunden = " & dPlanstunden.ToString.Replace(",", ".")
        ' The number of affected rows is not checked, so an ID that matches no row still returns
        ' True.
        strMontageClause &= " WHERE ID = " & iAuftragsID.ToString()

        acCommandAddAuftr = New OleDbCommand(strMontageClause, acConnectionAuftr)

        ' Opening the connection and running the UPDATE share one Try block. A failure in either
        ' shows ex.ToString and sets the result to False.
        Try
            acConnectionAuftr.Open()
            Using acConnectionAuftr
                acCommandAddAuftr.ExecuteNonQuery()
            End Using

        Catch ex As Exception
            MessageBox.Show(ex.ToString)

            updateAuftragDetails = False
        End Try
    End Function
    ''' <summary>
    ''' Same as the overload above, but PlanStunden is left unchanged. Only the three text columns
    ''' are rewritten.
    ''' </summary>
    Public Shared Function updateAuftragDetails(iAuftragsID As Integer, sAuftrGeber As String, sExtAuftrNr As String, sBetreff As String,
                                                iMontageauftragsART As Integer, iHistoryDaten As Integer) As Boolean
        updateAuftragDetails = True
        Dim strFileDBAuftrag As String = FileNamebnMOBAuftraege
        If iHistoryDaten = 1 Then strFileDBAuftrag = FileNamebnMOBAuftraegeHistoryConst()
        If iMontageauftragsART = 3 Then
            strFileDBAuftrag = FileNamebnMOBTagesberichte
            If iHistoryDaten = 1 Then strFileDBAuftrag = FileNamebnMOBTagesberichteHistory
        ElseIf iMontageauftragsART = 4 Then
            strFileDBAuftrag = FileNamebnMOBAufmasse
            If iHistoryDaten = 1 Then strFileDBAuftrag = FileNamebnMOBAufmasseHistory
        End If
        Dim acConnectionAuftr As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & strFileDBAuftrag)

        Dim acCommandAddAuftr As OleDbCommand

        Dim strMontageClause As String = "UPDATE MontAuftrag SET "

        ' The three text values lose their single quotes before they are placed in the statement.
        strMontageClause &= _
            "Betreff = '" & sBetreff.Replace("'", "") & "', " & _
            "AuftrGeber = '" & sAuftrGeber.Replace("'", "") & "', " & _
            "ExtAuftragsNummer = '" & sExtAuftrNr.Replace("'", "") & "'"
        ' As above, a missing ID updates nothing and still returns True.
        strMontageClause &= " WHERE ID = " & iAuftragsID.ToString()

        acCommandAddAuftr = New OleDbCommand(strMontageClause, acConnectionAuftr)

        Try
            acConnectionAuftr.Open()
            Using acConnectionAuftr
                acCommandAddAuftr.ExecuteNonQuery()
            End Using

        Catch ex As Exception
            MessageBox.Show(ex.ToString)

            updateAuftragDetails = False
        End Try
    End Function


#End Region ' COMMON Auftrag
End Class
