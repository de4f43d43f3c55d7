' Constructs the order overview form: it stores the shared settings and connector, then adapts the
' controls to them. Two commands in the reconciliation context menu are disabled based on user
' rights. Two optional individual-time tabs are either removed or relabeled. A label listing
' additional staff is built. The remaining fields hold filter, history, grid and sort state used
' elsewhere in the class.
Option Explicit On

Imports System.Drawing.Color
Imports System.Windows.Forms
Imports VB = Microsoft.VisualBasic
Imports System.Math
Imports ALVEDOR.MOB.melriTix
Imports ALVEDOR.MOB.melriTix.clsFunctions
Imports C1.Win.C1FlexGrid
Imports Janus.Windows.GridEX


Partial Public Class frmAuftragsuebersicht
    Inherits ALVEDOR.MOB.bnMOBForm.bnMOBForm

    Private Anzeigefilter As eAnzeigeFilter = eAnzeigeFilter.Filter_Alle
    Private iHistoryDaten As Int32 = 0

    Private iMontageauftragsART As Int32 = 0
    Private GridComplete As Boolean = False
    Private cb_HistoryDBsInitialized As Boolean = False

    Private iIDAuftragMarkierung As Int32 = -1
    Private iSortColLast As Int32 = -1


    Public Sub New(ByRef myObjSettings As clsSettings, ByRef myObjConnector As clsConnector, iIDMarkierung As Int32)
        Dim i As Int32

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' objSettings must be assigned here, because every check below reads it.
        objSettings = myObjSettings
        objConnector = myObjConnector

        ' TabControl Anpassungen
        ' ***********************************************************************
        If objSettings.GetRight(Global.ALVEDOR.MOB.melriTix.clsSettings.BenutzerRecht.AuftragsübersichtRW) < 2 Then
            ' These inner checks run only when the AuftragsübersichtRW right is below 2; at 2 or
            ' higher, both commands keep their designer state.
            If myObjSettings.GetRight(Global.ALVEDOR.MOB.melriTix.clsSettings.BenutzerRecht.MontageauftragAbgleichTechnikerDelegieren) < 2 Then
                ContMen_Abgleich.Commands("ABGLEICH_DELEGIEREN").Enabled = Janus.Windows.UI.InheritableBoolean.False
            End If

            If myObjSettings.GetRight(Global.ALVEDOR.MOB.melriTix.clsSettings.BenutzerRecht.MontageauftragAbgleichRegiepositionenMarkieren) < 2 Then
                ContMen_Abgleich.Commands("ABGLEICH_MARKIERT").Enabled = Janus.Windows.UI.InheritableBoolean.False
            End If
        End If

        ' A Zeit1Aktiv of 0 removes the whole tab; any other value keeps it and labels the tab and
        ' its three buttons from settings.
        If objSettings.Zeit1Aktiv = 0 Then
            TabControl_Auftragsdetails.TabPages.RemoveByKey("tab_AktionIndividuell1")
        Else
            TabControl_Auftragsdetails.TabPages.Item("tab_AktionIndividuell1").Text = objSettings.Zeit1Bezeichnung
            but_AktionInd1Start.Text = objSettings.Zeit1Start
            but_AktionInd1Pause.Text = objSettings.Zeit1Pause
            but_AktionInd1Beenden.Text = objSettings.Zeit1Stop
        End If

        ' The second individual-time tab follows the same rule, using the Zeit2 settings.
        If objSettings.Zeit2Aktiv = 0 Then
            TabControl_Auftragsdetails.TabPages.RemoveByKey("tab_AktionIndividuell2")
        Else
            TabControl_Auftragsdetails.TabPages.Item("tab_AktionIndividuell2").Text = objSettings.Zeit2Bezeichnung
            but_AktionInd2Start.Text = objSettings.Zeit2Start
            but_AktionInd2Pause.Text = objSettings.Zeit2Pause
            but_AktionInd2Beenden.Text = objSettings.Zeit2Stop
        End If

        If Not objSettings.PersonalZusätzlich Is Nothing Then
            If objSettings.PersonalZusätzlich.Count >= 1 Then
                ' Any exception, such as one raised inside getMonteur, is swallowed, and the three
                ' labels keep their previous text.
                Try
                    Dim myString As String = "auch für Zusatzpersonal (+ " & objSettings.PersonalZusätzlich.Count.ToString & "): "
                    Dim tempmonteur As cls_Monteur
                    Dim index As Int32 = 0

                    ' Because i is Int32, each entry is converted to Int32 before the monteur
                    ' lookup.
                    For Each i In objSettings.PersonalZusätzlich
                        If index > 0 Then
                            myString &= " / "
                        End If
                        tempmonteur = getMonteur(i)
                        myString &= tempmonteur.Name
                        index = index + 1
                    Next

                    ' The text is capped at 89 characters plus " ...". A 100-character text
                    ' becomes 93 characters.
                    If myString.Length > 90 Then
                        myString = myString.Substring(0, 89) & " ..."
                    End If

                    ' The same text goes to all three action tabs' labels.
                    lbl_Aktion_Zusatzpersonal.Text = myString
                    lbl_AktionInd1_Zusatzpersonal.Text = myString
                    lbl_AktionInd2_Zusatzpersonal.Text = myString
                Catch
                End Try
            End If
        End If

        cb_AdresseArt.SelectedIndex = 0
        ' The value is kept in iIDAuftragMarkierung for later use by the class.
        iIDAuftragMarkierung = iIDMarkierung
    End Sub

End Class
