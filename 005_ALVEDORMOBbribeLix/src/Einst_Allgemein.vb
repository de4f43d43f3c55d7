Imports ALVEDOR.MOB.melriTix

Public Class Einst_Allgemein
    Private _myObjSettings As clsSettings
    Public Sub New(ByRef myObjSettings As clsSettings)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        AktualisiereAnzeige(myObjSettings)
    End Sub
    Public Sub AktualisiereAnzeige(ByRef myObjSettings As clsSettings)
        _myObjSettings = myObjSettings

        ' Any nonzero stored value shows as checked.
        If myObjSettings.AllgMM_FensterNichtSchliessen = 0 Then
            Me.cb_AllgMM_FensterNichtSchliessen.Checked = False
        Else
            Me.cb_AllgMM_FensterNichtSchliessen.Checked = True
        End If

        ' An index above 2 or below -1 throws, and every box after the failing one keeps its
        ' previous selection, so this order decides which stored values still show.
        Try
            Me.cb_AllgLagerbuchungDefaultNeuePosKat.SelectedIndex = myObjSettings.AllgLagerbuchungDefaultNeuePosKat
            Me.cb_AllgLagerbuchungDefaultNeuePosLV.SelectedIndex = myObjSettings.AllgLagerbuchungDefaultNeuePosLV
            Me.cb_AllgLagerbuchungDefaultRueckgabe.SelectedIndex = myObjSettings.AllgLagerbuchungDefaultRueckgabe
        Catch ex As Exception
            'nix weiter, die Ansicht hat die falschen einstellungen dann temporär... wird spätestens beim speichern richtig gesetzt sein
        End Try
    End Sub
End Class
