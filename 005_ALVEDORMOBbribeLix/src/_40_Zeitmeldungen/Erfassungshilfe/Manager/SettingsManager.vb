' Saves and loads three on/off switches, each as the text True or False in its own GrdFeld entry,
' keyed LASPLITAKTIV, PAABZUGFIRMA and PAABZUGPERS. SaveEinstellungen and GetEinstellungen must
' pair each key with the same ErfassungshilfeSettings property, or values would load into the
' wrong switch. Dispose does nothing.
Imports ALVEDOR.MOB.melriTix
Imports ALVEDOR.MOB.melriTix.Klassen_Objekte

Namespace _40_Zeitmeldungen.Erfassungshilfe.Manager
Public Class SettingsManager
    Implements IDisposable

    Private Const LA_SPLIT_SETTINGS_KEY As String = "LASPLITAKTIV"
    Private Const PA_ABZUG_FIRMEN_SETTINGS_KEY As String = "PAABZUGFIRMA"
    Private Const PA_ABZUG_PERS_SETTINGS_KEY As String = "PAABZUGPERS"

    Public Sub New()

    End Sub

    Private Sub SaveToDatabase(grdnummer As String, aktiv As Boolean)
        ' Boolean.ToString writes True or False, which Boolean.TryParse in GetFromDatabase reads
        ' back.
        Dim feld As New cls_GrdFeld() With {
        .GrdNummer = grdnummer,
        .GrdInhalt = aktiv.ToString()
        }

        clsFunctions.setGrdFeld(feld.GrdNummer, feld.GrdInhalt)
    End Sub

    Public Sub SaveEinstellungen(settings As ErfassungshilfeSettings)
        SaveToDatabase(LA_SPLIT_SETTINGS_KEY, settings.LohnartensplitFirmeneinstellungAktiv)
        SaveToDatabase(PA_ABZUG_FIRMEN_SETTINGS_KEY, settings.PausenabzugFirmeneinstellungAktiv)
        SaveToDatabase(PA_ABZUG_PERS_SETTINGS_KEY, settings.PausenabzugPersoenlicheEinstellungAktiv)
    End Sub

    Public Function GetEinstellungen() As ErfassungshilfeSettings
        Dim result = New ErfassungshilfeSettings()
        result.LohnartensplitFirmeneinstellungAktiv = GetFromDatabase(LA_SPLIT_SETTINGS_KEY)
        result.PausenabzugFirmeneinstellungAktiv = GetFromDatabase(PA_ABZUG_FIRMEN_SETTINGS_KEY)
        result.PausenabzugPersoenlicheEinstellungAktiv = GetFromDatabase(PA_ABZUG_PERS_SETTINGS_KEY)

        Return result
    End Function

    Private Function GetFromDatabase(grdnummer As String) As Boolean
        Dim feld = clsFunctions.getGrdFeld(grdnummer)
        Dim result As Boolean = False
        ' A missing, empty or unreadable entry leaves result False, so a switch that was never
        ' saved counts as off.
        Boolean.TryParse(feld.GrdInhalt, result)
        Return result
    End Function

    Sub Dispose() Implements IDisposable.Dispose
    End Sub

End Class

Public Class ErfassungshilfeSettings
    Public Property PausenabzugFirmeneinstellungAktiv As Boolean
    Public Property PausenabzugPersoenlicheEinstellungAktiv As Boolean
    Public Property LohnartensplitFirmeneinstellungAktiv As Boolean
End Class
End Namespace
