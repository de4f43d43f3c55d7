' Stand-in for Janus.Windows.UI (vendor library not available): the shared enums and the format
' style of the Janus controls, with the members that the code sets.

Namespace Janus.Windows.UI

    Public Enum VisualStyle
        Standard
        Normal
        OfficeXP
        Office2003
        VS2005
        Office2007
        Office2010
        Office2010WhiteGlass
        Windows7
        OneNote
    End Enum

    ''' <summary>A setting that either takes the owner's value (Default) or is set on or off.</summary>
    Public Enum InheritableBoolean
        [Default]
        [True]
        [False]
    End Enum

    Public Enum TriState
        Empty
        [True]
        [False]
    End Enum

    Public Enum Appearance
        Normal
        Flat
        FlatBorderless
    End Enum

    ''' <summary>Colours and font weight of a part of a Janus control.</summary>
    Public Class FormatStyle
        Public Property BackColor As Color = Color.Empty
        Public Property FontBold As TriState = TriState.Empty
    End Class

End Namespace
