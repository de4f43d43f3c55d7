''' <summary>
''' Lets the user choose additional fitters alongside the logged-in one, keeping their personnel
''' numbers in lPersNr. AktualisiereAnzeige reads that list and the own number from the settings,
''' shows the logged-in fitter and rebuilds both grids through AktualisiereGrids. The add and remove
''' buttons change lPersNr and then rebuild the grids. The own fitter is kept out of lPersNr and is
''' instead shown as a fixed row at the top of the selected grid.
''' </summary>
Public Class Einst_Personal

    Public lPersNr As New List(Of Integer)
    ''' <summary>
    ''' Stays -1 until AktualisiereAnzeige reads the logged-in fitter's number.
    ''' </summary>
    Private EigenePersNr As Integer = -1


    Public Sub New(ByRef myObjSettings As ALVEDOR.MOB.melriTix.clsSettings)
        InitializeComponent()
        AktualisiereAnzeige(myObjSettings)
    End Sub

    Public Sub AktualisiereAnzeige(ByRef myObjSettings As ALVEDOR.MOB.melriTix.clsSettings)

        ' This takes the settings' own list object, so the buttons' Add and Remove change
        ' PersonalZusätzlich directly, unless it was Nothing and a fresh list is used.
        lPersNr = myObjSettings.PersonalZusätzlich
        If lPersNr Is Nothing Then lPersNr = New List(Of Integer)

        'komm25 - eigene Personalnummer nicht in Liste verfügbare Monteure anzeigen
        EigenePersNr = myObjSettings.ALVEDORMonteurPersonalNr
        If lPersNr IsNot Nothing AndAlso lPersNr.Contains(EigenePersNr) Then lPersNr.Remove(EigenePersNr)
        'komm25 - eigene Personalnummer nicht in Liste verfügbare Monteure anzeigen ===

        If myObjSettings.ALVEDORFirmenID <> "" Then
            ' A number below 1 means no fitter is linked to the user.
            If myObjSettings.ALVEDORMonteurPersonalNr < 1 Then
                lbl_AngemeldeterMonteurValue.Text = "kein korrespondierender Monteur zu Benutzer '" & myObjSettings.ALVEDORUserID & "' hinterlegt !"
            Else
                lbl_AngemeldeterMonteurValue.Text = myObjSettings.ALVEDORMonteurName & " (" & myObjSettings.ALVEDORMonteurPersonalNr.ToString & ")"
            End If

            AktualisiereGrids()
        End If
    End Sub


    Private Sub AktualisiereGrids()
        ' Counts down so each removal leaves the rows still to be removed at their indexes; row 0,
        ' the header, is kept.
        For i As Integer = (Grid_VerfügbareMonteure.Rows.Count - 1) To 1 Step -1
            Grid_VerfügbareMonteure.Rows.Remove(i)
        Next
        ' Undoes the Fixed = 2 from an earlier rebuild so each rebuild starts with only the header
        ' fixed.
        Grid_AusgewählteMonteure.Rows.Fixed = 1
        For i As Integer = (Grid_AusgewählteMonteure.Rows.Count - 1) To 1 Step -1
            Grid_AusgewählteMonteure.Rows.Remove(i)
        Next

        ' Each counter is the index of the next row to fill, starting below the header, matching
        ' the row just appended by Rows.Add.
        Dim cntrAvail As Integer = 1
        Dim cntrAddAvail As Integer = 1

        Dim lMonteure As List(Of ALVEDOR.MOB.melriTix.cls_Monteur) = ALVEDOR.MOB.melriTix.clsFunctions.getMonteure
        Dim AktMonteur As ALVEDOR.MOB.melriTix.cls_Monteur = ALVEDOR.MOB.melriTix.clsFunctions.getMonteur(EigenePersNr)

        'komm25 - Eigenen Monteur in Liste der ausgewählten Monteure aufnehmen
        If Not AktMonteur Is Nothing Then
            If AktMonteur.PersonalNr > 0 Then
                With Grid_AusgewählteMonteure
                    Dim z = .Rows.Add
                    .SetData(cntrAddAvail, "PersonalNr", AktMonteur.PersonalNr, False)
                    .SetData(cntrAddAvail, "Name", AktMonteur.Name, False)
                End With

                ' Makes the own fitter's row fixed, so, for example, the first extra fitter lands
                ' at row 2.
                Grid_AusgewählteMonteure.Rows.Fixed = 2
                cntrAddAvail += 1
            End If
        End If
        'komm25 - Eigenen Monteur in Liste der ausgewählten Monteure aufnehmen ===

        For Each Monteur As ALVEDOR.MOB.melriTix.cls_Monteur In lMonteure

            'komm25 - eigene Personalnummer nicht in Liste verfügbare Monteure anzeigen
            If Monteur.PersonalNr = EigenePersNr Then
                Continue For
            ElseIf lPersNr.Contains(Monteur.PersonalNr) Then
                'komm25 - eigene Personalnummer nicht in Liste verfügbare Monteure anzeigen ===

                With Grid_AusgewählteMonteure
                    Dim z = .Rows.Add
                    .SetData(cntrAddAvail, "PersonalNr", Monteur.PersonalNr, False)
                    .SetData(cntrAddAvail, "Name", Monteur.Name, False)
                End With
                cntrAddAvail += 1
            Else
                With Grid_VerfügbareMonteure
                    Dim z = .Rows.Add
                    .SetData(cntrAvail, "PersonalNr", Monteur.PersonalNr, False)
                    .SetData(cntrAvail, "Name", Monteur.Name, False)
                End With
                cntrAvail += 1
            End If
        Next

    End Sub

    Private Sub but_HinzufügenMonteur_Click(sender As Object, e As EventArgs) Handles but_HinzufügenMonteur.Click
        If Grid_VerfügbareMonteure.RowSel > 0 Then
            Try
                ' A missing or non-numeric cell makes Parse throw; the click then only refreshes
                ' the grids.
                lPersNr.Add(Integer.Parse(Grid_VerfügbareMonteure.GetData(Grid_VerfügbareMonteure.RowSel, "PersonalNr").ToString))
            Catch

            End Try

            AktualisiereGrids()
        End If
    End Sub
    Private Sub but_EntferneMonteur_Click(sender As Object, e As EventArgs) Handles but_EntferneMonteur.Click
        If Grid_AusgewählteMonteure.RowSel > 0 Then
            Try
                ' If the selected number is not in lPersNr, Remove returns False and nothing
                ' changes.
                lPersNr.Remove(Integer.Parse(Grid_AusgewählteMonteure.GetData(Grid_AusgewählteMonteure.RowSel, "PersonalNr").ToString))
            Catch

            End Try

            AktualisiereGrids()
        End If
    End Sub
End Class
