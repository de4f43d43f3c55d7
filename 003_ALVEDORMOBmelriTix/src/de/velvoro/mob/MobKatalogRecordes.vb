Option Explicit On

Namespace de.velvoro.mob
    <System.SerializableAttribute(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.velvoro.de/MobService2"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code")> _
    Partial Public Class MobArtikelKatalog
        ''' <summary>
        ''' One article catalog entry. LNr and Ordnungszahl are plain Integers, and this class
        ''' checks neither for uniqueness nor for range.
        ''' </summary>
        Private lNrField As Integer
        ''' <summary>
        ''' Ordnungszahl is only held here. This class never orders catalogs by it, so sorting a
        ''' MobArtikelKataloge array by Ordnungszahl is up to the caller, and two entries with the
        ''' same value keep whatever order the array gives them.
        ''' </summary>
        Private ordnungszahlField As Integer
        ''' <summary>
        ''' DatName and Pfad are two separate strings that this class never joins into one path. A
        ''' Nothing in either drops only that element, while an empty string still sends an empty
        ''' element, so a reader can tell "not given" from "given as empty".
        ''' </summary>
        Private datNameField As String
        Private pfadField As String
        Private katZField As String
        Private katBField As String
        Private katAdrField As String
        Private editUserField As String
        ''' <summary>
        ''' EditDate is a value type, so it is sent even when never set. Its Kind decides the text
        ''' XmlSerializer writes: Utc adds a trailing Z, Local adds the machine's UTC offset, and
        ''' Unspecified adds neither, so the same clock time can read differently on the receiving
        ''' side.
        ''' </summary>
        Private editDateField As Date
        ''' <summary>
        ''' OCI is an Integer stored without checks. The OCI login strings that follow are written
        ''' as element text exactly as set, and a Nothing value omits the element.
        ''' </summary>
        Private oCIField As Integer
        Private oCIKennungField As String
        Private oCIUSERNameField As String
        ''' <summary>
        ''' OCIPasswort goes into the XML, and into any binary serialized copy, unchanged like every
        ''' other field. Anything that handles a serialized MobArtikelKatalog therefore carries this
        ''' value.
        ''' </summary>
        Private oCIPasswortField As String
        ''' <summary>
        ''' OCIKDNummer is a String, so a value with leading zeros or letters survives the round
        ''' trip as written, which an Integer field such as OCI could not do.
        ''' </summary>
        Private oCIKDNummerField As String
        Private katalogGruppeField As String
        ''' <summary>
        ''' Each property only passes its backing field through. XmlSerializer reads and writes the
        ''' data through these accessors, and each element takes the property's name, so renaming a
        ''' property changes the XML the service receives even though the field stays the same.
        ''' </summary>
        Public Property LNr() As Integer
            Get
                Return Me.lNrField
            End Get
            Set(ByVal Value As Integer)
                Me.lNrField = Value
            End Set
        End Property
        Public Property Ordnungszahl() As Integer
            Get
                Return Me.ordnungszahlField
            End Get
            Set(ByVal Value As Integer)
                Me.ordnungszahlField = Value
            End Set
        End Property
        Public Property DatName() As String
            Get
                Return Me.datNameField
            End Get
            Set(ByVal Value As String)
                Me.datNameField = Value
            End Set
        End Property
        Public Property Pfad() As String
            Get
                Return Me.pfadField
            End Get
            Set(ByVal Value As String)
                Me.pfadField = Value
            End Set
        End Property
        Public Property KatZ() As String
            Get
                Return Me.katZField
            End Get
            Set(ByVal Value As String)
                Me.katZField = Value
            End Set
        End Property
        Public Property KatB() As String
            Get
                Return Me.katBField
            End Get
            Set(ByVal Value As String)
                Me.katBField = Value
            End Set
        End Property
        Public Property KatAdr() As String
            Get
                Return Me.katAdrField
            End Get
            Set(ByVal Value As String)
                Me.katAdrField = Value
            End Set
        End Property
        ''' <summary>
        ''' EditUser and EditDate are filled only by whoever sets them. No setter in this class
        ''' updates them when another property changes, so an edited entry keeps its old values
        ''' unless the caller sets both.
        ''' </summary>
        Public Property EditUser() As String
            Get
                Return Me.editUserField
            End Get
            Set(ByVal Value As String)
                Me.editUserField = Value
            End Set
        End Property
        Public Property EditDate() As Date
            Get
                Return Me.editDateField
            End Get
            Set(ByVal Value As Date)
                Me.editDateField = Value
            End Set
        End Property
        ''' <summary>
        ''' When deserializing, a missing OCI element leaves the field at 0, and a 0 set in code is
        ''' sent as 0, so the receiver cannot tell an unset OCI from an explicit 0.
        ''' </summary>
        Public Property OCI() As Integer
            Get
                Return Me.oCIField
            End Get
            Set(ByVal Value As Integer)
                Me.oCIField = Value
            End Set
        End Property
        Public Property OCIKennung() As String
            Get
                Return Me.oCIKennungField
            End Get
            Set(ByVal Value As String)
                Me.oCIKennungField = Value
            End Set
        End Property
        Public Property OCIUSERName() As String
            Get
                Return Me.oCIUSERNameField
            End Get
            Set(ByVal Value As String)
                Me.oCIUSERNameField = Value
            End Set
        End Property
        Public Property OCIPasswort() As String
            Get
                Return Me.oCIPasswortField
            End Get
            Set(ByVal Value As String)
                Me.oCIPasswortField = Value
            End Set
        End Property
        Public Property OCIKDNummer() As String
            Get
                Return Me.oCIKDNummerField
            End Get
            Set(ByVal Value As String)
                Me.oCIKDNummerField = Value
            End Set
        End Property
        Public Property KatalogGruppe() As String
            Get
                Return Me.katalogGruppeField
            End Get
            Set(ByVal Value As String)
                Me.katalogGruppeField = Value
            End Set
        End Property
    End Class
    <System.SerializableAttribute(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.velvoro.de/MobService2"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code")> _
    Partial Public Class MobArtikelKataloge
        ''' <summary>
        ''' Wrapper for the catalog list. A Nothing ItemsContainer produces no element, while an
        ''' empty array produces an empty one. The getter returns the stored array itself, not a
        ''' copy.
        ''' </summary>
        Private itemsContainerField() As MobArtikelKatalog
        ''' <summary>
        ''' On deserialization XmlSerializer builds a new array from the child elements and passes
        ''' it to this setter. A missing ItemsContainer element leaves the property Nothing, so code
        ''' that reads Length must check for Nothing first.
        ''' </summary>
        Public Property ItemsContainer() As MobArtikelKatalog()
            Get
                Return Me.itemsContainerField
            End Get
            Set(ByVal Value As MobArtikelKatalog())
                Me.itemsContainerField = Value
            End Set
        End Property
    End Class


End Namespace
