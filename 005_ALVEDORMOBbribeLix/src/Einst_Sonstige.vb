' Shows a settings object on a form: it fills a dropdown with every value of the right enum,
' mirrors integer flags into checkboxes and combo selections, and, when a right is picked, colours
' a label by that right's level. The constructor fills the dropdown first and then calls
' AktualisiereAnzeige, which stores the settings in _myObjSettings for the selection handler to
' read later.
Imports ALVEDOR.MOB.melriTix

Public Class Einst_Sonstige


    Sub New(ByRef myObjSettings As clsSettings)

        InitializeComponent()

        AktualisereBenutzerrechtauswahl(myObjSettings)

        AktualisiereAnzeige(myObjSettings)
    End Sub


    Private Sub AktualisereBenutzerrechtauswahl(ByRef myObjSettings As clsSettings)
        ' Items are added in Enum.GetValues order, and the selection handler relies on that same
        ' order to map a dropdown index back to an enum value.
        For Each it As clsSettings.BenutzerRecht In [System].Enum.GetValues(GetType(clsSettings.BenutzerRecht))
            cb_Benutzerrecht.Items.Add(it)
        Next
    End Sub

    ''' <summary>
    ''' Set only by AktualisiereAnzeige; while it is Nothing, picking a right leaves the label
    ''' unchanged.
    ''' </summary>
    Private _myObjSettings As clsSettings

    Public Sub AktualisiereAnzeige(ByRef myObjSettings As clsSettings)

        _myObjSettings = myObjSettings

        lbl_MobMonteurVersion.Text = myObjSettings.MobMonteurVersion

        lbl_LANDataServiceURI.Text = myObjSettings.LANDataserviceURI

        ' Only the value 1 ticks a box; 0, 2 or -1 all leave it unticked, and the six blocks below
        ' follow the same rule.
        If myObjSettings.AllgArchivierenFunktion = 1 Then
            cb_AllgArchivierenFunktion.Checked = True
        Else
            cb_AllgArchivierenFunktion.Checked = False
        End If

        If myObjSettings.AllgParkenFunktion = 1 Then
            cb_AllgParkenFunktion.Checked = True
        Else
            cb_AllgParkenFunktion.Checked = False
        End If

        If myObjSettings.AllgAusgefArbErsteTextpos = 1 Then
            cb_AllgAusgefArbErsteTextpos.Checked = True
        Else
            cb_AllgAusgefArbErsteTextpos.Checked = False
        End If

        If myObjSettings.AutoDruckAuchOhneKdUnterschrift = 1 Then
            cb_AutoDruckOhneKdU.Checked = True
        Else
            cb_AutoDruckOhneKdU.Checked = False
        End If

        If myObjSettings.AllgArbeitErledigtPflichtfeld = 1 Then
            cb_ArbeitErledigtPflichtfeld.Checked = True
        Else
            cb_ArbeitErledigtPflichtfeld.Checked = False
        End If

        If myObjSettings.ArbZtNurEineLaufend = 1 Then
            cb_ArbZtNurEineLaufend.Checked = True
        Else
            cb_ArbZtNurEineLaufend.Checked = False
        End If

        If myObjSettings.AllgSynchMAErweitert = 1 Then
            cb_SyncProfilErweitert.Checked = True
        Else
            cb_SyncProfilErweitert.Checked = False
        End If


        ' A stored value outside the item range, for example 5 in a three-item list, makes
        ' SelectedIndex throw, and the empty Catch keeps the previous selection.
        Try
            cb_AllgAZtBeiAbschlussInPos.SelectedIndex = myObjSettings.AllgAZtBeiAbschlussInPosition
        Catch
        End Try

        Try
            cb_AllgTerminDurchAZtAktionAnpassen.SelectedIndex = myObjSettings.AllgTerminDurchAZtAktionAnpassen
        Catch
        End Try

    End Sub


    Private Sub cb_Benutzerrecht_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cb_Benutzerrecht.SelectedIndexChanged

        Dim theIndex As Integer = -1

        theIndex = cb_Benutzerrecht.SelectedIndex

        Dim r As clsSettings.BenutzerRecht = clsSettings.BenutzerRecht.AllgemeinesRecht

        Dim index As Integer = 0
        ' Walks the enum in dropdown order to find the selected position; with no selection (-1)
        ' nothing matches and r stays AllgemeinesRecht.
        For Each it As clsSettings.BenutzerRecht In [System].Enum.GetValues(GetType(clsSettings.BenutzerRecht))
            If theIndex = index Then
                r = CType(it, clsSettings.BenutzerRecht)
                Exit For
            End If
            index += 1
        Next

        Dim auth As Integer = -1

        If _myObjSettings IsNot Nothing Then
            auth = _myObjSettings.GetRight(r)
            ' 0-> no Right, 1-> can read, 2-> can write, 3-> can write && do this for others
            Select Case auth
                Case 0
                    lbl_Benutzerrecht.Text = "kein Recht"
                    lbl_Benutzerrecht.BackColor = Color.Red

                Case 1
                    lbl_Benutzerrecht.Text = "Lesen"
                    lbl_Benutzerrecht.BackColor = Color.Yellow

                Case 2
                    lbl_Benutzerrecht.Text = "Schreiben"
                    lbl_Benutzerrecht.BackColor = Color.LightBlue

                Case 3
                    lbl_Benutzerrecht.Text = "Vollzugriff"
                    lbl_Benutzerrecht.BackColor = Color.LightGreen

                Case Else
                    lbl_Benutzerrecht.Text = "k.A."
                    lbl_Benutzerrecht.BackColor = Color.LightGray

            End Select

        End If

    End Sub


End Class
