Option Explicit On


Imports ALVEDOR.Common.bnNETBasis

''' <summary>
''' Finds where each database is stored by reading one fixed-length record from a settings file.
''' It also keeps the init object and parameter string passed to Init.
''' </summary>
Public Class clsFilePath
    Implements ALVEDOR.Common.bnNETBasis.clsBnNETInit.IBnInit

    Private m_oInit As clsBnNETInit
    Private m_sParam As String = ""

#Region " Standard Funktionen & Methoden "

    Public Function Init(ByVal sAppPath As String, _
                         ByVal sLoginInfo As String, _
                         ByVal bEigeneGrundDaten As Boolean) As Boolean Implements ALVEDOR.Common.bnNETBasis.clsBnNETInit.IBnInit.Init

        Return Init(sAppPath, sLoginInfo, bEigeneGrundDaten, "")

    End Function

    Public Function Init(ByVal sAppPath As String, _
                         ByVal sLoginInfo As String, _
                         ByVal bEigeneGrundDaten As Boolean, _
                         ByRef sParam As String) As Boolean Implements ALVEDOR.Common.bnNETBasis.clsBnNETInit.IBnInit.Init

        ' The caller's sParam goes into the init object first. It is then overwritten by Init
        ' with the ANR/NAME string.
        Return Init(New clsBnNETInit(sAppPath, sLoginInfo, bEigeneGrundDaten, sParam), sParam)

    End Function

    Public Function Init(ByVal oInit As clsBnNETInit) As Boolean Implements ALVEDOR.Common.bnNETBasis.clsBnNETInit.IBnInit.Init

        Return Init(oInit, "")

    End Function

    ''' <summary>
    ''' Always returns True. The incoming sParam is kept in m_sParam before the ByRef variable
    ''' is replaced, e.g. "ANR:" &amp; BenutzerID &amp; "|NAME:" &amp; first name &amp; " "
    ''' &amp; last name.
    ''' </summary>
    Public Function Init(ByVal oInit As clsBnNETInit, _
                         ByRef sParam As String) As Boolean Implements ALVEDOR.Common.bnNETBasis.clsBnNETInit.IBnInit.Init

        m_oInit = oInit
        m_sParam = sParam

        'exemplarischen String zur Verwendung der Init-Parameter
        sParam = "ANR:" & m_oInit.BenutzerID & "|NAME:" & m_oInit.BenutzerVorname & " " & m_oInit.BenutzerNachname

        Return True

    End Function

    ' IDisposable
    Protected Overridable Overloads Sub Dispose(ByVal disposing As Boolean)

        If Not Me.disposedValue Then
            If disposing Then
                ' nicht verwaltete Ressourcen freigeben
            End If
        End If
        Me.disposedValue = True

    End Sub

    ' IDisposable
    Public Overloads Sub Dispose() Implements IDisposable.Dispose
        ' Dieser Code hilft uns, die Bereinigung richtig zu implementieren.
        Dispose(True)
        GC.SuppressFinalize(Me)
        ' GC.SuppressFinalize(Me) entfernen, wenn Finalize() Überschreibungen hat.
    End Sub
    ' wird benötigt, um zu erkennen, wenn doppelt aufgerufene API-Funktionen zusammengezogen werden
    Private disposedValue As Boolean = False        ' So ermitteln, wenn Dispose von anderen Routinen aufgerufen wird

#End Region

    ''' <summary>
    ''' Values start at 1 and are not record numbers in the settings file. FilePath maps each
    ''' value to its record.
    ''' </summary>
    Public Enum enuDB
        Grunddaten = 1
        Adressen
        Projekt
        Regie
        Journale
        Bestell
        Benutzer
        LagerA
        LagerB
        AppPath
        Kasse
        Datacver
        Wartung
        Geschichte
        Termine
        Archiv
        Lager
        LagerProtokoll
        Report
        PreisSpiegel
        Personal
        Vergleich
        Bautagebuch
        KasseLog
        EingangsRechnungsbuch
        WorkFlow
        GuMVerwaltung
    End Enum

    Public Function FilePath(ByVal nDatenBank As enuDB) As String

        Return FilePath(nDatenBank, clsBnNETInit.AppPath)

    End Function

    ''' <summary>
    ''' sAppPath is joined to the file name without a separator, so it must end with one.
    ''' Without a FirmenID, the shared KWPVB001.DAT or a per-user file is read. With a FirmenID,
    ''' the file is named "~" &amp; FirmenID &amp; "~1.DAT".
    ''' </summary>
    Public Function FilePath(ByVal nDatenBank As enuDB, _
                             ByVal sAppPath As String) As String

        Dim Datei As String

        Dim ALVEDORDaten As dbDatenFromFile
        Dim sTxt As String = ""
        Dim Nr As Integer

        ' The file number is released in Finally on every path, including errors.
        Nr = FreeFile()

        Try
            '3 - Firmenunabhaengige Grunddaten
            'fs-Datei öffnen und Nummer ermitteln
            sTxt = "Dateiname ermitteln"

            If clsBnNETInit.FirmenID = "" Then
                'unabhängige "gemeinsam genutzte" Grunddaten
                If clsBnNETInit.EigeneGrundDaten Then
                    'ALVEDOR001.DAT wurde zur KWPVB001.DAT
                    Datei = sAppPath & clsBnNETInit.BenutzerID & "~1.DAT"
                Else
                    Datei = sAppPath & "KWPVB001.DAT"
                End If
            Else
                'firmenabhaengige Grunddaten (jede Firma hat eine Datei)
                Datei = sAppPath & "~" & clsBnNETInit.FirmenID & "~1.DAT"
            End If

            sTxt = "Datei öffnen"
            ALVEDORDaten = New dbDatenFromFile
            ' Random mode with the structure length (150+100+50+1 = 301 bytes) makes record n
            ' start at byte (n-1)*301+1.
            FileOpen(Nr, Datei, OpenMode.Random, OpenAccess.Default, OpenShare.Default, Len(ALVEDORDaten))

            sTxt = "Pfad auslesen (" & nDatenBank.ToString & ")"

            ' AppPath, Datacver and Benutzer are built from clsBnNETInit.AppPath, yet the
            ' settings file is still opened for them. The other record numbers are fixed
            ' positions, don't follow enum order, and records 2, 4, 6 and 8 are read by none.
            Select Case nDatenBank
                Case enuDB.AppPath
                    ALVEDORDaten.DbPfad = clsBnNETInit.AppPath
                Case enuDB.Datacver
                    ALVEDORDaten.DbPfad = clsBnNETInit.AppPath & "DATACVER.MDB"
                Case enuDB.Benutzer
                    ALVEDORDaten.DbPfad = clsBnNETInit.AppPath & "KWPUSER.MDB"
                Case enuDB.Journale
                    FileGet(Nr, ALVEDORDaten, 1)
                Case enuDB.Adressen
                    FileGet(Nr, ALVEDORDaten, 3)
                Case enuDB.Grunddaten
                    FileGet(Nr, ALVEDORDaten, 5)
                Case enuDB.Regie
                    FileGet(Nr, ALVEDORDaten, 7)
                Case enuDB.Projekt
                    FileGet(Nr, ALVEDORDaten, 9)
                Case enuDB.Bestell
                    FileGet(Nr, ALVEDORDaten, 10)
                Case enuDB.Kasse
                    FileGet(Nr, ALVEDORDaten, 11)
                Case enuDB.Wartung
                    FileGet(Nr, ALVEDORDaten, 12)
                Case enuDB.Geschichte
                    FileGet(Nr, ALVEDORDaten, 13)
                Case enuDB.Termine
                    FileGet(Nr, ALVEDORDaten, 14)
                Case enuDB.Archiv
                    FileGet(Nr, ALVEDORDaten, 15)
                Case enuDB.Lager
                    FileGet(Nr, ALVEDORDaten, 17)
                Case enuDB.LagerProtokoll
                    FileGet(Nr, ALVEDORDaten, 18)
                ' No record is read here, so DbPfad stays unset. The Trim below then ends in
                ' the Catch, which shows a second message and returns an empty string.
                Case enuDB.LagerA, enuDB.LagerB
                    MsgBox("Programmfehler - Zugriff auf 'BnLagerX.mdb' falsch")
                Case enuDB.PreisSpiegel
                    FileGet(Nr, ALVEDORDaten, 16)
                Case enuDB.Vergleich
                    FileGet(Nr, ALVEDORDaten, 19)
                Case enuDB.Personal
                    FileGet(Nr, ALVEDORDaten, 20)
                Case enuDB.Bautagebuch
                    FileGet(Nr, ALVEDORDaten, 21)
                Case enuDB.KasseLog
                    FileGet(Nr, ALVEDORDaten, 22)
                Case enuDB.EingangsRechnungsbuch
                    FileGet(Nr, ALVEDORDaten, 23)
                Case enuDB.WorkFlow
                    FileGet(Nr, ALVEDORDaten, 24)
                Case enuDB.GuMVerwaltung
                    FileGet(Nr, ALVEDORDaten, 25)
                Case Else
                    MsgBox("Programmfehler - Datenbank nicht definiert")
            End Select

            ' The fixed string comes back space-padded to 150 characters, and Trim removes
            ' that. Paths longer than 150 characters cannot be stored.
            Return ALVEDORDaten.DbPfad.Trim
        Catch Ex As Exception
            MsgBox("Programmfehler" & vbNewLine & Ex.ToString)
            Return ""
        Finally
            'fs-Datei schließen
            FileClose(Nr)
        End Try

    End Function

    ''' <summary>
    ''' This layout must match the file byte for byte. Changing a size or the field order shifts
    ''' every record. The fields are Public because Mono's FileGet and Len see public fields only.
    ''' </summary>
    Private Structure dbDatenFromFile
        '150-Bytestring – Pfad der Datenbank.
        <VBFixedString(150)> Public DbPfad As String
        '100-Bytestring (vorerst noch ungenutzt) – zukünftig soll hier der Pfadname zur Datenbank mit lokal gespeicherten Log-In-Daten gespeichert werden.
        <VBFixedString(100)> Public dbZugriff As String
        '50-Bytestring (vorerst noch ungenutzt) – für spätere Reserven.
        <VBFixedString(50)> Public Reserve As String
        '1-Bytestring (vorerst noch ungenutzt) – "N" bedeutet, dass dieser Datensatz bereits bei der Einführung von BauNetz2002 (MK) ausgetauscht wurde.
        <VBFixedString(1)> Public newMK As String
    End Structure

End Class
