' Holds one grid row's values in public fields; integer fields start at -1 and strings start
' empty.
Imports ALVEDOR.MOB.bnMOBForm.clsMDIApplication
Imports ALVEDOR.MOB.bnMOBBrowser.clsBrowserChecklists


Friend Class clsGridzeile
    Public iStatus As Integer = -1
    Public iActionKey As Integer = -1
    Public fkMontJournID As Integer = -1
    Public sMontageauftragsnummer As String = ""
    Public sBetreffBezeichnung As String = ""
    ''' <summary>
    ''' Row size starts at 1, unlike the other integer fields.
    ''' </summary>
    Public iRowSize As Integer = 1

End Class
