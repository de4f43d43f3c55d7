''' <summary>
''' A dialog for changing an order's remark, either by putting a new note stamped with the time and
''' user code on top of the remark or by editing the whole remark, with the result returned through
''' public fields. Call initForm before showing it. Its two buttons set those fields and close the
''' dialog, and text or mode changes refresh the free-character label.
''' </summary>
Public Class frmAuftragBemerkungEditieren

    ' Auftrags-Objekt mit Bemerkung, die geändert werden soll:
    Private oAuftragInitial As ALVEDOR.MOB.melriTix.de.velvoro.mob.MobAuftragContainer = Nothing

    ' Rückmeldungs-Parameter:
    Public bUebernahmeStattgefunden As Boolean = False
    Public sBemerkungInitial As String = ""
    Public sUserKrzl As String = ""
    Public sUebernahmeBemerkungNeu As String = ""

    Public Sub New()
        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()
        ' Fügen Sie die Initialisierung nach dem InitializeComponent()-Aufruf hinzu.
    End Sub

    Public Sub initForm(ByVal oAuftrag As ALVEDOR.MOB.melriTix.de.velvoro.mob.MobAuftragContainer, ByVal myUserKrzl As String)

        oAuftragInitial = oAuftrag

        bUebernahmeStattgefunden = False
        ' Line feeds become CRLF so the multiline boxes show line breaks. This copy is reused when
        ' appending and when leaving edit mode.
        sBemerkungInitial = oAuftrag.myAuftrag.Bemerkung.Replace(vbLf, vbCrLf)
        sUserKrzl = myUserKrzl

        tb_BemerkungAdd01.Text = System.DateTime.Now.ToString("dd.MM.yy HH:mm") & " " & sUserKrzl & ": "
        tb_BemerkungAktuell.Text = oAuftrag.myAuftrag.Bemerkung.Replace(vbLf, vbCrLf)

        ' Begrenzung der Zeichenzahl Editierfeld 2:
        tb_BemerkungAdd02.MaxLength = Math.Max(1, 252 - sBemerkungInitial.Length - tb_BemerkungAdd01.Text.Length)

        ' Example for the cap above: with a 100-character remark and a 20-character prefix,
        ' MaxLength becomes 252 − 100 − 20 = 132. Math.Max keeps it at least 1, since a TextBox
        ' MaxLength of 0 means no small limit.
        aktZeichenFrei()

    End Sub

    Private Sub but_Abbrechen_Click(sender As Object, e As EventArgs) Handles but_Abbrechen.Click
        bUebernahmeStattgefunden = False
        Me.Close()
    End Sub

    Private Sub but_Delegieren_Click(sender As Object, e As EventArgs) Handles but_Delegieren.Click
        bUebernahmeStattgefunden = True
        If rb_BemerkungAdd.Checked = True Then
            ' The new line goes first, then CRLF, then the old remark without trailing line
            ' breaks. If neither option is checked, the flag is still set but the text stays
            ' unchanged.
            sUebernahmeBemerkungNeu = tb_BemerkungAdd01.Text & tb_BemerkungAdd02.Text & vbCrLf & sBemerkungInitial.TrimEnd(vbCrLf.ToCharArray())
        ElseIf rb_BemerkungEdit.Checked = True Then
            sUebernahmeBemerkungNeu = tb_BemerkungAktuell.Text.TrimEnd(vbCrLf.ToCharArray())
        End If
        Me.Close()
    End Sub

    Private Sub tb_BemerkungAdd02_TextChanged(sender As Object, e As EventArgs) Handles tb_BemerkungAdd02.TextChanged
        aktZeichenFrei()
    End Sub

    Private Sub tb_BemerkungAktuell_TextChanged(sender As Object, e As EventArgs) Handles tb_BemerkungAktuell.TextChanged
        aktZeichenFrei()
    End Sub

    Private Sub rb_BemerkungEdit_CheckedChanged(sender As Object, e As EventArgs) Handles rb_BemerkungEdit.CheckedChanged
        If rb_BemerkungEdit.Checked = True Then
            tb_BemerkungAktuell.Enabled = True
            tb_BemerkungAdd02.Enabled = False
        Else
            tb_BemerkungAktuell.Enabled = False
            tb_BemerkungAdd02.Enabled = True
            ' Leaving edit mode discards edits by restoring the initial remark.
            tb_BemerkungAktuell.Text = sBemerkungInitial
        End If
        aktZeichenFrei()
    End Sub

    Private Sub frmAuftragBemerkungEditieren_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        tb_BemerkungAdd02.Focus()
        tb_BemerkungAdd02.Select()
    End Sub

    Private Sub frmAuftragBemerkungEditieren_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
    End Sub

    Private Sub aktZeichenFrei()
        Dim iZeichenFrei As Integer = 254

        If rb_BemerkungAdd.Checked = True Then
            ' The 2 counts the CRLF separator. For example, 20 + 10 + 2 + 100 leaves 254 − 132 =
            ' 122.
            iZeichenFrei -= (tb_BemerkungAdd01.Text.Length + tb_BemerkungAdd02.Text.Length + 2 + tb_BemerkungAktuell.Text.Length)
        ElseIf rb_BemerkungEdit.Checked = True Then
            iZeichenFrei -= tb_BemerkungAktuell.Text.Length
        End If

        lbl_ZeichenFrei.Text = iZeichenFrei.ToString & " Zeichen frei"
    End Sub

End Class
