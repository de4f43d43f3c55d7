''' <summary>
''' Error log of the components: each error is appended to bnNETError.log in the program path and
''' shown to the user.
''' </summary>
Public Class clsBnNETErrorLog

    Private Const LOG_DATEI As String = "bnNETError.log"

    Private Shared m_oInit As clsBnNETInit

    Public Shared Sub Init(ByVal oInit As clsBnNETInit)
        m_oInit = oInit
    End Sub

    Public Shared Sub Init(ByVal sAppPath As String, ByVal sLoginInfo As String, ByVal bEigeneGrundDaten As Boolean, ByVal sParam As String)
        Init(New clsBnNETInit(sAppPath, sLoginInfo, bEigeneGrundDaten, sParam))
    End Sub

    ''' <summary>
    ''' Writes the entry and shows sText (plus the system message) with the title sTitel.
    ''' oEx may be Nothing, e.g. from Err.GetException when no error is pending.
    ''' </summary>
    Public Shared Sub ErrorLog(ByVal oEx As Exception, ByVal sTitel As String, ByVal sText As String, ByVal nIcon As MessageBoxIcon)
        Dim sMeldung As String = sText
        If oEx IsNot Nothing AndAlso oEx.Message <> sText Then sMeldung &= vbNewLine & oEx.Message

        Try
            If clsBnNETInit.AppPath <> "" Then
                System.IO.File.AppendAllText(clsBnNETInit.AppPath & LOG_DATEI, _
                    Format(Now, "yyyy-MM-dd HH:mm:ss") & vbTab & clsBnNETInit.BenutzerID & vbTab & sTitel & vbTab & _
                    sMeldung.Replace(vbNewLine, " ") & vbTab & If(oEx Is Nothing, "", oEx.GetType.FullName) & vbNewLine)
            End If
        Catch ex As Exception
            ' Without a writable log the message box below still reports the error.
        End Try

        MessageBox.Show(sMeldung, sTitel, MessageBoxButtons.OK, nIcon)
    End Sub

    Public Shared Sub Dispose()
        m_oInit = Nothing
    End Sub

End Class
