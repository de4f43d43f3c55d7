' Edits a user's personal break settings: a list of breaks shown in a C1 FlexGrid, a flag for
' creating breaks as records, and a wage type picked from a combo box. On Shown the combo is
' filled, the stored settings are loaded through the PausensettingsManager, and the break list is
' bound to the grid through a BindingSource. The Closing handler saves the current state through
' the same manager, so closing with either button stores it. The apply button also raises
' UebernahmeClicked with a snapshot of the settings before it closes the form.
Imports System.ComponentModel
Imports ALVEDOR.MOB.melriTix
Imports ALVEDOR.MOB.melriTix.Klassen_Objekte
Imports ALVEDOR.MOB.bribeLix._40_Zeitmeldungen.Erfassungshilfe.Manager
Imports C1.Win.C1FlexGrid
Namespace _40_Zeitmeldungen.Erfassungshilfe
Public Class PersoenlichePausenSettings
  ''' <summary>
  ''' Carries the settings that GetSettings builds at the moment the apply button is pressed, before
  ''' the form closes.
  ''' </summary>
  Public Event UebernahmeClicked(ByVal settings As PersoenlichePausenSettingsArgs)
  Private WithEvents _pausenBindingSource As BindingSource = New BindingSource

  ''' <summary>
  ''' Backing list of the grid; edits made in the grid reach these Pause objects through the binding
  ''' source, and GetSettings reads them back from here.
  ''' </summary>
  Private _pausenZeiten As BindingList(Of Pause)
  Private _pausensettingsManager As PausensettingsManager

  Public Sub New()
    ' This call is required by the designer.
    InitializeComponent()
    ' Add any initialization after the InitializeComponent() call.
    _pausensettingsManager = New PausensettingsManager()
  End Sub

  Private Sub SetGridSettings()
      If Not IsNothing(cfgPausenSettings.Cols("Von")) Then
          ' "t" is the standard short time format, so only hours and minutes are shown; each
          ' column is looked up first because it exists only if the bound Pause type exposes it.
          cfgPausenSettings.Cols("Von").Format = "t"
      End If
    If Not IsNothing(cfgPausenSettings.Cols("Bis")) Then
      cfgPausenSettings.Cols("Bis").Format = "t"
    End If
      If Not IsNothing(cfgPausenSettings.Cols("Dauer")) Then
          cfgPausenSettings.Cols("Dauer").Format = "t"
          ' Dauer is displayed but cannot be edited in the grid.
          cfgPausenSettings.Cols("Dauer").AllowEditing = False
      End If
    End Sub

#Region "Form Ereignis Methoden"
    Private Sub PersoenlichePausenSettings_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' The combo's data source is set before InitSettings so that assigning the stored
        ' SelectedValue can match a Lohnart entry.
        cbLohnart.DataSource = InitLohnarten()
        cbLohnart.ValueMember = "LohnartID"
        cbLohnart.DisplayMember = "Beschriftung"
        InitSettings()
        ' An empty list gets one blank Pause so the grid has a row to edit.
        If (_pausenZeiten.Count = 0) Then
      _pausenZeiten.Add(New Pause() With {.Bezeichnung = ""})
    End If
    _pausenBindingSource.DataSource = _pausenZeiten
    cfgPausenSettings.DataSource = _pausenBindingSource
    SetGridSettings()
  End Sub

  Private Sub InitSettings()
    Dim args As PersoenlichePausenSettingsArgs = _pausensettingsManager.GetPersoenlichePausenSettings
    ' The manager may return no list; a new empty one keeps the later Count and ToList calls
    ' working.
    If IsNothing(args.Pausen) Then
      _pausenZeiten = New BindingList(Of Pause)
    Else
      _pausenZeiten = New BindingList(Of Pause)(args.Pausen)
    End If

    cbPausendatensatzErzeugen.Checked = args.PausenAlsDatensatzErzeugen
    cbLohnart.SelectedValue = args.PausenLohnartId
  End Sub

  Private Function InitLohnarten As Object
    Dim lohnarten = bnMOBBasis.clsFunctions.getLohnarten()
    Return lohnarten
  End Function

  Private Sub PersoenlichePausenSettings_Closing(sender As Object, e As CancelEventArgs) Handles Me.Closing
    Dim settingsArgs As PersoenlichePausenSettingsArgs = GetSettings()
    _pausensettingsManager.SavePersoenlichePausenSettings(settingsArgs)
  End Sub

  Private Function GetSettings() As PersoenlichePausenSettingsArgs
    Dim settingsArgs As New PersoenlichePausenSettingsArgs
    ' ToList puts the entries into a new list object, but the Pause items in it are the same ones
    ' the grid edits.
    settingsArgs.Pausen = _pausenZeiten.ToList
    settingsArgs.PausenAlsDatensatzErzeugen = cbPausendatensatzErzeugen.Checked
    settingsArgs.PausenLohnartId = cbLohnart.SelectedValue
    Return settingsArgs
  End Function

  Private Sub but_Schliessen_Click(sender As Object, e As EventArgs) Handles but_Schliessen.Click
    Me.Close()
  End Sub

  Private Sub but_Uebernehmen_Click(sender As Object, e As EventArgs) Handles but_Uebernehmen.Click
    RaiseEvent UebernahmeClicked(GetSettings)
    ' Close runs the Closing handler, so the same settings are saved right after the event.
    Me.Close()
  End Sub

  Private Sub cfgPausenSettings_SetupEditor(sender As Object, e As RowColEventArgs) Handles cfgPausenSettings.SetupEditor
    If cfgPausenSettings.Cols(e.Col).DataType Is Nothing Then Return
    ' Only DateTime columns are adjusted; their editor's check box is hidden so the picker is
    ' always shown as set.
    If cfgPausenSettings.Cols(e.Col).DataType.Name <> "DateTime" Then Exit Sub
    Try
      Dim ed As DateTimePicker = cfgPausenSettings.Editor
      ed.ShowCheckBox = False
    Catch ex As Exception
      MessageBox.Show(Me, ex.Message, My.Resources.Fehler_beim_Konvertieren_der_Pausenzeitentabelle, MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Try
  End Sub
#End Region

End Class
End Namespace
