' Declares plain data classes for the MobService2 XML namespace: a Position line item,
' MobProjektInfo and MobProjektAdresse records, and a tree in which MobWartungsanlagen wraps an
' array of MobWartungsanlage. Each MobWartungsanlage in turn holds arrays of MobWartungAuftrag,
' MobWartungGerät, MobWartungGeräteEbene, MobWartungMessdaten and two further child types. The
' classes have no behaviour beyond storage: the getters return their backing fields and the
' setters overwrite them without any check. Because the classes have implicit public parameterless
' constructors and read/write properties, XmlSerializer can build them from XML and write them
' back, using the property names as element names. No call order is needed, and a new instance
' starts with numbers at zero, Booleans False, dates at DateTime.MinValue, and strings and arrays
' Nothing.
Option Strict On
Option Explicit On

Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.ComponentModel
Imports System.Xml.Serialization


Namespace de.velvoro.mob

#Region "Wartung"

    ''' <summary>
    ''' Serializable lets runtime serialization copy the private fields by name, so renaming a field
    ''' breaks any stream already stored. DebuggerStepThrough makes the debugger step over these
    ''' accessors. DesignerCategory("code") opens the file as code instead of in a designer. XmlType
    ''' places the type in the MobService2 namespace, so incoming XML must use that exact namespace
    ''' URI or its elements will not map onto these properties.
    ''' </summary>
    <System.SerializableAttribute(),
    System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),
    System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
    System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.velvoro.de/MobService2")>
    Public Class Position
        ''' <summary>
        ''' String fields start as Nothing. XmlSerializer leaves a Nothing string out of the output
        ''' completely, so a receiver cannot tell an unset key from one that was missing in the
        ''' source.
        ''' </summary>
        Private posKeyField As String

        ''' <summary>
        ''' Integer fields are value types, so they always have a value (0 by default) and are
        ''' always written. An unset count and a real zero look the same on the wire.
        ''' </summary>
        Private posSaNTField As Integer

        ''' <summary>
        ''' The Double fields hold binary floating-point values. Sums of them can show tiny rounding
        ''' errors, for example 0.1 + 0.2 gives 0.30000000000000004. XML input must parse as
        ''' xs:double or deserialization throws.
        ''' </summary>
        Private posMengeField As Double

        Private posAufmMengeField As Double

        Private posPEinhField As Double

        Private posMatMField As Double

        Private posMatZField As Double

        Private posMatField As Double

        Private posZubMField As Double

        Private posZubZField As Double

        Private posZubField As Double

        Private posLohnWField As Double

        Private posLohnBField As Double

        Private posLohnMField As Double

        Private posLohnField As Double

        ''' <summary>
        ''' posEPField and posGPField are stored independently. Nothing in this class multiplies,
        ''' totals or rounds, so any arithmetic relation between these values is up to whoever fills
        ''' them.
        ''' </summary>
        Private posEPField As Double

        Private posGPField As Double

        Private posAZtBNettoField As Double

        Private posAZtWNettoField As Double

        ''' <summary>
        ''' posKoArtField is an Integer, while MobWartungAuftrag.KoArt further down is a String.
        ''' Under Option Strict On, copying one into the other needs an explicit conversion such as
        ''' CStr or CInt, and CInt throws on text that is not numeric.
        ''' </summary>
        Private posKoArtField As Integer

        Private posNMatMField As Double

        Private posNMatZField As Double

        Private posNMatField As Double

        Private posNZubMField As Double

        Private posNZubZField As Double

        Private posNZubField As Double

        ''' <summary>
        ''' The three VK fields are separate slots with no shared index or array behind them. Code
        ''' that picks one by number must branch over PosVK1, PosVK2 and PosVK3 itself.
        ''' </summary>
        Private posVK1Field As Double

        Private posVK2Field As Double

        Private posVK3Field As Double

        Private posBruttoField As Double

        Private posAZtWField As Double

        Private posAZtBField As Double

        Private posAZtField As Double

        Private posMwstField As Double

        ''' <summary>
        ''' Date fields default to DateTime.MinValue and are always serialized, because Date cannot
        ''' be Nothing. Callers that treat MinValue as "no date" must test for it explicitly.
        ''' </summary>
        Private posDatErfasField As Date

        Private posDatAendField As Date

        Private posDatKalkField As Date

        Private posProjField As String

        Private posTitelField As String

        Private posNrField As String

        Private posUNrField As String

        Private posSaKZField As String

        Private posSaSZField As String

        Private posZsKZField As String

        Private posTexKZField As String

        Private posArtNrField As String

        Private posEinhField As String

        Private posText1Field As String

        Private posText2Field As String

        Private posLTextField As String

        Private posZTabField As String

        Private posAZtEHField As String

        Private posKalkMerkField As String

        Private posVonErfasField As String

        Private posVonAendField As String

        Private posVerarbField As String

        ''' <summary>
        ''' bruttoByInclField is kept apart from posBruttoField. Setting one never changes the
        ''' other.
        ''' </summary>
        Private bruttoByInclField As Double

        ''' <summary>
        ''' DateTime here and Date elsewhere in this file are the same type in Visual Basic, so this
        ''' field behaves exactly like the other date fields, including its MinValue default.
        ''' </summary>
        Private checkDateField As DateTime

        Private lvSeiteField As Integer

        ''' <summary>
        ''' Boolean flags default to False and are always written, so XML that omits the element
        ''' deserializes as False.
        ''' </summary>
        Private uPosDruckenField As Boolean

        Private posNachlassField As Double

        ''' <summary>
        ''' delNotizField is typed Double, so the XML element must contain a number. Text in it
        ''' makes XmlSerializer throw during deserialization.
        ''' </summary>
        Private delNotizField As Double

        Private ltDruckenField As Boolean

        ''' <summary>
        ''' aufmassZeileField and posInfoField are free strings. Nothing here limits their length or
        ''' content.
        ''' </summary>
        Private aufmassZeileField As String

        Private posInfoField As String

        ''' <summary>
        ''' The property names form the XML element names as written. Renaming a property, or
        ''' changing its case, changes the wire format and breaks exchange with existing senders and
        ''' receivers.
        ''' </summary>
        Public Property PosKey() As String
            Get
                Return Me.posKeyField
            End Get
            Set(ByVal value As String)
                ' Visual Basic identifiers are case-insensitive, so Value here is the setter
                ' parameter declared as value. The assignment stores exactly what the caller
                ' passed.
                Me.posKeyField = Value
            End Set
        End Property

        Public Property PosSaNT() As Integer
            Get
                Return Me.posSaNTField
            End Get
            Set(ByVal value As Integer)
                Me.posSaNTField = Value
            End Set
        End Property

        ''' <summary>
        ''' Setting PosMenge does not recompute any other property. For example, if PosGP holds 30
        ''' and PosMenge changes from 1 to 3, PosGP still reads 30 until someone sets it.
        ''' </summary>
        Public Property PosMenge() As Double
            Get
                Return Me.posMengeField
            End Get
            Set(ByVal value As Double)
                Me.posMengeField = Value
            End Set
        End Property

        Public Property PosAufmMenge() As Double
            Get
                Return Me.posAufmMengeField
            End Get
            Set(ByVal value As Double)
                Me.posAufmMengeField = Value
            End Set
        End Property

        Public Property PosPEinh() As Double
            Get
                Return Me.posPEinhField
            End Get
            Set(ByVal value As Double)
                Me.posPEinhField = Value
            End Set
        End Property

        Public Property PosMatM() As Double
            Get
                Return Me.posMatMField
            End Get
            Set(ByVal value As Double)
                Me.posMatMField = Value
            End Set
        End Property

        Public Property PosMatZ() As Double
            Get
                Return Me.posMatZField
            End Get
            Set(ByVal value As Double)
                Me.posMatZField = Value
            End Set
        End Property

        ''' <summary>
        ''' PosMat, PosMatM and PosMatZ are three independent fields with no aggregation between
        ''' them. Assigning PosMatM and PosMatZ leaves PosMat at its previous value.
        ''' </summary>
        Public Property PosMat() As Double
            Get
                Return Me.posMatField
            End Get
            Set(ByVal value As Double)
                Me.posMatField = Value
            End Set
        End Property

        Public Property PosZubM() As Double
            Get
                Return Me.posZubMField
            End Get
            Set(ByVal value As Double)
                Me.posZubMField = Value
            End Set
        End Property

        Public Property PosZubZ() As Double
            Get
                Return Me.posZubZField
            End Get
            Set(ByVal value As Double)
                Me.posZubZField = Value
            End Set
        End Property

        Public Property PosZub() As Double
            Get
                Return Me.posZubField
            End Get
            Set(ByVal value As Double)
                Me.posZubField = Value
            End Set
        End Property

        Public Property PosLohnW() As Double
            Get
                Return Me.posLohnWField
            End Get
            Set(ByVal value As Double)
                Me.posLohnWField = Value
            End Set
        End Property

        Public Property PosLohnB() As Double
            Get
                Return Me.posLohnBField
            End Get
            Set(ByVal value As Double)
                Me.posLohnBField = Value
            End Set
        End Property

        Public Property PosLohnM() As Double
            Get
                Return Me.posLohnMField
            End Get
            Set(ByVal value As Double)
                Me.posLohnMField = Value
            End Set
        End Property

        Public Property PosLohn() As Double
            Get
                Return Me.posLohnField
            End Get
            Set(ByVal value As Double)
                Me.posLohnField = Value
            End Set
        End Property

        Public Property PosEP() As Double
            Get
                Return Me.posEPField
            End Get
            Set(ByVal value As Double)
                Me.posEPField = Value
            End Set
        End Property

        ''' <summary>
        ''' The getter returns the stored value as it was set, so it is only as current as the last
        ''' assignment. No caching or lazy calculation happens here.
        ''' </summary>
        Public Property PosGP() As Double
            Get
                Return Me.posGPField
            End Get
            Set(ByVal value As Double)
                Me.posGPField = Value
            End Set
        End Property

        Public Property PosAZtBNetto() As Double
            Get
                Return Me.posAZtBNettoField
            End Get
            Set(ByVal value As Double)
                Me.posAZtBNettoField = Value
            End Set
        End Property

        Public Property PosAZtWNetto() As Double
            Get
                Return Me.posAZtWNettoField
            End Get
            Set(ByVal value As Double)
                Me.posAZtWNettoField = Value
            End Set
        End Property

        Public Property PosKoArt() As Integer
            Get
                Return Me.posKoArtField
            End Get
            Set(ByVal value As Integer)
                Me.posKoArtField = Value
            End Set
        End Property

        Public Property PosNMatM() As Double
            Get
                Return Me.posNMatMField
            End Get
            Set(ByVal value As Double)
                Me.posNMatMField = Value
            End Set
        End Property

        Public Property PosNMatZ() As Double
            Get
                Return Me.posNMatZField
            End Get
            Set(ByVal value As Double)
                Me.posNMatZField = Value
            End Set
        End Property

        ''' <summary>
        ''' The PosN* values use their own fields, separate from the matching PosMat/PosZub values.
        ''' Updating PosMat does not touch PosNMat, and the reverse is also true.
        ''' </summary>
        Public Property PosNMat() As Double
            Get
                Return Me.posNMatField
            End Get
            Set(ByVal value As Double)
                Me.posNMatField = Value
            End Set
        End Property

        Public Property PosNZubM() As Double
            Get
                Return Me.posNZubMField
            End Get
            Set(ByVal value As Double)
                Me.posNZubMField = Value
            End Set
        End Property

        Public Property PosNZubZ() As Double
            Get
                Return Me.posNZubZField
            End Get
            Set(ByVal value As Double)
                Me.posNZubZField = Value
            End Set
        End Property

        Public Property PosNZub() As Double
            Get
                Return Me.posNZubField
            End Get
            Set(ByVal value As Double)
                Me.posNZubField = Value
            End Set
        End Property

        ''' <summary>
        ''' The setters accept any Double, including negative values, NaN and infinities.
        ''' XmlSerializer writes NaN and infinities as the XML tokens NaN, INF and -INF.
        ''' </summary>
        Public Property PosVK1() As Double
            Get
                Return Me.posVK1Field
            End Get
            Set(ByVal value As Double)
                Me.posVK1Field = Value
            End Set
        End Property

        Public Property PosVK2() As Double
            Get
                Return Me.posVK2Field
            End Get
            Set(ByVal value As Double)
                Me.posVK2Field = Value
            End Set
        End Property

        Public Property PosVK3() As Double
            Get
                Return Me.posVK3Field
            End Get
            Set(ByVal value As Double)
                Me.posVK3Field = Value
            End Set
        End Property

        Public Property PosBrutto() As Double
            Get
                Return Me.posBruttoField
            End Get
            Set(ByVal value As Double)
                Me.posBruttoField = Value
            End Set
        End Property

        Public Property PosAZtW() As Double
            Get
                Return Me.posAZtWField
            End Get
            Set(ByVal value As Double)
                Me.posAZtWField = Value
            End Set
        End Property

        Public Property PosAZtB() As Double
            Get
                Return Me.posAZtBField
            End Get
            Set(ByVal value As Double)
                Me.posAZtBField = Value
            End Set
        End Property

        Public Property PosAZt() As Double
            Get
                Return Me.posAZtField
            End Get
            Set(ByVal value As Double)
                Me.posAZtField = Value
            End Set
        End Property

        ''' <summary>
        ''' PosMwst is stored as given, without range checking. A caller that mixes a fraction such
        ''' as 0.19 with a whole number such as 19 will get inconsistent data, because neither form
        ''' is enforced.
        ''' </summary>
        Public Property PosMwst() As Double
            Get
                Return Me.posMwstField
            End Get
            Set(ByVal value As Double)
                Me.posMwstField = Value
            End Set
        End Property

        ''' <summary>
        ''' These three dates are not stamped automatically. Creating or changing a Position through
        ''' its setters leaves PosDatErfas, PosDatAend and PosDatKalk as they were.
        ''' </summary>
        Public Property PosDatErfas() As Date
            Get
                Return Me.posDatErfasField
            End Get
            Set(ByVal value As Date)
                Me.posDatErfasField = Value
            End Set
        End Property

        Public Property PosDatAend() As Date
            Get
                Return Me.posDatAendField
            End Get
            Set(ByVal value As Date)
                Me.posDatAendField = Value
            End Set
        End Property

        Public Property PosDatKalk() As Date
            Get
                Return Me.posDatKalkField
            End Get
            Set(ByVal value As Date)
                Me.posDatKalkField = Value
            End Set
        End Property

        ''' <summary>
        ''' PosProj is a String key with no reference to a project object. Nothing here checks that
        ''' it matches a ProjNr on MobProjektInfo or MobProjektAdresse.
        ''' </summary>
        Public Property PosProj() As String
            Get
                Return Me.posProjField
            End Get
            Set(ByVal value As String)
                Me.posProjField = Value
            End Set
        End Property

        Public Property PosTitel() As String
            Get
                Return Me.posTitelField
            End Get
            Set(ByVal value As String)
                Me.posTitelField = Value
            End Set
        End Property

        Public Property PosNr() As String
            Get
                Return Me.posNrField
            End Get
            Set(ByVal value As String)
                Me.posNrField = Value
            End Set
        End Property

        Public Property PosUNr() As String
            Get
                Return Me.posUNrField
            End Get
            Set(ByVal value As String)
                Me.posUNrField = Value
            End Set
        End Property

        Public Property PosSaKZ() As String
            Get
                Return Me.posSaKZField
            End Get
            Set(ByVal value As String)
                Me.posSaKZField = Value
            End Set
        End Property

        Public Property PosSaSZ() As String
            Get
                Return Me.posSaSZField
            End Get
            Set(ByVal value As String)
                Me.posSaSZField = Value
            End Set
        End Property

        Public Property PosZsKZ() As String
            Get
                Return Me.posZsKZField
            End Get
            Set(ByVal value As String)
                Me.posZsKZField = Value
            End Set
        End Property

        Public Property PosTexKZ() As String
            Get
                Return Me.posTexKZField
            End Get
            Set(ByVal value As String)
                Me.posTexKZField = Value
            End Set
        End Property

        Public Property PosArtNr() As String
            Get
                Return Me.posArtNrField
            End Get
            Set(ByVal value As String)
                Me.posArtNrField = Value
            End Set
        End Property

        Public Property PosEinh() As String
            Get
                Return Me.posEinhField
            End Get
            Set(ByVal value As String)
                Me.posEinhField = Value
            End Set
        End Property

        Public Property PosText1() As String
            Get
                Return Me.posText1Field
            End Get
            Set(ByVal value As String)
                Me.posText1Field = Value
            End Set
        End Property

        Public Property PosText2() As String
            Get
                Return Me.posText2Field
            End Get
            Set(ByVal value As String)
                Me.posText2Field = Value
            End Set
        End Property

        ''' <summary>
        ''' PosLText, PosText1 and PosText2 are separate strings. No property joins or splits them,
        ''' so a consumer that wants the full text must combine them itself.
        ''' </summary>
        Public Property PosLText() As String
            Get
                Return Me.posLTextField
            End Get
            Set(ByVal value As String)
                Me.posLTextField = Value
            End Set
        End Property

        Public Property PosZTab() As String
            Get
                Return Me.posZTabField
            End Get
            Set(ByVal value As String)
                Me.posZTabField = Value
            End Set
        End Property

        Public Property PosAZtEH() As String
            Get
                Return Me.posAZtEHField
            End Get
            Set(ByVal value As String)
                Me.posAZtEHField = Value
            End Set
        End Property

        Public Property PosKalkMerk() As String
            Get
                Return Me.posKalkMerkField
            End Get
            Set(ByVal value As String)
                Me.posKalkMerkField = Value
            End Set
        End Property

        Public Property PosVonErfas() As String
            Get
                Return Me.posVonErfasField
            End Get
            Set(ByVal value As String)
                Me.posVonErfasField = Value
            End Set
        End Property

        Public Property PosVonAend() As String
            Get
                Return Me.posVonAendField
            End Get
            Set(ByVal value As String)
                Me.posVonAendField = Value
            End Set
        End Property

        Public Property PosVerarb() As String
            Get
                Return Me.posVerarbField
            End Get
            Set(ByVal value As String)
                Me.posVerarbField = Value
            End Set
        End Property

        ''' <summary>
        ''' BruttoByIncl is independent of PosBrutto. Both default to 0.0, so a consumer cannot tell
        ''' an unset value from a real zero.
        ''' </summary>
        Public Property BruttoByIncl() As Double
            Get
                Return Me.bruttoByInclField
            End Get
            Set(ByVal value As Double)
                Me.bruttoByInclField = Value
            End Set
        End Property

        ''' <summary>
        ''' CheckDate is just a stored value. Nothing in this class compares it or updates it when
        ''' other properties change.
        ''' </summary>
        Public Property CheckDate() As DateTime
            Get
                Return Me.checkDateField
            End Get
            Set(ByVal value As DateTime)
                Me.checkDateField = Value
            End Set
        End Property

        Public Property LvSeite() As Integer
            Get
                Return Me.lvSeiteField
            End Get
            Set(ByVal value As Integer)
                Me.lvSeiteField = Value
            End Set
        End Property

        Public Property UPosDrucken() As Boolean
            Get
                Return Me.uPosDruckenField
            End Get
            Set(ByVal value As Boolean)
                Me.uPosDruckenField = Value
            End Set
        End Property

        Public Property PosNachlass() As Double
            Get
                Return Me.posNachlassField
            End Get
            Set(ByVal value As Double)
                Me.posNachlassField = Value
            End Set
        End Property

        ''' <summary>
        ''' DelNotiz keeps whatever Double it is given. The class places no meaning or constraint on
        ''' it.
        ''' </summary>
        Public Property DelNotiz() As Double
            Get
                Return Me.delNotizField
            End Get
            Set(ByVal value As Double)
                Me.delNotizField = Value
            End Set
        End Property

        Public Property LtDrucken() As Boolean
            Get
                Return Me.ltDruckenField
            End Get
            Set(ByVal value As Boolean)
                Me.ltDruckenField = Value
            End Set
        End Property

        Public Property AufmassZeile() As String
            Get
                Return Me.aufmassZeileField
            End Get
            Set(ByVal value As String)
                Me.aufmassZeileField = Value
            End Set
        End Property

        Public Property PosInfo() As String
            Get
                Return Me.posInfoField
            End Get
            Set(ByVal value As String)
                Me.posInfoField = Value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Same attribute set as Position, so this type is also bound to the MobService2 namespace and
    ''' uses property names as XML element names.
    ''' </summary>
    <System.SerializableAttribute(),
    System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),
    System.Diagnostics.DebuggerStepThroughAttribute(),
    System.ComponentModel.DesignerCategoryAttribute("code"),
    System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.velvoro.de/MobService2")>
    Public Class MobProjektInfo
        ''' <summary>
        ''' All four fields are Strings and start as Nothing. Any of them left unset disappears from
        ''' the XML when serialized.
        ''' </summary>
        Private projInfoIDField As String

        Private projNrField As String

        Private infoTypeField As String

        Private infoField As String

        Public Property ProjInfoID() As String
            Get
                Return Me.projInfoIDField
            End Get
            Set(ByVal value As String)
                Me.projInfoIDField = Value
            End Set
        End Property

        ''' <summary>
        ''' ProjNr shares its name with MobProjektAdresse.ProjNr. That match is by convention only;
        ''' no code here connects the two.
        ''' </summary>
        Public Property ProjNr() As String
            Get
                Return Me.projNrField
            End Get
            Set(ByVal value As String)
                Me.projNrField = Value
            End Set
        End Property

        Public Property InfoType() As String
            Get
                Return Me.infoTypeField
            End Get
            Set(ByVal value As String)
                Me.infoTypeField = Value
            End Set
        End Property

        Public Property Info() As String
            Get
                Return Me.infoField
            End Get
            Set(ByVal value As String)
                Me.infoField = Value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Serialized like MobProjektInfo. It mixes an Integer identifier with String fields, so
    ''' AdressId is always written while the strings may be omitted.
    ''' </summary>
    <System.SerializableAttribute(),
    System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),
    System.Diagnostics.DebuggerStepThroughAttribute(),
    System.ComponentModel.DesignerCategoryAttribute("code"),
    System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.velvoro.de/MobService2")>
    Public Class MobProjektAdresse
        ''' <summary>
        ''' adressIdField is an Integer while adrNrGesField is a String. Converting between them
        ''' under Option Strict On needs explicit conversion, which throws on non-numeric text.
        ''' </summary>
        Private adressIdField As Integer

        Private projNrField As String

        Private adrNrGesField As String

        Private bemerkungField As String

        Public Property AdressId() As Integer
            Get
                Return Me.adressIdField
            End Get
            Set(ByVal value As Integer)
                Me.adressIdField = Value
            End Set
        End Property

        Public Property ProjNr() As String
            Get
                Return Me.projNrField
            End Get
            Set(ByVal value As String)
                Me.projNrField = Value
            End Set
        End Property

        Public Property AdrNrGes() As String
            Get
                Return Me.adrNrGesField
            End Get
            Set(ByVal value As String)
                Me.adrNrGesField = Value
            End Set
        End Property

        Public Property Bemerkung() As String
            Get
                Return Me.bemerkungField
            End Get
            Set(ByVal value As String)
                Me.bemerkungField = Value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' A wrapper whose only content is the array of MobWartungsanlage. It gives the list its own
    ''' XML element in the MobService2 namespace.
    ''' </summary>
    <System.SerializableAttribute(),
    System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),
    System.Diagnostics.DebuggerStepThroughAttribute(),
    System.ComponentModel.DesignerCategoryAttribute("code"),
    System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.velvoro.de/MobService2")>
    Public Class MobWartungsanlagen
        ''' <summary>
        ''' Holds the array by reference. Without XmlArrayItem attributes, XmlSerializer writes each
        ''' entry as a child element named after its type, MobWartungsanlage, inside an
        ''' ItemsContainer element.
        ''' </summary>
        Private itemsContainerField() As MobWartungsanlage

        ''' <summary>
        ''' The getter hands out the stored array itself, not a copy, so writing to an element
        ''' through it changes this object. A Nothing array is left out of the XML, while a
        ''' zero-length array is written as an empty element.
        ''' </summary>
        Public Property ItemsContainer() As MobWartungsanlage()
            Get
                Return Me.itemsContainerField
            End Get
            Set(ByVal value As MobWartungsanlage())
                Me.itemsContainerField = Value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' The central node of the tree. It holds scalar descriptive fields plus six child arrays that
    ''' XmlSerializer nests inside its element, each under its own container element.
    ''' </summary>
    <System.SerializableAttribute(),
    System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),
    System.Diagnostics.DebuggerStepThroughAttribute(),
    System.ComponentModel.DesignerCategoryAttribute("code"),
    System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.velvoro.de/MobService2")>
    Public Class MobWartungsanlage
        ''' <summary>
        ''' The address fields here are Strings holding keys or text, not address objects. Nothing
        ''' resolves or validates them against MobProjektAdresse.
        ''' </summary>
        Private anlagenNrField As String

        Private anlagenAdrField As String

        Private eigentuemerAdrField As String

        Private mieterAdrField As String

        Private hausverwalterAdrField As String

        Private hausmeisterAdrField As String

        Private paechterAdrField As String

        Private rechnungsAdrField As String

        Private bezeichnungField As String

        Private anlagenOrtField As String

        ''' <summary>
        ''' antrittField is an Integer that defaults to 0. The class puts no range on it.
        ''' </summary>
        Private antrittField As Integer

        Private selektField As String

        Private infoTextField As String

        Private monteurField As String

        Private textNr2AbrechField As String

        Private bemerkungenField As String

        Private abteilungsNrField As Integer

        Private brennstoffartField As String

        Private erfasstUserField As String

        ''' <summary>
        ''' The Erfasst and Geaendert user/date pairs are plain values. The setters do not fill them
        ''' in automatically, so the code that creates or edits the record must set them.
        ''' </summary>
        Private erfasstDatumField As Date

        Private geaendertUserField As String

        Private geaendertDatumField As Date

        ''' <summary>
        ''' Ten numbered free-text slots stored as separate fields, not as an array. There is no
        ''' indexer, so code choosing a slot by number must map the number to a property name
        ''' itself.
        ''' </summary>
        Private benutzerFeld1Field As String

        Private benutzerFeld2Field As String

        Private benutzerFeld3Field As String

        Private benutzerFeld4Field As String

        Private benutzerFeld5Field As String

        Private benutzerFeld6Field As String

        Private benutzerFeld7Field As String

        Private benutzerFeld8Field As String

        Private benutzerFeld9Field As String

        Private benutzerFeld10Field As String

        ''' <summary>
        ''' The child arrays start as Nothing and are never created here. Code that reads .Length or
        ''' loops over them must first check for Nothing, or it throws NullReferenceException.
        ''' </summary>
        Private wartAuftragItemsContainerField() As MobWartungAuftrag

        Private wartGerätItemsContainerField() As MobWartungGerät

        Private wartGeräteEbeneItemsContainerField() As MobWartungGeräteEbene

        Private wartMessdatenItemsContainerField() As MobWartungMessdaten

        Private wartMessdatenEbeneItemsContainerField() As MobWartungMessdatenEbene

        Private wartVertragItemsContainerField() As MobWartungsvertrag

        ''' <summary>
        ''' AnlagenNr also appears on MobWartungAuftrag, MobWartungGerät and MobWartungMessdaten.
        ''' The children are held in this object's arrays, but nothing here checks that their
        ''' AnlagenNr equals this one.
        ''' </summary>
        Public Property AnlagenNr() As String
            Get
                Return Me.anlagenNrField
            End Get
            Set(ByVal value As String)
                Me.anlagenNrField = Value
            End Set
        End Property

        Public Property AnlagenAdr() As String
            Get
                Return Me.anlagenAdrField
            End Get
            Set(ByVal value As String)
                Me.anlagenAdrField = Value
            End Set
        End Property

        Public Property EigentuemerAdr() As String
            Get
                Return Me.eigentuemerAdrField
            End Get
            Set(ByVal value As String)
                Me.eigentuemerAdrField = Value
            End Set
        End Property

        Public Property MieterAdr() As String
            Get
                Return Me.mieterAdrField
            End Get
            Set(ByVal value As String)
                Me.mieterAdrField = Value
            End Set
        End Property

        Public Property HausverwalterAdr() As String
            Get
                Return Me.hausverwalterAdrField
            End Get
            Set(ByVal value As String)
                Me.hausverwalterAdrField = Value
            End Set
        End Property

        Public Property HausmeisterAdr() As String
            Get
                Return Me.hausmeisterAdrField
            End Get
            Set(ByVal value As String)
                Me.hausmeisterAdrField = Value
            End Set
        End Property

        Public Property PaechterAdr() As String
            Get
                Return Me.paechterAdrField
            End Get
            Set(ByVal value As String)
                Me.paechterAdrField = Value
            End Set
        End Property

        Public Property RechnungsAdr() As String
            Get
                Return Me.rechnungsAdrField
            End Get
            Set(ByVal value As String)
                Me.rechnungsAdrField = Value
            End Set
        End Property

        Public Property Bezeichnung() As String
            Get
                Return Me.bezeichnungField
            End Get
            Set(ByVal value As String)
                Me.bezeichnungField = Value
            End Set
        End Property

        Public Property AnlagenOrt() As String
            Get
                Return Me.anlagenOrtField
            End Get
            Set(ByVal value As String)
                Me.anlagenOrtField = Value
            End Set
        End Property

        Public Property Antritt() As Integer
            Get
                Return Me.antrittField
            End Get
            Set(ByVal value As Integer)
                Me.antrittField = Value
            End Set
        End Property

        Public Property Selekt() As String
            Get
                Return Me.selektField
            End Get
            Set(ByVal value As String)
                Me.selektField = Value
            End Set
        End Property

        Public Property InfoText() As String
            Get
                Return Me.infoTextField
            End Get
            Set(ByVal value As String)
                Me.infoTextField = Value
            End Set
        End Property

        Public Property Monteur() As String
            Get
                Return Me.monteurField
            End Get
            Set(ByVal value As String)
                Me.monteurField = Value
            End Set
        End Property

        Public Property TextNr2Abrech() As String
            Get
                Return Me.textNr2AbrechField
            End Get
            Set(ByVal value As String)
                Me.textNr2AbrechField = Value
            End Set
        End Property

        Public Property Bemerkungen() As String
            Get
                Return Me.bemerkungenField
            End Get
            Set(ByVal value As String)
                Me.bemerkungenField = Value
            End Set
        End Property

        Public Property AbteilungsNr() As Integer
            Get
                Return Me.abteilungsNrField
            End Get
            Set(ByVal value As Integer)
                Me.abteilungsNrField = Value
            End Set
        End Property

        Public Property Brennstoffart() As String
            Get
                Return Me.brennstoffartField
            End Get
            Set(ByVal value As String)
                Me.brennstoffartField = Value
            End Set
        End Property

        ''' <summary>
        ''' Setting ErfasstUser does not set ErfasstDatum. Each half of the pair must be assigned on
        ''' its own.
        ''' </summary>
        Public Property ErfasstUser() As String
            Get
                Return Me.erfasstUserField
            End Get
            Set(ByVal value As String)
                Me.erfasstUserField = Value
            End Set
        End Property

        Public Property ErfasstDatum() As Date
            Get
                Return Me.erfasstDatumField
            End Get
            Set(ByVal value As Date)
                Me.erfasstDatumField = Value
            End Set
        End Property

        Public Property GeaendertUser() As String
            Get
                Return Me.geaendertUserField
            End Get
            Set(ByVal value As String)
                Me.geaendertUserField = Value
            End Set
        End Property

        Public Property GeaendertDatum() As Date
            Get
                Return Me.geaendertDatumField
            End Get
            Set(ByVal value As Date)
                Me.geaendertDatumField = Value
            End Set
        End Property

        ''' <summary>
        ''' The BenutzerFeld properties serialize as BenutzerFeld1 to BenutzerFeld10. Any slot left
        ''' as Nothing is dropped from the XML, so its position cannot be inferred from the element
        ''' order.
        ''' </summary>
        Public Property BenutzerFeld1() As String
            Get
                Return Me.benutzerFeld1Field
            End Get
            Set(ByVal value As String)
                Me.benutzerFeld1Field = Value
            End Set
        End Property

        Public Property BenutzerFeld2() As String
            Get
                Return Me.benutzerFeld2Field
            End Get
            Set(ByVal value As String)
                Me.benutzerFeld2Field = Value
            End Set
        End Property

        Public Property BenutzerFeld3() As String
            Get
                Return Me.benutzerFeld3Field
            End Get
            Set(ByVal value As String)
                Me.benutzerFeld3Field = Value
            End Set
        End Property

        Public Property BenutzerFeld4() As String
            Get
                Return Me.benutzerFeld4Field
            End Get
            Set(ByVal value As String)
                Me.benutzerFeld4Field = Value
            End Set
        End Property

        Public Property BenutzerFeld5() As String
            Get
                Return Me.benutzerFeld5Field
            End Get
            Set(ByVal value As String)
                Me.benutzerFeld5Field = Value
            End Set
        End Property

        Public Property BenutzerFeld6() As String
            Get
                Return Me.benutzerFeld6Field
            End Get
            Set(ByVal value As String)
                Me.benutzerFeld6Field = Value
            End Set
        End Property

        Public Property BenutzerFeld7() As String
            Get
                Return Me.benutzerFeld7Field
            End Get
            Set(ByVal value As String)
                Me.benutzerFeld7Field = Value
            End Set
        End Property

        Public Property BenutzerFeld8() As String
            Get
                Return Me.benutzerFeld8Field
            End Get
            Set(ByVal value As String)
                Me.benutzerFeld8Field = Value
            End Set
        End Property

        Public Property BenutzerFeld9() As String
            Get
                Return Me.benutzerFeld9Field
            End Get
            Set(ByVal value As String)
                Me.benutzerFeld9Field = Value
            End Set
        End Property

        Public Property BenutzerFeld10() As String
            Get
                Return Me.benutzerFeld10Field
            End Get
            Set(ByVal value As String)
                Me.benutzerFeld10Field = Value
            End Set
        End Property

        ''' <summary>
        ''' Like the other container properties, this returns the live array. Assigning a new array
        ''' replaces the old one completely, and nothing merges the two.
        ''' </summary>
        Public Property WartAuftragItemsContainer() As MobWartungAuftrag()
            Get
                Return Me.wartAuftragItemsContainerField
            End Get
            Set(ByVal value As MobWartungAuftrag())
                Me.wartAuftragItemsContainerField = Value
            End Set
        End Property

        ''' <summary>
        ''' The element and item names come from identifiers that contain the umlaut in
        ''' MobWartungGerät. XML allows that, but both ends must encode the document consistently,
        ''' for example as UTF-8, or the names will not match.
        ''' </summary>
        Public Property WartGerätItemsContainer() As MobWartungGerät()
            Get
                Return Me.wartGerätItemsContainerField
            End Get
            Set(ByVal value As MobWartungGerät())
                Me.wartGerätItemsContainerField = Value
            End Set
        End Property

        Public Property WartGeräteEbeneItemsContainer() As MobWartungGeräteEbene()
            Get
                Return Me.wartGeräteEbeneItemsContainerField
            End Get
            Set(ByVal value As MobWartungGeräteEbene())
                Me.wartGeräteEbeneItemsContainerField = Value
            End Set
        End Property

        Public Property WartMessdatenItemsContainer() As MobWartungMessdaten()
            Get
                Return Me.wartMessdatenItemsContainerField
            End Get
            Set(ByVal value As MobWartungMessdaten())
                Me.wartMessdatenItemsContainerField = Value
            End Set
        End Property

        ''' <summary>
        ''' Holds its child type in the same way as the other containers: the array starts as
        ''' Nothing and is omitted from the XML until it is assigned.
        ''' </summary>
        Public Property WartMessdatenEbeneItemsContainer() As MobWartungMessdatenEbene()
            Get
                Return Me.wartMessdatenEbeneItemsContainerField
            End Get
            Set(ByVal value As MobWartungMessdatenEbene())
                Me.wartMessdatenEbeneItemsContainerField = Value
            End Set
        End Property

        Public Property WartVertragItemsContainer() As MobWartungsvertrag()
            Get
                Return Me.wartVertragItemsContainerField
            End Get
            Set(ByVal value As MobWartungsvertrag())
                Me.wartVertragItemsContainerField = Value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Carries scheduling and booking data for one entry of WartAuftragItemsContainer. Its
    ''' AnlagenNr and Ebene are plain values with no reference back to the parent.
    ''' </summary>
    <System.SerializableAttribute(),
    System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),
    System.Diagnostics.DebuggerStepThroughAttribute(),
    System.ComponentModel.DesignerCategoryAttribute("code"),
    System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.velvoro.de/MobService2")>
    Public Class MobWartungAuftrag
        ''' <summary>
        ''' auftragsNrField is a String. Nothing here enforces uniqueness, so several entries in one
        ''' container can share the same value.
        ''' </summary>
        Private auftragsNrField As String

        Private anlagenNrField As String

        Private anlageDatumField As Date

        Private statusField As String

        Private betreffField As String

        ''' <summary>
        ''' Date-only use is not enforced. A value with a time part is stored and serialized with
        ''' that time included.
        ''' </summary>
        Private terminDatumField As Date

        ''' <summary>
        ''' Stored as a full Date, separate from terminDatumField. A consumer that needs one moment
        ''' in time must combine the date part of one field with the time part of the other itself.
        ''' </summary>
        Private terminUhrZeitField As Date

        Private monteurField As String

        Private verarbVoreinstField As String

        Private angelegtMKField As Integer

        Private auftraggeberField As String

        Private abtNrField As Integer

        ''' <summary>
        ''' Same type as Position.CheckDate, because Date and DateTime are identical in Visual
        ''' Basic. It defaults to DateTime.MinValue.
        ''' </summary>
        Private checkDateField As Date

        ''' <summary>
        ''' koArtField is a String here, whereas Position.PosKoArt is an Integer. Mapping between
        ''' the two requires explicit conversion under Option Strict On.
        ''' </summary>
        Private koArtField As String

        Private rohstPrField As String

        Private lohnVorgField As String

        Private projAdrField As String

        Private sachBearbField As String

        Private extAuftragsNrField As String

        Private terminTextField As String

        ''' <summary>
        ''' druckeVertrPauschField defaults to False and is always serialized. If the XML omits the
        ''' element, it reads as False.
        ''' </summary>
        Private druckeVertrPauschField As Boolean

        Private ebeneField As Integer

        Private mittelLohnField As String

        Private info1Field As String

        Private info2Field As String

        Private info3Field As String

        Private erfasstUserField As String

        Private erfasstDatumField As Date

        Private geaendertUserField As String

        Private geaendertDatumField As Date

        Private kategorieField As String

        ''' <summary>
        ''' fkMontStrgTermineField is an Integer that defaults to 0. Nothing checks that the number
        ''' refers to an existing record.
        ''' </summary>
        Private fkMontStrgTermineField As Integer

        Private hauptMonteurField As String

        Private konditionField As String

        Public Property AuftragsNr() As String
            Get
                Return Me.auftragsNrField
            End Get
            Set(ByVal value As String)
                Me.auftragsNrField = Value
            End Set
        End Property

        Public Property AnlagenNr() As String
            Get
                Return Me.anlagenNrField
            End Get
            Set(ByVal value As String)
                Me.anlagenNrField = Value
            End Set
        End Property

        Public Property AnlageDatum() As Date
            Get
                Return Me.anlageDatumField
            End Get
            Set(ByVal value As Date)
                Me.anlageDatumField = Value
            End Set
        End Property

        Public Property Status() As String
            Get
                Return Me.statusField
            End Get
            Set(ByVal value As String)
                Me.statusField = Value
            End Set
        End Property

        Public Property Betreff() As String
            Get
                Return Me.betreffField
            End Get
            Set(ByVal value As String)
                Me.betreffField = Value
            End Set
        End Property

        Public Property TerminDatum() As Date
            Get
                Return Me.terminDatumField
            End Get
            Set(ByVal value As Date)
                Me.terminDatumField = Value
            End Set
        End Property

        Public Property TerminUhrZeit() As Date
            Get
                Return Me.terminUhrZeitField
            End Get
            Set(ByVal value As Date)
                Me.terminUhrZeitField = Value
            End Set
        End Property

        Public Property Monteur() As String
            Get
                Return Me.monteurField
            End Get
            Set(ByVal value As String)
                Me.monteurField = Value
            End Set
        End Property

        Public Property VerarbVoreinst() As String
            Get
                Return Me.verarbVoreinstField
            End Get
            Set(ByVal value As String)
                Me.verarbVoreinstField = Value
            End Set
        End Property

        Public Property AngelegtMK() As Integer
            Get
                Return Me.angelegtMKField
            End Get
            Set(ByVal value As Integer)
                Me.angelegtMKField = Value
            End Set
        End Property

        Public Property Auftraggeber() As String
            Get
                Return Me.auftraggeberField
            End Get
            Set(ByVal value As String)
                Me.auftraggeberField = Value
            End Set
        End Property

        Public Property AbtNr() As Integer
            Get
                Return Me.abtNrField
            End Get
            Set(ByVal value As Integer)
                Me.abtNrField = Value
            End Set
        End Property

        Public Property CheckDate() As Date
            Get
                Return Me.checkDateField
            End Get
            Set(ByVal value As Date)
                Me.checkDateField = Value
            End Set
        End Property

        Public Property KoArt() As String
            Get
                Return Me.koArtField
            End Get
            Set(ByVal value As String)
                Me.koArtField = Value
            End Set
        End Property

        Public Property RohstPr() As String
            Get
                Return Me.rohstPrField
            End Get
            Set(ByVal value As String)
                Me.rohstPrField = Value
            End Set
        End Property

        Public Property LohnVorg() As String
            Get
                Return Me.lohnVorgField
            End Get
            Set(ByVal value As String)
                Me.lohnVorgField = Value
            End Set
        End Property

        Public Property ProjAdr() As String
            Get
                Return Me.projAdrField
            End Get
            Set(ByVal value As String)
                Me.projAdrField = Value
            End Set
        End Property

        Public Property SachBearb() As String
            Get
                Return Me.sachBearbField
            End Get
            Set(ByVal value As String)
                Me.sachBearbField = Value
            End Set
        End Property

        ''' <summary>
        ''' The property name starts with a lower-case letter, and XmlSerializer writes the element
        ''' as extAuftragsNr exactly. Fixing the case would change the wire name, because XML names
        ''' are case-sensitive.
        ''' </summary>
        Public Property extAuftragsNr() As String
            Get
                Return Me.extAuftragsNrField
            End Get
            Set(ByVal value As String)
                Me.extAuftragsNrField = Value
            End Set
        End Property

        Public Property TerminText() As String
            Get
                Return Me.terminTextField
            End Get
            Set(ByVal value As String)
                Me.terminTextField = Value
            End Set
        End Property

        Public Property DruckeVertrPausch() As Boolean
            Get
                Return Me.druckeVertrPauschField
            End Get
            Set(ByVal value As Boolean)
                Me.druckeVertrPauschField = Value
            End Set
        End Property

        Public Property Ebene() As Integer
            Get
                Return Me.ebeneField
            End Get
            Set(ByVal value As Integer)
                Me.ebeneField = Value
            End Set
        End Property

        Public Property MittelLohn() As String
            Get
                Return Me.mittelLohnField
            End Get
            Set(ByVal value As String)
                Me.mittelLohnField = Value
            End Set
        End Property

        Public Property Info1() As String
            Get
                Return Me.info1Field
            End Get
            Set(ByVal value As String)
                Me.info1Field = Value
            End Set
        End Property

        Public Property Info2() As String
            Get
                Return Me.info2Field
            End Get
            Set(ByVal value As String)
                Me.info2Field = Value
            End Set
        End Property

        Public Property Info3() As String
            Get
                Return Me.info3Field
            End Get
            Set(ByVal value As String)
                Me.info3Field = Value
            End Set
        End Property

        Public Property ErfasstUser() As String
            Get
                Return Me.erfasstUserField
            End Get
            Set(ByVal value As String)
                Me.erfasstUserField = Value
            End Set
        End Property

        Public Property ErfasstDatum() As Date
            Get
                Return Me.erfasstDatumField
            End Get
            Set(ByVal value As Date)
                Me.erfasstDatumField = Value
            End Set
        End Property

        Public Property GeaendertUser() As String
            Get
                Return Me.geaendertUserField
            End Get
            Set(ByVal value As String)
                Me.geaendertUserField = Value
            End Set
        End Property

        Public Property GeaendertDatum() As Date
            Get
                Return Me.geaendertDatumField
            End Get
            Set(ByVal value As Date)
                Me.geaendertDatumField = Value
            End Set
        End Property

        Public Property Kategorie() As String
            Get
                Return Me.kategorieField
            End Get
            Set(ByVal value As String)
                Me.kategorieField = Value
            End Set
        End Property

        ''' <summary>
        ''' The lower-case initial also forms the XML element name fkMontStrgTermine. Senders must
        ''' match that case exactly or the value is silently ignored and stays 0.
        ''' </summary>
        Public Property fkMontStrgTermine() As Integer
            Get
                Return Me.fkMontStrgTermineField
            End Get
            Set(ByVal value As Integer)
                Me.fkMontStrgTermineField = Value
            End Set
        End Property

        Public Property HauptMonteur() As String
            Get
                Return Me.hauptMonteurField
            End Get
            Set(ByVal value As String)
                Me.hauptMonteurField = Value
            End Set
        End Property

        Public Property Kondition() As String
            Get
                Return Me.konditionField
            End Get
            Set(ByVal value As String)
                Me.konditionField = Value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Describes one entry of WartGerätItemsContainer. Ebene and SortIndex are plain integers;
    ''' nothing here groups or orders the entries by them.
    ''' </summary>
    <System.SerializableAttribute(),
    System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),
    System.Diagnostics.DebuggerStepThroughAttribute(),
    System.ComponentModel.DesignerCategoryAttribute("code"),
    System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.velvoro.de/MobService2")>
    Public Class MobWartungGerät
        ''' <summary>
        ''' As on the other child types, anlagenNrField is copied text and can differ from the
        ''' AnlagenNr of the MobWartungsanlage that holds this entry.
        ''' </summary>
        Private anlagenNrField As String

        Private geraetedatenField As String

        Private bauteilField As String

        Private herstellerField As String

        Private typeField As String

        Private serienNrField As String

        ''' <summary>
        ''' baujahrField is a String, so any text is accepted. Numeric comparisons need an explicit
        ''' conversion that may fail.
        ''' </summary>
        Private baujahrField As String

        Private textNrField As String

        Private artikelNummerField As String

        Private infoTextField As String

        Private geraetDruckenField As Boolean

        Private idWartGeraeteField As Integer

        Private ebeneField As Integer

        Private sortIndexField As Integer

        Public Property AnlagenNr() As String
            Get
                Return Me.anlagenNrField
            End Get
            Set(ByVal value As String)
                Me.anlagenNrField = Value
            End Set
        End Property

        Public Property Geraetedaten() As String
            Get
                Return Me.geraetedatenField
            End Get
            Set(ByVal value As String)
                Me.geraetedatenField = Value
            End Set
        End Property

        Public Property Bauteil() As String
            Get
                Return Me.bauteilField
            End Get
            Set(ByVal value As String)
                Me.bauteilField = Value
            End Set
        End Property

        Public Property Hersteller() As String
            Get
                Return Me.herstellerField
            End Get
            Set(ByVal value As String)
                Me.herstellerField = Value
            End Set
        End Property

        ''' <summary>
        ''' Inside this class, an unqualified Type refers to this property rather than System.Type.
        ''' Code added here that needs the framework type must write System.Type in full.
        ''' </summary>
        Public Property Type() As String
            Get
                Return Me.typeField
            End Get
            Set(ByVal value As String)
                Me.typeField = Value
            End Set
        End Property

        Public Property SerienNr() As String
            Get
                Return Me.serienNrField
            End Get
            Set(ByVal value As String)
                Me.serienNrField = Value
            End Set
        End Property

        Public Property Baujahr() As String
            Get
                Return Me.baujahrField
            End Get
            Set(ByVal value As String)
                Me.baujahrField = Value
            End Set
        End Property

        Public Property TextNr() As String
            Get
                Return Me.textNrField
            End Get
            Set(ByVal value As String)
                Me.textNrField = Value
            End Set
        End Property

        Public Property ArtikelNummer() As String
            Get
                Return Me.artikelNummerField
            End Get
            Set(ByVal value As String)
                Me.artikelNummerField = Value
            End Set
        End Property

        Public Property InfoText() As String
            Get
                Return Me.infoTextField
            End Get
            Set(ByVal value As String)
                Me.infoTextField = Value
            End Set
        End Property

        Public Property GeraetDrucken() As Boolean
            Get
                Return Me.geraetDruckenField
            End Get
            Set(ByVal value As Boolean)
                Me.geraetDruckenField = Value
            End Set
        End Property

        ''' <summary>
        ''' idWartGeraete is an Integer with a lower-case initial, which also becomes its XML
        ''' element name. It defaults to 0 when not set.
        ''' </summary>
        Public Property idWartGeraete() As Integer
            Get
                Return Me.idWartGeraeteField
            End Get
            Set(ByVal value As Integer)
                Me.idWartGeraeteField = Value
            End Set
        End Property

        Public Property Ebene() As Integer
            Get
                Return Me.ebeneField
            End Get
            Set(ByVal value As Integer)
                Me.ebeneField = Value
            End Set
        End Property

        ''' <summary>
        ''' SortIndex is only stored. Arrays of this type keep the order in which they were filled
        ''' or deserialized unless the caller sorts them by this value.
        ''' </summary>
        Public Property SortIndex() As Integer
            Get
                Return Me.sortIndexField
            End Get
            Set(ByVal value As Integer)
                Me.sortIndexField = Value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Describes one entry of WartGeräteEbeneItemsContainer. Its Ebene integer matches the Ebene
    ''' fields on other types only by name; no link is enforced.
    ''' </summary>
    <System.SerializableAttribute(),
    System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),
    System.Diagnostics.DebuggerStepThroughAttribute(),
    System.ComponentModel.DesignerCategoryAttribute("code"),
    System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.velvoro.de/MobService2")>
    Public Class MobWartungGeräteEbene
        Private nameField As String

        Private kennungField As String

        Private beschreibungField As String

        ''' <summary>
        ''' spaltenDefField is an opaque String. No parsing or validation of its contents happens
        ''' here.
        ''' </summary>
        Private spaltenDefField As String

        ''' <summary>
        ''' zeilenHoeheField is a Double with no range check. Zero and negative values are accepted
        ''' and serialized as given.
        ''' </summary>
        Private zeilenHoeheField As Double

        Private idWartGridMaskenField As Integer

        Private ebeneField As Integer

        Private ebeneBeschrField As String

        Private erfasstUserField As String

        Private erfasstDatumField As Date

        Private geaendertUserField As String

        Private geaendertDatumField As Date

        Public Property Name() As String
            Get
                Return Me.nameField
            End Get
            Set(ByVal value As String)
                Me.nameField = Value
            End Set
        End Property

        Public Property Kennung() As String
            Get
                Return Me.kennungField
            End Get
            Set(ByVal value As String)
                Me.kennungField = Value
            End Set
        End Property

        Public Property Beschreibung() As String
            Get
                Return Me.beschreibungField
            End Get
            Set(ByVal value As String)
                Me.beschreibungField = Value
            End Set
        End Property

        Public Property SpaltenDef() As String
            Get
                Return Me.spaltenDefField
            End Get
            Set(ByVal value As String)
                Me.spaltenDefField = Value
            End Set
        End Property

        Public Property ZeilenHoehe() As Double
            Get
                Return Me.zeilenHoeheField
            End Get
            Set(ByVal value As Double)
                Me.zeilenHoeheField = Value
            End Set
        End Property

        Public Property idWartGridMasken() As Integer
            Get
                Return Me.idWartGridMaskenField
            End Get
            Set(ByVal value As Integer)
                Me.idWartGridMaskenField = Value
            End Set
        End Property

        Public Property Ebene() As Integer
            Get
                Return Me.ebeneField
            End Get
            Set(ByVal value As Integer)
                Me.ebeneField = Value
            End Set
        End Property

        Public Property EbeneBeschr() As String
            Get
                Return Me.ebeneBeschrField
            End Get
            Set(ByVal value As String)
                Me.ebeneBeschrField = Value
            End Set
        End Property

        Public Property ErfasstUser() As String
            Get
                Return Me.erfasstUserField
            End Get
            Set(ByVal value As String)
                Me.erfasstUserField = Value
            End Set
        End Property

        Public Property ErfasstDatum() As Date
            Get
                Return Me.erfasstDatumField
            End Get
            Set(ByVal value As Date)
                Me.erfasstDatumField = Value
            End Set
        End Property

        Public Property GeaendertUser() As String
            Get
                Return Me.geaendertUserField
            End Get
            Set(ByVal value As String)
                Me.geaendertUserField = Value
            End Set
        End Property

        Public Property GeaendertDatum() As Date
            Get
                Return Me.geaendertDatumField
            End Get
            Set(ByVal value As Date)
                Me.geaendertDatumField = Value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Describes one entry of WartMessdatenItemsContainer: a key, the AnlagenNr text, a date, and a
    ''' single string payload.
    ''' </summary>
    <System.SerializableAttribute(),
    System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),
    System.Diagnostics.DebuggerStepThroughAttribute(),
    System.ComponentModel.DesignerCategoryAttribute("code"),
    System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.velvoro.de/MobService2")>
    Public Class MobWartungMessdaten
        Private mDatenKeyField As String

        Private anlagenNrField As String

        Private datumField As Date

        ''' <summary>
        ''' messdatenField holds all measurement content in one String. This class does not split or
        ''' type it, so consumers must interpret the text themselves.
        ''' </summary>
        Private messdatenField As String

        Public Property MDatenKey() As String
            Get
                Return Me.mDatenKeyField
            End Get
            Set(ByVal value As String)
                Me.mDatenKeyField = Value
            End Set
        End Property

        Public Property AnlagenNr() As String
            Get
                Return Me.anlagenNrField
            End Get
            Set(ByVal value As String)
                Me.anlagenNrField = Value
            End Set
        End Property

        ''' <summary>
        ''' Datum defaults to DateTime.MinValue and is always written. An entry created without
        ''' setting it therefore carries MinValue in its XML.
        ''' </summary>
        Public Property Datum() As Date
            Get
                Return Me.datumField
            End Get
            Set(ByVal value As Date)
                Me.datumField = Value
            End Set
        End Property

        Public Property Messdaten() As String
            Get
                Return Me.messdatenField
            End Get
            Set(ByVal value As String)
                Me.messdatenField = Value
            End Set
        End Property
    End Class

#End Region

End Namespace
