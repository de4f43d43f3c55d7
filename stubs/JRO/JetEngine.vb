' Stand-in for JRO.JetEngine (Jet and Replication Objects, COM, ProgID "JRO.JetEngine"): compacts a database
' file into a new file. The databases are SQLite files here (see ../OleDb), so compacting is SQLite's
' VACUUM INTO the destination. Compiled into each part that compacts.
Imports System.Runtime.InteropServices
Imports Mono.Data.Sqlite

Namespace Global.JRO

    <ProgId("JRO.JetEngine")>
    Friend Class JetEngine

        ''' <summary>
        ''' Writes a compacted copy of the database named by "Data Source=" in SourceConnection to the file
        ''' named in Destconnection. Like JRO, it fails when the destination file already exists.
        ''' </summary>
        Public Sub CompactDatabase(SourceConnection As String, Destconnection As String)
            Dim sQuelle As String = Pfad(SourceConnection)
            Dim sZiel As String = Pfad(Destconnection)
            If Not IO.File.Exists(sQuelle) Then Throw New IO.FileNotFoundException("Could not find file '" & sQuelle & "'.", sQuelle)
            If IO.File.Exists(sZiel) Then Throw New IO.IOException("Database already exists: " & sZiel)
            Using conn As New SqliteConnection("Data Source=" & sQuelle & ";Version=3;FailIfMissing=True;Journal Mode=WAL")
                conn.Open()
                Using cmd As New SqliteCommand("VACUUM INTO @ziel", conn)
                    cmd.Parameters.Add(New SqliteParameter("@ziel", sZiel))
                    cmd.ExecuteNonQuery()
                End Using
            End Using
        End Sub

        ''' <summary>The "Data Source" file of an OLE DB connection string as a path of this machine.</summary>
        Private Shared Function Pfad(sVerbindung As String) As String
            Dim sDatei As String = ""
            For Each sTeil As String In sVerbindung.Split(";"c)
                Dim i As Integer = sTeil.IndexOf("="c)
                If i > 0 AndAlso sTeil.Substring(0, i).Trim().Equals("Data Source", StringComparison.OrdinalIgnoreCase) Then sDatei = sTeil.Substring(i + 1).Trim()
            Next
            sDatei = IO.Path.GetFullPath(sDatei.Replace("\"c, IO.Path.DirectorySeparatorChar))
            ' Mono's IOMAP does not reach native SQLite: match the file name regardless of case.
            If IO.Directory.Exists(IO.Path.GetDirectoryName(sDatei)) Then
                For Each sVorhanden As String In IO.Directory.GetFiles(IO.Path.GetDirectoryName(sDatei))
                    If String.Equals(IO.Path.GetFileName(sVorhanden), IO.Path.GetFileName(sDatei), StringComparison.OrdinalIgnoreCase) Then Return sVorhanden
                Next
            End If
            Return sDatei
        End Function

    End Class

End Namespace
