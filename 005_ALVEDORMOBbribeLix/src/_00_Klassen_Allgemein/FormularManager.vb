Imports ALVEDOR.MOB.melriTix

Namespace _00_Klassen_Allgemein

    ''' <summary>
    ''' Liefert die Druckformulare, die frmEinstellungen.do_EinstAbrufen aus GetMobSettingsAndFormulare
    ''' als Base64-Items (Art = eItemArt, z.B. 102 Montagebericht, 105 Tagesbericht, 108 Aufmass) in
    ''' bribeLix.mdb abgelegt hat, als Datei im Temp-Verzeichnis für den Druck.
    ''' </summary>
    Public Class FormularManager

        ''' <summary>
        ''' Schreibt das Formular der Art iFormularArt in das Temp-Verzeichnis und gibt den Pfad zurück
        ''' ("" wenn keines hinterlegt ist). Sind mehrere hinterlegt, wird mit bMitAuswahl = True über
        ''' frmFormularauswahl gewählt, sonst das erste genommen. sFormularScriptName erhält die
        ''' Bezeichnung des Formulars (darin z.B. "(|)" für den Druck-Separator).
        ''' </summary>
        Public Function GetFormularPfad(ByVal iFormularArt As Integer, ByVal bMitAuswahl As Boolean, ByRef sFormularScriptName As String) As String
            Dim liste As List(Of cls_Base64Item) = clsFunctions.getBase64Item(iFormularArt, "", True)
            If liste Is Nothing OrElse liste.Count = 0 Then Return ""

            Dim oFormular As cls_Base64Item = liste(0)
            If bMitAuswahl AndAlso liste.Count > 1 Then
                Using frm As New frmFormularauswahl(liste)
                    frm.ShowDialog()
                    If frm.SelectedFormular Is Nothing Then Return ""
                    oFormular = frm.SelectedFormular
                End Using
            End If

            ' die Liste enthält nur die Kopfdaten - das Formular selbst nachladen
            oFormular = clsFunctions.getBase64Item(oFormular.ID, False)
            If oFormular Is Nothing OrElse oFormular.ItemBase64 Is Nothing Then Return ""

            sFormularScriptName = oFormular.ItemBeschreibung
            Return clsFunctions.Base64ToFile(oFormular, System.Environment.ExpandEnvironmentVariables("%temp%"))
        End Function

        ''' <summary>
        ''' Schreibt ein mitgeliefertes Formular (Ressource) als Datei sDateipfad.
        ''' </summary>
        Public Sub GetTempFileFromBytes(ByVal sDateipfad As String, ByVal bytFormular As Byte())
            IO.File.WriteAllBytes(sDateipfad, bytFormular)
        End Sub

    End Class

End Namespace
