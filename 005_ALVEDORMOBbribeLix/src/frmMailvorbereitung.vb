' Lets the user pick e-mail contacts and stored attachments for an order and then starts a mailto
' link. loadAnzeige fills two grids: contacts of the order's address, and the order's Base64
' files, which are kept in _myBase64Dateien. The click on but_Übernehmen then reads the ticked
' grid rows. It writes the chosen files into a temp folder and opens that folder. Last, it builds
' a mailto URL with the addresses and an encoded subject. loadAnzeige must run before the click,
' because the click looks up the ticked IDs in the list it loaded.
Imports ALVEDOR.MOB.melriTix
Imports System.IO
Imports System.Web
Imports System.Text

Public Class frmMailvorbereitung

    Private objSettings As clsSettings
    Private objConnector As clsConnector
    Private myAuftrag As cls_Auftrag
    Private Param1 As String
    Private iHistoryDaten As Integer = 0

    ''' <summary>
    ''' Filled by AktualisiereAnzeigeAttachments; but_Übernehmen_Click takes the file content from
    ''' this list, matched by the IDs ticked in Grid_Anhänge.
    ''' </summary>
    Private _myBase64Dateien As List(Of cls_Base64Item) = Nothing

    Public Sub New(ByVal myObjSettings As clsSettings, ByVal myObjConnector As clsConnector, ByRef objAuftrag As cls_Auftrag, ByVal iHistoryDaten As Integer)
        MyBase.New()
        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()
        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        objSettings = myObjSettings
        objConnector = myObjConnector
        myAuftrag = objAuftrag
        Me.iHistoryDaten = iHistoryDaten
    End Sub

    Private Sub frmMailvorbereitung_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The same key string is used here and in FormClosing, so the saved and restored form
        ' state stay paired; change both together.
        clsRegistry.FormFromRegistry(Me, "bribeLix_frmMailvorbereitung", False)
    End Sub

    Private Sub frmMailvorbereitung_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        clsRegistry.FormToRegistry(Me, "bribeLix_frmMailvorbereitung", False)
    End Sub

    ''' <summary>
    ''' Form Load does not fill the grids; only this method does, so the owner must call it after
    ''' creating the form.
    ''' </summary>
    Sub loadAnzeige()
        If myAuftrag IsNot Nothing Then
            Dim oAdresse As cls_Adresse = clsFunctions.getAdresse(myAuftrag.AdrNrGes)
            If oAdresse IsNot Nothing Then AktualisiereAnzeigeAdresse(oAdresse)
            AktualisiereAnzeigeAttachments()
        End If
        Grid_Kontakte.AutoSizeCols()
        Grid_Anhänge.AutoSizeCols()
    End Sub

#Region "Adressdaten"
    Private Sub AktualisiereAnzeigeAdresse(ByRef oAdresse As cls_Adresse)
        If oAdresse IsNot Nothing Then
            If oAdresse.AdrNrGes <> "" Then
                ClearAnzeige()
                ' Row 0 is the header row, so only rows 1 and up are removed; going backwards
                ' keeps the remaining indices valid while rows are removed.
                For iI = Grid_Kontakte.Rows.Count - 1 To 1 Step -1
                    Grid_Kontakte.Rows.Remove(iI)
                Next
                If oAdresse.KontakteItemsContainer IsNot Nothing Then
                    ' Data rows start at 1 after the header, so iCnt is the index of the row just
                    ' added; this holds only because the grid was cleared to the header first.
                    Dim iCnt As Integer = 1
                    For Each xContact In oAdresse.KontakteItemsContainer
                        If xContact.KontaktArt = 2 Then 'EMail - Grid_Kontakte.Rows.Count = 1 -> default row reserved
                            Dim row As C1.Win.C1FlexGrid.Row = Grid_Kontakte.Rows.Add()
                            row.Height = Grid_Kontakte.Rows.DefaultSize * 1.2
                            Grid_Kontakte.SetData(iCnt, "KontaktId", xContact.KontaktId)
                            Grid_Kontakte.SetData(iCnt, "KontaktArt", xContact.KontaktArt)
                            Grid_Kontakte.SetData(iCnt, "KontaktName", xContact.KontaktName)
                            Grid_Kontakte.SetData(iCnt, "Kontakt", xContact.Kontakt)
                            Grid_Kontakte.SetData(iCnt, "Bemerkung", xContact.Bemerkung)
                            Grid_Kontakte.SetData(iCnt, "TelNrNurZahlen", xContact.TelefonNrZahlen)
                            iCnt += 1 'increment row-count
                        End If
                    Next
                End If
            Else
                ClearAnzeige()
            End If
        Else
            ClearAnzeige()
        End If
    End Sub
#End Region

#Region "Attachments"
    Private Sub AktualisiereAnzeigeAttachments()
        Dim iCnt As Integer
        For iI = Grid_Anhänge.Rows.Count - 1 To 1 Step -1
            Grid_Anhänge.Rows.Remove(iI)
        Next
        ' Kept in the field, not a local, because the send button later needs the Base64 content
        ' behind each listed ID.
        _myBase64Dateien = clsFunctions.getAuftragBase64Item(myAuftrag.ID, -1, myAuftrag.MontageauftragsART, iHistoryDaten)
        If _myBase64Dateien IsNot Nothing Then
            iCnt = 1
            For Each xFile In _myBase64Dateien
                ' Art 1 and 2 are never listed, so they can never be ticked or written to the temp
                ' folder.
                If Not xFile.Art = 1 And Not xFile.Art = 2 Then
                    Dim row As C1.Win.C1FlexGrid.Row = Grid_Anhänge.Rows.Add()
                    row.Height = Grid_Anhänge.Rows.DefaultSize * 1.2
                    ' Every listed attachment starts ticked; the user unticks the ones to leave
                    ' out.
                    Grid_Anhänge.SetData(iCnt, "OK", True)
                    Grid_Anhänge.SetData(iCnt, "ID", xFile.ID)
                    Grid_Anhänge.SetData(iCnt, "Dateiname", xFile.ItemDateiname)
                    Dim sArt As String = ""
                    Select Case xFile.Art
                        Case 0 : sArt = "k.A."
                        Case 1 : sArt = "Unterschrift Kunde"
                        Case 2 : sArt = "Unterschrift Monteur"
                        Case 3 : sArt = "Baustellenbild"
                        Case 4 : sArt = "Notiz"
                        Case 5 : sArt = "sonst. Anhang"
                        Case 6 : sArt = "Montagebericht"
                        Case 7 : sArt = "Tagesbericht"
                        Case 8 : sArt = "Aufmass"
                        Case Else : sArt = "k.A.: " & xFile.Art.ToString
                    End Select
                    Grid_Anhänge.SetData(iCnt, "Typ", sArt)
                    Grid_Anhänge.SetData(iCnt, "Bemerkung", xFile.ItemBeschreibung)
                    iCnt += 1
                End If
            Next
        End If
    End Sub
#End Region

    Private Sub ClearAnzeige()
        Grid_Kontakte.Rows.Count = 1
        Grid_Anhänge.Rows.Count = 1
    End Sub

    Private Sub but_Übernehmen_Click(sender As Object, e As EventArgs) Handles but_Übernehmen.Click
        Try
            Dim sAdressliste As String = ""
            For iI = 1 To Grid_Kontakte.Rows.Count - 1
                If Grid_Kontakte.GetData(iI, "OK") = True Then
                    If sAdressliste <> "" Then sAdressliste += ",%20"
                    sAdressliste += Grid_Kontakte.GetData(iI, "Kontakt").ToString
                End If
            Next
            Dim aIDsToAttach As New List(Of Integer)
            For iI = 1 To Grid_Anhänge.Rows.Count - 1
                If Grid_Anhänge.GetData(iI, "OK") = True Then
                    aIDsToAttach.Add(CInt(Grid_Anhänge.GetData(iI, "ID")))
                End If
            Next
            If aIDsToAttach.Count > 0 Then
                ' One folder per order ID under %temp%. If it already exists it is deleted and
                ' recreated, so it holds only the files chosen this time.
                Dim oDIRinfo As New DirectoryInfo(Environment.ExpandEnvironmentVariables("%temp%") & "\" & myAuftrag.ID.ToString)
                If Not oDIRinfo.Exists Then
                    oDIRinfo.Create()
                Else
                    oDIRinfo.Delete(True)
                    oDIRinfo.Create()
                End If
                For Each xFile In _myBase64Dateien
                    If aIDsToAttach.Contains(xFile.ID) Then
                        clsFunctions.Base64ToFile(xFile, oDIRinfo.FullName)
                    End If
                Next
                ' The files are not attached to the mail; the folder is opened so the user can add
                ' them by hand.
                Process.Start(oDIRinfo.FullName)
            End If
            Dim sBetreff As String = myAuftrag.Betreff
            sBetreff = sBetreff.Replace(vbNewLine, " / ").Replace(vbCr, " ").Replace(vbLf, " ")
            sBetreff = System.Web.HttpUtility.UrlEncode(sBetreff, System.Text.Encoding.UTF8)
            ' UrlEncode turns spaces into "+", which mail clients may show literally in a mailto
            ' subject. A real "+" was already encoded as %2B, so only former spaces are changed
            ' here.
            sBetreff = sBetreff.Replace("+", "%20")
            If sBetreff.Length > 250 Then
                ' The cut must not end inside a %XX escape or inside a multi-byte UTF-8 character.
                Dim iCut As Integer = 250
                ' If the cut would split an escape, it moves back to the '%'. Example with "ü" =
                ' %C3%BC, where %C3 starts at index 245 and %BC at 248: index 248 is '%', so iCut
                ' becomes 248. The loop sees %B… at 248 and moves to 245. %C is not a continuation
                ' byte, so the result keeps 0–244 and drops the whole character.
                If sBetreff(iCut - 1) = "%"c Then
                    iCut -= 1
                ElseIf sBetreff(iCut - 2) = "%"c Then
                    iCut -= 2
                End If
                ' A UTF-8 continuation byte is 80–BF, so its escape starts with 8, 9, A or B.
                ' Stepping back 3 per escape leaves the cut in front of the character's lead byte.
                Do While iCut >= 3 AndAlso sBetreff(iCut) = "%"c AndAlso "89ABab".IndexOf(sBetreff(iCut + 1)) >= 0
                    iCut -= 3
                Loop
                sBetreff = sBetreff.Substring(0, iCut)
            End If
            Process.Start("mailto:" & sAdressliste & "?subject=" & sBetreff) ' hier kann man weitere Parameter setzen wie zB bcc&body="Hallo du!" usw
            Me.Close()
        Catch ex As Exception
            ' Any failure, such as temp folder access, file writing or starting the mail handler,
            ' is only reported. The form stays open so the user can try again.
            MessageBox.Show("Fehler beim Vorbereiten der Daten für den MAPI Emailversand: " & vbCrLf & vbCrLf & ex.Message, "Fehler", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub

    Private Sub but_Abbrechen_Click(sender As Object, e As EventArgs) Handles but_Abbrechen.Click
        Me.Close()
    End Sub
End Class
