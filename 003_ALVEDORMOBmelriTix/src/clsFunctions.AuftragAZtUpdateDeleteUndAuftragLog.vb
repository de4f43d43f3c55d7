' Reads and writes the working-time rows (MontAuftragAZt) and the log rows (MontAuftragLog) of
' installation orders, and reads Base64 items through a query the caller supplies, all in Access
' files opened with the Jet OLE DB provider. Every method first picks one of six configured file
' names from the order kind and the history flag, using the same block each time. It then opens
' its own connection, runs one or two statements and disposes the connection again, so no
' connection or state is kept between calls. Writers return True unless an exception occurs.
' Readers return an empty list or a fresh object when nothing matches, and on an exception return
' what they had read so far. The log writer that takes a log kind turns that kind into a text and
' a status transition, and can also copy the new status into MontAuftrag.
Option Strict Off
Option Explicit On

Imports System.IO
Imports System.Data.OleDb


''' <summary>
''' Globale Funktionen für die Montage-App
''' </summary>
''' <remarks></remarks>
Partial Public Class clsFunctions

    ' Für die Frage, ob sich eine MS-Access-Datenbank im geöffneten Zustand befindet kann folgende Datei herangezogen werden:
    ' xxx.ldb
    ' '     xxx.mdb
    ' '         "Lock file"
    ' '             Wenn in einem Pfad die Datei xxx.ldb vorhanden ist, ist die Datenbank xxx.mdb geöffnet !
    ' '                 Diese Datei wird immer geschlossen, wenn die letzte Verbindung zu dieser Datenbankdatei
    ' '                 geschlossen wird. 


#Region "Montageaufträge-Funktionen (Main-Funktionen) (MontAuftragAZt)"

    'UPDATE Auftrag
    ''' <summary>
    ''' Update eines Montageauftrag-Arbeitszeiten-Eintrages in Tabelle MontAuftragAZt
    ''' </summary>
    ''' <param name="updAZt">Auftrag-Arbeitszeit</param>
    ''' <param name="iMontageauftragsART">Montageauftrags-ART</param>
    ''' <param name="iHistoryDaten">History-Daten</param>
    Public Shared Function updateAuftragAZt(ByVal updAZt As cls_Arbeitszeit, ByVal iMontageauftragsART As Integer, ByVal iHistoryDaten As Integer) As Boolean
        ' Starts as True and is set to False only in the Catch. An UPDATE whose ID matches no row
        ' therefore still reports success, because the row count returned by ExecuteNonQuery is
        ' not checked.
        updateAuftragAZt = True
        ' This file choice repeats in every method. The default is the orders file, and
        ' iHistoryDaten = 1 (no other value) switches to its history twin. iMontageauftragsART 3
        ' or 4 replaces that choice with the daily-report or Aufmass file, again split by the
        ' history flag. Example: ART 4 with history 1 ends at FileNamebnMOBAufmasseHistory, while
        ' ART 1 or 2 with history 0 stays on FileNamebnMOBAuftraege.
        Dim Filename As String = FileNamebnMOBAuftraege
        If iHistoryDaten = 1 Then
            ' For ART 3 or 4 this result is overwritten a few lines below, but the function call
            ' still runs first.
            Filename = FileNamebnMOBAuftraegeHistoryConst()
        End If
        If iMontageauftragsART = 3 Then
            Filename = FileNamebnMOBTagesberichte
            If iHistoryDaten = 1 Then
                Filename = FileNamebnMOBTagesberichteHistory
            End If
        ElseIf iMontageauftragsART = 4 Then
            Filename = FileNamebnMOBAufmasse
            If iHistoryDaten = 1 Then
                Filename = FileNamebnMOBAufmasseHistory
            End If
        End If
        ' Path2App_Data and Filename are joined with no separator in between, so one of the two
        ' values has to supply the path separator.
        Dim Conn As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & Filename)
        Dim Cmdupdate_AuftragAZt As OleDbCommand

        ' Only Name and Bemerkung go through ? placeholders; all other values are written into the
        ' SQL text. Decimal fields are formatted with the current culture and the comma is swapped
        ' for a dot, so 7,5 hours becomes 7.5 and the SET list is not split at that comma. Dates
        ' are quoted in the current culture's ToString format and left for Jet to parse.
        Dim qry As String = "UPDATE MontAuftragAZt SET fk_MontAuftragID = " & updAZt.fk_MontAuftragID.ToString & ", Datum = '" & updAZt.Datum.ToString & "', PersonalNr = " & updAZt.PersonalNr.ToString & ", Name = ?, StdBzwAnzahl = " & updAZt.StdBzwAnzahl.ToString.Replace(",", ".") & ", Lohnart = " & updAZt.Lohnart.ToString & ", KoArtX = " & updAZt.KoArtX.ToString & ", Bemerkung = ?, AutoLogIDVon = " & updAZt.AutoLogIDVon.ToString & ", AutoLogIDBis = " & updAZt.AutoLogIDBis.ToString & ", ErmBetrag = " & updAZt.ErmBetrag.ToString.Replace(",", ".") & ", "
        ' A value equal to Nothing (the default of its type) is stored as NULL instead of as a
        ' date string. AutoLogDatumBis below follows the same rule.
        If updAZt.AutoLogDatumVon = Nothing Then
            qry &= "AutoLogDatumVon = NULL, "
        Else
            qry &= "AutoLogDatumVon = '" & updAZt.AutoLogDatumVon.ToString & "', "
        End If
        If updAZt.AutoLogDatumBis = Nothing Then
            qry &= "AutoLogDatumBis = NULL, "
        Else
            qry &= "AutoLogDatumBis = '" & updAZt.AutoLogDatumBis.ToString & "', "
        End If
        ' This is the last SET item, so it has no trailing comma; the WHERE clause follows after
        ' the space.
        qry &= "StdUebergeben = " & updAZt.StdUebergeben.ToString.Replace(",", ".") & " "
        qry &= "WHERE ID = " & updAZt.ID.ToString
        Cmdupdate_AuftragAZt = New OleDbCommand(qry, Conn)
        ' OLE DB binds parameters by position, not by name, so these two calls must stay in the
        ' order of the ? marks: Name first, Bemerkung second. Name.ToString runs before the Try,
        ' so a Nothing Name raises to the caller instead of returning False.
        Cmdupdate_AuftragAZt.Parameters.AddWithValue("@Name", updAZt.Name.ToString)
        ' When Bemerkung is Nothing, the parameter gets an empty string, so the column receives
        ' empty text.
        Cmdupdate_AuftragAZt.Parameters.AddWithValue("@Bemerkung", If(updAZt.Bemerkung, ""))
        Try
            ' Open sits inside the Try, so a missing or locked file ends in the message box and a
            ' False result.
            Conn.Open()
            ' Leaving the Using block disposes the connection and so closes it, which lets the
            ' Access lock file described at the top of the class go away once no other connection
            ' is open.
            Using Conn
                Cmdupdate_AuftragAZt.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            ' The full exception text, stack trace included, is shown to the user; the caller only
            ' sees False.
            MessageBox.Show(ex.ToString)
            updateAuftragAZt = False
        End Try
    End Function


    ''' <summary>
    ''' Lösch-Funktion für einen Montageauftrag-Arbeitszeiten-Eintrag in Tabelle MontAuftragAZt nach Montageauftrags-ID
    ''' </summary>
    ''' <param name="fk_MontAuftragID">Montageauftrags-ID</param>
    ''' <param name="iMontageauftragsART">Montageauftrags-ART</param>
    ''' <param name="iHistoryDaten">History-Daten</param>
    Public Shared Function deleteAuftragAZten(ByVal fk_MontAuftragID As Integer, ByVal iMontageauftragsART As Integer, ByVal iHistoryDaten As Integer) As Boolean
        ' Removes every working-time row of one order in a single statement. Finding no matching
        ' rows is not an error and still returns True.
        deleteAuftragAZten = True
        Dim Filename As String = FileNamebnMOBAuftraege
        If iHistoryDaten = 1 Then
            Filename = FileNamebnMOBAuftraegeHistoryConst()
        End If
        If iMontageauftragsART = 3 Then
            Filename = FileNamebnMOBTagesberichte
            If iHistoryDaten = 1 Then
                Filename = FileNamebnMOBTagesberichteHistory
            End If
        ElseIf iMontageauftragsART = 4 Then
            Filename = FileNamebnMOBAufmasse
            If iHistoryDaten = 1 Then
                Filename = FileNamebnMOBAufmasseHistory
            End If
        End If
        Dim Conn As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & Filename)
        Try
            Dim Cmddelete_AuftragAZt As OleDbCommand
            ' fk_MontAuftragID is an Integer, so its text holds only digits and possibly a minus
            ' sign.
            Dim qry As String = "DELETE FROM MontAuftragAZt WHERE fk_MontAuftragID=" & fk_MontAuftragID.ToString
            Conn.Open()
            Using Conn
                Cmddelete_AuftragAZt = New OleDbCommand(qry, Conn)
                ' The outcome does not depend on how many rows were deleted.
                Cmddelete_AuftragAZt.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
            deleteAuftragAZten = False
        End Try
    End Function
    ''' <summary>
    ''' Lösch-Funktion für einen Montageauftrag-Arbeitszeiten-Eintrag in Tabelle MontAuftragAZt nach Arbeitszeiten-ID
    ''' </summary>
    ''' <param name="iAZtID">Montageauftrag-Arbeitszeiten-ID</param>
    ''' <param name="iMontageauftragsART">Montageauftrags-ART</param>
    ''' <param name="iHistoryDaten">History-Daten</param>
    Public Shared Function deleteAuftragAZt(ByVal iAZtID As Integer, ByVal iMontageauftragsART As Integer, ByVal iHistoryDaten As Integer) As Boolean
        ' Deletes at most one row, keyed by the row ID instead of the order ID. An unknown ID
        ' still returns True.
        deleteAuftragAZt = True
        Dim Filename As String = FileNamebnMOBAuftraege
        If iHistoryDaten = 1 Then
            Filename = FileNamebnMOBAuftraegeHistoryConst()
        End If
        If iMontageauftragsART = 3 Then
            Filename = FileNamebnMOBTagesberichte
            If iHistoryDaten = 1 Then
                Filename = FileNamebnMOBTagesberichteHistory
            End If
        ElseIf iMontageauftragsART = 4 Then
            Filename = FileNamebnMOBAufmasse
            If iHistoryDaten = 1 Then
                Filename = FileNamebnMOBAufmasseHistory
            End If
        End If
        Dim Conn As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & Filename)
        Try
            Dim Cmddelete_AuftragAZt As OleDbCommand
            ' ID is the key of MontAuftragAZt itself, not the order reference used by
            ' deleteAuftragAZten.
            Dim qry As String = "DELETE FROM MontAuftragAZt WHERE ID=" & iAZtID.ToString
            Conn.Open()
            Using Conn
                Cmddelete_AuftragAZt = New OleDbCommand(qry, Conn)
                Cmddelete_AuftragAZt.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
            deleteAuftragAZt = False
        End Try
    End Function

#End Region

#Region "Montageaufträge-Funktionen (Main-Funktionen) (MontAuftragLog)"


    ''' <summary>
    ''' Einfügen eines Montageauftrag-Log-Eintrages in Tabelle MontAuftragLog
    ''' </summary>
    ''' <param name="MontAuftragID">Montageauftrags-ID</param>
    ''' <param name="eArt">MontAuftragLogArt (enum)</param>
    ''' <param name="iMOBStatusVorher">Auftragsstatus vorher</param>
    ''' <param name="sUser">Benutzer</param>
    ''' <param name="bUpdateAuftragStatus">Update des Auftrages gem. Logeintrag-Definitionen</param>
    ''' <param name="iMontageauftragsART">Montageauftrags-ART</param>
    ''' <param name="iHistoryDaten">History-Daten</param>
    ''' <param name="sZeitIndividuellBezeichnung">bei Erweiterungen -> Bezeichnung</param>
    ''' <param name="sZeitIndividuellAktion">bei Erweiterungen -> Aktion (Beginn/Pause/Ende)</param>
    Public Shared Function insertAuftragLog(ByVal MontAuftragID As Integer, ByVal eArt As MontAuftragLogArt, ByVal iMOBStatusVorher As Integer, ByVal sUser As String, ByVal bUpdateAuftragStatus As Boolean, ByVal iMontageauftragsART As Integer, ByVal iHistoryDaten As Integer, Optional ByVal sZeitIndividuellBezeichnung As String = "", Optional ByVal sZeitIndividuellAktion As String = "") As Boolean
        ' Returns False if either the insert or the status update fails. The two statements share
        ' no transaction, so when the update fails the log row has already been written.
        insertAuftragLog = True

        Dim Filename As String = FileNamebnMOBAuftraege
        If iHistoryDaten = 1 Then
            Filename = FileNamebnMOBAuftraegeHistoryConst()
        End If
        If iMontageauftragsART = 3 Then
            Filename = FileNamebnMOBTagesberichte
            If iHistoryDaten = 1 Then
                Filename = FileNamebnMOBTagesberichteHistory
            End If
        ElseIf iMontageauftragsART = 4 Then
            Filename = FileNamebnMOBAufmasse
            If iHistoryDaten = 1 Then
                Filename = FileNamebnMOBAufmasseHistory
            End If
        End If
        Dim Conn As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & Filename)
        Dim Cmdinsert_AuftragLog As OleDbCommand
        Dim Cmdupdate_Auftrag As OleDbCommand

        ' The Select below derives the log text and the new status from eArt. The status written
        ' as "before" is always the caller's iMOBStatusVorher; it is not read from MontAuftrag.
        Dim sLogEintrag As String = ""
        ' Kinds not listed below keep an empty text and status 0.
        Dim iStatusNeu As Integer = 0
        ' Statuses are grouped by hundreds: 0 for transfer or creation, 100–102 for begun, 200–202
        ' for paused, 300–302 for ended, 400 closed, 410 parked and 500 transferred back.
        Select Case eArt
            Case MontAuftragLogArt._000a_Übertragen
                sLogEintrag = "Auftrag an mobiles Gerät übertragen"
                iStatusNeu = 0
            Case MontAuftragLogArt._000b_Angelegt
                sLogEintrag = "Auftrag am mobilen Gerät angelegt"
                iStatusNeu = 0
            Case MontAuftragLogArt._100a_Begonnen
                sLogEintrag = "Arbeit begonnen"
                iStatusNeu = 100
            Case MontAuftragLogArt._100b_WeiterNachPause
                sLogEintrag = "Arbeit wieder begonnen"
                iStatusNeu = 100
            Case MontAuftragLogArt._101a_Begonnen, MontAuftragLogArt._101b_WeiterNachPause
                ' The 101/102/201/202/301/302 kinds take their text from the caller, joined with
                ' one space. For example, Bezeichnung "X" and Aktion "Beginn" give "X Beginn"; if
                ' both optional arguments stay empty, the text is a single space.
                sLogEintrag = sZeitIndividuellBezeichnung & " " & sZeitIndividuellAktion
                iStatusNeu = 101
            Case MontAuftragLogArt._102a_Begonnen, MontAuftragLogArt._102b_WeiterNachPause
                sLogEintrag = sZeitIndividuellBezeichnung & " " & sZeitIndividuellAktion
                iStatusNeu = 102
            Case MontAuftragLogArt._200_Pausiert
                sLogEintrag = "Arbeit pausiert"
                iStatusNeu = 200

            Case MontAuftragLogArt._201_Pausiert
                sLogEintrag = sZeitIndividuellBezeichnung & " " & sZeitIndividuellAktion
                iStatusNeu = 201
            Case MontAuftragLogArt._202_Pausiert
                sLogEintrag = sZeitIndividuellBezeichnung & " " & sZeitIndividuellAktion
                iStatusNeu = 202

            Case MontAuftragLogArt._300_Beendet
                sLogEintrag = "Arbeit beendet"
                iStatusNeu = 300

            ' Lifting the closed state falls back to 300, the same status as a plain end; only the
            ' log text differs.
            Case MontAuftragLogArt._300a_BeendetAbgeschlossenAufgehoben
                sLogEintrag = "Abgeschlossen-Status aufgehoben"
                iStatusNeu = 300

            Case MontAuftragLogArt._301_Beendet
                sLogEintrag = sZeitIndividuellBezeichnung & " " & sZeitIndividuellAktion
                iStatusNeu = 301
            Case MontAuftragLogArt._302_Beendet
                sLogEintrag = sZeitIndividuellBezeichnung & " " & sZeitIndividuellAktion
                iStatusNeu = 302

            Case MontAuftragLogArt._400_Abgeschlossen
                sLogEintrag = "Auftrag abgeschlossen"
                iStatusNeu = 400
            Case MontAuftragLogArt._410_Parken
                sLogEintrag = "Auftrag geparkt"
                iStatusNeu = 410
            Case MontAuftragLogArt._500_Zurückübertragen
                sLogEintrag = "Auftrag an Hauptsystem zurückübertragen"
                iStatusNeu = 500

            ' This kind and all 999 kinds keep iMOBStatusVorher as the new status. Their log rows
            ' show equal before and after values, and the optional status update writes back the
            ' unchanged status.
            Case MontAuftragLogArt._800_WartungsAnlagenBezugGeaendert
                sLogEintrag = "Wartungs-Anlagenbezug geändert"
                iStatusNeu = iMOBStatusVorher

            Case MontAuftragLogArt._999a_ArchiviertWegenEntzug
                sLogEintrag = "Gelöscht wegen Auftrags-Entzug"
                iStatusNeu = iMOBStatusVorher

            Case MontAuftragLogArt._999b_ArchiviertWegenLoeschung
                sLogEintrag = "Gelöscht wegen Auftrags-Löschung im Haupts."
                iStatusNeu = iMOBStatusVorher

            Case MontAuftragLogArt._999c_ArchiviertWegenRueckuebertragung
                sLogEintrag = "Archiviert und Gelöscht nach Rückübertragung"
                iStatusNeu = iMOBStatusVorher

            Case MontAuftragLogArt._999d_TerminVerschiebungHauptsystem
                sLogEintrag = "Terminverschiebung aus Hauptsystem übernommen"
                iStatusNeu = iMOBStatusVorher

            Case MontAuftragLogArt._999v_ArbeitsberichtErzeugtManuell
                sLogEintrag = "Arbeitsbericht erzeugt (manuell)"
                iStatusNeu = iMOBStatusVorher
            Case MontAuftragLogArt._999w_ArbeitsberichtErzeugtAutomatisch
                sLogEintrag = "Arbeitsbericht erzeugt (autom.)"
                iStatusNeu = iMOBStatusVorher

            Case MontAuftragLogArt._999x_KundenUnterschriftGeleistet
                sLogEintrag = "Kundenunterschrift geleistet"
                iStatusNeu = iMOBStatusVorher
            Case MontAuftragLogArt._999y_KundenUnterschriftGeloescht
                sLogEintrag = "Kundenunterschrift gelöscht"
                iStatusNeu = iMOBStatusVorher
            Case MontAuftragLogArt._999xa_MonteurUnterschriftGeleistet
                sLogEintrag = "Monteursunterschrift geleistet"
                iStatusNeu = iMOBStatusVorher
            Case MontAuftragLogArt._999ya_MonteurUnterschriftGeloescht
                sLogEintrag = "Monteursunterschrift gelöscht"
                iStatusNeu = iMOBStatusVorher

        End Select

        ' Zeitpunkt is the local time of this call in the current culture's text format, not a
        ' value passed in by the caller.
        Dim qry_AddLog As String = "INSERT INTO MontAuftragLog (fk_MontAuftragID, Zeitpunkt, Benutzer, LogEintrag, LogMOBStatusVorher, LogMOBStatusNachher) VALUES (" & MontAuftragID.ToString & ", '" & System.DateTime.Now.ToString & "', ?, ?, " & iMOBStatusVorher.ToString & ", " & iStatusNeu.ToString & ")"
        Cmdinsert_AuftragLog = New OleDbCommand(qry_AddLog, Conn)
        ' Binding is positional again: Benutzer fills the first ? and LogEintrag the second. A
        ' Nothing value is replaced by an empty string.
        Cmdinsert_AuftragLog.Parameters.AddWithValue("@Benutzer", If(sUser, ""))
        Cmdinsert_AuftragLog.Parameters.AddWithValue("@LogEintrag", If(sLogEintrag, ""))

        ' This command is always built but runs only when bUpdateAuftragStatus is True, and it
        ' targets MontAuftrag in the same file as the log. With True and a kind the Select does
        ' not list, MOBStatus is set to 0.
        Dim qry_UpdAuftrag As String = "UPDATE MontAuftrag SET MOBStatus = " & iStatusNeu.ToString
        qry_UpdAuftrag &= " WHERE ID = " & MontAuftragID.ToString
        Cmdupdate_Auftrag = New OleDbCommand(qry_UpdAuftrag, Conn)
        Try
            Conn.Open()
            Using Conn
                ' The log row is written first and the status second, both over the one open
                ' connection.
                Cmdinsert_AuftragLog.ExecuteNonQuery()
                If bUpdateAuftragStatus Then
                    Cmdupdate_Auftrag.ExecuteNonQuery()
                End If
            End Using
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
            insertAuftragLog = False
        End Try
    End Function


    ''' <summary>
    ''' Einfügen eines Montageauftrag-Log-Eintrages in Tabelle MontAuftragLog
    ''' </summary>
    ''' <param name="newLog">Log-Eintrag</param>
    ''' <param name="iMontageauftragsART">Montageauftrags-ART</param>
    ''' <param name="iHistoryDaten">History-Daten</param>
    Public Shared Function insertAuftragLog(ByVal newLog As cls_AuftragLog, ByVal iMontageauftragsART As Integer, ByVal iHistoryDaten As Integer) As Boolean
        ' Writes the given log object as it is, including its own Zeitpunkt and its before/after
        ' statuses, and never touches MontAuftrag.
        insertAuftragLog = True

        Dim Filename As String = FileNamebnMOBAuftraege
        If iHistoryDaten = 1 Then
            Filename = FileNamebnMOBAuftraegeHistoryConst()
        End If
        If iMontageauftragsART = 3 Then
            Filename = FileNamebnMOBTagesberichte
            If iHistoryDaten = 1 Then
                Filename = FileNamebnMOBTagesberichteHistory
            End If
        ElseIf iMontageauftragsART = 4 Then
            Filename = FileNamebnMOBAufmasse
            If iHistoryDaten = 1 Then
                Filename = FileNamebnMOBAufmasseHistory
            End If
        End If
        Dim Conn As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & Filename)
        Dim Cmdinsert_AuftragLog As OleDbCommand

        ' Zeitpunkt goes in through ToString in the current culture, the same form the readers
        ' below parse back with DateTime.TryParse.
        Dim qry_AddLog As String = "INSERT INTO MontAuftragLog (fk_MontAuftragID, Zeitpunkt, Benutzer, LogEintrag, LogMOBStatusVorher, LogMOBStatusNachher) " &
            "VALUES (" & newLog.fk_MontAuftragID.ToString & ", '" & newLog.Zeitpunkt.ToString & "', ?, ?, " & newLog.LogMOBStatusVorher.ToString & ", " & newLog.LogMOBStatusNachher.ToString & ")"
        Cmdinsert_AuftragLog = New OleDbCommand(qry_AddLog, Conn)
        Cmdinsert_AuftragLog.Parameters.AddWithValue("@Benutzer", If(newLog.Benutzer, ""))
        Cmdinsert_AuftragLog.Parameters.AddWithValue("@LogEintrag", If(newLog.LogEintrag, ""))
        Try
            Conn.Open()
            Using Conn
                Cmdinsert_AuftragLog.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            ' Unlike the other methods, this Catch shows no message; a failure is visible only
            ' through the False result.
            insertAuftragLog = False
        End Try

    End Function

    ''' <summary>
    ''' Auslesen der Log-Einträge eines Montageauftrages
    ''' </summary>
    ''' <param name="sMontageauftragsNr">Montageauftragsnummer</param>
    ''' <param name="iMontageauftragsART">Montageauftrags-ART</param>
    ''' <param name="iHistoryDaten">History-Daten</param>
    Public Shared Function getAuftragLog(ByVal sMontageauftragsNr As String, ByVal iMontageauftragsART As Integer, ByVal iHistoryDaten As Integer) As List(Of cls_AuftragLog)
        ' The list exists before any database access, so callers get an empty list, never Nothing,
        ' when no rows match or the query fails before the first row.
        getAuftragLog = New List(Of cls_AuftragLog)

        Dim Filename As String = FileNamebnMOBAuftraege
        If iHistoryDaten = 1 Then
            Filename = FileNamebnMOBAuftraegeHistoryConst()
        End If
        If iMontageauftragsART = 3 Then
            Filename = FileNamebnMOBTagesberichte
            If iHistoryDaten = 1 Then
                Filename = FileNamebnMOBTagesberichteHistory
            End If
        ElseIf iMontageauftragsART = 4 Then
            Filename = FileNamebnMOBAufmasse
            If iHistoryDaten = 1 Then
                Filename = FileNamebnMOBAufmasseHistory
            End If
        End If
        Dim Conn As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & Filename)
        Dim Cmdselect_AuftragLog As OleDbCommand
        ' The order is found by its number through a join. If several MontAuftrag rows share that
        ' number, their log entries come back mixed in one list, newest first.
        Dim qry As String = "SELECT MontAuftragLog.* FROM MontAuftragLog INNER JOIN MontAuftrag ON MontAuftragLog.fk_MontAuftragID = MontAuftrag.ID WHERE MontAuftrag.Montageauftragsnummer = ? ORDER BY MontAuftragLog.Zeitpunkt DESC"
        Cmdselect_AuftragLog = New OleDbCommand(qry, Conn)
        ' The number fills the single ? mark. Nothing is sent as an empty string, which matches
        ' only orders whose number is empty.
        Cmdselect_AuftragLog.Parameters.AddWithValue("@Montageauftragsnummer", If(sMontageauftragsNr, ""))
        Try
            Conn.Open()
            Using Conn
                Dim rdr As OleDbDataReader = Cmdselect_AuftragLog.ExecuteReader
                ' HasRows only guards the loop; an empty result leaves the list empty.
                If rdr.HasRows Then
                    While rdr.Read
                        Dim newLog As New cls_AuftragLog

                        ' ID is read with Parse, not TryParse. A NULL or non-numeric ID throws,
                        ' the Catch shows the message, and the list returns the entries read
                        ' before that row.
                        newLog.ID = Integer.Parse(rdr("ID").ToString)

                        ' Each column is checked for DBNull first, so NULL leaves the field at its
                        ' initial value. A value TryParse cannot read sets the field to 0, or to
                        ' DateTime.MinValue for dates.
                        If rdr("fk_MontAuftragID") IsNot DBNull.Value Then Integer.TryParse(rdr("fk_MontAuftragID").ToString, newLog.fk_MontAuftragID)
                        ' The date is turned into text and parsed back, both in the current
                        ' culture.
                        If rdr("Zeitpunkt") IsNot DBNull.Value Then DateTime.TryParse(rdr("Zeitpunkt").ToString, newLog.Zeitpunkt)
                        If rdr("Benutzer") IsNot DBNull.Value Then newLog.Benutzer = rdr("Benutzer").ToString
                        If rdr("LogEintrag") IsNot DBNull.Value Then newLog.LogEintrag = rdr("LogEintrag").ToString
                        If rdr("LogMOBStatusVorher") IsNot DBNull.Value Then Integer.TryParse(rdr("LogMOBStatusVorher").ToString, newLog.LogMOBStatusVorher)
                        If rdr("LogMOBStatusNachher") IsNot DBNull.Value Then Integer.TryParse(rdr("LogMOBStatusNachher").ToString, newLog.LogMOBStatusNachher)

                        getAuftragLog.Add(newLog)
                    End While
                End If
            End Using
        Catch ex As Exception
            ' Only ex.Message is shown here, not the full exception the writers display.
            MessageBox.Show("Fehler beim Zugriff auf die Log-Einträge des Auftrages. Systemmeldung: " & ex.Message, "Fehler beim Datenzugriff", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
    End Function
    ''' <summary>
    ''' Auslesen der Log-Einträge eines Montageauftrages
    ''' </summary>
    ''' <param name="MontAuftragID">Montageauftrags-ID</param>
    ''' <param name="iMontageauftragsART">Montageauftrags-ART</param>
    ''' <param name="iHistoryDaten">History-Daten</param>
    ''' <param name="bSortierungAufsteigend">Sortierung aufsteigend? (ansonsten absteigend)</param>
    Public Shared Function getAuftragLog(ByVal MontAuftragID As Integer, ByVal iMontageauftragsART As Integer, ByVal iHistoryDaten As Integer, Optional bSortierungAufsteigend As Boolean = False) As List(Of cls_AuftragLog)
        ' Reads the entries the same way as the overload by order number, but filters directly on
        ' the order ID and lets the caller choose the sort direction.
        getAuftragLog = New List(Of cls_AuftragLog)

        Dim Filename As String = FileNamebnMOBAuftraege
        If iHistoryDaten = 1 Then
            Filename = FileNamebnMOBAuftraegeHistoryConst()
        End If
        If iMontageauftragsART = 3 Then
            Filename = FileNamebnMOBTagesberichte
            If iHistoryDaten = 1 Then
                Filename = FileNamebnMOBTagesberichteHistory
            End If
        ElseIf iMontageauftragsART = 4 Then
            Filename = FileNamebnMOBAufmasse
            If iHistoryDaten = 1 Then
                Filename = FileNamebnMOBAufmasseHistory
            End If
        End If
        Dim Conn As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & Filename)
        Dim Cmdselect_AuftragLog As OleDbCommand
        ' The Integer ID adds only digits and possibly a minus sign to the SQL text.
        Dim qry As String = "Select MontAuftragLog.* FROM MontAuftragLog WHERE MontAuftragLog.fk_MontAuftragID = " & MontAuftragID.ToString
        ' The default False sorts newest first, like the other overload; True sorts oldest first.
        If Not bSortierungAufsteigend Then
            qry &= " ORDER BY MontAuftragLog.Zeitpunkt DESC"
        Else
            qry &= " ORDER BY MontAuftragLog.Zeitpunkt ASC"
        End If

        Cmdselect_AuftragLog = New OleDbCommand(qry, Conn)
        Try
            Conn.Open()
            Using Conn
                Dim rdr As OleDbDataReader = Cmdselect_AuftragLog.ExecuteReader
                If rdr.HasRows Then
                    While rdr.Read
                        Dim newLog As New cls_AuftragLog

                        ' As in the other overload, a NULL ID aborts reading and returns the rows
                        ' gathered so far.
                        newLog.ID = Integer.Parse(rdr("ID").ToString)

                        If rdr("fk_MontAuftragID") IsNot DBNull.Value Then Integer.TryParse(rdr("fk_MontAuftragID").ToString, newLog.fk_MontAuftragID)
                        If rdr("Zeitpunkt") IsNot DBNull.Value Then DateTime.TryParse(rdr("Zeitpunkt").ToString, newLog.Zeitpunkt)
                        If rdr("Benutzer") IsNot DBNull.Value Then newLog.Benutzer = rdr("Benutzer").ToString
                        If rdr("LogEintrag") IsNot DBNull.Value Then newLog.LogEintrag = rdr("LogEintrag").ToString
                        If rdr("LogMOBStatusVorher") IsNot DBNull.Value Then Integer.TryParse(rdr("LogMOBStatusVorher").ToString, newLog.LogMOBStatusVorher)
                        If rdr("LogMOBStatusNachher") IsNot DBNull.Value Then Integer.TryParse(rdr("LogMOBStatusNachher").ToString, newLog.LogMOBStatusNachher)

                        getAuftragLog.Add(newLog)
                    End While
                End If
            End Using
        Catch ex As Exception
            MessageBox.Show("Fehler beim Zugriff auf die Log-Einträge des Auftrages. Systemmeldung: " & ex.Message, "Fehler beim Datenzugriff", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
    End Function
    ''' <summary>
    ''' Letzten Log-Eintrage eines Auftrages lesen
    ''' </summary>
    ''' <param name="MontAuftragID">Montageauftrags-ID</param>
    ''' <param name="iMontageauftragsART">Montageauftrags-ART</param>
    ''' <param name="iHistoryDaten">History-Daten</param>
    Public Shared Function getAuftragLogLetzter(ByVal MontAuftragID As Integer, ByVal iMontageauftragsART As Integer, ByVal iHistoryDaten As Integer) As cls_AuftragLog
        ' When the order has no log entry or the read fails, the caller gets this fresh object
        ' with its fields at their initial values, not Nothing.
        getAuftragLogLetzter = New cls_AuftragLog

        Dim Filename As String = FileNamebnMOBAuftraege
        If iHistoryDaten = 1 Then
            Filename = FileNamebnMOBAuftraegeHistoryConst()
        End If
        If iMontageauftragsART = 3 Then
            Filename = FileNamebnMOBTagesberichte
            If iHistoryDaten = 1 Then
                Filename = FileNamebnMOBTagesberichteHistory
            End If
        ElseIf iMontageauftragsART = 4 Then
            Filename = FileNamebnMOBAufmasse
            If iHistoryDaten = 1 Then
                Filename = FileNamebnMOBAufmasseHistory
            End If
        End If
        Dim Conn As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & Filename)
        Dim Cmdselect_AuftragLog As OleDbCommand
        ' TOP 1 with ORDER BY Zeitpunkt DESC picks the newest entry. Jet can return several rows
        ' tied at the same Zeitpunkt, and the reader below uses only the first of them.
        Dim qry As String = "SELECT TOP 1 MontAuftragLog.* FROM MontAuftragLog WHERE MontAuftragLog.fk_MontAuftragID = " & MontAuftragID.ToString & " ORDER BY MontAuftragLog.Zeitpunkt DESC"
        Cmdselect_AuftragLog = New OleDbCommand(qry, Conn)
        Try
            Conn.Open()
            Using Conn
                Dim rdr As OleDbDataReader = Cmdselect_AuftragLog.ExecuteReader
                If rdr.HasRows Then
                    ' A single Read, guarded by HasRows, so the result always comes from the first
                    ' returned row.
                    rdr.Read()
                    getAuftragLogLetzter.ID = Integer.Parse(rdr("ID").ToString)

                    If rdr("fk_MontAuftragID") IsNot DBNull.Value Then Integer.TryParse(rdr("fk_MontAuftragID").ToString, getAuftragLogLetzter.fk_MontAuftragID)
                    If rdr("Zeitpunkt") IsNot DBNull.Value Then DateTime.TryParse(rdr("Zeitpunkt").ToString, getAuftragLogLetzter.Zeitpunkt)
                    If rdr("Benutzer") IsNot DBNull.Value Then getAuftragLogLetzter.Benutzer = rdr("Benutzer").ToString
                    If rdr("LogEintrag") IsNot DBNull.Value Then getAuftragLogLetzter.LogEintrag = rdr("LogEintrag").ToString
                    If rdr("LogMOBStatusVorher") IsNot DBNull.Value Then Integer.TryParse(rdr("LogMOBStatusVorher").ToString, getAuftragLogLetzter.LogMOBStatusVorher)
                    If rdr("LogMOBStatusNachher") IsNot DBNull.Value Then Integer.TryParse(rdr("LogMOBStatusNachher").ToString, getAuftragLogLetzter.LogMOBStatusNachher)
                End If
            End Using
        Catch ex As Exception
            MessageBox.Show("Fehler beim Zugriff auf den letzten Log-Eintrag des Auftrages. Systemmeldung: " & ex.Message, "Fehler beim Datenzugriff", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try

    End Function

    ''' <summary>
    ''' Lösch-Funktion für einen Montageauftrag-Log-Eintrag in Tabelle MontAuftragLog nach Montageauftrags-ID
    ''' </summary>
    ''' <param name="fk_MontAuftragID">Montageauftrags-ID</param>
    ''' <param name="iMontageauftragsART">Montageauftrags-ART</param>
    ''' <param name="iHistoryDaten">History-Daten</param>
    Public Shared Function deleteAuftragLogs(ByVal fk_MontAuftragID As Integer, ByVal iMontageauftragsART As Integer, ByVal iHistoryDaten As Integer) As Boolean
        ' Removes all log entries of one order. Finding none still returns True.
        deleteAuftragLogs = True
        Dim Filename As String = FileNamebnMOBAuftraege
        If iHistoryDaten = 1 Then
            Filename = FileNamebnMOBAuftraegeHistoryConst()
        End If
        If iMontageauftragsART = 3 Then
            Filename = FileNamebnMOBTagesberichte
            If iHistoryDaten = 1 Then
                Filename = FileNamebnMOBTagesberichteHistory
            End If
        ElseIf iMontageauftragsART = 4 Then
            Filename = FileNamebnMOBAufmasse
            If iHistoryDaten = 1 Then
                Filename = FileNamebnMOBAufmasseHistory
            End If
        End If
        Dim Conn As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & Filename)
        Try
            Dim Cmddelete_AuftragAZt As OleDbCommand
            ' The statement targets MontAuftragLog, whatever the command variable above is called.
            Dim qry As String = "DELETE FROM MontAuftragLog WHERE fk_MontAuftragID=" & fk_MontAuftragID.ToString
            Conn.Open()
            Using Conn
                Cmddelete_AuftragAZt = New OleDbCommand(qry, Conn)
                Cmddelete_AuftragAZt.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
            deleteAuftragLogs = False
        End Try
    End Function


#End Region

#Region "Montageaufträge-Funktionen (Main-Funktionen) (Base64Items)"

    ''' <summary>
    ''' Base64-Items des Auftrages auslesen
    ''' </summary>
    ''' <param name="query">Query für die Abfrage</param>
    ''' <param name="iMontageauftragsART">Montageauftrags-ART</param>
    ''' <param name="iHistoryDaten">History-Daten</param>
    Public Shared Function getAuftragBase64Item(ByVal query As String, ByVal iMontageauftragsART As Integer, ByVal iHistoryDaten As Integer) As List(Of cls_Base64Item)
        ' The query runs exactly as passed, so it must return every column read below. A missing
        ' column throws on first access, shows the message and returns the items read so far.
        getAuftragBase64Item = New List(Of cls_Base64Item)

        Dim Filename As String = FileNamebnMOBAuftraege
        If iHistoryDaten = 1 Then
            Filename = FileNamebnMOBAuftraegeHistoryConst()
        End If
        If iMontageauftragsART = 3 Then
            Filename = FileNamebnMOBTagesberichte
            If iHistoryDaten = 1 Then
                Filename = FileNamebnMOBTagesberichteHistory
            End If
        ElseIf iMontageauftragsART = 4 Then
            Filename = FileNamebnMOBAufmasse
            If iHistoryDaten = 1 Then
                Filename = FileNamebnMOBAufmasseHistory
            End If
        End If
        Dim Conn As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path2App_Data & Filename)
        Dim Cmdselect_AuftragB64 As OleDbCommand

        Cmdselect_AuftragB64 = New OleDbCommand(query, Conn)
        Try
            Conn.Open()
            Using Conn
                Dim rdr As OleDbDataReader = Cmdselect_AuftragB64.ExecuteReader
                If rdr.HasRows Then
                    While rdr.Read
                        Dim newithc As New cls_Base64Item

                        ' ID uses Parse like the log readers; every other column is optional and
                        ' stays at its initial value when NULL.
                        newithc.ID = Integer.Parse(rdr("ID").ToString)

                        If rdr("fk_MontAuftragID") IsNot DBNull.Value Then Integer.TryParse(rdr("fk_MontAuftragID").ToString, newithc.fk_MontAuftragID)

                        ' A non-numeric Art sets the field to 0.
                        If rdr("Art") IsNot DBNull.Value Then Integer.TryParse(rdr("Art").ToString, newithc.Art)

                        ' Both Base64 columns are copied as text, without decoding.
                        If rdr("ItemBase64") IsNot DBNull.Value Then newithc.ItemBase64 = rdr("ItemBase64").ToString
                        If rdr("ItemInkBase64") IsNot DBNull.Value Then newithc.ItemInkBase64 = rdr("ItemInkBase64").ToString
                        If rdr("ItemDateiname") IsNot DBNull.Value Then newithc.ItemDateiname = rdr("ItemDateiname").ToString
                        If rdr("ItemEndung") IsNot DBNull.Value Then newithc.ItemEndung = rdr("ItemEndung").ToString
                        ' ItemGroesse is read into a Long. ItemDateidatum and CreateDate below are
                        ' parsed from their text in the current culture, with MinValue if parsing
                        ' fails.
                        If rdr("ItemGroesse") IsNot DBNull.Value Then Long.TryParse(rdr("ItemGroesse").ToString, newithc.ItemGroesse)
                        If rdr("ItemDateidatum") IsNot DBNull.Value Then Date.TryParse(rdr("ItemDateidatum").ToString, newithc.ItemDateidatum)
                        If rdr("ItemBeschreibung") IsNot DBNull.Value Then newithc.ItemBeschreibung = rdr("ItemBeschreibung").ToString

                        If rdr("CreateUser") IsNot DBNull.Value Then newithc.CreateUser = rdr("CreateUser").ToString
                        If rdr("CreateDate") IsNot DBNull.Value Then Date.TryParse(rdr("CreateDate").ToString, newithc.CreateDate)
                        If rdr("UebertragungsArt") IsNot DBNull.Value Then Integer.TryParse(rdr("UebertragungsArt").ToString, newithc.UebertragungsArt)

                        ' Items are added in the order the caller's query returns them, since no
                        ' ORDER BY is added here.
                        getAuftragBase64Item.Add(newithc)

                    End While
                End If
            End Using
        Catch ex As Exception
            MessageBox.Show("Fehler beim Zugriff auf die Base64-Items des Auftrages. Systemmeldung: " & ex.Message, "Fehler beim Datenzugriff", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try

    End Function

#End Region

End Class
