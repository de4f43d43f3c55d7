' Names two exchange routes, file system or FTP server; an unset value defaults to Dateisystem,
' the zero member.
Namespace _00_Klassen_Allgemein

    Public Enum Austauschweg
        Dateisystem
        FtpServer
    End Enum
End Namespace
