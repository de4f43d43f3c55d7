' A WinForms user control for viewing and editing the performed work of one order (cls_Auftrag):
' subject, work text, a done/not-done choice with extra text, and planned hours and a description
' for a follow-up order. Init must run before anything else: it stores settings, connector and
' order, adapts labels to the order type, locks fields for history data, decides whether demand
' reports (Bedarfsmeldung) may be created, fills the fields and only then sets IsInitialized.
' Edits go back through clsFunctions.updateAuftragSonstiges on focus loss or when the control is
' hidden while dirty, and the order object is updated only after a successful save. Text blocks
' from a lazily created clsTextbausteine are appended to the box named by myTxtBstEinfügen, with
' "{[...]}" placeholders filled in through a dialog.
Imports ALVEDOR.MOB.bnMOBTextbausteine
Imports ALVEDOR.MOB.melriTix

Public Class ctrlAuftragAusgefuehrteArbeiten

    Private objSettings As clsSettings
    Private objConnector As clsConnector

    ''' <summary>
    ''' Guards every save handler and the dirty flag, so events raised while Init fills the controls
    ''' write nothing back.
    ''' </summary>
    Private IsInitialized As Boolean = False
    ''' <summary>
    ''' Set only by text changes in tb_Sonst_AusgefArbeit and read only by the VisibleChanged
    ''' handler; the Leave handlers save whether or not it is set.
    ''' </summary>
    Private IsDirty As Boolean = False
    ''' <summary>
    ''' Makes the automatic "MMA" text-block insertion in AktualisiereAnzeige run at most once per
    ''' control instance, even when AktualisiereAnzeige is called again.
    ''' </summary>
    Private bTextBstAutomatikDone As Boolean = False

    ''' <summary>
    ''' Created on the first text-block button click; its TextbausteinRückgabe and
    ''' TextbausteinCtrlCharRückgabe events feed the two Uebernahme handlers below.
    ''' </summary>
    Private WithEvents myTextbausteine As clsTextbausteine

    ''' <summary>
    ''' Names the text box that receives text blocks and control characters.
    ''' </summary>
    Private Enum eTxtBstEinfügen
        tb_AusgefArbeit
        tb_ErledigtZusatz
    End Enum

    ''' <summary>
    ''' Starts at the work text box and is changed by each box's Leave handler, so it names the box
    ''' that last lost focus.
    ''' </summary>
    Private myTxtBstEinfügen As eTxtBstEinfügen = eTxtBstEinfügen.tb_AusgefArbeit

    Private myAuftrag As cls_Auftrag
    ''' <summary>
    ''' Value 1 marks history data: the subject and work text become read-only and the value is
    ''' passed on with every save.
    ''' </summary>
    Private iHistoryDaten As Integer = 0
    ''' <summary>
    ''' Number of demand reports found for this order; -1 means not counted yet, which happens when
    ''' the button is restricted to a user list. The link label click branches on this value.
    ''' </summary>
    Private _anzahlBedarfsmeldung As Integer = -1

    Public Sub New()

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' The order passed here is shared with the caller: successful saves write the entered values
    ''' straight into it.
    ''' </summary>
    Public Sub Init(ByRef myObjSettings As clsSettings, ByRef myObjConnector As clsConnector, _
                    ByRef oAuftrag As cls_Auftrag, ByVal iHistoryDaten As Integer)


        myAuftrag = oAuftrag

        Me.iHistoryDaten = iHistoryDaten

        objConnector = myObjConnector
        objSettings = myObjSettings

        ' Runs before the visibility checks below, because order types 3 and 4 hide the
        ' demand-report button here.
        AktualisiereLabels(myAuftrag.MontageauftragsART, iHistoryDaten)

        If iHistoryDaten = 1 Then
            tb_Sonst_Betreff.ReadOnly = True
            tb_Sonst_AusgefArbeit.ReadOnly = True
            rb_Sonst_ErledigtJa.Enabled = False
            rb_Sonst_ErledigtNein.Enabled = False
        End If

        'Button zur Bedarfsmeldung nur anzeigen, wenn für den angemeldeten Benutzer erlaubt ?
        If objSettings.BM_Benutzerauswahl = 1 Then
            ' Entries of BM_Benutzereinschraenkung are separated by LF, and only the text before
            ' the first colon is compared with the user ID, ignoring case. For example, the entry
            ' "ABC:xyz" matches user "abc".
            Dim b_bm_visiblephase As Boolean = False
            If objSettings.BM_Benutzereinschraenkung IsNot Nothing Then
                For Each strVisibleUser As String In objSettings.BM_Benutzereinschraenkung.Split(vbLf)
                    Dim strSplit() As String = strVisibleUser.Split(":")
                    If strSplit.Length >= 1 Then
                        If strSplit(0).ToUpper = objSettings.ALVEDORUserID.ToUpper Then
                            b_bm_visiblephase = True
                            Exit For
                        End If
                    End If
                Next
            End If
            ' In this branch SetLabeltextMaterialbedarf is not called, so _anzahlBedarfsmeldung
            ' stays -1 and the disabled label shows the restriction notice.
            If Not b_bm_visiblephase Then
                but_Bedarfsmeldung.Visible = False
                lbl_Materialbedarf.Text = "Bedarfsmeldung nur für eingeschränkte Benutzerauswahl aktiv - wenden Sie sich bitte an Ihren ALVEDOR-Verantwortlichen!"
                lbl_Materialbedarf.Enabled = False
            End If
        Else
            ' Without a user restriction the button is shown and the label gets the current
            ' demand-report count. For order type 3 or 4, SetLabeltextMaterialbedarf or
            ' AktualisiereLabels hides the button again.
            but_Bedarfsmeldung.Visible = True

            SetLabeltextMaterialbedarf()

        End If

        ' The follow-up fields are offered only while the order is not done (AuftrErledigt 0). The
        ' values 1 and -1 both hide them, and ToggleConfigFolgeAuftragVisible hides them anyway
        ' for every order type other than 0.
        If myAuftrag.AuftrErledigt = 0 Then
            ToggleConfigFolgeAuftragVisible(True)
        Else
            ToggleConfigFolgeAuftragVisible(False)
        End If


        ' Setting the radio buttons in AktualisiereAnzeige raises their CheckedChanged handlers,
        ' which may toggle the follow-up fields again. IsInitialized is still False at this point,
        ' so filling the text boxes does not mark the control dirty.
        AktualisiereAnzeige()

        IsInitialized = True

    End Sub

    ''' <summary>
    ''' Counts demand reports and puts the count into the link label. Order type 0 with a number
    ''' starting with "~" is counted by order number; every other order is counted by process type
    ''' and number. When the count is 0, the label keeps its current text.
    ''' </summary>
    Private Sub SetLabeltextMaterialbedarf()

        If myAuftrag.MontageauftragsART = 0 And myAuftrag.Montageauftragsnummer.StartsWith("~") Then
            _anzahlBedarfsmeldung = clsFunctions.GetAnzahlBedarfsmeldungenVonAuftrag(myAuftrag.Montageauftragsnummer)
            If _anzahlBedarfsmeldung > 0 Then
                lbl_Materialbedarf.Text = String.Format("{0} Bedarfsmeldung(en) zum Montageauftrag {1} vorhanden", _anzahlBedarfsmeldung, myAuftrag.Montageauftragsnummer)
            End If
        Else
            _anzahlBedarfsmeldung = clsFunctions.GetAnzahlBedarfsmeldungenVonVorgang(myAuftrag.VorgangsArt, myAuftrag.VorgangsNr, 10)
            If _anzahlBedarfsmeldung > 0 Then
                lbl_Materialbedarf.Text = String.Format("{0} Bedarfsmeldung(en) zum Vorgang {1} vorhanden", _anzahlBedarfsmeldung, myAuftrag.VorgangsNr)
            End If
        End If

        ' Order type 3 never offers the demand-report button, even when no user restriction
        ' applies.
        If myAuftrag.MontageauftragsART = 3 Then
            but_Bedarfsmeldung.Visible = False
        End If

    End Sub

    ''' <summary>
    ''' Shows or hides the follow-up order fields together with the demand-report label; b is forced
    ''' to False for every order type except 0.
    ''' </summary>
    Private Sub ToggleConfigFolgeAuftragVisible(ByVal b As Boolean)

        'Einstellungsmöglichkeiten Folgeauftrag nur bei Montageaufträgen anzeigen
        If myAuftrag.MontageauftragsART <> 0 Then
            b = False
        End If

        tb_Bemerkung_Folgeauftrag.Visible = b
        ni_PlanStundenFolgeauftrag.Visible = b
        lbl_BemerkungFolgeauftrag.Visible = b
        lbl_Materialbedarf.Visible = b
        lbl_PlanStunden_Text.Visible = b

        If b Then
            ' The extra-text box is 50 high while the follow-up fields share the space and 100
            ' high when they are hidden; the width is kept.
            tb_Sonst_ErledigtZusatz.Size = New Size(tb_Sonst_ErledigtZusatz.Size.Width, 50)
        Else
            tb_Sonst_ErledigtZusatz.Size = New Size(tb_Sonst_ErledigtZusatz.Size.Width, 100)
        End If

    End Sub

    ''' <summary>
    ''' Order type 0 keeps the designer texts unless the settings hold a non-empty override. Types 3
    ''' and 4 get fixed captions and lose the demand-report button. Other types are left unchanged.
    ''' </summary>
    Private Sub AktualisiereLabels(ByVal iMontageauftragsART As Integer, ByVal iHistoryDaten As Integer)

        If iMontageauftragsART = 0 Then
            If objSettings.MontAuftragLabelArbeitenErledigtOverride <> "" Then
                rb_Sonst_ErledigtJa.Text = objSettings.MontAuftragLabelArbeitenErledigtOverride
            End If

            If objSettings.MontAuftragLabelArbeitenNichtErledigtOverride <> "" Then
                rb_Sonst_ErledigtNein.Text = objSettings.MontAuftragLabelArbeitenNichtErledigtOverride
            End If

        ElseIf iMontageauftragsART = 3 Then

            lbl_Sonst_BetreffHeader.Text = "Betreff:"
            lbl_Sonst_AusgefArbeitHeader.Text = "Tätigkeiten / Arbeitsfortschritt"
            rb_Sonst_ErledigtJa.Text = "keine besonderen Vorkommnisse"
            rb_Sonst_ErledigtNein.Text = "besondere Vorkommnisse: "

            but_Bedarfsmeldung.Enabled = False
            but_Bedarfsmeldung.Visible = False

        ElseIf iMontageauftragsART = 4 Then

            lbl_Sonst_BetreffHeader.Text = "Aufmass-Bezeichnung:"
            lbl_Sonst_AusgefArbeitHeader.Text = "Sonstige Bemerkungen:"
            rb_Sonst_ErledigtJa.Text = "keine besonderen Vorkommnisse"
            rb_Sonst_ErledigtNein.Text = "besondere Vorkommnisse: "

            but_Bedarfsmeldung.Enabled = False
            but_Bedarfsmeldung.Visible = False

        End If

    End Sub


    ''' <summary>
    ''' Public, so the caller can refill the fields from the order object. Text blocks are inserted
    ''' automatically only on the first call that finds the work text empty.
    ''' </summary>
    Public Sub AktualisiereAnzeige()

        tb_Sonst_Betreff.Text = myAuftrag.Betreff
        ni_PlanStundenFolgeauftrag.Value = myAuftrag.FolgeauftragPlanstunden
        tb_Bemerkung_Folgeauftrag.Text = myAuftrag.FolgeauftragBeschreibung

        'Sonderverhalten, wenn Sonstiges, Text nicht in richigem CRLF-Format -> ersetze LF durch CRLF
        If Not myAuftrag.AuftrAusgefArb.Contains(vbCrLf) Then
            ' Text without any CRLF gets each LF expanded, e.g. "a\nb" becomes "a\r\nb". Text that
            ' already holds a CRLF is taken unchanged, even if it also contains lone LFs.
            tb_Sonst_AusgefArbeit.Text = myAuftrag.AuftrAusgefArb.Replace(vbLf, vbCrLf)
        Else
            tb_Sonst_AusgefArbeit.Text = myAuftrag.AuftrAusgefArb
        End If

        tb_Sonst_ErledigtZusatz.Text = myAuftrag.AuftrErledigtZusatz
        ' 0 selects "not done" and 1 selects "done". -1 clears both choices, except for order type
        ' 3, where "done" is preselected. Other values leave the radio buttons as they were.
        If myAuftrag.AuftrErledigt = 0 Then
            rb_Sonst_ErledigtNein.Checked = True
        ElseIf myAuftrag.AuftrErledigt = 1 Then
            rb_Sonst_ErledigtJa.Checked = True
        ElseIf myAuftrag.AuftrErledigt = -1 Then 'Sonderbehandlung
            rb_Sonst_ErledigtJa.Checked = False
            rb_Sonst_ErledigtNein.Checked = False
            If myAuftrag.MontageauftragsART = 3 Then
                rb_Sonst_ErledigtJa.Checked = True  'für Störungsmeldung standardmäßig vorbelegen
            End If
        End If

        'Füllen der Arbeiten mittels Textbaustein mit Regelung MMA 
        If myAuftrag.MontageauftragsART = 0 Then 'Nur für Montageauftrag prüfen
            ' Runs only for order type 0, only while the work box is empty and only once; the flag
            ' is set even when no block matched.
            If tb_Sonst_AusgefArbeit.Text = "" And Not bTextBstAutomatikDone Then  'nur überschreiben, wenn noch nichts in der Textbox steht

                ' Each returned block is checked in list order, and every matching block is
                ' appended, so several blocks can end up in the text.
                Dim listTB As List(Of cls_Textbaustein) = clsFunctions.getTextbausteineStartingWith("MMA")

                If listTB IsNot Nothing Then
                    If listTB.Count > 0 Then
                        For Each tb As cls_Textbaustein In listTB

                            ' The block's description must hold a "{[...]}" marker. Positions use
                            ' the first "{[" and the first "]}", so for "Abc{[1;1;RP;X]}" the
                            ' start is 3+2=5, the end is 13, the length is 8 and the marker
                            ' content is "1;1;RP;X".
                            If tb.Beschreibung.Contains("{[") And tb.Beschreibung.Contains("]}") Then
                                Dim VariableStartPosition As Integer = tb.Beschreibung.IndexOf("{[") + 2
                                Dim VariableEndPosition As Integer = tb.Beschreibung.IndexOf("]}")
                                Dim VariableLaenge = VariableEndPosition - VariableStartPosition
                                If VariableLaenge > 0 Then
                                    Dim VariableUnformatted As String = tb.Beschreibung.Substring(VariableStartPosition, VariableLaenge)
                                    If VariableUnformatted.Contains(";") Then
                                        Dim sseSplit() As String = VariableUnformatted.Split(";")
                                        ' Needs at least four fields. Field 0 must be "1" to make
                                        ' the rule active. Field 1 selects the mode. Field 2 lists
                                        ' allowed process-type letters and field 3 names a
                                        ' category; either may be empty to match all.
                                        If sseSplit.Length >= 4 Then
                                            If sseSplit(0) = "1" Then
                                                Dim strVorgangsArt As String = ""
                                                ' Process types 0, 1 and 2 map to R, P and W. Any
                                                ' other type leaves an empty string, and
                                                ' String.Contains("") is always true, so field 2
                                                ' then matches for every value.
                                                Select Case myAuftrag.VorgangsArt
                                                    Case 0 'REGIE
                                                        strVorgangsArt = "R"
                                                    Case 1 'PROJEKT
                                                        strVorgangsArt = "P"
                                                    Case 2 'WARTUNG
                                                        strVorgangsArt = "W"
                                                End Select
                                                If sseSplit(2).Contains(strVorgangsArt) Or sseSplit(2) = "" Then
                                                    ' The category comparison ignores case, so "x" in
                                                    ' field 3 matches the category "X".
                                                    If sseSplit(3).ToUpper = myAuftrag.Kategorie.ToUpper Or sseSplit(3) = "" Then

                                                        Dim übernehmen = False

                                                        ' Mode "1" inserts the block without asking, mode
                                                        ' "2" asks first, and any other mode skips the
                                                        ' block.
                                                        If sseSplit(1) = "1" Then
                                                            übernehmen = True
                                                        ElseIf sseSplit(1) = "2" Then
                                                            ' If showing the question fails, the block is
                                                            ' inserted as if the user had answered yes.
                                                            Try
                                                                ' The question shows the description with the whole
                                                                ' marker removed: Remove(start-2, length+4) cuts
                                                                ' from "{[" through "]}", so "Abc{[1;1;RP;X]}" is
                                                                ' shown as "Abc".
                                                                If MessageBox.Show("Möchten Sie den Textbaustein " & vbCrLf & vbCrLf & _
                                                                                            "'" & tb.Beschreibung.Remove(VariableStartPosition - 2, VariableLaenge + 4) & "'" & vbCrLf & vbCrLf & _
                                                                                            " nun in die Beschreibung der ausgeführten Arbeiten übernehmen ?", "Textbaustein übernehmen", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then
                                                                    übernehmen = True
                                                                End If
                                                            Catch ex As Exception
                                                                übernehmen = True
                                                            End Try

                                                        Else
                                                            'überspringen
                                                        End If

                                                        If übernehmen Then
                                                            ' The RTF content is converted to plain text and
                                                            ' passed through the same handler as a manual
                                                            ' selection. Line endings are therefore normalized,
                                                            ' placeholders resolved and the text appended to the
                                                            ' box named by myTxtBstEinfügen.
                                                            Dim einfügen = New TextbausteinEventArgs(clsFunctions.ConvertRtfToText(tb.TextInhalt))
                                                            myTextbausteine_Uebernahme(Nothing, einfügen)
                                                        End If
                                                    End If
                                                End If
                                            End If
                                        End If
                                    End If
                                End If
                            End If

                        Next
                    End If
                End If

                bTextBstAutomatikDone = True

            End If
        End If

    End Sub

    ''' <summary>
    ''' Saves whenever focus leaves the whole control, without checking IsDirty.
    ''' </summary>
    Private Sub ctrlAuftragAusgefuehrteArbeiten_Leave(sender As Object, e As System.EventArgs) Handles Me.Leave

        If IsInitialized Then
            ' -1 is saved when neither radio button is checked, matching the "neither" case in
            ' AktualisiereAnzeige.
            Dim iErledigt As Integer = -1
            If rb_Sonst_ErledigtJa.Checked Then
                iErledigt = 1
            ElseIf rb_Sonst_ErledigtNein.Checked Then
                iErledigt = 0
            End If

            ' Single quotes are stripped from both text fields, and the same stripped text is
            ' stored in the order below. The follow-up description is saved as typed.
            If clsFunctions.updateAuftragSonstiges(myAuftrag.ID, iErledigt, tb_Sonst_ErledigtZusatz.Text.Replace("'", ""), tb_Sonst_AusgefArbeit.Text.Replace("'", ""), myAuftrag.MontageauftragsART, iHistoryDaten,
                                                   ni_PlanStundenFolgeauftrag.Value, tb_Bemerkung_Folgeauftrag.Text) Then
                ' Reached only when the save reports success. On failure the controls keep the
                ' edits and the order object keeps its old values.
                IsDirty = False

                myAuftrag.AuftrErledigt = iErledigt
                myAuftrag.AuftrErledigtZusatz = tb_Sonst_ErledigtZusatz.Text.Replace("'", "")
                myAuftrag.AuftrAusgefArb = tb_Sonst_AusgefArbeit.Text.Replace("'", "")
                myAuftrag.FolgeauftragPlanstunden = ni_PlanStundenFolgeauftrag.Value
                myAuftrag.FolgeauftragBeschreibung = tb_Bemerkung_Folgeauftrag.Text
            End If
        End If
    End Sub

    ''' <summary>
    ''' Saves when the control is hidden, but only if the work text changed since the last
    ''' successful save. Changes to other fields alone do not pass the IsDirty check here.
    ''' </summary>
    Private Sub ctrlAuftragAusgefuehrteArbeiten_VisibleChanged(sender As Object, e As System.EventArgs) Handles Me.VisibleChanged
        If IsInitialized Then
            If Not Me.Visible Then
                If IsDirty Then
                    Dim iErledigt As Integer = -1
                    If rb_Sonst_ErledigtJa.Checked Then
                        iErledigt = 1
                    ElseIf rb_Sonst_ErledigtNein.Checked Then
                        iErledigt = 0
                    End If

                    If clsFunctions.updateAuftragSonstiges(myAuftrag.ID, iErledigt, tb_Sonst_ErledigtZusatz.Text.Replace("'", ""), tb_Sonst_AusgefArbeit.Text.Replace("'", ""), myAuftrag.MontageauftragsART, iHistoryDaten,
                                                           ni_PlanStundenFolgeauftrag.Value, tb_Bemerkung_Folgeauftrag.Text) Then
                        IsDirty = False

                        myAuftrag.AuftrErledigt = iErledigt
                        myAuftrag.AuftrErledigtZusatz = tb_Sonst_ErledigtZusatz.Text.Replace("'", "")
                        myAuftrag.AuftrAusgefArb = tb_Sonst_AusgefArbeit.Text.Replace("'", "")
                        myAuftrag.FolgeauftragPlanstunden = ni_PlanStundenFolgeauftrag.Value
                        myAuftrag.FolgeauftragBeschreibung = tb_Bemerkung_Folgeauftrag.Text
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' The first click creates and initializes the selector and opens it for the current target
    ''' box. Later clicks bring the same selector to the front with the new target. Clicking the
    ''' button normally takes focus from the text box first, so that box's Leave handler has already
    ''' set myTxtBstEinfügen.
    ''' </summary>
    Private Sub but_Textbaustein_Click(sender As Object, e As System.EventArgs) Handles but_Textbaustein.Click

        If myTextbausteine Is Nothing Then
            myTextbausteine = New bnMOBTextbausteine.clsTextbausteine
            myTextbausteine.init(objSettings, objConnector)

            Select Case myTxtBstEinfügen
                Case eTxtBstEinfügen.tb_AusgefArbeit
                    myTextbausteine.showTextbausteine(bnMOBTextbausteine.clsTextbausteine.AufrufOrt.Auftrag_SonstArbeiten_ausgeführte_Arbeiten, True)
                Case eTxtBstEinfügen.tb_ErledigtZusatz
                    myTextbausteine.showTextbausteine(bnMOBTextbausteine.clsTextbausteine.AufrufOrt.Auftrag_SonstArbeiten_Zusatz, True)
            End Select
        Else

            Select Case myTxtBstEinfügen
                Case eTxtBstEinfügen.tb_AusgefArbeit
                    myTextbausteine.bringToFront(bnMOBTextbausteine.clsTextbausteine.AufrufOrt.Auftrag_SonstArbeiten_ausgeführte_Arbeiten, True)
                Case eTxtBstEinfügen.tb_ErledigtZusatz
                    myTextbausteine.bringToFront(bnMOBTextbausteine.clsTextbausteine.AufrufOrt.Auftrag_SonstArbeiten_Zusatz, True)
            End Select
        End If

    End Sub

    Private Sub but_Bedarfsmeldung_Click(sender As Object, e As System.EventArgs) Handles but_Bedarfsmeldung.Click

        CreateNewBedarfsmeldung(False)

    End Sub

    ''' <summary>
    ''' Asks first, then builds a demand report from the order and its process, inserts it, links it
    ''' to the order number and flags the order. When modal is True the editor window is shown with
    ''' this control as owner; otherwise it opens as an MDI child of the main form.
    ''' </summary>
    Private Sub CreateNewBedarfsmeldung(ByVal modal As Boolean)
        If MessageBox.Show("Möchten Sie für diesen Auftrag eine Bedarfsmeldung erstellen ? " & vbCrLf & vbCrLf & _
                                "Bedarfsmeldungen dienen zur firmeninternen Anmeldung eines Materialbedarfs.", _
                                "Bedarfsmeldung erzeugen ?", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then


            Dim bm As New cls_BedarfsMeldung

            Dim tmpALVEDORUserID As String = objSettings.ALVEDORUserID
            ' Only the first two characters of the user ID go into the number, e.g. "ABC"
            ' contributes "AB". A shorter ID is used whole.
            If tmpALVEDORUserID.Length > 2 Then tmpALVEDORUserID = tmpALVEDORUserID.Substring(0, 2)
            ' The number starts with "~" followed by a 12-digit timestamp down to the second, so
            ' two reports from the same user in the same second get the same number.
            bm.Nummer = "~" & DateTime.Now.ToString("yyMMddHHmmss") & tmpALVEDORUserID
            bm.Text = "zu MA # " & myAuftrag.Montageauftragsnummer
            bm.Hinweis = "Übernommen am " & DateTime.Now.ToString("dd.MM.yyyy HH:mm") & " von " & objSettings.ALVEDORUserID & vbCrLf


            ' Process type 1 takes the clerk, department and site address from the project, and
            ' type 0 from the Regie order; both steps are skipped if the lookup returns Nothing.
            ' Process types other than 0 to 4 leave the process fields unset.
            Select Case myAuftrag.VorgangsArt
                Case 1 'Projekt
                    bm.VorgangsArt = 1
                    bm.VorgangsNr = myAuftrag.VorgangsNr

                    Dim proj As cls_Projekt = clsFunctions.getProjekt(myAuftrag.VorgangsNr)
                    If proj IsNot Nothing Then
                        bm.Sachbearbeiter = proj.SachBearb
                        bm.AbtNr = proj.AbtNr
                        bm.KommissionsAdresse = proj.BauHrAdr
                    End If

                Case 0 'Regie
                    bm.VorgangsArt = 0
                    bm.VorgangsNr = myAuftrag.VorgangsNr

                    Dim ra As cls_Regieauftrag = clsFunctions.getRegieauftrag(myAuftrag.VorgangsNr)
                    If ra IsNot Nothing Then
                        bm.Sachbearbeiter = ra.SachBearb
                        bm.AbtNr = CInt(ra.AbtNr.ToString())
                        bm.KommissionsAdresse = ra.BauHrAdr
                    End If

                Case 2 'Wartung
                    bm.VorgangsArt = 2
                    bm.VorgangsNr = myAuftrag.VorgangsNr
                    bm.WAnlagenNr = myAuftrag.WAnlagenNr

                    ' The clerk comes from the first maintenance order of the system, if there is
                    ' any.
                    Dim wAufträge As List(Of cls_WartungAuftrag) = clsFunctions.getWartAufträge(myAuftrag.WAnlagenNr)
                    If wAufträge IsNot Nothing Then
                        If wAufträge.Count > 0 Then
                            bm.Sachbearbeiter = wAufträge.Item(0).SachBearb
                        End If
                    End If

                    Dim wa As cls_Wartungsanlage = clsFunctions.getWartungsanlage(myAuftrag.WAnlagenNr)
                    If wa IsNot Nothing Then
                        bm.AbtNr = wa.AbteilungsNr
                        bm.KommissionsAdresse = wa.EigentuemerAdr
                        ' The owner's address is preferred; the system's own address is used only
                        ' when the owner address is empty.
                        If wa.EigentuemerAdr = "" Then
                            bm.KommissionsAdresse = wa.AnlagenAdr
                        End If
                    End If

                Case 3 'Sonstige Arbeiten, gibt kein Etikett
                    bm.VorgangsArt = 3
                    bm.VorgangsNr = "" 'intern für eindeutige autom. Vorgänge, hier Ersatzvorgangsnr
                    bm.AbtNr = myAuftrag.AbtNr

                Case 4 'Aufmass, = Montageauftrag
                    bm.VorgangsArt = 4
                    bm.VorgangsNr = myAuftrag.Montageauftragsnummer
                    bm.AbtNr = myAuftrag.AbtNr

            End Select

            bm.Status = 1
            bm.MOBStatus = 0
            bm.Herkunft = 1

            bm.ErstelltAm = DateTime.Now
            bm.ErstelltVon = objSettings.ALVEDORUserID
            bm.GeändertAm = DateTime.Now
            bm.GeändertVon = objSettings.ALVEDORUserID

            ' On success, the new report's ID is read as the current maximum ID and used to open
            ' the editor.
            If clsFunctions.insertBedarfsMeldung(bm) Then

                Dim newBedarfsMeldung As Integer = -1

                newBedarfsMeldung = clsFunctions.getBedarfsMeldungMAXID()

                ' Links the report number to the order number, so later counts and lookups by
                ' order number find this report.
                clsFunctions.insertBedarfsmeldungZuordnung(bm.Nummer, myAuftrag.Montageauftragsnummer)
                clsFunctions.updateAuftragMobBedarfsmeldung(myAuftrag.Montageauftragsnummer, 1)

                If modal Then
                    Dim frmBM As New frmBMbearbeitung(objSettings, objConnector, newBedarfsMeldung, CStr(-1), False)
                    frmBM.Show(Me)
                Else
                    frmMainForm.OpenMdiForm(clsFunctions.bribeLixForms.BedarfsmeldungBearbeiten, "AUFTRUEB=TRUE", "", newBedarfsMeldung, -1)
                End If
            Else
                MessageBox.Show("Die Bedarfsmeldung konnte nicht angelegt werden.", "Fehler beim Anlegen der Bedarfsmeldung", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Nothing in the shown code disables the button again; entering either text box enables it.
    ''' </summary>
    Private Sub tb_Sonst_AusgefArbeit_Enter(sender As Object, e As System.EventArgs) Handles tb_Sonst_AusgefArbeit.Enter

        but_Textbaustein.Enabled = True

    End Sub

    ''' <summary>
    ''' Sets the text-block target and saves immediately, without checking IsDirty. Clearing IsDirty
    ''' on success prevents a second save when the control is hidden.
    ''' </summary>
    Private Sub tb_Sonst_AusgefArbeit_Leave(sender As Object, e As System.EventArgs) Handles tb_Sonst_AusgefArbeit.Leave

        myTxtBstEinfügen = eTxtBstEinfügen.tb_AusgefArbeit

        If IsInitialized Then

            Dim iErledigt As Integer = -1
            If rb_Sonst_ErledigtJa.Checked Then
                iErledigt = 1
            ElseIf rb_Sonst_ErledigtNein.Checked Then
                iErledigt = 0
            End If

            If clsFunctions.updateAuftragSonstiges(myAuftrag.ID, iErledigt, tb_Sonst_ErledigtZusatz.Text.Replace("'", ""), tb_Sonst_AusgefArbeit.Text.Replace("'", ""), myAuftrag.MontageauftragsART, iHistoryDaten, _
                                                   ni_PlanStundenFolgeauftrag.Value, tb_Bemerkung_Folgeauftrag.Text) Then
                IsDirty = False

                myAuftrag.AuftrErledigt = iErledigt
                myAuftrag.AuftrErledigtZusatz = tb_Sonst_ErledigtZusatz.Text.Replace("'", "")
                myAuftrag.AuftrAusgefArb = tb_Sonst_AusgefArbeit.Text.Replace("'", "")
                myAuftrag.FolgeauftragPlanstunden = ni_PlanStundenFolgeauftrag.Value
                myAuftrag.FolgeauftragBeschreibung = tb_Bemerkung_Folgeauftrag.Text
            End If
        End If

    End Sub

    Private Sub tb_Sonst_AusgefArbeit_TextChanged(sender As Object, e As EventArgs) Handles tb_Sonst_AusgefArbeit.TextChanged
        If IsInitialized Then
            IsDirty = True
        End If

    End Sub

    Private Sub tb_Sonst_AusgefArbeit_KeyDown(sender As Object, e As KeyEventArgs) Handles tb_Sonst_AusgefArbeit.KeyDown

        ' Ctrl+D puts a header with user ID, date and time on a new first line. It is ignored
        ' while the box is disabled or read-only, for example for history data.
        If e.KeyCode = Keys.D And e.Control Then
            If tb_Sonst_AusgefArbeit.Enabled And Not tb_Sonst_AusgefArbeit.ReadOnly Then

                Dim headertext As String = objSettings.ALVEDORUserID & " " & DateTime.Now.ToString("dd.MM.yyyy HH:mm") & ": "
                tb_Sonst_AusgefArbeit.Text = headertext & vbCrLf & tb_Sonst_AusgefArbeit.Text
                ' Places the caret right after the header, so typing continues there. For a
                ' 3-character user ID the header is 3+1+16+2 = 22 characters long.
                tb_Sonst_AusgefArbeit.SelectionStart = headertext.Length
                tb_Sonst_AusgefArbeit.ScrollToCaret()
            End If
        End If
    End Sub

    Private Sub tb_Sonst_ErledigtZusatz_Enter(sender As Object, e As System.EventArgs) Handles tb_Sonst_ErledigtZusatz.Enter
        but_Textbaustein.Enabled = True
    End Sub

    ''' <summary>
    ''' Sets the target only; this box's text is saved by the next save triggered through the work
    ''' text box or the control itself.
    ''' </summary>
    Private Sub tb_Sonst_ErledigtZusatz_Leave(sender As Object, e As System.EventArgs) Handles tb_Sonst_ErledigtZusatz.Leave
        myTxtBstEinfügen = eTxtBstEinfügen.tb_ErledigtZusatz
    End Sub

    ''' <summary>
    ''' Normalizes the text to CRLF line endings, resolves placeholders and appends the result to
    ''' the target box. For example, "a\rb\nc\r\nd" becomes "a\r\nb\r\nc\r\nd" after the three
    ''' replacements.
    ''' </summary>
    Private Sub myTextbausteine_Uebernahme(sender As Object, e As TextbausteinEventArgs) Handles myTextbausteine.TextbausteinRückgabe

        Dim strText As String = e.Textauswahl
        strText = strText.Replace(vbCrLf, vbLf)
        strText = strText.Replace(vbCr, vbLf)
        strText = strText.Replace(vbLf, vbCrLf)

        'vor einfügen checken, ob Textbaustein Platzhalter enthält
        Dim rounds As Integer = 0
        ' Each round handles the first "{[" and the first "]}". The round cap of 101 ends the loop
        ' when a marker cannot be resolved, since an unparsed marker stays in the text and is
        ' found again on the next round.
        Do While strText.Contains("{[") And rounds <= 100
            If strText.Contains("{[") And strText.Contains("]}") Then
                Dim VariableStartPosition As Integer = strText.IndexOf("{[") + 2
                Dim VariableEndPosition As Integer = strText.IndexOf("]}")

                Dim VariableLaenge = VariableEndPosition - VariableStartPosition

                If VariableLaenge > 0 Then
                    Dim VariableUnformatted As String = strText.Substring(VariableStartPosition, VariableLaenge)

                    If VariableUnformatted.Contains(";") Then 'parsen, um summary text und ersetzenden Platzhalter zu bekommen.
                        Dim sseSplit() As String = VariableUnformatted.Split(";")
                        Dim sseEntityType As Integer = -1
                        Dim sseEntityName As String = ""
                        ' The content must contain ";" and start with an integer; field 0 is the
                        ' placeholder type and field 1 its name. For example, "{[3;Raumname]}"
                        ' opens the dialog with 3 and "Raumname".
                        If Integer.TryParse(sseSplit(0), sseEntityType) Then
                            sseEntityName = sseSplit(1)
                            If sseEntityName.Length >= 0 Then
                                Using frmSSE As New frmPosPlatzhalter(sseEntityType, sseEntityName, "")
                                    frmSSE.ShowDialog()
                                    Dim strReplace As String = frmSSE.tb_Platzhalter.Text
                                    ' The dialog's text replaces every occurrence of the exact
                                    ' marker text, so repeated identical markers are filled with a
                                    ' single prompt.
                                    strText = strText.Replace(strText.Substring(VariableStartPosition - 2, VariableLaenge + 4), strReplace)
                                End Using
                            End If
                        End If
                    End If
                End If
            End If
            rounds = rounds + 1
        Loop

        Select Case myTxtBstEinfügen
            Case eTxtBstEinfügen.tb_AusgefArbeit
                ' Read-only is checked only for the work box, because Init makes only that box and
                ' the subject read-only for history data.
                If tb_Sonst_AusgefArbeit.ReadOnly Then Exit Select
                tb_Sonst_AusgefArbeit.Text = tb_Sonst_AusgefArbeit.Text & strText
                ' Text set from code is not limited by MaxLength, so the result is cut to
                ' MaxLength by hand, dropping the end of the inserted block.
                If tb_Sonst_AusgefArbeit.Text.Length > tb_Sonst_AusgefArbeit.MaxLength Then
                    tb_Sonst_AusgefArbeit.Text = tb_Sonst_AusgefArbeit.Text.Substring(0, tb_Sonst_AusgefArbeit.MaxLength)
                End If
            Case eTxtBstEinfügen.tb_ErledigtZusatz
                tb_Sonst_ErledigtZusatz.Text = tb_Sonst_ErledigtZusatz.Text & strText
                If tb_Sonst_ErledigtZusatz.Text.Length > tb_Sonst_ErledigtZusatz.MaxLength Then
                    tb_Sonst_ErledigtZusatz.Text = tb_Sonst_ErledigtZusatz.Text.Substring(0, tb_Sonst_ErledigtZusatz.MaxLength)
                End If
        End Select

    End Sub

    ''' <summary>
    ''' Applies a control character from the selector to the target box. CRLF is appended and capped
    ''' at MaxLength, backspace removes the last character, and any other character is ignored.
    ''' </summary>
    Private Sub myTextbausteine_CtrlCharUebernahme(sender As Object, e As TextbausteinControlCharsEventArgs) Handles myTextbausteine.TextbausteinCtrlCharRückgabe

        Select Case myTxtBstEinfügen
            Case eTxtBstEinfügen.tb_AusgefArbeit
                If tb_Sonst_AusgefArbeit.ReadOnly Then Exit Select
                Select Case e.ControlChar
                    Case vbCrLf
                        tb_Sonst_AusgefArbeit.Text = tb_Sonst_AusgefArbeit.Text & e.ControlChar
                        If tb_Sonst_AusgefArbeit.Text.Length > tb_Sonst_AusgefArbeit.MaxLength Then
                            tb_Sonst_AusgefArbeit.Text = tb_Sonst_AusgefArbeit.Text.Substring(0, tb_Sonst_AusgefArbeit.MaxLength)
                        End If
                    Case vbBack
                        If tb_Sonst_AusgefArbeit.Text.Length > 0 Then
                            ' Removes one character only, so a text ending in CRLF keeps its CR.
                            tb_Sonst_AusgefArbeit.Text = tb_Sonst_AusgefArbeit.Text.Substring(0, tb_Sonst_AusgefArbeit.Text.Length - 1)
                        End If
                End Select

            Case eTxtBstEinfügen.tb_ErledigtZusatz
                Select Case e.ControlChar
                    Case vbCrLf
                        tb_Sonst_ErledigtZusatz.Text = tb_Sonst_ErledigtZusatz.Text & e.ControlChar
                        If tb_Sonst_ErledigtZusatz.Text.Length > tb_Sonst_ErledigtZusatz.MaxLength Then
                            tb_Sonst_ErledigtZusatz.Text = tb_Sonst_ErledigtZusatz.Text.Substring(0, tb_Sonst_ErledigtZusatz.MaxLength)
                        End If
                    Case vbBack
                        If tb_Sonst_ErledigtZusatz.Text.Length > 0 Then
                            tb_Sonst_ErledigtZusatz.Text = tb_Sonst_ErledigtZusatz.Text.Substring(0, tb_Sonst_ErledigtZusatz.Text.Length - 1)
                        End If
                End Select

        End Select
    End Sub

    ''' <summary>
    ''' Choosing "done" hides the follow-up fields. Both radio handlers fire when the choice
    ''' switches, and the two handlers always agree in that case.
    ''' </summary>
    Private Sub rb_Sonst_ErledigtJa_CheckedChanged(sender As Object, e As EventArgs) Handles rb_Sonst_ErledigtJa.CheckedChanged
        If rb_Sonst_ErledigtJa.Checked Then
            ToggleConfigFolgeAuftragVisible(False)
        Else
            ToggleConfigFolgeAuftragVisible(True)
        End If
    End Sub

    Private Sub rb_Sonst_ErledigtNein_CheckedChanged(sender As Object, e As EventArgs) Handles rb_Sonst_ErledigtNein.CheckedChanged
        If rb_Sonst_ErledigtNein.Checked Then
            ToggleConfigFolgeAuftragVisible(True)
        Else
            ToggleConfigFolgeAuftragVisible(False)
        End If
    End Sub

    ''' <summary>
    ''' With no counted reports, including the -1 "not counted" state, a new report is created. With
    ''' exactly one, that report opens in the editor. With more than one, the demand-report list
    ''' opens.
    ''' </summary>
    Private Sub lbl_Materialbedarf_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lbl_Materialbedarf.LinkClicked

        If _anzahlBedarfsmeldung <= 0 Then

            CreateNewBedarfsmeldung(True)
            ' SetLabeltextMaterialbedarf recounts right after and overwrites this value with the
            ' stored count.
            _anzahlBedarfsmeldung = 1
            SetLabeltextMaterialbedarf()

        ElseIf _anzahlBedarfsmeldung = 1 Then

            Dim strBMId As String = ""
            strBMId = clsFunctions.GetTopBedarfsmeldungIdVonMontageauftrag(myAuftrag.Montageauftragsnummer)
            Dim iBMId As Integer = -1
            ' The editor opens only if the returned ID parses as an integer; an empty result opens
            ' nothing.
            If Integer.TryParse(strBMId, iBMId) Then
                Dim frmBM As New frmBMbearbeitung(objSettings, objConnector, CInt(strBMId), CStr(-1), False)
                frmBM.Show(Me)
            End If

        ElseIf _anzahlBedarfsmeldung > 1 Then

            frmMainForm.OpenMdiForm(clsFunctions.bribeLixForms.Bedarfsmeldungen, "", "", -1, -1)

        End If

    End Sub

End Class
