' Handles the closing part of frmAuftragsbearbeitung: it locks and unlocks the material, work-time
' and report inputs, loads the stored Kunde and Monteur signatures and shows them either as ink or
' through one of the configured signature devices, and decides which form opens after closing.
' AktualisiereAbschlussUnterschriften fetches both signatures and caches the first item of each in
' Base64ItemUntKunde and Base64ItemUntMonteur. It then dispatches by the device flags to a display
' helper or a clear helper, with iArt 1 for Kunde and 2 for Monteur. The helpers read those cached
' items, so the cache has to be filled before they run. A failing helper sets InkColEnabled to
' False, which makes the rest of that refresh, and every later one, skip the signature controls.
Imports System.Text
Imports Microsoft.Ink
Imports Newtonsoft.Json
Imports System.IO
Imports Newtonsoft.Json.Linq
Imports Topaz

Partial Public Class frmAuftragsbearbeitung
    Inherits bnMOBForm.bnMOBForm

#Region "Declarations"
    ''' <summary>
    ''' Holds pipe-separated KEY=VALUE tokens that but_Schliessen_Click reads. They are compared
    ''' after ToUpper, so keys and values are case-insensitive, and a value of Nothing opens no
    ''' follow-up form.
    ''' </summary>
    Private Param1 As String

    ''' <summary>
    ''' Created lazily by the NeuSigma, PriraVo and touchpad helpers and shared among them. Each
    ''' stays Nothing until the first of those helpers runs for that signer.
    ''' </summary>
    Private pbUnterschriftMonteur As PictureBox
    Private pbUnterschriftKunde As PictureBox
    ''' <summary>
    ''' Gates all signature handling: while it is False the refresh loads and clears nothing. Every
    ''' helper's error handler sets it to False so a failing device is not touched again.
    ''' </summary>
    Private InkColEnabled As Boolean

    ''' <summary>
    ''' Caches the first stored signature of each signer. AktualisiereAbschlussUnterschriften sets
    ''' it and the display helpers read it; an empty query result leaves the earlier value in place.
    ''' </summary>
    Private Base64ItemUntMonteur As bnMOBBasis.cls_Base64Item
    Private Base64ItemUntKunde As bnMOBBasis.cls_Base64Item

    Friend WithEvents but_UntKunde_Zoom As bnMOBButtons.bnMOBButton
    Friend WithEvents tb_Bericht_Temperatur As TextBox
    Friend WithEvents tb_Bericht_Wetter As TextBox
    Friend WithEvents tb_Bericht_Anordnungen As TextBox
    Friend WithEvents but_Bericht_RegiearbeitenImport As bnMOBButtons.bnMOBButton

#End Region

    ''' <summary>
    ''' Must stay the exact mirror of AktualisiereAbschlussBearbeitungssperreAufheben. A control
    ''' locked here but missing there would stay disabled after unlocking.
    ''' </summary>
    Private Sub AktualisiereAbschlussBearbeitungssperre()

        but_Mat_Neu.Enabled = False
        but_Mat_Bearbeiten.Enabled = False
        Grid_Material.AllowEditing = False

        but_Azt_Neu.Enabled = False
        but_Azt_Bearbeiten.Enabled = False
        but_AZt_Aktionen.Enabled = False
        Grid_Arbeitszeit.AllowEditing = False

        tb_Bericht_Wetter.Enabled = False
        tb_Bericht_Temperatur.Enabled = False
        tb_Bericht_Anordnungen.Enabled = False
        tb_Bericht_Regiearbeiten.Enabled = False
        but_Bericht_RegiearbeitenImport.Enabled = False

    End Sub

    ''' <summary>
    ''' Reverses the lock control by control, with the same set of controls.
    ''' </summary>
    Private Sub AktualisiereAbschlussBearbeitungssperreAufheben()

        but_Mat_Neu.Enabled = True
        but_Mat_Bearbeiten.Enabled = True
        Grid_Material.AllowEditing = True

        but_Azt_Neu.Enabled = True
        but_Azt_Bearbeiten.Enabled = True
        but_AZt_Aktionen.Enabled = True
        Grid_Arbeitszeit.AllowEditing = True

        tb_Bericht_Wetter.Enabled = True
        tb_Bericht_Temperatur.Enabled = True
        tb_Bericht_Anordnungen.Enabled = True
        tb_Bericht_Regiearbeiten.Enabled = True
        but_Bericht_RegiearbeitenImport.Enabled = True

    End Sub

    Private Sub AktualisiereAbschlussUnterschriften()

        ' Query type 1 becomes the Kunde signature and type 2 the Monteur signature. Only item 0
        ' of each list is ever used, and the history flag is passed through unchanged.
        Dim Unterschrift_Kunde As List(Of bnMOBBasis.cls_Base64Item) = bnMOBBasis.clsFunctions.getAuftragBase64Item(myAuftrag.ID, 1, myAuftrag.MontageauftragsART, iHistoryDaten)
        Dim Unterschrift_Monteur As List(Of bnMOBBasis.cls_Base64Item) = bnMOBBasis.clsFunctions.getAuftragBase64Item(myAuftrag.ID, 2, myAuftrag.MontageauftragsART, iHistoryDaten)

        ' Turns the stored ink string into a byte array for Ink.Load.
        Dim utf8 As New UTF8Encoding()

        ' With InkColEnabled False neither signature is loaded or cleared, and only the button
        ' states at the end of the method are updated.
        If InkColEnabled Then
            If Unterschrift_Kunde.Count > 0 Then

                Base64ItemUntKunde = Unterschrift_Kunde.Item(0)

                ' With no device flag set, the signature is drawn as ink in the ink control.
                If Not objSettings.UseSignotecSignPad And Not objSettings.UseSignotecSignPadNeuSigma And Not objSettings.UseSignPriraVoPad And Not objSettings.UseSignTouchpad Then
                    Dim MyInkUntKunde As New Ink
                    ' The characters of the string are passed as UTF-8 bytes, so Load receives the
                    ' base64 text itself rather than decoded binary data; Microsoft.Ink's Load
                    ' accepts base64-encoded ink.
                    MyInkUntKunde.Load(utf8.GetBytes(Unterschrift_Kunde.Item(0).ItemInkBase64))

                    ' Collection is switched off while the Ink object is replaced and switched on
                    ' again afterwards. Invalidate makes the group box repaint with the new
                    ' strokes.
                    icUnterschriftKunde.Enabled = False
                    icUnterschriftKunde.Ink = MyInkUntKunde
                    icUnterschriftKunde.Enabled = True
                    gb_Unterschrift_Kunde.Invalidate()
                Else

                    ' Only the first set flag counts. The order is Signotec, then NeuSigma, then
                    ' PriraVo, then touchpad. Keep the same order in every branch so display and
                    ' clear target the same device.
                    If objSettings.UseSignotecSignPad Then
                        AktualisiereAbschlussUnterschriften_SignPad(1)
                    ElseIf objSettings.UseSignotecSignPadNeuSigma Then
                        AktualisiereAbschlussUnterschriften_SignPad_NeuSigma(1)
                    ElseIf objSettings.UseSignPriraVoPad Then
                        AktualisiereAbschlussUnterschriften_SignPad_Priravo(1)
                    ElseIf objSettings.UseSignTouchpad Then
                        AktualisiereAbschlussUnterschriften_Sign_Touchpad(1)
                    End If

                End If

            Else

                ' With no stored signature the existing strokes are erased rather than loaded, so
                ' a signature from an earlier job does not stay visible.
                If Not objSettings.UseSignotecSignPad And Not objSettings.UseSignotecSignPadNeuSigma And Not objSettings.UseSignPriraVoPad And Not objSettings.UseSignTouchpad Then
                    If InkColEnabled Then
                        icUnterschriftKunde.Enabled = False
                        icUnterschriftKunde.Ink.DeleteStrokes()
                        icUnterschriftKunde.Enabled = True
                        gb_Unterschrift_Kunde.Invalidate()
                    End If

                Else

                    ' Uses the same priority order as the display branch above, so clearing
                    ' targets the same device that displaying would.
                    If objSettings.UseSignotecSignPad Then
                        AktualisiereAbschlussUnterschriften_SignPad_ClearSigWindow(1)
                    ElseIf objSettings.UseSignotecSignPadNeuSigma Then
                        AktualisiereAbschlussUtnerschriften_SignPad_NeuSigma_Clear(1)
                    ElseIf objSettings.UseSignPriraVoPad Then
                        AktualisiereAbschlussUnterschriften_SignPad_Priravo_Clear(1)
                    ElseIf objSettings.UseSignTouchpad Then
                        AktualisiereAbschlussUnterschriften_Sign_Touchpad_Clear(1)
                    End If

                End If

            End If
        End If

        ' InkColEnabled is read again here. If a Kunde helper failed and cleared it, the Monteur
        ' signature is skipped in the same refresh.
        If InkColEnabled Then
            If Unterschrift_Monteur.Count > 0 Then

                Base64ItemUntMonteur = Unterschrift_Monteur.Item(0)

                If Not objSettings.UseSignotecSignPad And Not objSettings.UseSignotecSignPadNeuSigma And Not objSettings.UseSignPriraVoPad And Not objSettings.UseSignTouchpad Then
                    Dim MyInkUntMonteur As New Ink
                    ' Reads from the cached field rather than from the list; both hold the same
                    ' item at this point.
                    MyInkUntMonteur.Load(utf8.GetBytes(Base64ItemUntMonteur.ItemInkBase64))

                    icUnterschriftMonteur.Enabled = False
                    icUnterschriftMonteur.Ink = MyInkUntMonteur
                    icUnterschriftMonteur.Enabled = True
                    gb_Unterschrift_Monteur.Invalidate()
                Else

                    If objSettings.UseSignotecSignPad Then
                        AktualisiereAbschlussUnterschriften_SignPad(2)
                    ElseIf objSettings.UseSignotecSignPadNeuSigma Then
                        AktualisiereAbschlussUnterschriften_SignPad_NeuSigma(2)
                    ElseIf objSettings.UseSignPriraVoPad Then
                        AktualisiereAbschlussUnterschriften_SignPad_Priravo(2)
                    ElseIf objSettings.UseSignTouchpad Then
                        AktualisiereAbschlussUnterschriften_Sign_Touchpad(2)
                    End If

                End If

            Else
                If Not objSettings.UseSignotecSignPad And Not objSettings.UseSignotecSignPadNeuSigma And Not objSettings.UseSignPriraVoPad And Not objSettings.UseSignTouchpad Then

                    If InkColEnabled Then
                        icUnterschriftMonteur.Enabled = False
                        icUnterschriftMonteur.Ink.DeleteStrokes()
                        icUnterschriftMonteur.Enabled = True
                        gb_Unterschrift_Monteur.Invalidate()
                    End If

                Else
                    If objSettings.UseSignotecSignPad Then
                        AktualisiereAbschlussUnterschriften_SignPad_ClearSigWindow(2)
                    ElseIf objSettings.UseSignotecSignPadNeuSigma Then
                        AktualisiereAbschlussUtnerschriften_SignPad_NeuSigma_Clear(2)
                    ElseIf objSettings.UseSignPriraVoPad Then
                        AktualisiereAbschlussUnterschriften_SignPad_Priravo_Clear(2)
                    ElseIf objSettings.UseSignTouchpad Then
                        AktualisiereAbschlussUnterschriften_Sign_Touchpad_Clear(2)
                    End If

                End If
            End If
        End If

        ' Only status 400 with ink enabled opens both signers. Example: status 400, InkColEnabled
        ' True and UseSignTouchpad True enable both activate buttons, both group boxes and the
        ' Kunde zoom button. With no device flag set, the activate buttons are left as they were.
        If myAuftrag.MOBStatus = 400 And InkColEnabled Then
            If objSettings.UseSignotecSignPad Or objSettings.UseSignotecSignPadNeuSigma Or objSettings.UseSignPriraVoPad Or objSettings.UseSignTouchpad Then
                but_UntKunde_Activate.Enabled = True
                but_UntMont_Activate.Enabled = True
            End If
            gb_Unterschrift_Kunde.Enabled = True
            but_UntKunde_Zoom.Enabled = True
            gb_Unterschrift_Monteur.Enabled = True
        Else
            ' In every other case AllgVorabKundenUnterschrift decides: 0 locks both signers, and
            ' any other value keeps Kunde signable and locks only Monteur. When a device flag is
            ' set, both branches reset the activate buttons to the pen_blue image and hide the
            ' underline labels.
            If objSettings.AllgVorabKundenUnterschrift = 0 Then
                If objSettings.UseSignotecSignPad Or objSettings.UseSignotecSignPadNeuSigma Or objSettings.UseSignPriraVoPad Or objSettings.UseSignTouchpad Then
                    but_UntMont_Activate.Enabled = False
                    but_UntKunde_Activate.Enabled = False
                    but_UntMont_Activate.Image = My.Resources.pen_blue
                    but_UntKunde_Activate.Image = My.Resources.pen_blue
                    lbl_UntKunde_Unterstrich.Visible = False
                    lbl_UntMonteur_Unterstrich.Visible = False
                End If
                gb_Unterschrift_Kunde.Enabled = False
                but_UntKunde_Zoom.Enabled = False
                gb_Unterschrift_Monteur.Enabled = False
            Else
                If objSettings.UseSignotecSignPad Or objSettings.UseSignotecSignPadNeuSigma Or objSettings.UseSignPriraVoPad Or objSettings.UseSignTouchpad Then
                    but_UntMont_Activate.Enabled = False
                    but_UntKunde_Activate.Enabled = True
                    but_UntMont_Activate.Image = My.Resources.pen_blue
                    but_UntKunde_Activate.Image = My.Resources.pen_blue
                    lbl_UntKunde_Unterstrich.Visible = False
                    lbl_UntMonteur_Unterstrich.Visible = False
                End If
                gb_Unterschrift_Kunde.Enabled = True
                but_UntKunde_Zoom.Enabled = True
                gb_Unterschrift_Monteur.Enabled = False
            End If
        End If

    End Sub

    ''' <summary>
    ''' Used for the UseSignotecSignPad flag. It passes the stored ink string to the matching
    ''' set_…_INKBase64String method, then makes the SigPlusNET control the only child of the group
    ''' box, filling it. Any iArt other than 1 or 2 does nothing.
    ''' </summary>
    Private Sub AktualisiereAbschlussUnterschriften_SignPad(iArt As Integer)

        Try
            Select Case iArt
                Case 1
                    Me.set_UntKunde_INKBase64String(Base64ItemUntKunde.ItemInkBase64)

                    ' Clearing first removes the ink control or a picture box, so only the device
                    ' control is left. This is redone on every call.
                    gb_Unterschrift_Kunde.Controls.Clear()
                    gb_Unterschrift_Kunde.Controls.Add(SigPlusNETKunde)
                    SigPlusNETKunde.Dock = System.Windows.Forms.DockStyle.Fill
                Case 2
                    Me.set_UntMont_INKBase64String(Base64ItemUntMonteur.ItemInkBase64)

                    gb_Unterschrift_Monteur.Controls.Clear()
                    gb_Unterschrift_Monteur.Controls.Add(SigPlusNETMonteur)
                    SigPlusNETMonteur.Dock = System.Windows.Forms.DockStyle.Fill
            End Select

        Catch ex As System.IO.FileNotFoundException
            ' The FileNotFoundException is reported as missing SignPad API files. This catch must
            ' stay before the general one, which would otherwise take it and show only the generic
            ' message.
            InkColEnabled = False

            System.Windows.Forms.MessageBox.Show("Sie haben SignPads zur Unterschriftenerfassung aktiviert - gültige API-Dateien wurden jedoch nicht gefunden. Bitte installieren Sie die SignPad Treiber von deren Installations-CD." + vbNewLine + ex.Message, "keine SignPad APIs", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)

        Catch ex As Exception
            ' Any other error shows its message and also turns InkColEnabled off.
            System.Windows.Forms.MessageBox.Show("Fehler bei Anzeige der Unterschrift: " + ex.Message)
            InkColEnabled = False
        End Try

    End Sub

    ''' <summary>
    ''' NeuSigma, PriraVo and touchpad all show a stored image, not ink, in one shared picture box
    ''' per signer.
    ''' </summary>
    Private Sub AktualisiereAbschlussUnterschriften_SignPad_NeuSigma(iArt As Integer)

        Try
            Select Case iArt
                Case 1
                    ' The picture box is created once and shared with the PriraVo and touchpad
                    ' helpers. Clearing the group box at creation removes the ink control, and
                    ' later calls only swap the image.
                    If pbUnterschriftKunde Is Nothing Then
                        pbUnterschriftKunde = New System.Windows.Forms.PictureBox

                        gb_Unterschrift_Kunde.Controls.Clear()
                        gb_Unterschrift_Kunde.Controls.Add(pbUnterschriftKunde)
                        pbUnterschriftKunde.Dock = System.Windows.Forms.DockStyle.Fill
                        pbUnterschriftKunde.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom

                    End If

                    ' The old image is disposed only after the new one is assigned, so the box
                    ' never draws a disposed image. The source here is ItemBase64, not
                    ' ItemInkBase64. If Base64ToImage throws, the old image stays and
                    ' InkColEnabled turns off.
                    Dim oldImageKunde As System.Drawing.Image = pbUnterschriftKunde.Image
                    pbUnterschriftKunde.Image = bnMOBBasis.clsFunctions.Base64ToImage(Base64ItemUntKunde.ItemBase64)
                    If oldImageKunde IsNot Nothing Then oldImageKunde.Dispose()
                Case 2
                    If pbUnterschriftMonteur Is Nothing Then
                        pbUnterschriftMonteur = New System.Windows.Forms.PictureBox

                        gb_Unterschrift_Monteur.Controls.Clear()
                        gb_Unterschrift_Monteur.Controls.Add(pbUnterschriftMonteur)
                        pbUnterschriftMonteur.Dock = System.Windows.Forms.DockStyle.Fill
                        pbUnterschriftMonteur.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom

                    End If

                    ' Applies the same swap-then-dispose order for the Monteur image.
                    Dim oldImageMonteur As System.Drawing.Image = pbUnterschriftMonteur.Image
                    pbUnterschriftMonteur.Image = bnMOBBasis.clsFunctions.Base64ToImage(Base64ItemUntMonteur.ItemBase64)
                    If oldImageMonteur IsNot Nothing Then oldImageMonteur.Dispose()

            End Select

        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show("Fehler bei Anzeige der Unterschrift: " + ex.Message)
            InkColEnabled = False
        End Try

    End Sub

    ''' <summary>
    ''' Takes the same steps as the NeuSigma helper on the same shared picture boxes, so any of
    ''' these three flags leads to one box per signer.
    ''' </summary>
    Private Sub AktualisiereAbschlussUnterschriften_SignPad_Priravo(iArt As Integer)

        Try
            Select Case iArt
                Case 1
                    If pbUnterschriftKunde Is Nothing Then
                        pbUnterschriftKunde = New System.Windows.Forms.PictureBox

                        gb_Unterschrift_Kunde.Controls.Clear()
                        gb_Unterschrift_Kunde.Controls.Add(pbUnterschriftKunde)
                        pbUnterschriftKunde.Dock = System.Windows.Forms.DockStyle.Fill
                        pbUnterschriftKunde.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom

                    End If

                    Dim oldImageKunde As System.Drawing.Image = pbUnterschriftKunde.Image
                    pbUnterschriftKunde.Image = bnMOBBasis.clsFunctions.Base64ToImage(Base64ItemUntKunde.ItemBase64)
                    If oldImageKunde IsNot Nothing Then oldImageKunde.Dispose()
                Case 2
                    If pbUnterschriftMonteur Is Nothing Then
                        pbUnterschriftMonteur = New System.Windows.Forms.PictureBox

                        gb_Unterschrift_Monteur.Controls.Clear()
                        gb_Unterschrift_Monteur.Controls.Add(pbUnterschriftMonteur)
                        pbUnterschriftMonteur.Dock = System.Windows.Forms.DockStyle.Fill
                        pbUnterschriftMonteur.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom

                    End If

                    Dim oldImageMonteur As System.Drawing.Image = pbUnterschriftMonteur.Image
                    pbUnterschriftMonteur.Image = bnMOBBasis.clsFunctions.Base64ToImage(Base64ItemUntMonteur.ItemBase64)
                    If oldImageMonteur IsNot Nothing Then oldImageMonteur.Dispose()
            End Select

        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show("Fehler bei Anzeige der Unterschrift: " + ex.Message)
            InkColEnabled = False
        End Try

    End Sub

    ''' <summary>
    ''' Touchpad display, step for step the same as the PriraVo helper, including the
    ''' swap-then-dispose order.
    ''' </summary>
    Private Sub AktualisiereAbschlussUnterschriften_Sign_Touchpad(iArt As Integer)

        Try
            Select Case iArt
                Case 1
                    If pbUnterschriftKunde Is Nothing Then
                        pbUnterschriftKunde = New System.Windows.Forms.PictureBox

                        gb_Unterschrift_Kunde.Controls.Clear()
                        gb_Unterschrift_Kunde.Controls.Add(pbUnterschriftKunde)
                        pbUnterschriftKunde.Dock = System.Windows.Forms.DockStyle.Fill
                        pbUnterschriftKunde.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom

                    End If

                    Dim oldImageKunde As System.Drawing.Image = pbUnterschriftKunde.Image
                    pbUnterschriftKunde.Image = bnMOBBasis.clsFunctions.Base64ToImage(Base64ItemUntKunde.ItemBase64)
                    If oldImageKunde IsNot Nothing Then oldImageKunde.Dispose()
                Case 2
                    If pbUnterschriftMonteur Is Nothing Then
                        pbUnterschriftMonteur = New System.Windows.Forms.PictureBox

                        gb_Unterschrift_Monteur.Controls.Clear()
                        gb_Unterschrift_Monteur.Controls.Add(pbUnterschriftMonteur)
                        pbUnterschriftMonteur.Dock = System.Windows.Forms.DockStyle.Fill
                        pbUnterschriftMonteur.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom

                    End If

                    Dim oldImageMonteur As System.Drawing.Image = pbUnterschriftMonteur.Image
                    pbUnterschriftMonteur.Image = bnMOBBasis.clsFunctions.Base64ToImage(Base64ItemUntMonteur.ItemBase64)
                    If oldImageMonteur IsNot Nothing Then oldImageMonteur.Dispose()
            End Select

        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show("Fehler bei Anzeige der Unterschrift: " + ex.Message)
            InkColEnabled = False
        End Try

    End Sub

    ''' <summary>
    ''' Clears the device control for a signer with no stored signature by calling ClearSigWindow(0)
    ''' and then ClearTablet. A control that is Nothing is skipped without error.
    ''' </summary>
    Private Sub AktualisiereAbschlussUnterschriften_SignPad_ClearSigWindow(iArt As Integer)

        Try
            Select Case iArt
                Case 1
                    If SigPlusNETKunde IsNot Nothing Then
                        SigPlusNETKunde.ClearSigWindow(0)
                        SigPlusNETKunde.ClearTablet()
                    End If
                Case 2
                    If SigPlusNETMonteur IsNot Nothing Then
                        SigPlusNETMonteur.ClearSigWindow(0)
                        SigPlusNETMonteur.ClearTablet()
                    End If
            End Select

        Catch ex As System.IO.FileNotFoundException
            InkColEnabled = False

            System.Windows.Forms.MessageBox.Show("Sie haben SignPads zur Unterschriftenerfassung aktiviert - gültige API-Dateien wurden jedoch nicht gefunden. Bitte installieren Sie die SignPad Treiber von deren Installations-CD." + vbNewLine + ex.Message, "keine SignPad APIs", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)

        Catch ex As Exception
            ' Unlike the display helpers, any other error here only turns InkColEnabled off, with
            ' no message.
            InkColEnabled = False
        End Try

    End Sub

    ''' <summary>
    ''' Clear counterpart for NeuSigma. It also creates the picture box if needed, so a job without
    ''' a stored signature still replaces the ink control in the group box.
    ''' </summary>
    Private Sub AktualisiereAbschlussUtnerschriften_SignPad_NeuSigma_Clear(iArt As Integer)
        Try
            Select Case iArt
                Case 1
                    If pbUnterschriftKunde Is Nothing Then
                        pbUnterschriftKunde = New System.Windows.Forms.PictureBox

                        gb_Unterschrift_Kunde.Controls.Clear()
                        gb_Unterschrift_Kunde.Controls.Add(pbUnterschriftKunde)
                        pbUnterschriftKunde.Dock = System.Windows.Forms.DockStyle.Fill
                        pbUnterschriftKunde.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom

                    End If

                    ' Drops the image and repaints at once with Refresh rather than waiting for a
                    ' deferred Invalidate.
                    pbUnterschriftKunde.Image = Nothing
                    pbUnterschriftKunde.Refresh()
                Case 2
                    If pbUnterschriftMonteur Is Nothing Then
                        pbUnterschriftMonteur = New System.Windows.Forms.PictureBox

                        gb_Unterschrift_Monteur.Controls.Clear()
                        gb_Unterschrift_Monteur.Controls.Add(pbUnterschriftMonteur)
                        pbUnterschriftMonteur.Dock = System.Windows.Forms.DockStyle.Fill
                        pbUnterschriftMonteur.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom

                    End If

                    pbUnterschriftMonteur.Image = Nothing
                    pbUnterschriftMonteur.Refresh()
            End Select

        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show("Fehler bei Anzeige der Unterschrift: " + ex.Message)
            InkColEnabled = False
        End Try

    End Sub

    ''' <summary>
    ''' PriraVo clear, with the same steps on the same shared picture boxes as the NeuSigma clear.
    ''' </summary>
    Private Sub AktualisiereAbschlussUnterschriften_SignPad_Priravo_Clear(iArt As Integer)

        Try
            Select Case iArt
                Case 1
                    If pbUnterschriftKunde Is Nothing Then
                        pbUnterschriftKunde = New System.Windows.Forms.PictureBox

                        gb_Unterschrift_Kunde.Controls.Clear()
                        gb_Unterschrift_Kunde.Controls.Add(pbUnterschriftKunde)
                        pbUnterschriftKunde.Dock = System.Windows.Forms.DockStyle.Fill
                        pbUnterschriftKunde.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom

                    End If

                    pbUnterschriftKunde.Image = Nothing
                    pbUnterschriftKunde.Refresh()
                Case 2
                    If pbUnterschriftMonteur Is Nothing Then
                        pbUnterschriftMonteur = New System.Windows.Forms.PictureBox

                        gb_Unterschrift_Monteur.Controls.Clear()
                        gb_Unterschrift_Monteur.Controls.Add(pbUnterschriftMonteur)
                        pbUnterschriftMonteur.Dock = System.Windows.Forms.DockStyle.Fill
                        pbUnterschriftMonteur.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom

                    End If

                    pbUnterschriftMonteur.Image = Nothing
                    pbUnterschriftMonteur.Refresh()
            End Select

        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show("Fehler bei Anzeige der Unterschrift: " + ex.Message)
            InkColEnabled = False
        End Try

    End Sub

    ''' <summary>
    ''' Touchpad clear, with the same steps on the same shared picture boxes as the NeuSigma clear.
    ''' </summary>
    Private Sub AktualisiereAbschlussUnterschriften_Sign_Touchpad_Clear(iArt As Integer)
        Try
            Select Case iArt
                Case 1
                    If pbUnterschriftKunde Is Nothing Then
                        pbUnterschriftKunde = New System.Windows.Forms.PictureBox

                        gb_Unterschrift_Kunde.Controls.Clear()
                        gb_Unterschrift_Kunde.Controls.Add(pbUnterschriftKunde)
                        pbUnterschriftKunde.Dock = System.Windows.Forms.DockStyle.Fill
                        pbUnterschriftKunde.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom

                    End If

                    pbUnterschriftKunde.Image = Nothing
                    pbUnterschriftKunde.Refresh()
                Case 2
                    If pbUnterschriftMonteur Is Nothing Then
                        pbUnterschriftMonteur = New System.Windows.Forms.PictureBox

                        gb_Unterschrift_Monteur.Controls.Clear()
                        gb_Unterschrift_Monteur.Controls.Add(pbUnterschriftMonteur)
                        pbUnterschriftMonteur.Dock = System.Windows.Forms.DockStyle.Fill
                        pbUnterschriftMonteur.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom

                    End If

                    pbUnterschriftMonteur.Image = Nothing
                    pbUnterschriftMonteur.Refresh()
            End Select

        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show("Fehler bei Anzeige der Unterschrift: " + ex.Message)
            InkColEnabled = False
        End Try

    End Sub

    Private Sub but_Schliessen_Click(sender As Object, e As EventArgs) Handles but_Schliessen.Click
        ' Close runs first, but the handler keeps going and opens the next MDI form afterwards, so
        ' myAuftrag is still read after closing.
        Close()
        ' The ?. makes a Nothing Param1 yield Nothing, which If treats as False, so neither branch
        ' runs. When both AUFTRUEB and PROJDETAILS are present, AUFTRUEB wins.
        If Param1?.ToUpper.Contains("AUFTRUEB=TRUE") Then
            frmMainForm.OpenMdiForm(bnMOBBasis.clsFunctions.bribeLixForms.frmAuftragsuebersicht, "", "", myAuftrag.ID, -1)
        ElseIf Param1?.ToUpper.Contains("PROJDETAILS=TRUE") Then
            ' Unlike the substring checks, the project number must match one whole token. Example:
            ' Param1 "projdetails=true|projnr=a12|projma=true" with VorgangsNr "A12" yields the
            ' token "PROJNR=A12" and opens with "PROJMA=TRUE". A VorgangsNr of "A1" would not
            ' match, because no token equals "PROJNR=A1".
            If Array.IndexOf(Param1.ToUpper.Split("|"c), "PROJNR=" + myAuftrag.VorgangsNr.ToUpper) >= 0 Then
                Dim strParam As String = ""
                ' The first match wins, in the order PROJBERICHT, PROJAUFMASS, PROJMA. If none is
                ' present, strParam stays empty and the details form still opens.
                If Param1.ToUpper.Contains("PROJBERICHT=TRUE") Then
                    strParam = "PROJBERICHT=TRUE"
                    ' "|HISTORYDATEN=TRUE" is appended only when iHistoryDaten is exactly 1, so
                    ' the next form uses the same data source as this one.
                    If iHistoryDaten = 1 Then
                        strParam += "|HISTORYDATEN=TRUE"
                    End If
                ElseIf Param1.ToUpper.Contains("PROJAUFMASS=TRUE") Then
                    strParam = "PROJAUFMASS=TRUE"
                    If iHistoryDaten = 1 Then
                        strParam += "|HISTORYDATEN=TRUE"
                    End If
                ElseIf Param1.ToUpper.Contains("PROJMA=TRUE") Then
                    strParam = "PROJMA=TRUE"
                    If iHistoryDaten = 1 Then
                        strParam += "|HISTORYDATEN=TRUE"
                    End If
                End If
                ' Passes VorgangsNr as the second argument so the project details form opens for
                ' this job's project.
                frmMainForm.OpenMdiForm(bnMOBBasis.clsFunctions.bribeLixForms.frmProjektdetails, strParam, myAuftrag.VorgangsNr, -1, -1)
            End If
        End If
    End Sub

End Class
