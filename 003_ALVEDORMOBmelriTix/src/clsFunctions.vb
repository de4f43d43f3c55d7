' Holds the database and catalog file names as constants, plus two shared folder paths that start
' empty. Two helpers read and store a password through a clsSettings object.
' FileNamebnMOBAuftraegeHistoryConst picks the history database name from a stored field, or falls
' back to the default name.
Imports System.Windows.Forms

Partial Public Class clsFunctions

    Friend Const FileNameKatalogDBLeerA As String = "ARTMOB01A.mdx"
    Friend Const FileNameKatalogDBLeerB As String = "ARTMOB01B.mdx"
    Friend Const FileNameKatalogDBLeerC As String = "ARTMOB01C.mdx"
    Friend Const FileNameKatalogDBLeerP As String = "ARTMOB01P.mdx"
    Friend Const FileNamebribeLix As String = "bribeLix.mdb"
    Friend Const FileNamebnMOBAuftraegeConst As String = "bnMOBAuftraege.mdb"
    Friend Const FileNamebnMOBAdressen As String = "bnMOBAdressen.mdb"
    Friend Const FileNamebnMOBRegie As String = "bnMOBRegie.mdb"
    Friend Const FileNamebnMOBWartung As String = "bnMOBWartung.mdb"
    Friend Const FileNamebnMOBWartungV2 As String = "bnMOBWartungV2.mdb"
    Friend Const FileNamebnMOBProjekt As String = "bnMOBProjekt.mdb"
    Friend Const FileNamebnMOBTermine As String = "bnMOBTermine.mdb"
    Friend Const FileNamebnMOBTextbausteine As String = "bnMOBTextbausteine.mdb"
    Friend Const FileNamebnMOBArtikelstatistik As String = "bnMOBArtikelstatistik.mdb"
    Friend Const FileNamebnMOBZeiterfassung As String = "bnMOBZeitErfassung.mdb"
    Friend Const FileNamebnMOBBedarfsmeldungen As String = "bnMOBBedarfsmeldungen.mdb"
    Friend Const FileNamebnMOBTagesberichte As String = "bnMOBTagesberichte.mdb"
    Friend Const FileNamebnMOBTagesberichteHistory As String = "bnMOBTagesberichteHistory.mdb"
    Friend Const FileNamebnMOBAufmasse As String = "bnMOBAufmasse.mdb"
    Friend Const FileNamebnMOBAufmasseHistory As String = "bnMOBAufmasseHistory.mdb"
    Friend Const FileNamebnMOBLager As String = "bnMOBLager.mdb"
    Friend Const MAXHISTORYDBSIZE As Integer = 1500

    Private Shared FileNamebnMOBAuftraege As String = FileNamebnMOBAuftraegeConst

    ''' <summary>
    ''' File names are appended directly to this path, so it must end with a path separator.
    ''' </summary>
    Public Shared Path2App_Data As String = ""
    Public Shared Path2App_Index As String = ""

    ''' <summary>
    ''' When no encrypted password is stored, the plain field is returned; otherwise the
    ''' PasswortCrypt argument, not the settings field, is passed through Crypt.
    ''' </summary>
    Public Shared Function getPasswortClearText(PasswortCrypt As String, ByRef objSettings As clsSettings) As String
        If objSettings.PasswortCrypt = "" Then
            Return objSettings.Passwort
        Else
            Return objSettings.Crypt(PasswortCrypt)
        End If
    End Function

    ''' <summary>
    ''' Clears the plain password so that getPasswortClearText takes the Crypt branch from then on.
    ''' </summary>
    Public Shared Function setPasswortClearText(value As String, ByRef objSettings As clsSettings) As Boolean
        objSettings.Passwort = ""
        objSettings.PasswortCrypt = objSettings.Crypt(value, , True)
    End Function
    Public Shared Function FileNamebnMOBAuftraegeHistoryConst() As String
        Dim strTmp As String = ""
        ' An empty stored field means the default history file name is used.
        If getGrdFeld("LastHistoryAufDB").GrdInhalt = "" Then
            strTmp = "bnMOBAuftraegeHistory.mdb"
        Else
            strTmp = getGrdFeld("LastHistoryAufDB").GrdInhalt
            ' Strips the data folder prefix, with doubled backslashes collapsed, from the stored
            ' value. For example, "C:\Data\old.mdb" with Path2App_Data "C:\Data\" becomes
            ' "old.mdb".
            strTmp = strTmp.Replace(Path2App_Data.Replace("\\", "\"), "")
            Try
                ' A stored name whose file is missing under the data folder falls back to the
                ' default.
                If IO.File.Exists(Path2App_Data & strTmp) Then

                Else
                    strTmp = "bnMOBAuftraegeHistory.mdb"
                End If
            Catch ex As Exception
                ' A file access error is reported to the user, and the default name is used
                ' instead.
                MessageBox.Show("Problem beim Ermitteln/Zugriff auf frühere History-DB:" & vbCrLf & vbCrLf & ex.Message, "Dateizugriff fehlgeschlagen", MessageBoxButtons.OK)
                strTmp = "bnMOBAuftraegeHistory.mdb"
            End Try
        End If

        Return strTmp
    End Function

End Class
