''' <summary>
''' A settings page for attachment options that loads values from a clsSettings object into radio
''' buttons, check boxes, text boxes and a checked list of file extensions. It also lets the user
''' pick default folders and add extensions to that list. The constructor creates the designer
''' controls and then fills them through AktualisiereAnzeige, which clears IsInitialized while it
''' sets controls and sets it again at the end. Nothing here writes the control values back to the
''' settings object.
''' </summary>
Public Class Einst_Anhänge
    Private IsInitialized As Boolean = False

    Private _myObjSettings As bnMOBBasis.clsSettings

    Public Sub New(ByRef myObjSettings As bnMOBBasis.clsSettings)

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()
        ' InitializeComponent has to run first, because AktualisiereAnzeige sets designer controls
        ' that exist only after it.
        AktualisiereAnzeige(myObjSettings)
        IsInitialized = True
    End Sub

    Public Sub AktualisiereAnzeige(ByRef myObjSettings As bnMOBBasis.clsSettings)
        IsInitialized = False

        If myObjSettings.Anhang_DefaultBilderSystempfad Then
            rb_BildSystempfad.Checked = True
        Else
            rb_BildBenutzerpfad.Checked = True
        End If
        tb_BilderDefault.Text = myObjSettings.Anhang_DefaultBilderBenutzerpfad
        If myObjSettings.Anhang_BilderLoeschenNachUebernahme Then
            cb_BilderNachUebernahmeLoeschen.Checked = True
        Else
            cb_BilderNachUebernahmeLoeschen.Checked = False
        End If

        tb_ChecklistenDefault.Text = myObjSettings.Anhang_DefaultChecklistenBenutzerpfad
        ' A value of 0 selects rb_TempDokumente and 1 selects rb_TempTemp. Any other value, such
        ' as 2, also falls back to rb_TempDokumente.
        If myObjSettings.Anhang_TempUeberwacht = 0 Then
            rb_TempDokumente.Checked = True
        ElseIf myObjSettings.Anhang_TempUeberwacht = 1 Then
            rb_TempTemp.Checked = True
        Else
            rb_TempDokumente.Checked = True
        End If

        cb_IntDOCX.Checked = myObjSettings.Anhang_DOCX_Intern
        cb_IntDOC.Checked = myObjSettings.Anhang_DOC_Intern
        cb_IntRTF.Checked = myObjSettings.Anhang_RTF_Intern
        cb_IntTXT.Checked = myObjSettings.Anhang_TXT_Intern

        Dim strBeispiel As String = myObjSettings.Anhang_NichtUeberwachtOeffnen
        ' The setting is a pipe-separated list. For example, "pdf||xlsx" splits into "pdf", "" and
        ' "xlsx"; the empty part is skipped, and PDF and XLSX are added checked. Items are
        ' appended to whatever the list already holds.
        Dim arrBeispiel() As String = strBeispiel.Split("|"c)
        If Not arrBeispiel Is Nothing Then
            If arrBeispiel.Length > 0 Then
                For Each strValue As String In arrBeispiel
                    If strValue <> "" Then
                        clb_NichtUeberwachtOeffnen.Items.Add(strValue.ToUpper, True)
                    End If
                Next
            End If
        End If

        IsInitialized = True
    End Sub

    Private Sub but_BilderDefault_Click(sender As Object, e As EventArgs) Handles but_BilderDefault.Click
        ' Any exception from the path check is swallowed, so the dialog still opens at its
        ' previous or default location.
        Try
            If IO.Directory.Exists(tb_BilderDefault.Text) Then
                FolderBrowserDialog1.SelectedPath = tb_BilderDefault.Text
            End If
        Catch
        End Try

        If FolderBrowserDialog1.ShowDialog = DialogResult.OK Then
            tb_BilderDefault.Text = FolderBrowserDialog1.SelectedPath
        End If

    End Sub

    Private Sub but_ChecklistenDefault_Click(sender As Object, e As EventArgs) Handles but_ChecklistenDefault.Click
        Try
            If IO.Directory.Exists(tb_ChecklistenDefault.Text) Then
                FolderBrowserDialog1.SelectedPath = tb_ChecklistenDefault.Text
            End If
        Catch
        End Try

        If FolderBrowserDialog1.ShowDialog = DialogResult.OK Then
            tb_ChecklistenDefault.Text = FolderBrowserDialog1.SelectedPath
        Else
            ' Cancelling clears the checklist path, whereas the pictures button keeps its old text
            ' on cancel.
            tb_ChecklistenDefault.Text = ""
        End If
    End Sub

    Private Sub but_NichtUeberwachtOeffnenAdd_Click(sender As Object, e As EventArgs) Handles but_NichtUeberwachtOeffnenAdd.Click
        ' Spaces and dots are removed before the empty test, so input like " . " is rejected.
        If tb_NichtUeberwachtOeffnenAdd.Text.Replace(" ", "").Replace(".", "") = "" Then
            MessageBox.Show("Bitte geben Sie eine Dateiendung ein !", "Dateiendung eintragen", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        For Each strItem As String In clb_NichtUeberwachtOeffnen.Items
            ' The candidate is compared in its normalised form, so " .pdf" is matched as "PDF"
            ' against the stored items.
            If strItem = tb_NichtUeberwachtOeffnenAdd.Text.ToUpper.Replace(" ", "").Replace(".", "") Then
                MessageBox.Show("Dateiendung ist bereits in der Liste enthalten !", "Keine Doppel-Nennungen", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
        Next
        Try
            ' The stored item is uppercased with dots removed, so ".docx" becomes "DOCX", and it
            ' is added checked.
            clb_NichtUeberwachtOeffnen.Items.Add(tb_NichtUeberwachtOeffnenAdd.Text.ToUpper.Replace(".", ""), True)
        Catch ex As Exception

        End Try
    End Sub

End Class
