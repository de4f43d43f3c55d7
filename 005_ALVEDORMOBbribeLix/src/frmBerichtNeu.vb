''' <summary>
''' Collects the data for a new daily report on a project and stores it as a cls_Auftrag record,
''' optionally copying content from an existing report. The constructor fills the fields from the
''' project and today's date. Callers may then call setKopierModus before the user clicks the create
''' button, which switches on copying. The create button builds the record, inserts it, reads back
''' its ID and writes an Anlegen log entry. In copy mode it then copies the source report's
''' positions and work-time rows onto the new report. Window placement is restored on load and saved
''' on closing under the same registry key.
''' </summary>
Public Class frmBerichtNeu

#Region "Member"
    Private objSettings As bnMOBBasis.clsSettings
    Private objConnector As bnMOBBasis.clsConnector
    Private Param1 As String
    Private myProjekt As bnMOBBasis.cls_Projekt

    ''' <summary>
    ''' Copy-mode state is set only by setKopierModus and is read only when the create button is
    ''' clicked.
    ''' </summary>
    Private bKopierModus As Boolean = False
    Private oKopierQuellBericht As bnMOBBasis.cls_Auftrag = Nothing
    Private iKopierQuelleHistory As Integer = 0
#End Region

#Region "Public Functions"
    Public Sub New(ByRef myObjSettings As bnMOBBasis.clsSettings, ByRef myObjConnector As bnMOBBasis.clsConnector, ByVal sParam1 As String, ByVal objProjekt As bnMOBBasis.cls_Projekt)
        InitializeComponent()

        objSettings = myObjSettings
        objConnector = myObjConnector
        Param1 = sParam1
        myProjekt = objProjekt

        AktualisiereAnzeige()
    End Sub

#End Region

#Region "Members"
    Private Sub frmBerichtNeu_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        bnMOBBasis.clsRegistry.FormFromRegistry(Me, "bribeLix_frmBerichtNeu", True)

    End Sub

    Private Sub frmBerichtNeu_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        bnMOBBasis.clsRegistry.FormToRegistry(Me, "bribeLix_frmBerichtNeu", True)

    End Sub

    Public Sub setKopierModus(ByVal oQuellBericht As bnMOBBasis.cls_Auftrag, ByVal iQuellHistory As Integer)

        bKopierModus = True
        oKopierQuellBericht = oQuellBericht
        iKopierQuelleHistory = iQuellHistory

        ' Overwrites any remarks with a note naming the source report's Wiedervorlage date; the
        ' user can still edit it before creating.
        tb_Bemerkungen.Text = "Erstellt als Kopie eines vorh. Berichtes (" & oKopierQuellBericht.Wiedervorlage.ToString("dd.MM.yyyy") & ")"

    End Sub

    Private Sub AktualisiereAnzeige()

        cal_Berichtsdatum.Value = Date.Today
        ' The handler is called directly so the subject is filled even if assigning the same value
        ' does not raise ValueChanged. The handler ignores its arguments, so Nothing is passed.
        cal_Berichtsdatum_ValueChanged(Nothing, Nothing)  ' Betreff ausfüllen!

        tb_VorgangsNr.Text = myProjekt.ProjNr
        tb_AbtNr.Text = myProjekt.AbtNr.ToString
        tb_Sachbearbeiter.Text = myProjekt.SachBearb

    End Sub

    Private Sub cal_Berichtsdatum_ValueChanged(sender As Object, e As EventArgs) Handles cal_Berichtsdatum.ValueChanged

        ' Builds the subject from the date plus a fixed German weekday name in parentheses, for a
        ' Monday "Tagesbericht für den dd.MM.yyyy (Montag)".
        tb_Betreff1.Text = "Tagesbericht für den " & cal_Berichtsdatum.Value.ToString("dd.MM.yyyy") & " ("

        Select Case cal_Berichtsdatum.Value.DayOfWeek
            Case DayOfWeek.Monday
                tb_Betreff1.Text &= "Montag"
            Case DayOfWeek.Tuesday
                tb_Betreff1.Text &= "Dienstag"
            Case DayOfWeek.Wednesday
                tb_Betreff1.Text &= "Mittwoch"
            Case DayOfWeek.Thursday
                tb_Betreff1.Text &= "Donnerstag"
            Case DayOfWeek.Friday
                tb_Betreff1.Text &= "Freitag"
            Case DayOfWeek.Saturday
                tb_Betreff1.Text &= "Samstag"
            Case DayOfWeek.Sunday
                tb_Betreff1.Text &= "Sonntag"
        End Select

        tb_Betreff1.Text &= ")"

    End Sub

    Private Sub but_Anlegen_Click(sender As Object, e As EventArgs) Handles but_Anlegen.Click

        Dim oNewBericht As New bnMOBBasis.cls_Auftrag

        Dim sBearbeiter As String = objSettings.ALVEDORUserID
        ' Only the first two characters of the user ID are kept: "ABC" becomes "AB", while a
        ' shorter ID stays unchanged.
        If sBearbeiter.Length > 2 Then
            sBearbeiter = sBearbeiter.Substring(0, 2)
        End If
        ' The number is "~", a 12-digit yyMMddHHmmss timestamp and the user prefix, so it has at
        ' most 15 characters.
        oNewBericht.Montageauftragsnummer = "~" & Date.Now.ToString("yyMMddHHmmss") & sBearbeiter

        oNewBericht.VorgangsArt = 1
        oNewBericht.VorgangsNr = tb_VorgangsNr.Text
        oNewBericht.AbtNr = myProjekt.AbtNr
        ' Apostrophes are stripped from every text field, and both subject lines are joined with a
        ' line break.
        oNewBericht.Betreff = tb_Betreff1.Text.Replace("'", "") & vbNewLine & tb_Betreff2.Text.Replace("'", "")
        oNewBericht.Bemerkung = tb_Bemerkungen.Text.Replace("'", "")
        oNewBericht.AdrNrGes = myProjekt.ProjAdr
        oNewBericht.Wiedervorlage = cal_Berichtsdatum.Value
        oNewBericht.Status = 41
        oNewBericht.CreateDate = Date.Now
        oNewBericht.CreateUser = objSettings.ALVEDORUserID
        oNewBericht.MOBStatus = 0
        oNewBericht.MontageauftragsART = 3

        ' In copy mode the three completion fields are taken over from the source report.
        If bKopierModus = True And oKopierQuellBericht IsNot Nothing Then

            oNewBericht.AuftrAusgefArb = oKopierQuellBericht.AuftrAusgefArb
            oNewBericht.AuftrErledigt = oKopierQuellBericht.AuftrErledigt
            oNewBericht.AuftrErledigtZusatz = oKopierQuellBericht.AuftrErledigtZusatz

        End If

        If bnMOBBasis.clsFunctions.insertAuftrag(oNewBericht, 0) Then

            Dim BerichtID As Integer = -1
            ' The new record's ID is read back as the highest ID for type 3, so this must run
            ' directly after the insert.
            BerichtID = bnMOBBasis.clsFunctions.getAuftragMaxID(3, 0)

            bnMOBBasis.clsFunctions.insertAuftragLog(BerichtID, bnMOBBasis.clsFunctions.MontAuftragLogArt.Anlegen, -1, oNewBericht.CreateUser, False, 3, 0, "", "")

            If bKopierModus = True And oKopierQuellBericht IsNot Nothing Then

                Dim iPositionen As Integer = 0
                ' Positions are fetched by the source's order number and history value. Each
                ' position is re-keyed to the new order number, and only successful inserts are
                ' counted.
                For Each oPos As bnMOBBasis.cls_Position In bnMOBBasis.clsFunctions.getAuftragPositionen(oKopierQuellBericht.Montageauftragsnummer, 3, iKopierQuelleHistory).oPositionen

                    oPos.PosKey = bnMOBBasis.clsFunctions.getPosKey(oNewBericht.Montageauftragsnummer, oPos.PosNr)
                    oPos.PosProj = oNewBericht.Montageauftragsnummer
                    If bnMOBBasis.clsFunctions.insertAuftragPosition(oPos, 3, 0) Then
                        iPositionen = iPositionen + 1
                    End If

                Next

                Dim iAZten As Integer = 0
                ' Work-time rows are fetched by the source ID, moved to the new report date and
                ' linked to the new ID.
                For Each oAZt As bnMOBBasis.cls_Arbeitszeit In bnMOBBasis.clsFunctions.getAuftragAZten(oKopierQuellBericht.ID, 3, iKopierQuelleHistory)
                    oAZt.Datum = oNewBericht.Wiedervorlage
                    oAZt.fk_MontAuftragID = BerichtID
                    If bnMOBBasis.clsFunctions.insertAuftragAZt(oAZt, 3, 0) Then
                        iAZten = iAZten + 1
                    End If
                Next

                ' The summary appears only in copy mode; a plain new report closes without a
                ' message.
                MessageBox.Show("Der Tagesbericht wurde angelegt, es wurden " & iPositionen.ToString & " Infoeinträge sowie " & iAZten.ToString & " Arbeitszeit-Datensätze kopiert.", "Bericht kopiert", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)

            End If

            Me.Close()


        Else

            ' On failure the form stays open, so the user keeps the entered data and can retry.
            MessageBox.Show("Der Tagesbericht konnte nicht angelegt werden.", "Fehler beim Anlegen des Tagesberichtes", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)

        End If

    End Sub

    Private Sub but_Abbrechen_Click(sender As Object, e As EventArgs) Handles but_Abbrechen.Click

        ' Closes without saving anything; the placement is still saved by FormClosing.
        Me.Close()

    End Sub
#End Region

End Class
