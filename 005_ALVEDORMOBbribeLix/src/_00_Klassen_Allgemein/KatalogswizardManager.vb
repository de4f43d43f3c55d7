' Collects the files for a catalog export (catalog databases, two fixed .MDB files and the
' App_Index folder), packs a chosen subset into a ZIP with an info text, and uploads it over FTP
' into a folder named after the company ID. On import, it lists the ZIP's entries and reads the
' info text. It then unpacks .MDB entries into App_Data and App_Index entries into the index
' folder, after emptying that folder. Each entry is an Austauschdatei whose Typ tells
' CreateZipFile whether to add one file or a folder's files.
Imports System.IO
Imports System.Net
Imports ICSharpCode.SharpZipLib.Zip
Imports ICSharpCode.SharpZipLib.Core

Namespace _00_Klassen_Allgemein
Public Class KatalogswizardManager

    ''' <summary>
    ''' Supplies the user name and program version that CreateZipFile writes into every archive's
    ''' info text.
    ''' </summary>
    Private _settings As ALVEDOR.MOB.melriTix.clsSettings
    Public Sub New(clsSettings As ALVEDOR.MOB.melriTix.clsSettings)
        _settings = clsSettings
    End Sub

    ''' <summary>
    ''' The list order is what callers get: catalog files first, then the App_Index folder, then
    ''' bribeLix.mdb and bnMOBLager.mdb.
    ''' </summary>
    Public Function GetExportdateien() As List(Of Austauschdatei)
        Dim exportdateien As New List(Of Austauschdatei)
        GetKatalogsDateien(exportdateien)
        GetAppIndexVerzeichnis(exportdateien)
        GetMobServiceMdb(exportdateien)
        GetMobLagerMdb(exportdateien)
        Return exportdateien
    End Function

    Private Sub GetMobServiceMdb(exportdateien As List(Of Austauschdatei))
        Dim path2appdata As String = ALVEDOR.MOB.melriTix.clsFunctions.Path2App_Data
        Dim datei As New Austauschdatei
        datei.Name = "bribeLix.mdb"
        datei.Pfad = path2appdata & datei.Name
        datei.Typ = ".MDB"
        Dim docMobServiceMdb As New IO.FileInfo(datei.Pfad)
        ' FileInfo.Length throws if the file is missing, so GetExportdateien fails as a whole.
        ' Example: 2,097,152 bytes / 1024 / 1024 = 2 (MB, as the export grid's caption says).
        datei.Grösse = docMobServiceMdb.Length / 1024 / 1024
        exportdateien.Add(datei)
    End Sub
    Private Sub GetMobLagerMdb(exportdateien As List(Of Austauschdatei))
        Dim path2appdata As String = ALVEDOR.MOB.melriTix.clsFunctions.Path2App_Data
        Dim datei As New Austauschdatei
        datei.Name = "bnMOBLager.mdb"
        datei.Pfad = path2appdata & datei.Name
        datei.Typ = ".MDB"
        Dim docMobLagerMdb As New IO.FileInfo(datei.Pfad)
        datei.Grösse = docMobLagerMdb.Length / 1024 / 1024
        exportdateien.Add(datei)
    End Sub

    ''' <summary>
    ''' The folder gets Grösse -1 instead of a computed size; its files are enumerated only later,
    ''' in CreateZipFile.
    ''' </summary>
    Private Sub GetAppIndexVerzeichnis(exportdateien As List(Of Austauschdatei))
        Dim path2appIndex As String = ALVEDOR.MOB.melriTix.clsFunctions.Path2App_Index
        Dim appindex As New Austauschdatei
        appindex.Name = "App_Index"
        appindex.Pfad = path2appIndex
        appindex.Typ = "Ordner"
        appindex.Grösse = -1
        exportdateien.Add(appindex)
    End Sub

    ''' <summary>
    ''' For each catalog, adds four entries, one each for PfadA, PfadB, PfadC and PfadP. Name is
    ''' KatZ, a pipe and the relative path, for example "7|K7A.mdb". Pfad is the App_Data
    ''' directory's FullName plus that path. A missing catalog file makes FileInfo.Length throw.
    ''' </summary>
    Private Shared Sub GetKatalogsDateien(exportdateien As List(Of Austauschdatei))
        Dim path2appdata As String = ALVEDOR.MOB.melriTix.clsFunctions.Path2App_Data
        Dim dir As New DirectoryInfo(path2appdata)
        For Each kat As ALVEDOR.MOB.melriTix.cls_Katalog In ALVEDOR.MOB.melriTix.clsFunctions.getKataloge()
            For i As Integer = 0 To 3
                Dim datei As New Austauschdatei
                datei.Name = kat.KatZ & "|"
                Select Case i
                    Case 0
                        datei.Name &= kat.PfadA
                        datei.Pfad &= dir.FullName & kat.PfadA
                    Case 1
                        datei.Name &= kat.PfadB
                        datei.Pfad &= dir.FullName & kat.PfadB
                    Case 2
                        datei.Name &= kat.PfadC
                        datei.Pfad &= dir.FullName & kat.PfadC
                    Case 3
                        datei.Name &= kat.PfadP
                        datei.Pfad &= dir.FullName & kat.PfadP
                End Select
                datei.Typ = ".MDB"
                Dim f As New System.IO.FileInfo(datei.Pfad)
                datei.Grösse = f.Length / 1024 / 1024
                exportdateien.Add(datei)
            Next
        Next
        ' ARTIKE1C.mdb is optional: it is listed only when it exists in App_Data, unlike the
        ' catalog files above.
        If System.IO.File.Exists(dir.FullName & "ARTIKE1C.mdb") Then
            Dim kat As New Austauschdatei
            kat.Name = "ARTIKE1C.mdb"
            kat.Pfad = dir.FullName & kat.Name
            kat.Typ = ".MDB"
            Dim f As New System.IO.FileInfo(kat.Pfad)
            kat.Grösse = f.Length / 1024 / 1024
            exportdateien.Add(kat)
        End If
    End Sub

    ''' <summary>
    ''' zielverzeichnis is the path of the ZIP file itself. Entries are only staged between
    ''' BeginUpdate and CommitUpdate. On any exception the user sees a message, and the archive is
    ''' closed without committing.
    ''' </summary>
    Public Sub CreateZipFile(austauschdateien As List(Of Austauschdatei), zielverzeichnis As String)
        Dim zipArchiv As ZipFile = ZipFile.Create(zielverzeichnis)
        Try
            zipArchiv.BeginUpdate()

            For Each datei In austauschdateien
                ' Folder entries are flattened to their top-level files (GetFiles does not
                ' recurse), stored as "Name/filename", e.g. "App_Index/a.idx". ImportDateien
                ' recognises these by the APP_INDEX prefix.
                If datei.Typ = "Ordner" Then
                    Dim dateien() As String = System.IO.Directory.GetFiles(datei.Pfad)
                    For Each d In dateien
                        zipArchiv.Add(d, (datei.Name) & "/" & System.IO.Path.GetFileName(d))
                    Next
                Else
                    ' Single files go to the archive root under their bare file name;
                    ' ImportDateien later picks them up by the MDB suffix.
                    zipArchiv.Add(datei.Pfad, System.IO.Path.GetFileName(datei.Pfad))
                End If
            Next

            'Erstelle ExportInfoTxt Datei
            Dim iInfoStream As New MemoryStream()
            Dim iStaticDataSource As New CustomStaticDataSource()
            Dim InfoWriter As New StreamWriter(iInfoStream)
            InfoWriter.WriteLine("Exportdatum: " & DateTime.Now.ToString())
            InfoWriter.WriteLine("Exportuser: " & _settings.ALVEDORUserName)
            InfoWriter.WriteLine("Programmversion: " & _settings.MobMonteurVersion)
            ' Without Flush the StreamWriter's buffer would not reach the MemoryStream, and the
            ' info entry would be empty.
            InfoWriter.Flush()
            iInfoStream.Position = 0
            iStaticDataSource.SetStream(iInfoStream)

            'ExportInfoDatei zip file hinzu
            zipArchiv.Add(iStaticDataSource, "EXPORTINFO.TXT")

            ' Writes all staged entries, including EXPORTINFO.TXT. Its TXT suffix is what
            ' GetImportInfo looks for and what ImportDateien skips.
            zipArchiv.CommitUpdate()
            zipArchiv.Close()
        Catch ex As Exception
            MessageBox.Show("Fehler beim Erstellen des ZIP-Verzeichnisses", "Fehler!", MessageBoxButtons.OK, MessageBoxIcon.Error)
            zipArchiv.Close()
        End Try
    End Sub


    Public Sub UploadZip(ftpUrl As String, fileName As String, settings As ALVEDOR.MOB.melriTix.clsSettings)
        If Not ftpUrl.StartsWith("ftp://") Then
            ftpUrl = "ftp://" & ftpUrl & "/"
        End If
        If Not ftpUrl.EndsWith("/") Then
            ftpUrl = ftpUrl & "/"
        End If
        Dim dirPath As Object = String.Format(ftpUrl + "{0}/", settings.ALVEDORFirmenID)
        ftpUrl = ftpUrl & settings.ALVEDORFirmenID & "/Katalogsexport_" & DateTime.Now.ToString("yyMMddHHmmss") & ".ZIP"
        ' The company folder is created only when listing it fails. CreateMainDirectory ignores
        ' its own errors, so a remaining problem shows up only as an upload error below.
        If Not DirectoryExists(dirPath) Then
            CreateMainDirectory(dirPath)
        End If
        Try
            Dim ftpClient As New WebClient()
            ftpClient.Credentials = GetFtpCredentials()
            ftpClient.UploadFile(ftpUrl, fileName)
        Catch err As Exception
            MessageBox.Show(err.Message, "Fehler beim FTP-Upload", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Sends MKD and discards the response; any exception, including one for a folder that already
    ''' exists, is ignored.
    ''' </summary>
    Private Sub CreateMainDirectory(directory As String)
        Try
            Dim request As WebRequest = WebRequest.Create(directory)
            request.Method = "MKD"
            request.Credentials = GetFtpCredentials()
            Using resp = request.GetResponse()
            End Using
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Any response to NLST counts as existing. Only a WebException maps to False; other exceptions
    ''' reach the caller.
    ''' </summary>
    Public Function DirectoryExists(directory As String) As Boolean
        Dim request As Object = CType(WebRequest.Create(directory), FtpWebRequest)
        request.Method = "NLST"
        request.Credentials = GetFtpCredentials()

        Try
            Using resp = request.GetResponse()
                Return True
            End Using
        Catch ex As WebException
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Listing, directory creation and upload all use these same fixed credentials.
    ''' </summary>
    Private Function GetFtpCredentials() As ICredentials
        Return New NetworkCredential("<FTP_USER>", "<FTP_PASSWORD>")
    End Function

    ''' <summary>
    ''' Returns one entry per ZIP entry. Name keeps any folder prefix, such as "App_Index/a.idx",
    ''' and Pfad is the archive path rather than an extracted file. On error the user sees a
    ''' message, and the entries read so far are returned.
    ''' </summary>
    Public Function GetImportdateien(importPfad As String) As List(Of Austauschdatei)
        Dim iList As New List(Of Austauschdatei)
        Dim fs As FileStream = Nothing
        Dim zf As ZipFile = Nothing
        Try
            fs = File.OpenRead(importPfad)
            zf = New ZipFile(fs)
            For Each zipfileEntry As ZipEntry In zf
                Dim iDatei As New Austauschdatei
                iDatei.Name = zipfileEntry.Name
                iDatei.Pfad = importPfad
                iList.Add(iDatei)
            Next
            zf.Close()
            Return iList
        Catch ex As Exception
            If zf IsNot Nothing Then zf.Close()
            If fs IsNot Nothing Then fs.Close()
            MessageBox.Show(ex.Message, "Fehler beim Laden der Importdateien!", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return iList
        End Try
    End Function


    ''' <summary>
    ''' Returns the text of the last entry whose name ends in "TXT" (case-sensitive), or an empty
    ''' string when there is none or reading fails.
    ''' </summary>
    Public Function GetImportInfo(importPfad As String) As String
        Dim infoText As String = ""
        Dim zf As ZipFile = Nothing
        Try
            Dim fs As FileStream = File.OpenRead(importPfad)
            zf = New ZipFile(fs)
            For Each zipfileEntry As ZipEntry In zf
                If zipfileEntry.Name.EndsWith("TXT") Then
                    Dim aStream As Stream = zf.GetInputStream(zipfileEntry)
                    Dim r As New StreamReader(aStream)
                    infoText = r.ReadToEnd()
                End If
            Next
            zf.Close()
        Catch ex As Exception
            If zf IsNot Nothing Then zf.Close()
            MessageBox.Show(ex.Message, "Fehler beim Laden der Importinfo!", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return infoText
    End Function

    ''' <summary>
    ''' Before extracting, the index folder is created, or its top-level files are deleted, so
    ''' App_Index afterwards holds only what this archive brings.
    ''' </summary>
    Public Sub ImportDateien(importPfad As String)
        Dim zf As ZipFile = Nothing
        Try
            'Erstelle Importverzeichnis falls nicht vorhanden
            If Not System.IO.Directory.Exists(ALVEDOR.MOB.melriTix.clsFunctions.Path2App_Index) Then
                System.IO.Directory.CreateDirectory(ALVEDOR.MOB.melriTix.clsFunctions.Path2App_Index)
            Else
                'Lösche alle Importdateien
                Dim existingFiles() As String = System.IO.Directory.GetFiles(ALVEDOR.MOB.melriTix.clsFunctions.Path2App_Index)
                For Each vorhandeneDatei In existingFiles
                    IO.File.Delete(vorhandeneDatei)
                Next
            End If

            'Importdateien in anderes Verzeichnis entpacken
            Dim importFile As FileStream = File.OpenRead(importPfad)
            zf = New ZipFile(importFile)


            For Each zipfileEntry As ZipEntry In zf
                ' Both hold the full entry name including any folder prefix. Because they are
                ' typed as Object, calls such as toUpper are resolved late, at runtime.
                Dim directoryName As Object = zipfileEntry.[Name]
                Dim filenameWithoutPath As Object = zipfileEntry.[Name]

                'Überspringe InfoTextumport
                If directoryName.toUpper.EndsWith("TXT") Then
                    Continue For
                End If

                Dim targetDirectory As Object = ""
                If directoryName.toUpper.EndsWith("MDB") Then
                    ' MDB entries go straight into App_Data under their entry name.
                    ' LiegtInVerzeichnis drops any entry whose resolved path leaves that folder,
                    ' e.g. "..\x.mdb".
                    targetDirectory = IO.Path.Combine(ALVEDOR.MOB.melriTix.clsFunctions.Path2App_Data, filenameWithoutPath)
                    If Not LiegtInVerzeichnis(ALVEDOR.MOB.melriTix.clsFunctions.Path2App_Data, CStr(targetDirectory)) Then
                        Continue For
                    End If
                ElseIf directoryName.toUpper.StartsWith("APP_INDEX") Then
                    ' Only the file-name part is kept, so "App_Index/a.idx" is written as a.idx in
                    ' the index folder.
                    targetDirectory = IO.Path.Combine(ALVEDOR.MOB.melriTix.clsFunctions.Path2App_Index, IO.Path.GetFileName(directoryName))
                    If Not LiegtInVerzeichnis(ALVEDOR.MOB.melriTix.clsFunctions.Path2App_Index, CStr(targetDirectory)) Then
                        Continue For
                    End If
                End If
                Dim aStream As Stream = zf.GetInputStream(zipfileEntry)
                ' Zieldatei erstellen
                Dim buffer As Byte() = New Byte(4095) {}
                Using outputStream As FileStream = File.Create(targetDirectory)
                    StreamUtils.Copy(aStream, outputStream, buffer)
                End Using
            Next
            zf.Close()


        Catch ex As Exception
            MessageBox.Show(ex.Message, "Fehler beim Dateiimport", MessageBoxButtons.OK, MessageBoxIcon.Error)
            If zf IsNot Nothing Then zf.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Compares absolute paths by prefix, ignoring case; an empty base means the current directory.
    ''' The appended separator keeps "C:\Data2\x" from passing for base "C:\Data".
    ''' </summary>
    Private Shared Function LiegtInVerzeichnis(basis As String, ziel As String) As Boolean
        If String.IsNullOrEmpty(basis) Then basis = "."
        Dim basisVoll As String = IO.Path.GetFullPath(basis)
        If Not basisVoll.EndsWith(IO.Path.DirectorySeparatorChar.ToString()) Then
            basisVoll &= IO.Path.DirectorySeparatorChar
        End If
        Dim zielVoll As String = IO.Path.GetFullPath(ziel)
        Return zielVoll.StartsWith(basisVoll, StringComparison.OrdinalIgnoreCase)
    End Function


End Class

''' <summary>
''' Lets SharpZipLib read an in-memory stream as an entry's content; CreateZipFile uses it for the
''' info text.
''' </summary>
Public Class CustomStaticDataSource
    Implements IStaticDataSource
    Private _stream As Stream

    Public Function GetSource() As IO.Stream
        Return _stream
    End Function

    Public Sub SetStream(inputStream As IO.Stream)
        _stream = inputStream
        ' Rewinds so the entry is read from the first byte, even if the caller left the position
        ' at the end.
        _stream.Position = 0
    End Sub

    Public Function IStaticDataSource_GetSource() As Stream Implements IStaticDataSource.GetSource
        Return _stream
    End Function
End Class
End Namespace
