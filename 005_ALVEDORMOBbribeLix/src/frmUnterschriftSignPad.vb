' Captures a signature on a signotec pad and stores it as a Base64 JPEG item attached to an order.
' If no item is passed in, a new one is inserted; otherwise the given item is updated. Load opens
' device 0 and starts capture. The activate button stops capture, renders the image through
' get_Unt_Base64String, saves it, writes an order log entry and closes the form. The delete button
' and FormClosing only stop capture and close the device. All handlers share the pad's device and
' capture state through StPadLibControl1.
Imports ALVEDOR.MOB.melriTix.clsFunctions
Imports ALVEDOR.MOB.melriTix

Public Class frmUnterschriftSignPad


    ''' <summary>
    ''' When Nothing, activation builds and inserts a new item. Otherwise only this item's
    ''' ItemBase64 is replaced, and the item is updated under its existing ID.
    ''' </summary>
    Private _Base64ItemUnt As cls_Base64Item
    Private _objSettings As clsSettings
    Private _objAuftrag As cls_Auftrag
    ''' <summary>
    ''' Not used here beyond being passed unchanged to every insert, update and log call.
    ''' </summary>
    Private _iHistoryDaten As Integer = 0

    ''' <summary>
    ''' Default kind. The constructor always overwrites it.
    ''' </summary>
    Private _Unterschriftsart As Unterschriftsart = Unterschriftsart.Monteur

    Public Enum Unterschriftsart
        Monteur = 0
        Kunde = 1
    End Enum

    Public Sub New(ByRef objBase64ItemUnt As cls_Base64Item, _
                       ByRef objSettings As clsSettings, _
                       ByRef objAuftrag As cls_Auftrag, _
                       eUnterschriftsart As Unterschriftsart, iHistoryDaten As Integer)

        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        Me._Unterschriftsart = eUnterschriftsart

        Me._Base64ItemUnt = objBase64ItemUnt

        Me._objSettings = objSettings
        Me._objAuftrag = objAuftrag
        Me._iHistoryDaten = iHistoryDaten


    End Sub

    Private Sub frmUnterschriftSignPad_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Only the first device, index 0, is used. Without a device the activate button is
        ' disabled, so no save path can run.
        If StPadLibControl1.DeviceGetCount() > 0 Then
            Try
                StPadLibControl1.DeviceOpen(0, True)
                StPadLibControl1.SignatureStart()
                lbl_Message.Text = "Bitte unterschreiben Sie am Unterschrifts-Pad"
            Catch ex As Exception
                ' The button stays enabled here, but a click then does nothing unless
                ' SignatureState reports a running capture.
                lbl_Message.Text = "Fehler bei Kommunikation mit Gerät"
            End Try
        Else
            lbl_Message.Text = "Es wurde kein angeschlossenes SignPad gefunden !"
            but_Unt_Activate.Enabled = False
        End If

    End Sub

    Private Sub frmUnterschriftSignPad_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If StPadLibControl1.DeviceGetCount() > 0 Then

            Try
                ' Errors are swallowed so that a pad fault never blocks closing. The save paths
                ' have already closed device 0, so this second DeviceClose may fail and is
                ' absorbed.
                If StPadLibControl1.SignatureState Then
                    StPadLibControl1.SignatureStop()
                End If
                StPadLibControl1.DeviceClose(0)
            Catch
            End Try
        End If

    End Sub

    Private Sub but_Unt_Activate_Click(sender As Object, e As EventArgs) Handles but_Unt_Activate.Click

        If StPadLibControl1.DeviceGetCount() > 0 Then

            ' Saving requires an active capture. If opening failed, the click is silently ignored.
            If StPadLibControl1.SignatureState Then
                ' Capture is stopped before rendering and is not restarted if saving fails below.
                ' A later click therefore finds no active capture, and the user has to reopen the
                ' form.
                StPadLibControl1.SignatureStop()

                If _Base64ItemUnt Is Nothing Then

                    Dim objBase64ItemNew As New cls_Base64Item
                    objBase64ItemNew.fk_MontAuftragID = _objAuftrag.ID
                    objBase64ItemNew.CreateUser = _objSettings.ALVEDORUserID
                    objBase64ItemNew.CreateDate = DateTime.Now

                    objBase64ItemNew.ItemBase64 = get_Unt_Base64String()
                    objBase64ItemNew.ItemEndung = "jpg"

                    ' Each kind sets its own Art and file name. The description appends the
                    ' order's Montageauftragsnummer, e.g. "Kundenunterschrift Montageauftrag "
                    ' followed by that number.
                    If _Unterschriftsart = Unterschriftsart.Monteur Then
                        objBase64ItemNew.Art = enumBase64ItemTyp.Unt_Monteur
                        objBase64ItemNew.ItemDateiname = "Unterschrift_Monteur.jpg"
                        objBase64ItemNew.ItemBeschreibung = "Monteurunterschrift Montageauftrag " & _objAuftrag.Montageauftragsnummer


                    ElseIf _Unterschriftsart = Unterschriftsart.Kunde Then
                        objBase64ItemNew.Art = enumBase64ItemTyp.Unt_Kunde
                        objBase64ItemNew.ItemDateiname = "Unterschrift_Kunde.jpg"
                        objBase64ItemNew.ItemBeschreibung = "Kundenunterschrift Montageauftrag " & _objAuftrag.Montageauftragsnummer

                    End If

                    ' AndAlso keeps an empty render from ever reaching the insert. On either
                    ' failure the form stays open with the device still open.
                    If objBase64ItemNew.ItemBase64 <> "" AndAlso insertAuftragBase64Item(objBase64ItemNew, _objAuftrag.MontageauftragsART, Me._iHistoryDaten) Then

                        ' The device is closed before logging, because the log entry is only
                        ' written after a successful insert.
                        StPadLibControl1.DeviceClose(0)

                        If _Unterschriftsart = Unterschriftsart.Kunde Then
                            insertAuftragLog(_objAuftrag.ID, MontAuftragLogArt.KundenunterschriftErhalten, _objAuftrag.MOBStatus, _objSettings.ALVEDORUserID, False, _objAuftrag.MontageauftragsART, Me._iHistoryDaten, "", "")
                        ElseIf _Unterschriftsart = Unterschriftsart.Monteur Then
                            insertAuftragLog(_objAuftrag.ID, MontAuftragLogArt.MonteurunterschriftErhalten, _objAuftrag.MOBStatus, _objSettings.ALVEDORUserID, False, _objAuftrag.MontageauftragsART, Me._iHistoryDaten, "", "")
                        End If

                        ' Close raises FormClosing, which runs the same device cleanup again
                        ' inside its Try.
                        Me.Close()
                    End If

                Else

                    Dim sUntBase64 As String = get_Unt_Base64String()
                    ' The existing signature stays unchanged when rendering fails, and the update
                    ' below is skipped as well.
                    If sUntBase64 <> "" Then
                        _Base64ItemUnt.ItemBase64 = sUntBase64
                    End If

                    If sUntBase64 <> "" AndAlso updateAuftragBase64Item(_Base64ItemUnt.ID, _Base64ItemUnt, _objAuftrag.MontageauftragsART, Me._iHistoryDaten) Then

                        StPadLibControl1.DeviceClose(0)

                        If _Unterschriftsart = Unterschriftsart.Kunde Then
                            insertAuftragLog(_objAuftrag.ID, MontAuftragLogArt.KundenunterschriftErhalten, _objAuftrag.MOBStatus, _objSettings.ALVEDORUserID, False, _objAuftrag.MontageauftragsART, Me._iHistoryDaten, "", "")
                        ElseIf _Unterschriftsart = Unterschriftsart.Monteur Then
                            insertAuftragLog(_objAuftrag.ID, MontAuftragLogArt.MonteurunterschriftErhalten, _objAuftrag.MOBStatus, _objSettings.ALVEDORUserID, False, _objAuftrag.MontageauftragsART, Me._iHistoryDaten, "", "")
                        End If


                        Me.Close()
                    End If


                End If
            End If


        Else
            lbl_Message.Text = "Es wurde kein angeschlossenes SignPad gefunden !"
            but_Unt_Activate.Enabled = False

        End If

    End Sub

    Private Sub but_Unt_delete_Click(sender As Object, e As EventArgs) Handles but_Unt_delete.Click

        ' Same cleanup as FormClosing. Nothing is saved or logged, and any existing item is left
        ' as it was.
        If StPadLibControl1.DeviceGetCount() > 0 Then
            Try
                If StPadLibControl1.SignatureState Then
                    StPadLibControl1.SignatureStop()
                End If
                StPadLibControl1.DeviceClose(0)
            Catch
            End Try
        End If

        Me.Close()

    End Sub

    Private Function get_Unt_Base64String() As String

        Dim img As Image


        Try

            ' The rendered Image is disposed by the Using block after conversion, even though
            ' Return leaves the block early.
            img = StPadLibControl1.SignatureSaveAsStreamEx(200, 300, 150, 3, Color.Black, signotec.STPadLibNet.SignatureImageFlag.STPAD_NO_HINTS)
            Using img
                Return ImageToBase64(img)
            End Using

        Catch ex As Exception
            MessageBox.Show("Fehler beim speichern des Bildes: " & ex.ToString)

            ' After showing the error, an empty string is returned, and both save paths then
            ' skip saving.
            Return ""
        End Try

    End Function

End Class
