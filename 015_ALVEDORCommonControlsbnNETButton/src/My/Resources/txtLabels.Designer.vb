Option Strict On
Option Explicit On

Imports System

Namespace My.Resources
    
    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "2.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Friend Class txtLabels
        
        Private Shared resourceMan As Global.System.Resources.ResourceManager
        
        Private Shared resourceCulture As Global.System.Globalization.CultureInfo
        
        <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")>  _
        Friend Sub New()
            MyBase.New
        End Sub
        
        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("ALVEDOR.Common.Controls.bnNETButton.txtLabels", GetType(txtLabels).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property
        
        '''<summary>
        '''  Overrides the current thread's CurrentUICulture property for all
        '''  resource lookups using this strongly typed resource class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Shared Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set
                resourceCulture = value
            End Set
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die Abbruch ähnelt.
        '''</summary>
        Friend Shared ReadOnly Property Abbruch() As String
            Get
                Return ResourceManager.GetString("Abbruch", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die Drucken ähnelt.
        '''</summary>
        Friend Shared ReadOnly Property Drucken() As String
            Get
                Return ResourceManager.GetString("Drucken", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die Export ähnelt.
        '''</summary>
        Friend Shared ReadOnly Property Export() As String
            Get
                Return ResourceManager.GetString("Export", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die Heute ähnelt.
        '''</summary>
        Friend Shared ReadOnly Property Heute() As String
            Get
                Return ResourceManager.GetString("Heute", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die Hilfe ähnelt.
        '''</summary>
        Friend Shared ReadOnly Property Hilfe() As String
            Get
                Return ResourceManager.GetString("Hilfe", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die Import ähnelt.
        '''</summary>
        Friend Shared ReadOnly Property Import() As String
            Get
                Return ResourceManager.GetString("Import", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die Kopieren ähnelt.
        '''</summary>
        Friend Shared ReadOnly Property Kopieren() As String
            Get
                Return ResourceManager.GetString("Kopieren", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die Löschen ähnelt.
        '''</summary>
        Friend Shared ReadOnly Property Löschen() As String
            Get
                Return ResourceManager.GetString("Löschen", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die Neu ähnelt.
        '''</summary>
        Friend Shared ReadOnly Property Neu() As String
            Get
                Return ResourceManager.GetString("Neu", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die Öffnen ähnelt.
        '''</summary>
        Friend Shared ReadOnly Property Öffnen() As String
            Get
                Return ResourceManager.GetString("Öffnen", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die OK ähnelt.
        '''</summary>
        Friend Shared ReadOnly Property OK() As String
            Get
                Return ResourceManager.GetString("OK", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die Schließen ähnelt.
        '''</summary>
        Friend Shared ReadOnly Property Schließen() As String
            Get
                Return ResourceManager.GetString("Schließen", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die Speichern ähnelt.
        '''</summary>
        Friend Shared ReadOnly Property Speichern() As String
            Get
                Return ResourceManager.GetString("Speichern", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die Suchen ähnelt.
        '''</summary>
        Friend Shared ReadOnly Property Suchen() As String
            Get
                Return ResourceManager.GetString("Suchen", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die Übernehmen ähnelt.
        '''</summary>
        Friend Shared ReadOnly Property Übernehmen() As String
            Get
                Return ResourceManager.GetString("Übernehmen", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die Zurück ähnelt.
        '''</summary>
        Friend Shared ReadOnly Property Zurück() As String
            Get
                Return ResourceManager.GetString("Zurück", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
