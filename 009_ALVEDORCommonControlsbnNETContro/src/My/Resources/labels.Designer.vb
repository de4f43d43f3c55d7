Option Strict On
Option Explicit On


Namespace My.Resources
    
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()>  _
    Friend Class labels
        
        Private Shared resourceMan As Global.System.Resources.ResourceManager
        
        Private Shared resourceCulture As Global.System.Globalization.CultureInfo
        
        <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")>  _
        Friend Sub New()
            MyBase.New
        End Sub
        
        '''<summary>
        '''  Gibt die zwischengespeicherte ResourceManager-Instanz zurück, die von dieser Klasse verwendet wird.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("ALVEDOR.Common.Controls.bnNETControls.labels", GetType(labels).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property
        
        '''<summary>
        '''  Überschreibt die CurrentUICulture-Eigenschaft des aktuellen Threads für alle
        '''  Ressourcenzuordnungen, die diese stark typisierte Ressourcenklasse verwenden.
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
        '''  Sucht eine lokalisierte Zeichenfolge, die Angebot ähnelt.
        '''</summary>
        Friend Shared ReadOnly Property Status_Angebot() As String
            Get
                Return ResourceManager.GetString("Status_Angebot", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die Auftrag abgeschlossen ähnelt.
        '''</summary>
        Friend Shared ReadOnly Property Status_AuftragAbgeschlossen() As String
            Get
                Return ResourceManager.GetString("Status_AuftragAbgeschlossen", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die Auftrag angelegt ähnelt.
        '''</summary>
        Friend Shared ReadOnly Property Status_AuftragAngelegt() As String
            Get
                Return ResourceManager.GetString("Status_AuftragAngelegt", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die Auftrag erhalten ähnelt.
        '''</summary>
        Friend Shared ReadOnly Property Status_AuftragEingegangen() As String
            Get
                Return ResourceManager.GetString("Status_AuftragEingegangen", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die Auftrag erhalten ähnelt.
        '''</summary>
        Friend Shared ReadOnly Property Status_AuftragErhalten() As String
            Get
                Return ResourceManager.GetString("Status_AuftragErhalten", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die Auftrag gedruckt ähnelt.
        '''</summary>
        Friend Shared ReadOnly Property Status_AuftragGedruckt() As String
            Get
                Return ResourceManager.GetString("Status_AuftragGedruckt", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die Auftrag nicht erhalten ähnelt.
        '''</summary>
        Friend Shared ReadOnly Property Status_AuftragNichtErhalten() As String
            Get
                Return ResourceManager.GetString("Status_AuftragNichtErhalten", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die Auftrag nicht erhalten ähnelt.
        '''</summary>
        Friend Shared ReadOnly Property Status_AuftragNichtErhaltenSontiges() As String
            Get
                Return ResourceManager.GetString("Status_AuftragNichtErhaltenSontiges", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die Auftrag nicht erhalten ähnelt.
        '''</summary>
        Friend Shared ReadOnly Property Status_AuftragNichtErhaltenZuTeuer() As String
            Get
                Return ResourceManager.GetString("Status_AuftragNichtErhaltenZuTeuer", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die Auftrag versioniert ähnelt.
        '''</summary>
        Friend Shared ReadOnly Property Status_AuftragVersioniert() As String
            Get
                Return ResourceManager.GetString("Status_AuftragVersioniert", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die Auftrag zugesagt ähnelt.
        '''</summary>
        Friend Shared ReadOnly Property Status_AuftragZugesagt() As String
            Get
                Return ResourceManager.GetString("Status_AuftragZugesagt", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die Auftrag zurückgestellt ähnelt.
        '''</summary>
        Friend Shared ReadOnly Property Status_AuftragZurückgestellt() As String
            Get
                Return ResourceManager.GetString("Status_AuftragZurückgestellt", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die Bauvorhaben mit Ersatzangebot ähnelt.
        '''</summary>
        Friend Shared ReadOnly Property Status_BauvorhMitErsatzangebot() As String
            Get
                Return ResourceManager.GetString("Status_BauvorhMitErsatzangebot", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die Bauvorhaben neu ausgeschrieben ähnelt.
        '''</summary>
        Friend Shared ReadOnly Property Status_BauvorhNeuAusgeschrieben() As String
            Get
                Return ResourceManager.GetString("Status_BauvorhNeuAusgeschrieben", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die Bauvorhaben wird nicht ausgeführt ähnelt.
        '''</summary>
        Friend Shared ReadOnly Property Status_BauvorhWirdNichtausgeführ() As String
            Get
                Return ResourceManager.GetString("Status_BauvorhWirdNichtausgeführ", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die Nicht Freigegeben ähnelt.
        '''</summary>
        Friend Shared ReadOnly Property Status_NichtFreigegeben() As String
            Get
                Return ResourceManager.GetString("Status_NichtFreigegeben", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die Nicht vergeben ähnelt.
        '''</summary>
        Friend Shared ReadOnly Property Status_NichtVergeben() As String
            Get
                Return ResourceManager.GetString("Status_NichtVergeben", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die Pos angelegt ähnelt.
        '''</summary>
        Friend Shared ReadOnly Property Status_PosAngelegt() As String
            Get
                Return ResourceManager.GetString("Status_PosAngelegt", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die Rech. freigegeben ähnelt.
        '''</summary>
        Friend Shared ReadOnly Property Status_RechFreigegeben() As String
            Get
                Return ResourceManager.GetString("Status_RechFreigegeben", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die Rech. gedruckt ähnelt.
        '''</summary>
        Friend Shared ReadOnly Property Status_RechGedruckt() As String
            Get
                Return ResourceManager.GetString("Status_RechGedruckt", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die Rech. ohne ähnelt.
        '''</summary>
        Friend Shared ReadOnly Property Status_RechOhne() As String
            Get
                Return ResourceManager.GetString("Status_RechOhne", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
