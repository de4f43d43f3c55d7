' Captures a Monteur or Kunde signature from the AxSelveVan pad control and stores it as a Base64
' item of an order. Loading sets the control's driver string from the resources and starts
' capture; if that throws, the message is shown and the form closes. Confirming saves the pad
' image as a bitmap in the temp folder, stops reading, converts the file to Base64, and then
' either inserts a new item or updates the one passed in. On success it writes an order log entry
' and closes the form. Deleting only stops reading and closes, and every close disposes the pad
' control.
Imports ALVEDOR.MOB.melriTix
Imports SigPlusNET
Imports STPadLibNet
Imports System.Drawing.Bitmap
Imports System.Drawing.Imaging
Imports System.Drawing.Drawing2D

Public Class frmUnterschriftPriraVo

#Region "Member"

    ''' <summary>
    ''' Existing signature item. Nothing means none is stored yet, so confirming inserts a new item;
    ''' otherwise only its ItemBase64 is replaced and the item is updated by its ID.
    ''' </summary>
    Private _Base64ItemUnt As cls_Base64Item
    Private _objSettings As clsSettings
    Private _objAuftrag As cls_Auftrag
    ''' <summary>
    ''' Passed unchanged to every insert, update and log call.
    ''' </summary>
    Private _iHistoryDaten As Integer = 0

    ''' <summary>
    ''' Chooses the temp file name, Art, file name, description and log type. The constructor always
    ''' overwrites this default.
    ''' </summary>
    Private _Unterschriftsart As Unterschriftsart = Unterschriftsart.Monteur
    
#End Region

#Region "Enums"
    Enum Unterschriftsart
        Monteur = 0
        Kunde = 1
    End Enum
#End Region

    Public Sub New(ByRef objBase64ItemUnt As cls_Base64Item,
                   ByRef objSettings As clsSettings,
                   ByRef objAuftrag As cls_Auftrag,
                   ByVal eUnterschriftsart As Unterschriftsart,
                   ByVal iHistoryDaten As Integer)

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        _Unterschriftsart = eUnterschriftsart
        _Base64ItemUnt = objBase64ItemUnt
        _objSettings = objSettings
        _objAuftrag = objAuftrag
        _iHistoryDaten = iHistoryDaten

    End Sub

    Private Sub frmUnterschriftPriraVo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim sDriverString As Object
        sDriverString = My.Resources.alvedor.ToString

        ' The driver string is set before startCapture, so capture starts with it already in
        ' place.
        Me.AxSelveVan.SetDriverString(3, CStr(sDriverString))
        Try
            Dim sLicenceString As String = ""
            ' Any exception from starting capture sends the form to the Catch branch, which closes
            ' it during Load.
            Me.AxSelveVan.startCapture("", True, True, True, True, sLicenceString)
        Catch ex As Exception
            Me.lbl_Message.Text = "Verbindung zum Signpad nicht möglich."
            System.Windows.Forms.MessageBox.Show(ex.Message, "Verbindung zum Signpad nicht möglich.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Me.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Runs on every close, whether after saving, deleting or a failed Load, so the control is
    ''' always disposed.
    ''' </summary>
    Private Sub frmUnterschriftPriraVo_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        AxSelveVan.Dispose()
        AxSelveVan = Nothing
    End Sub

#Region "but clicks"

    Private Sub but_Unt_Activate_Click(sender As Object, e As EventArgs) Handles but_Unt_Activate.Click
        Dim sPic As String = My.Computer.FileSystem.SpecialDirectories.Temp

        ' The file name is fixed per kind. For Kunde this gives Temp & "\SignKunde.bmp", so each
        ' new capture of the same kind overwrites the previous file.
        If Me._Unterschriftsart = Unterschriftsart.Kunde Then
            sPic = sPic & "\SignKunde.bmp"
        ElseIf Me._Unterschriftsart = Unterschriftsart.Monteur Then
            sPic = sPic & "\SignMonteur.bmp"
        End If

        ' The saved file is the only input to get_Unt_Base64String below, so conversion depends on
        ' this save finishing first.
        Me.AxSelveVan.savePic(sPic, "BMP", False)
        Me.AxSelveVan.stopRead()

        Application.DoEvents()

        Dim sBase64Neu As String = get_Unt_Base64String(sPic)
        ' Nothing is stored and the form stays open, so the user can confirm again.
        If sBase64Neu = "" Then Exit Sub

        If _Base64ItemUnt Is Nothing Then
            Dim objBase64ItemUnt As New cls_Base64Item
            objBase64ItemUnt.fk_MontAuftragID = _objAuftrag.ID
            objBase64ItemUnt.CreateUser = _objSettings.ALVEDORUserID
            objBase64ItemUnt.CreateDate = Now
            objBase64ItemUnt.ItemBase64 = sBase64Neu
            objBase64ItemUnt.ItemEndung = "jpg"
            If Me._Unterschriftsart = Unterschriftsart.Monteur Then
                ' Art is set explicitly: 2 for Monteur and 1 for Kunde. It does not come from the
                ' enum values, which are 0 and 1.
                objBase64ItemUnt.Art = 2
                objBase64ItemUnt.ItemDateiname = "Unterschrift_Monteur.jpg"
                objBase64ItemUnt.ItemBeschreibung = "Monteurunterschrift Montageauftrag " & _objAuftrag.Montageauftragsnummer
            ElseIf Me._Unterschriftsart = Unterschriftsart.Kunde Then
                objBase64ItemUnt.Art = 1
                objBase64ItemUnt.ItemDateiname = "Unterschrift_Kunde.jpg"
                objBase64ItemUnt.ItemBeschreibung = "Kundenunterschrift Montageauftrag " & _objAuftrag.Montageauftragsnummer
            End If
            ' The log entry is written and the form closes only when the insert returns True; on
            ' False the form stays open.
            If clsFunctions.insertAuftragBase64Item(objBase64ItemUnt, _objAuftrag.MontageauftragsART, _iHistoryDaten) = True Then
                If Me._Unterschriftsart = Unterschriftsart.Kunde Then
                    clsFunctions.insertAuftragLog(_objAuftrag.ID, clsFunctions.MontAuftragLogArt.KundenUnterschrift_hinzugefuegt, _objAuftrag.MOBStatus, _objSettings.ALVEDORUserID, False, _objAuftrag.MontageauftragsART, _iHistoryDaten, "", "")
                ElseIf Me._Unterschriftsart = Unterschriftsart.Monteur Then
                    clsFunctions.insertAuftragLog(_objAuftrag.ID,
                                              clsFunctions.MontAuftragLogArt.MonteurUnterschrift_hinzugefuegt,
                                              _objAuftrag.MOBStatus,
                                              _objSettings.ALVEDORUserID, False,
                                              _objAuftrag.MontageauftragsART, _iHistoryDaten, "", "")
                End If
                Me.Close()
            End If
        Else
            ' Only the Base64 content changes; creation user, date, names and Art keep their
            ' stored values.
            _Base64ItemUnt.ItemBase64 = sBase64Neu
            ' As with the insert, the log entry and close happen only when the update returns
            ' True.
            If clsFunctions.updateAuftragBase64Item(_Base64ItemUnt.ID, _Base64ItemUnt, _objAuftrag.MontageauftragsART, _iHistoryDaten) = True Then
                If Me._Unterschriftsart = Unterschriftsart.Kunde Then
                    clsFunctions.insertAuftragLog(_objAuftrag.ID,
                                              clsFunctions.MontAuftragLogArt.KundenUnterschrift_hinzugefuegt,
                                              _objAuftrag.MOBStatus,
                                              _objSettings.ALVEDORUserID, False,
                                              _objAuftrag.MontageauftragsART, _iHistoryDaten, "", "")
                ElseIf Me._Unterschriftsart = Unterschriftsart.Monteur Then
                    clsFunctions.insertAuftragLog(_objAuftrag.ID,
                                              clsFunctions.MontAuftragLogArt.MonteurUnterschrift_hinzugefuegt,
                                              _objAuftrag.MOBStatus,
                                              _objSettings.ALVEDORUserID, False,
                                              _objAuftrag.MontageauftragsART, _iHistoryDaten, "", "")
                End If
                Me.Close()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Discards the capture: any exception from stopRead is ignored and the form closes without
    ''' storing anything.
    ''' </summary>
    Private Sub but_Unt_delete_Click(sender As Object, e As EventArgs) Handles but_Unt_delete.Click
        Try
            Me.AxSelveVan.stopRead()
        Catch ex As Exception

        End Try
        Me.Close()
    End Sub
#End Region

#Region "Functions"
    ''' <summary>
    ''' Returns an empty string, after showing the error, when the file cannot be loaded as a
    ''' bitmap. The caller does not store an empty result.
    ''' </summary>
    Private Function get_Unt_Base64String(ByVal sPathToImage As String) As String
        Dim sBase64 As String
        Try
            ' Disposing the bitmap releases the lock GDI+ keeps on a file a Bitmap was loaded
            ' from, so a later capture can overwrite the same temp file.
            Using img As New Bitmap(sPathToImage)
                Dim image__1 As Image = img
                sBase64 = clsFunctions.ImageToBase64(image__1)
            End Using
        Catch ex As Exception
            Windows.Forms.MessageBox.Show("Fehler beim konvertieren des Bildes: " & ex.ToString)
            sBase64 = ""
        End Try
    
        Return sBase64
    End Function

#End Region


End Class
