''' <summary>
''' Common resources of the components: the program icon and the style switch between the
''' ALVEDOR and the Solteria look, which the host program sets once at start.
''' </summary>
Public Class clsBnNETRessources

    ''' <summary>
    ''' True when the host runs in the Solteria look; forms and buttons read it when they are built.
    ''' </summary>
    Public Shared IS_SOLTERIA As Boolean = False

    Private Shared m_oAppIcon16x16 As Icon

    ''' <summary>
    ''' 16x16 program icon from this class's resources, loaded once.
    ''' </summary>
    Public ReadOnly Property APP_ICON16x16() As Icon
        Get
            If m_oAppIcon16x16 Is Nothing Then
                Dim resources As New System.ComponentModel.ComponentResourceManager(GetType(clsBnNETRessources))
                m_oAppIcon16x16 = CType(resources.GetObject("APP_ICON16x16"), Icon)
            End If
            Return m_oAppIcon16x16
        End Get
    End Property

End Class
