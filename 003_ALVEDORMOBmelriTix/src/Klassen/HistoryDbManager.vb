' Rotates history databases. Each named file in the app data folder is moved into a "_history/"
' archive subfolder under a timestamped name, and a copy of a template file takes its place. The
' count and list functions scan that archive for names containing "bnmobauftraegehistory.mdb_".
' Errors are shown in message boxes and never rethrown, so callers always get control back.
Imports System.IO

Namespace Klassen
Public Class HistoryDbManager
    
    Private ReadOnly _appDataPath As String
    Private ReadOnly _historyArchivePath As String
    Const HISTORY_VORLAGE As String = "bnMOB_DB_History.mdx"

    Public Sub New()
        _appDataPath = clsFunctions.Path2App_Data
        ' The archive path is formed by plain string concatenation onto the app data path, not
        ' Path.Combine.
        _historyArchivePath = _appDataPath & "_history/"
    End Sub

    Public Sub ExchangeHistoryDatabases(list As List(Of String))

        ' If creating the folder fails, the loop still runs, and each file's move then fails
        ' inside its own handler.
        If Not Directory.Exists(_historyArchivePath) Then
            Try
                Directory.CreateDirectory(_historyArchivePath)
            Catch ex As Exception
                MessageBox.Show(ex.Message, "Fehler beim Erzeugen des History-Verzeichnisses!" & vbNewLine & vbNewLine & ex.Message, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If

        For Each dbPath As String In list
            ExchangeHistoryDatabase(dbPath)
        Next
    End Sub

    Private Sub ExchangeHistoryDatabase(dbPath As String)
        Dim dbPathCurr As String = _appDataPath & dbPath

        Dim targetPathVorlage As Object = _appDataPath & HISTORY_VORLAGE
        ' For example, "x.mdb" becomes "x.mdb_" plus a 12-digit yyMMddHHmmss stamp, the shape the
        ' count and list functions match.
        Dim targetPathNew As String = _historyArchivePath & dbPath & "_" & Date.Now.ToString("yyMMddHHmmss")

        Try
            'kopieren / archivieren
            File.Move(dbPathCurr, targetPathNew)

            ' The move runs first. If the template is missing, the original stays archived and
            ' nothing is left at its old path.
            If File.Exists(CStr(targetPathVorlage)) Then 'Quelldatei vorhanden ...
                File.Copy(CStr(targetPathVorlage), dbPathCurr, True)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Fehler beim Kopieren der Archivdatenbank: " & vbNewLine & vbNewLine & ex.Message, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Public Function countHistoryDatabases() As Integer

        ' Returns 0 when the archive folder is absent. If an error occurs mid-scan, it returns the
        ' matches counted so far.
        countHistoryDatabases = 0

        Try
            If Directory.Exists(_historyArchivePath) Then
                For Each foundFile As String In My.Computer.FileSystem.GetFiles(_historyArchivePath)
                    '' zählen evtl. verwaiste DBACCESS-Arbeitsdateien (*.ldb) vom Trägerverzeichnis mobile.file.path eliminieren
                    If foundFile.ToLower.Contains("bnmobauftraegehistory.mdb_") Then
                        countHistoryDatabases += 1
                    End If
                Next
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Fehler beim Auslesen / Prüfen der archivierten Auftrags-History Datenbanken: " & vbNewLine & vbNewLine & ex.Message, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    Public Function myHistoryDatabases() As List(Of String)
        Dim res As New List(Of String)

        Try
            If Directory.Exists(_historyArchivePath) Then
                ' Matching ignores case, and the returned entries are full file paths as given by
                ' GetFiles.
                For Each foundFile As String In My.Computer.FileSystem.GetFiles(_historyArchivePath)
                    '' zählen evtl. verwaiste DBACCESS-Arbeitsdateien (*.ldb) vom Trägerverzeichnis mobile.file.path eliminieren
                    If foundFile.ToLower.Contains("bnmobauftraegehistory.mdb_") Then
                        res.Add(foundFile)
                    End If
                Next
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Fehler beim Auslesen der archivierten Auftrags-History Datenbanken: " & vbNewLine & vbNewLine & ex.Message, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return res
    End Function
End Class
End Namespace
