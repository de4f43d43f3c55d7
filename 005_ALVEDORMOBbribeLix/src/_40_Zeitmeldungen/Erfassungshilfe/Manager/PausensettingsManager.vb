' Keeps the personal break settings as one JSON text in a GrdFeld entry under PersPausenSettings.
' Saving serializes PersoenlichePausenSettingsArgs with Newtonsoft.Json, and loading reads the
' same key back and deserializes it. Dispose only sets a flag, because nothing is held.
Imports ALVEDOR.MOB.melriTix
Imports ALVEDOR.MOB.melriTix.Klassen_Objekte
Imports Newtonsoft.Json

Namespace _40_Zeitmeldungen.Erfassungshilfe.Manager
Public Class PausensettingsManager
    Implements IDisposable

    Private Const PERSOENLICHE_PAUSEN_KEY As String = "PersPausenSettings"

    Public Sub New()
    End Sub

    Public Function GetPersoenlichePausenSettings() As PersoenlichePausenSettingsArgs
        Dim grdFeld As cls_GrdFeld = clsFunctions.getGrdFeld(PERSOENLICHE_PAUSEN_KEY)
        Dim result = New PersoenlichePausenSettingsArgs()
        ' An empty entry yields fresh defaults: PausenAlsDatensatzErzeugen False, PausenLohnartId
        ' -1 and Pausen Nothing.
        If Not String.IsNullOrEmpty(grdFeld.GrdInhalt) Then
            Try
                result = JsonConvert.DeserializeObject(Of PersoenlichePausenSettingsArgs)(grdFeld.GrdInhalt)
            Catch ex As Exception
                ' Malformed JSON reaches the caller as an exception instead of falling back to
                ' defaults.
                Throw
            End Try
        End If

        Return result
    End Function

    Public Sub SavePersoenlichePausenSettings(settingsArgs As PersoenlichePausenSettingsArgs)
        Dim serializedSettings As String = JsonConvert.SerializeObject(settingsArgs)
        clsFunctions.setGrdFeld(PERSOENLICHE_PAUSEN_KEY, serializedSettings)
    End Sub

#Region "IDisposable Support"
    Private disposedValue As Boolean ' To detect redundant calls

    ' IDisposable
    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not Me.disposedValue Then
            If disposing Then
            End If
        End If
        Me.disposedValue = True
    End Sub

    ' This code added by Visual Basic to correctly implement the disposable pattern.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(disposing As Boolean) above.
        Dispose(True)
    End Sub
#End Region

End Class

Public Class PersoenlichePausenSettingsArgs
    Public Property PausenAlsDatensatzErzeugen As Boolean
    ''' <summary>
    ''' Starts at -1, and that value stays when the stored JSON has no PausenLohnartId.
    ''' </summary>
    Public Property PausenLohnartId As Integer = -1
    Public Property Pausen As List(Of Pause)
End Class
End Namespace
