' Declares the single public event that the ctrl_Baustellenlager user control exposes to its host
' forms.
Imports System.Windows.Forms
Imports ALVEDOR.MOB.bnMOBCommon
Imports ALVEDOR.MOB.bnMOBBase
Imports C1.Win.C1FlexGrid
Imports ALVEDOR.MOB.bribeLix.Base
Imports System.Drawing

Partial Public Class ctrl_Baustellenlager
    Inherits System.Windows.Forms.UserControl

#Region "Events"

    ''' <summary>
    ''' The OnBedarfsmeldungAngelegtEventHandler delegate fixes the arguments every RaiseEvent and
    ''' subscriber must match.
    ''' </summary>
    Public Event OnBedarfsmeldungAngelegt As OnBedarfsmeldungAngelegtEventHandler

#End Region

End Class
