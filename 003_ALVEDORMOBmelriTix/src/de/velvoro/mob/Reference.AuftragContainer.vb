' Defines the data classes that an order service exchanges as XML: an order position with amounts,
' texts and dates; a container that bundles one order with its positions and related record
' arrays; an outer container holding many of those plus a transfer result; and user, membership
' and form records. Each class is a plain property bag. Setters store the given value and getters
' return it, with no validation, calculation or cross-field check. The attributes on each class
' decide how XmlSerializer maps it: the type is placed in the service's XML namespace, and each
' public property becomes an element of the same name. MobAufträgeContainer holds
' MobAuftragContainer items, which hold MobPosition and other Mob records, and ICUser nests a
' MembershipUser.
Option Strict Off
Option Explicit On

Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace de.velvoro.mob
    
    ''' <summary>
    ''' Holds one order position as flat fields: amounts as Decimal, a few classifiers as Integer,
    ''' keys, numbers and texts as String, and timestamps as Date. XmlType puts the type into the
    ''' service namespace, so XmlSerializer only matches incoming elements whose namespace agrees.
    ''' Serializable allows runtime serialization of the private fields. DebuggerStepThrough makes
    ''' the debugger step over the accessors. DesignerCategory("code") keeps the class out of the
    ''' visual designer.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.velvoro.de/MobService2")>  _
    Public Class MobPosition
        
        ''' <summary>
        ''' Key of the position as text. Nothing here checks it for Nothing, emptiness or
        ''' uniqueness, so a positions array can carry duplicate or missing keys unless callers
        ''' prevent it.
        ''' </summary>
        Private posKeyField As String
        
        ''' <summary>
        ''' Integer and Decimal fields are value types. They start at 0 and are always written by
        ''' XmlSerializer, so an unset one goes out as a 0 element and is never left out.
        ''' </summary>
        Private posSaNTField As Integer
        
        ''' <summary>
        ''' PosMenge and PosAufmMenge are two independent Decimals. Neither is derived from the
        ''' other, and no sign, range or rounding check is applied.
        ''' </summary>
        Private posMengeField As Decimal
        
        Private posAufmMengeField As Decimal
        
        Private posPEinhField As Decimal
        
        ''' <summary>
        ''' Groups such as PosMatM, PosMatZ and PosMat, or PosZubM, PosZubZ and PosZub, are
        ''' independent fields. The class never computes the last member from the others, so a
        ''' caller who changes a part must also set the total if the two are meant to agree.
        ''' </summary>
        Private posMatMField As Decimal
        
        Private posMatZField As Decimal
        
        Private posMatField As Decimal
        
        Private posZubMField As Decimal
        
        Private posZubZField As Decimal
        
        Private posZubField As Decimal
        
        ''' <summary>
        ''' PosLohnW, PosLohnB, PosLohnM and PosLohn follow the same pattern as the Mat and Zub
        ''' groups: four separate values with no arithmetic linking them inside this class.
        ''' </summary>
        Private posLohnWField As Decimal
        
        Private posLohnBField As Decimal
        
        Private posLohnMField As Decimal
        
        Private posLohnField As Decimal
        
        ''' <summary>
        ''' PosEP and PosGP are stored separately. Nothing multiplies PosMenge by PosEP, so after
        ''' changing a quantity or price the caller must refresh PosGP itself wherever the values
        ''' have to match.
        ''' </summary>
        Private posEPField As Decimal
        
        Private posGPField As Decimal
        
        ''' <summary>
        ''' PosAZtBNetto and PosAZtWNetto sit beside PosAZtB, PosAZtW and PosAZt with no code
        ''' relating them, so each must be set on its own.
        ''' </summary>
        Private posAZtBNettoField As Decimal
        
        Private posAZtWNettoField As Decimal
        
        Private posKoArtField As Integer
        
        ''' <summary>
        ''' The PosN amounts form a second set parallel to PosMat and PosZub. They share no storage,
        ''' so setting one set leaves the other unchanged.
        ''' </summary>
        Private posNMatMField As Decimal
        
        Private posNMatZField As Decimal
        
        Private posNMatField As Decimal
        
        Private posNZubMField As Decimal
        
        Private posNZubZField As Decimal
        
        Private posNZubField As Decimal
        
        ''' <summary>
        ''' Three separate Decimal slots rather than an array. Adding another would need a new field
        ''' and property and would change the XML shape the service expects.
        ''' </summary>
        Private posVK1Field As Decimal
        
        Private posVK2Field As Decimal
        
        Private posVK3Field As Decimal
        
        ''' <summary>
        ''' PosBrutto and BruttoByIncl are two unrelated Decimals as far as this class goes. Neither
        ''' is recomputed when PosMwst or any net amount changes.
        ''' </summary>
        Private posBruttoField As Decimal
        
        Private posAZtWField As Decimal
        
        Private posAZtBField As Decimal
        
        Private posAZtField As Decimal
        
        ''' <summary>
        ''' Stored as any Decimal the caller supplies. No range is enforced, so negative or very
        ''' large values pass through unchanged.
        ''' </summary>
        Private posMwstField As Decimal
        
        ''' <summary>
        ''' Date is a value type, so an unset date holds Date.MinValue and is still serialized. A
        ''' receiver that treats that value as "no date" has to test for it. The Kind of a stored
        ''' value decides whether XmlSerializer writes a time-zone offset, so mixing local and
        ''' unspecified values across these fields can shift times for the reader.
        ''' </summary>
        Private posDatErfasField As Date
        
        Private posDatAendField As Date
        
        Private posDatKalkField As Date
        
        ''' <summary>
        ''' String fields start as Nothing. XmlSerializer leaves a Nothing string out of the XML but
        ''' writes an empty string as an empty element, so the two cases stay distinguishable after
        ''' a round trip.
        ''' </summary>
        Private posProjField As String
        
        Private posTitelField As String
        
        ''' <summary>
        ''' PosNr and PosUNr are text, so ordering compares characters, not numeric value. For
        ''' example, "10" sorts before "9" because "1" precedes "9".
        ''' </summary>
        Private posNrField As String
        
        Private posUNrField As String
        
        ''' <summary>
        ''' These short-named String fields accept any text. The class enforces no length and no set
        ''' of allowed values.
        ''' </summary>
        Private posSaKZField As String
        
        Private posSaSZField As String
        
        Private posZsKZField As String
        
        Private posTexKZField As String
        
        Private posArtNrField As String
        
        Private posEinhField As String
        
        ''' <summary>
        ''' The three text fields are kept exactly as assigned, with no trimming or length limit.
        ''' </summary>
        Private posText1Field As String
        
        Private posText2Field As String
        
        Private posLTextField As String
        
        Private posZTabField As String
        
        Private posAZtEHField As String
        
        Private posKalkMerkField As String
        
        ''' <summary>
        ''' PosVonErfas and PosVonAend are plain strings next to PosDatErfas and PosDatAend. Setting
        ''' a date does not fill in the matching string, and setting a string does not fill in the
        ''' date.
        ''' </summary>
        Private posVonErfasField As String
        
        Private posVonAendField As String
        
        Private posVerarbField As String
        
        ''' <summary>
        ''' Kept apart from PosBrutto. See the note on that field.
        ''' </summary>
        Private bruttoByInclField As Decimal
        
        Private checkDateField As Date
        
        ''' <summary>
        ''' Integer with no range check. It stays 0 unless a caller sets it.
        ''' </summary>
        Private lvSeiteField As Integer
        
        ''' <summary>
        ''' Boolean fields start False and are written as "false" or "true". When read back, XML "1"
        ''' and "0" are also accepted.
        ''' </summary>
        Private uPosDruckenField As Boolean
        
        Private posNachlassField As Decimal
        
        Private delNotizField As Decimal
        
        Private ltDruckenField As Boolean
        
        Private aufmassZeileField As String
        
        Private posInfoField As String
        
        ''' <summary>
        ''' PosKeyORG and CheckDateORG sit beside PosKey and CheckDate with no link in code. Setting
        ''' one never updates the other, so any comparison between the pairs is left to callers.
        ''' </summary>
        Private posKeyORGField As String
        
        Private checkDateORGField As Date
        
        ''' <summary>
        ''' Free text with no format rule applied here.
        ''' </summary>
        Private posSyncField As String
        
        ''' <summary>
        ''' Each public property is what XmlSerializer reads and writes, and its name becomes the
        ''' element name. Renaming a property changes the XML and breaks exchange with the service,
        ''' while a private backing field can be renamed freely. Moving a property can also change
        ''' the element order the serializer writes.
        ''' </summary>
        Public Property PosKey() As String
            Get
                Return Me.posKeyField
            End Get
            Set
                Me.posKeyField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Each property's type matches its backing field exactly. Under Option Strict Off a
        ''' mismatch would still compile through an implicit narrowing conversion instead of
        ''' failing, so keep the two types in step when editing.
        ''' </summary>
        Public Property PosSaNT() As Integer
            Get
                Return Me.posSaNTField
            End Get
            Set
                Me.posSaNTField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Accepts zero or negative values unchanged. Any quantity rule must be enforced by the
        ''' caller.
        ''' </summary>
        Public Property PosMenge() As Decimal
            Get
                Return Me.posMengeField
            End Get
            Set
                Me.posMengeField = value
            End Set
        End Property
        
        Public Property PosAufmMenge() As Decimal
            Get
                Return Me.posAufmMengeField
            End Get
            Set
                Me.posAufmMengeField = value
            End Set
        End Property
        
        Public Property PosPEinh() As Decimal
            Get
                Return Me.posPEinhField
            End Get
            Set
                Me.posPEinhField = value
            End Set
        End Property
        
        Public Property PosMatM() As Decimal
            Get
                Return Me.posMatMField
            End Get
            Set
                Me.posMatMField = value
            End Set
        End Property
        
        Public Property PosMatZ() As Decimal
            Get
                Return Me.posMatZField
            End Get
            Set
                Me.posMatZField = value
            End Set
        End Property
        
        Public Property PosMat() As Decimal
            Get
                Return Me.posMatField
            End Get
            Set
                Me.posMatField = value
            End Set
        End Property
        
        Public Property PosZubM() As Decimal
            Get
                Return Me.posZubMField
            End Get
            Set
                Me.posZubMField = value
            End Set
        End Property
        
        Public Property PosZubZ() As Decimal
            Get
                Return Me.posZubZField
            End Get
            Set
                Me.posZubZField = value
            End Set
        End Property
        
        Public Property PosZub() As Decimal
            Get
                Return Me.posZubField
            End Get
            Set
                Me.posZubField = value
            End Set
        End Property
        
        Public Property PosLohnW() As Decimal
            Get
                Return Me.posLohnWField
            End Get
            Set
                Me.posLohnWField = value
            End Set
        End Property
        
        Public Property PosLohnB() As Decimal
            Get
                Return Me.posLohnBField
            End Get
            Set
                Me.posLohnBField = value
            End Set
        End Property
        
        Public Property PosLohnM() As Decimal
            Get
                Return Me.posLohnMField
            End Get
            Set
                Me.posLohnMField = value
            End Set
        End Property
        
        Public Property PosLohn() As Decimal
            Get
                Return Me.posLohnField
            End Get
            Set
                Me.posLohnField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Unit price slot. Changing it alone leaves PosGP stale wherever the two are expected to
        ''' agree.
        ''' </summary>
        Public Property PosEP() As Decimal
            Get
                Return Me.posEPField
            End Get
            Set
                Me.posEPField = value
            End Set
        End Property
        
        Public Property PosGP() As Decimal
            Get
                Return Me.posGPField
            End Get
            Set
                Me.posGPField = value
            End Set
        End Property
        
        Public Property PosAZtBNetto() As Decimal
            Get
                Return Me.posAZtBNettoField
            End Get
            Set
                Me.posAZtBNettoField = value
            End Set
        End Property
        
        Public Property PosAZtWNetto() As Decimal
            Get
                Return Me.posAZtWNettoField
            End Get
            Set
                Me.posAZtWNettoField = value
            End Set
        End Property
        
        Public Property PosKoArt() As Integer
            Get
                Return Me.posKoArtField
            End Get
            Set
                Me.posKoArtField = value
            End Set
        End Property
        
        Public Property PosNMatM() As Decimal
            Get
                Return Me.posNMatMField
            End Get
            Set
                Me.posNMatMField = value
            End Set
        End Property
        
        Public Property PosNMatZ() As Decimal
            Get
                Return Me.posNMatZField
            End Get
            Set
                Me.posNMatZField = value
            End Set
        End Property
        
        Public Property PosNMat() As Decimal
            Get
                Return Me.posNMatField
            End Get
            Set
                Me.posNMatField = value
            End Set
        End Property
        
        Public Property PosNZubM() As Decimal
            Get
                Return Me.posNZubMField
            End Get
            Set
                Me.posNZubMField = value
            End Set
        End Property
        
        Public Property PosNZubZ() As Decimal
            Get
                Return Me.posNZubZField
            End Get
            Set
                Me.posNZubZField = value
            End Set
        End Property
        
        Public Property PosNZub() As Decimal
            Get
                Return Me.posNZubField
            End Get
            Set
                Me.posNZubField = value
            End Set
        End Property
        
        Public Property PosVK1() As Decimal
            Get
                Return Me.posVK1Field
            End Get
            Set
                Me.posVK1Field = value
            End Set
        End Property
        
        Public Property PosVK2() As Decimal
            Get
                Return Me.posVK2Field
            End Get
            Set
                Me.posVK2Field = value
            End Set
        End Property
        
        Public Property PosVK3() As Decimal
            Get
                Return Me.posVK3Field
            End Get
            Set
                Me.posVK3Field = value
            End Set
        End Property
        
        Public Property PosBrutto() As Decimal
            Get
                Return Me.posBruttoField
            End Get
            Set
                Me.posBruttoField = value
            End Set
        End Property
        
        Public Property PosAZtW() As Decimal
            Get
                Return Me.posAZtWField
            End Get
            Set
                Me.posAZtWField = value
            End Set
        End Property
        
        Public Property PosAZtB() As Decimal
            Get
                Return Me.posAZtBField
            End Get
            Set
                Me.posAZtBField = value
            End Set
        End Property
        
        Public Property PosAZt() As Decimal
            Get
                Return Me.posAZtField
            End Get
            Set
                Me.posAZtField = value
            End Set
        End Property
        
        Public Property PosMwst() As Decimal
            Get
                Return Me.posMwstField
            End Get
            Set
                Me.posMwstField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Assigned as given. The class does not stamp the current time on creation or change.
        ''' </summary>
        Public Property PosDatErfas() As Date
            Get
                Return Me.posDatErfasField
            End Get
            Set
                Me.posDatErfasField = value
            End Set
        End Property
        
        Public Property PosDatAend() As Date
            Get
                Return Me.posDatAendField
            End Get
            Set
                Me.posDatAendField = value
            End Set
        End Property
        
        Public Property PosDatKalk() As Date
            Get
                Return Me.posDatKalkField
            End Get
            Set
                Me.posDatKalkField = value
            End Set
        End Property
        
        Public Property PosProj() As String
            Get
                Return Me.posProjField
            End Get
            Set
                Me.posProjField = value
            End Set
        End Property
        
        Public Property PosTitel() As String
            Get
                Return Me.posTitelField
            End Get
            Set
                Me.posTitelField = value
            End Set
        End Property
        
        Public Property PosNr() As String
            Get
                Return Me.posNrField
            End Get
            Set
                Me.posNrField = value
            End Set
        End Property
        
        Public Property PosUNr() As String
            Get
                Return Me.posUNrField
            End Get
            Set
                Me.posUNrField = value
            End Set
        End Property
        
        Public Property PosSaKZ() As String
            Get
                Return Me.posSaKZField
            End Get
            Set
                Me.posSaKZField = value
            End Set
        End Property
        
        Public Property PosSaSZ() As String
            Get
                Return Me.posSaSZField
            End Get
            Set
                Me.posSaSZField = value
            End Set
        End Property
        
        Public Property PosZsKZ() As String
            Get
                Return Me.posZsKZField
            End Get
            Set
                Me.posZsKZField = value
            End Set
        End Property
        
        Public Property PosTexKZ() As String
            Get
                Return Me.posTexKZField
            End Get
            Set
                Me.posTexKZField = value
            End Set
        End Property
        
        Public Property PosArtNr() As String
            Get
                Return Me.posArtNrField
            End Get
            Set
                Me.posArtNrField = value
            End Set
        End Property
        
        Public Property PosEinh() As String
            Get
                Return Me.posEinhField
            End Get
            Set
                Me.posEinhField = value
            End Set
        End Property
        
        Public Property PosText1() As String
            Get
                Return Me.posText1Field
            End Get
            Set
                Me.posText1Field = value
            End Set
        End Property
        
        Public Property PosText2() As String
            Get
                Return Me.posText2Field
            End Get
            Set
                Me.posText2Field = value
            End Set
        End Property
        
        Public Property PosLText() As String
            Get
                Return Me.posLTextField
            End Get
            Set
                Me.posLTextField = value
            End Set
        End Property
        
        Public Property PosZTab() As String
            Get
                Return Me.posZTabField
            End Get
            Set
                Me.posZTabField = value
            End Set
        End Property
        
        Public Property PosAZtEH() As String
            Get
                Return Me.posAZtEHField
            End Get
            Set
                Me.posAZtEHField = value
            End Set
        End Property
        
        Public Property PosKalkMerk() As String
            Get
                Return Me.posKalkMerkField
            End Get
            Set
                Me.posKalkMerkField = value
            End Set
        End Property
        
        Public Property PosVonErfas() As String
            Get
                Return Me.posVonErfasField
            End Get
            Set
                Me.posVonErfasField = value
            End Set
        End Property
        
        Public Property PosVonAend() As String
            Get
                Return Me.posVonAendField
            End Get
            Set
                Me.posVonAendField = value
            End Set
        End Property
        
        Public Property PosVerarb() As String
            Get
                Return Me.posVerarbField
            End Get
            Set
                Me.posVerarbField = value
            End Set
        End Property
        
        Public Property BruttoByIncl() As Decimal
            Get
                Return Me.bruttoByInclField
            End Get
            Set
                Me.bruttoByInclField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Independent of CheckDateORG. See the note on the ORG fields.
        ''' </summary>
        Public Property CheckDate() As Date
            Get
                Return Me.checkDateField
            End Get
            Set
                Me.checkDateField = value
            End Set
        End Property
        
        Public Property LvSeite() As Integer
            Get
                Return Me.lvSeiteField
            End Get
            Set
                Me.lvSeiteField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Like LtDrucken, a separate Boolean defaulting to False. Neither flag affects the other.
        ''' </summary>
        Public Property UPosDrucken() As Boolean
            Get
                Return Me.uPosDruckenField
            End Get
            Set
                Me.uPosDruckenField = value
            End Set
        End Property
        
        Public Property PosNachlass() As Decimal
            Get
                Return Me.posNachlassField
            End Get
            Set
                Me.posNachlassField = value
            End Set
        End Property
        
        Public Property DelNotiz() As Decimal
            Get
                Return Me.delNotizField
            End Get
            Set
                Me.delNotizField = value
            End Set
        End Property
        
        Public Property LtDrucken() As Boolean
            Get
                Return Me.ltDruckenField
            End Get
            Set
                Me.ltDruckenField = value
            End Set
        End Property
        
        Public Property AufmassZeile() As String
            Get
                Return Me.aufmassZeileField
            End Get
            Set
                Me.aufmassZeileField = value
            End Set
        End Property
        
        Public Property PosInfo() As String
            Get
                Return Me.posInfoField
            End Get
            Set
                Me.posInfoField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Holds whatever key the caller stores. It is not filled from PosKey automatically.
        ''' </summary>
        Public Property PosKeyORG() As String
            Get
                Return Me.posKeyORGField
            End Get
            Set
                Me.posKeyORGField = value
            End Set
        End Property
        
        Public Property CheckDateORG() As Date
            Get
                Return Me.checkDateORGField
            End Get
            Set
                Me.checkDateORGField = value
            End Set
        End Property
        
        Public Property PosSync() As String
            Get
                Return Me.posSyncField
            End Get
            Set
                Me.posSyncField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Bundles one order with everything sent alongside it: single records for the order,
    ''' appointment, linked project, Regie, Wartung and W2 records and addresses, plus arrays of
    ''' positions, stock positions, work times, log entries, Base64 items, Aufmass records and
    ''' several INSERT and UPDATE lists. Single-object members left as Nothing are omitted from the
    ''' XML.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.velvoro.de/MobService2")>  _
    Public Class MobAuftragContainer
        
        ''' <summary>
        ''' Reference to the order record. It may be Nothing, and nothing here requires it to be set
        ''' before the container is serialized.
        ''' </summary>
        Private myAuftragField As MobAuftrag
        
        ''' <summary>
        ''' Array properties store and return the array reference itself, not a copy, so editing an
        ''' element through the getter changes this container. Items are written as child elements
        ''' named after their type, such as MobPosition, inside an element named after the property.
        ''' An empty array gives an empty wrapper, while Nothing omits the element.
        ''' </summary>
        Private positionenItemsContainerField() As MobPosition
        
        ''' <summary>
        ''' After reading XML that lacks one of these array elements, the property stays Nothing, so
        ''' callers must test for Nothing before looping over it.
        ''' </summary>
        Private positionLagerItemsContainerField() As MobPositionLager
        
        Private terminField As MobTermin
        
        Private arbeitszeitenItemsContainerField() As MobArbeitszeit
        
        Private auftragLogItemsContainerField() As MobAuftragLog
        
        Private base64ItemsContainerField() As MobBase64Item
        
        Private aufmassItemsContainerField() As MobAufmass
        
        ''' <summary>
        ''' The INSERT and UPDATE lists are told apart only by which property holds them, not by any
        ''' flag on the items. The same MobWartungGerät type serves both WartGeraeteINSERTs and
        ''' WartGeraeteUPDATEs, so the list an item is placed in decides how it is labeled in the
        ''' XML.
        ''' </summary>
        Private wartMessdatenINSERTsField() As MobWartungMessdaten
        
        Private wartGeraeteINSERTsField() As MobWartungGerät
        
        Private wartGeraeteUPDATEsField() As MobWartungGerät
        
        ''' <summary>
        ''' The W2 lists work the same way: MobW2Geraet appears in both W2GeraeteINSERTs and
        ''' W2GeraeteUPDATEs, and only the containing property separates them.
        ''' </summary>
        Private w2MessdatenINSERTsField() As MobW2Messdaten
        
        Private w2GeraeteINSERTsField() As MobW2Geraet
        
        Private w2GeraeteUPDATEsField() As MobW2Geraet
        
        Private w2GeraeteEbenenINSERTsField() As MobW2GeraeteEbene
        
        Private w2GeraeteGruppenINSERTsField() As MobW2GeraeteGruppe
        
        Private w2AnlagenUPDATEsField() As MobW2AnlagenUpdate
        
        ''' <summary>
        ''' Nothing here enforces that just one of VorgProjekt, VorgRegie, VorgWartung and
        ''' VorgWartung2 is set. Any combination, including none, serializes.
        ''' </summary>
        Private vorgProjektField As MobProjekt
        
        Private vorgRegieField As MobRegieAuftrag
        
        Private vorgWartungField As MobWartungsanlage
        
        Private vorgWartung2Field As MobW2Anlage
        
        ''' <summary>
        ''' Single object, not an array. When Nothing it is simply left out of the XML.
        ''' </summary>
        Private adressenField As MobAdressen
        
        ''' <summary>
        ''' The lowercase first letter is part of the element name. XML names are case-sensitive, so
        ''' changing this to MyAuftrag would stop matching the myAuftrag element the service sends
        ''' and expects.
        ''' </summary>
        Public Property myAuftrag() As MobAuftrag
            Get
                Return Me.myAuftragField
            End Get
            Set
                Me.myAuftragField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Replaces the whole array on set. Callers that append must build a new, larger array and
        ''' assign it, because a .NET array cannot grow in place.
        ''' </summary>
        Public Property PositionenItemsContainer() As MobPosition()
            Get
                Return Me.positionenItemsContainerField
            End Get
            Set
                Me.positionenItemsContainerField = value
            End Set
        End Property
        
        Public Property PositionLagerItemsContainer() As MobPositionLager()
            Get
                Return Me.positionLagerItemsContainerField
            End Get
            Set
                Me.positionLagerItemsContainerField = value
            End Set
        End Property
        
        Public Property Termin() As MobTermin
            Get
                Return Me.terminField
            End Get
            Set
                Me.terminField = value
            End Set
        End Property
        
        Public Property ArbeitszeitenItemsContainer() As MobArbeitszeit()
            Get
                Return Me.arbeitszeitenItemsContainerField
            End Get
            Set
                Me.arbeitszeitenItemsContainerField = value
            End Set
        End Property
        
        Public Property AuftragLogItemsContainer() As MobAuftragLog()
            Get
                Return Me.auftragLogItemsContainerField
            End Get
            Set
                Me.auftragLogItemsContainerField = value
            End Set
        End Property
        
        Public Property Base64ItemsContainer() As MobBase64Item()
            Get
                Return Me.base64ItemsContainerField
            End Get
            Set
                Me.base64ItemsContainerField = value
            End Set
        End Property
        
        Public Property AufmassItemsContainer() As MobAufmass()
            Get
                Return Me.aufmassItemsContainerField
            End Get
            Set
                Me.aufmassItemsContainerField = value
            End Set
        End Property
        
        Public Property WartMessdatenINSERTs() As MobWartungMessdaten()
            Get
                Return Me.wartMessdatenINSERTsField
            End Get
            Set
                Me.wartMessdatenINSERTsField = value
            End Set
        End Property
        
        Public Property WartGeraeteINSERTs() As MobWartungGerät()
            Get
                Return Me.wartGeraeteINSERTsField
            End Get
            Set
                Me.wartGeraeteINSERTsField = value
            End Set
        End Property
        
        Public Property WartGeraeteUPDATEs() As MobWartungGerät()
            Get
                Return Me.wartGeraeteUPDATEsField
            End Get
            Set
                Me.wartGeraeteUPDATEsField = value
            End Set
        End Property
        
        Public Property W2MessdatenINSERTs() As MobW2Messdaten()
            Get
                Return Me.w2MessdatenINSERTsField
            End Get
            Set
                Me.w2MessdatenINSERTsField = value
            End Set
        End Property
        
        Public Property W2GeraeteINSERTs() As MobW2Geraet()
            Get
                Return Me.w2GeraeteINSERTsField
            End Get
            Set
                Me.w2GeraeteINSERTsField = value
            End Set
        End Property
        
        Public Property W2GeraeteUPDATEs() As MobW2Geraet()
            Get
                Return Me.w2GeraeteUPDATEsField
            End Get
            Set
                Me.w2GeraeteUPDATEsField = value
            End Set
        End Property
        
        Public Property W2GeraeteEbenenINSERTs() As MobW2GeraeteEbene()
            Get
                Return Me.w2GeraeteEbenenINSERTsField
            End Get
            Set
                Me.w2GeraeteEbenenINSERTsField = value
            End Set
        End Property
        
        Public Property W2GeraeteGruppenINSERTs() As MobW2GeraeteGruppe()
            Get
                Return Me.w2GeraeteGruppenINSERTsField
            End Get
            Set
                Me.w2GeraeteGruppenINSERTsField = value
            End Set
        End Property
        
        Public Property W2AnlagenUPDATEs() As MobW2AnlagenUpdate()
            Get
                Return Me.w2AnlagenUPDATEsField
            End Get
            Set
                Me.w2AnlagenUPDATEsField = value
            End Set
        End Property
        
        Public Property VorgProjekt() As MobProjekt
            Get
                Return Me.vorgProjektField
            End Get
            Set
                Me.vorgProjektField = value
            End Set
        End Property
        
        Public Property VorgRegie() As MobRegieAuftrag
            Get
                Return Me.vorgRegieField
            End Get
            Set
                Me.vorgRegieField = value
            End Set
        End Property
        
        Public Property VorgWartung() As MobWartungsanlage
            Get
                Return Me.vorgWartungField
            End Get
            Set
                Me.vorgWartungField = value
            End Set
        End Property
        
        Public Property VorgWartung2() As MobW2Anlage
            Get
                Return Me.vorgWartung2Field
            End Get
            Set
                Me.vorgWartung2Field = value
            End Set
        End Property
        
        Public Property Adressen() As MobAdressen
            Get
                Return Me.adressenField
            End Get
            Set
                Me.adressenField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Wraps the result of a transfer: a success flag, a message and zero or more order containers.
    ''' Without a TypeName on XmlType, the class name including its ä becomes the XML type name, so
    ''' it must stay exactly as written for the service to match.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.velvoro.de/MobService2")>  _
    Public Class MobAufträgeContainer
        
        ''' <summary>
        ''' Defaults to False, so a container built without setting it reports failure.
        ''' </summary>
        Private transferSuccessField As Boolean
        
        ''' <summary>
        ''' Free text that may be Nothing. No check ties it to TransferSuccess, so a success with a
        ''' message and a failure without one both serialize.
        ''' </summary>
        Private transferMessageField As String
        
        ''' <summary>
        ''' May be Nothing or empty even when TransferSuccess is True. Nothing here makes the flag
        ''' and the item count agree.
        ''' </summary>
        Private mobAuftragContainerItemsContainerField() As MobAuftragContainer
        
        Public Property TransferSuccess() As Boolean
            Get
                Return Me.transferSuccessField
            End Get
            Set
                Me.transferSuccessField = value
            End Set
        End Property
        
        Public Property TransferMessage() As String
            Get
                Return Me.transferMessageField
            End Get
            Set
                Me.transferMessageField = value
            End Set
        End Property
        
        Public Property MobAuftragContainerItemsContainer() As MobAuftragContainer()
            Get
                Return Me.mobAuftragContainerItemsContainerField
            End Get
            Set
                Me.mobAuftragContainerItemsContainerField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' A five-field user record in the service namespace. Within this namespace the name resolves
    ''' to this class, not to the framework's membership type, and it carries only the values
    ''' declared below.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.velvoro.de/MobService2")>  _
    Public Class MembershipUser
        
        ''' <summary>
        ''' Stored as given, with no format check on the address text.
        ''' </summary>
        Private emailField As String
        
        Private commentField As String
        
        ''' <summary>
        ''' Defaults to False, so an unset record reads as not approved.
        ''' </summary>
        Private isApprovedField As Boolean
        
        ''' <summary>
        ''' Both activity dates are Date.MinValue until assigned, and that value is still
        ''' serialized.
        ''' </summary>
        Private lastLoginDateField As Date
        
        Private lastActivityDateField As Date
        
        Public Property Email() As String
            Get
                Return Me.emailField
            End Get
            Set
                Me.emailField = value
            End Set
        End Property
        
        Public Property Comment() As String
            Get
                Return Me.commentField
            End Get
            Set
                Me.commentField = value
            End Set
        End Property
        
        Public Property IsApproved() As Boolean
            Get
                Return Me.isApprovedField
            End Get
            Set
                Me.isApprovedField = value
            End Set
        End Property
        
        Public Property LastLoginDate() As Date
            Get
                Return Me.lastLoginDateField
            End Get
            Set
                Me.lastLoginDateField = value
            End Set
        End Property
        
        Public Property LastActivityDate() As Date
            Get
                Return Me.lastActivityDateField
            End Get
            Set
                Me.lastActivityDateField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Carries one user's identifiers, company link, numeric rights values, several setting strings
    ''' and per-application Boolean flags. It also holds a nested MembershipUser and separate
    ''' lockout, login and password-change values. Every member is independent: no setter adjusts
    ''' another.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.velvoro.de/MobService2")>  _
    Public Class ICUser
        
        Private benutzerIdField As String
        
        ''' <summary>
        ''' Text reference with no check that it points at an existing record.
        ''' </summary>
        Private fK_FirmenIdField As String
        
        ''' <summary>
        ''' IsMasterUser and MasterUser are independent. The class neither clears MasterUser when
        ''' IsMasterUser is True nor requires it otherwise.
        ''' </summary>
        Private isMasterUserField As Boolean
        
        ''' <summary>
        ''' The backing field's casing differs from the property. Only the property name IXVILINUser
        ''' reaches the XML, so the field may be renamed but the property may not.
        ''' </summary>
        Private ixviLinUserField As String
        
        Private masterUserField As String
        
        ''' <summary>
        ''' Rights are plain Integers with no range check, and this class attaches no meaning to
        ''' particular numbers.
        ''' </summary>
        Private recht_AdressenField As Integer
        
        Private recht_TermineField As Integer
        
        Private recht_TermineFremdField As Integer
        
        Private recht_AktivitaetenField As Integer
        
        Private recht_AktivitaetenFremdField As Integer
        
        ''' <summary>
        ''' The MontStrg values are free strings. Any structure inside them is not parsed or
        ''' validated here.
        ''' </summary>
        Private montStrg_BenutzerField As String
        
        Private montStrg_MonteureField As String
        
        Private montStrg_GeraeteField As String
        
        ''' <summary>
        ''' Each application flag is its own Boolean starting at False, so a user object created
        ''' without setting them has all of them False.
        ''' </summary>
        Private aPP_velvoRoClassicField As Boolean
        
        Private aPP_velvoRoAPPField As Boolean
        
        Private aPP_bnBaumappeAPPField As Boolean
        
        Private mOB_MobMonteurField As Boolean
        
        Private mOB_MobZeitmeldungField As Boolean
        
        Private mOB_MobBedarfsmeldungField As Boolean
        
        Private pWA_ProjektampelField As Boolean
        
        Private eXT_ExtConnectorField As Boolean
        
        ''' <summary>
        ''' BenutzerMandantSpecified1 and BenutzerBoxAliasSpecified1 are ordinary Booleans in the
        ''' XML. They do not control whether BenutzerMandant or BenutzerBoxAlias is written.
        ''' </summary>
        Private benutzerMandantSpecified1Field As Boolean
        
        ''' <summary>
        ''' Written whenever it is not Nothing, regardless of BenutzerMandantSpecified1, because
        ''' that flag's property name does not follow the serializer's Specified pattern.
        ''' </summary>
        Private benutzerMandantField As String
        
        Private benutzerBoxAliasSpecified1Field As Boolean
        
        Private benutzerBoxAliasField As String
        
        Private benutzerBoxFreigabeDelegierenField As Boolean
        
        ''' <summary>
        ''' Date.MinValue until assigned. It is not updated when other properties change.
        ''' </summary>
        Private lastModifiedField As Date
        
        ''' <summary>
        ''' Nested membership record. When Nothing it is omitted from the XML.
        ''' </summary>
        Private zusatzICUserMembershipUserField As MembershipUser
        
        ''' <summary>
        ''' These values sit beside ZusatzICUserMembershipUser rather than inside it, and no code
        ''' copies between them. For example, ZusatzICUserMembershipUserLastLoginDate and
        ''' ZusatzICUserMembershipUser.LastLoginDate can hold different dates.
        ''' </summary>
        Private zusatzICUserMembershipUserIsLockedOutField As Boolean
        
        Private zusatzICUserMembershipUserLastLockoutDateField As Date
        
        Private zusatzICUserMembershipUserLastLoginDateField As Date
        
        Private zusatzICUserMembershipUserLastPasswordChangeDateField As Date
        
        Public Property BenutzerId() As String
            Get
                Return Me.benutzerIdField
            End Get
            Set
                Me.benutzerIdField = value
            End Set
        End Property
        
        Public Property FK_FirmenId() As String
            Get
                Return Me.fK_FirmenIdField
            End Get
            Set
                Me.fK_FirmenIdField = value
            End Set
        End Property
        
        Public Property IsMasterUser() As Boolean
            Get
                Return Me.isMasterUserField
            End Get
            Set
                Me.isMasterUserField = value
            End Set
        End Property
        
        Public Property IXVILINUser() As String
            Get
                Return Me.ixviLinUserField
            End Get
            Set
                Me.ixviLinUserField = value
            End Set
        End Property
        
        Public Property MasterUser() As String
            Get
                Return Me.masterUserField
            End Get
            Set
                Me.masterUserField = value
            End Set
        End Property
        
        Public Property Recht_Adressen() As Integer
            Get
                Return Me.recht_AdressenField
            End Get
            Set
                Me.recht_AdressenField = value
            End Set
        End Property
        
        Public Property Recht_Termine() As Integer
            Get
                Return Me.recht_TermineField
            End Get
            Set
                Me.recht_TermineField = value
            End Set
        End Property
        
        Public Property Recht_TermineFremd() As Integer
            Get
                Return Me.recht_TermineFremdField
            End Get
            Set
                Me.recht_TermineFremdField = value
            End Set
        End Property
        
        Public Property Recht_Aktivitaeten() As Integer
            Get
                Return Me.recht_AktivitaetenField
            End Get
            Set
                Me.recht_AktivitaetenField = value
            End Set
        End Property
        
        Public Property Recht_AktivitaetenFremd() As Integer
            Get
                Return Me.recht_AktivitaetenFremdField
            End Get
            Set
                Me.recht_AktivitaetenFremdField = value
            End Set
        End Property
        
        Public Property MontStrg_Benutzer() As String
            Get
                Return Me.montStrg_BenutzerField
            End Get
            Set
                Me.montStrg_BenutzerField = value
            End Set
        End Property
        
        Public Property MontStrg_Monteure() As String
            Get
                Return Me.montStrg_MonteureField
            End Get
            Set
                Me.montStrg_MonteureField = value
            End Set
        End Property
        
        Public Property MontStrg_Geraete() As String
            Get
                Return Me.montStrg_GeraeteField
            End Get
            Set
                Me.montStrg_GeraeteField = value
            End Set
        End Property
        
        Public Property APP_velvoRoClassic() As Boolean
            Get
                Return Me.aPP_velvoRoClassicField
            End Get
            Set
                Me.aPP_velvoRoClassicField = value
            End Set
        End Property
        
        Public Property APP_velvoRoAPP() As Boolean
            Get
                Return Me.aPP_velvoRoAPPField
            End Get
            Set
                Me.aPP_velvoRoAPPField = value
            End Set
        End Property
        
        Public Property APP_bnBaumappeAPP() As Boolean
            Get
                Return Me.aPP_bnBaumappeAPPField
            End Get
            Set
                Me.aPP_bnBaumappeAPPField = value
            End Set
        End Property
        
        Public Property MOB_MobMonteur() As Boolean
            Get
                Return Me.mOB_MobMonteurField
            End Get
            Set
                Me.mOB_MobMonteurField = value
            End Set
        End Property
        
        Public Property MOB_MobZeitmeldung() As Boolean
            Get
                Return Me.mOB_MobZeitmeldungField
            End Get
            Set
                Me.mOB_MobZeitmeldungField = value
            End Set
        End Property
        
        Public Property MOB_MobBedarfsmeldung() As Boolean
            Get
                Return Me.mOB_MobBedarfsmeldungField
            End Get
            Set
                Me.mOB_MobBedarfsmeldungField = value
            End Set
        End Property
        
        Public Property PWA_Projektampel() As Boolean
            Get
                Return Me.pWA_ProjektampelField
            End Get
            Set
                Me.pWA_ProjektampelField = value
            End Set
        End Property
        
        Public Property EXT_ExtConnector() As Boolean
            Get
                Return Me.eXT_ExtConnectorField
            End Get
            Set
                Me.eXT_ExtConnectorField = value
            End Set
        End Property
        
        ''' <summary>
        ''' XmlElement keeps the element name BenutzerMandantSpecified while the property ends in 1.
        ''' Because the property is not named BenutzerMandantSpecified, XmlSerializer treats it as a
        ''' normal element rather than as the switch for BenutzerMandant. Dropping the 1 from the
        ''' name would make BenutzerMandant appear only when this flag is True, and the flag itself
        ''' would no longer be written.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("BenutzerMandantSpecified")>  _
        Public Property BenutzerMandantSpecified1() As Boolean
            Get
                Return Me.benutzerMandantSpecified1Field
            End Get
            Set
                Me.benutzerMandantSpecified1Field = value
            End Set
        End Property
        
        Public Property BenutzerMandant() As String
            Get
                Return Me.benutzerMandantField
            End Get
            Set
                Me.benutzerMandantField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Same arrangement as BenutzerMandantSpecified1: the element keeps its Specified name, and
        ''' BenutzerBoxAlias is serialized independently of this value.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("BenutzerBoxAliasSpecified")>  _
        Public Property BenutzerBoxAliasSpecified1() As Boolean
            Get
                Return Me.benutzerBoxAliasSpecified1Field
            End Get
            Set
                Me.benutzerBoxAliasSpecified1Field = value
            End Set
        End Property
        
        Public Property BenutzerBoxAlias() As String
            Get
                Return Me.benutzerBoxAliasField
            End Get
            Set
                Me.benutzerBoxAliasField = value
            End Set
        End Property
        
        Public Property BenutzerBoxFreigabeDelegieren() As Boolean
            Get
                Return Me.benutzerBoxFreigabeDelegierenField
            End Get
            Set
                Me.benutzerBoxFreigabeDelegierenField = value
            End Set
        End Property
        
        Public Property LastModified() As Date
            Get
                Return Me.lastModifiedField
            End Get
            Set
                Me.lastModifiedField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Replacing this object does not touch the separate lockout, login and password-change
        ''' properties below.
        ''' </summary>
        Public Property ZusatzICUserMembershipUser() As MembershipUser
            Get
                Return Me.zusatzICUserMembershipUserField
            End Get
            Set
                Me.zusatzICUserMembershipUserField = value
            End Set
        End Property
        
        Public Property ZusatzICUserMembershipUserIsLockedOut() As Boolean
            Get
                Return Me.zusatzICUserMembershipUserIsLockedOutField
            End Get
            Set
                Me.zusatzICUserMembershipUserIsLockedOutField = value
            End Set
        End Property
        
        Public Property ZusatzICUserMembershipUserLastLockoutDate() As Date
            Get
                Return Me.zusatzICUserMembershipUserLastLockoutDateField
            End Get
            Set
                Me.zusatzICUserMembershipUserLastLockoutDateField = value
            End Set
        End Property
        
        Public Property ZusatzICUserMembershipUserLastLoginDate() As Date
            Get
                Return Me.zusatzICUserMembershipUserLastLoginDateField
            End Get
            Set
                Me.zusatzICUserMembershipUserLastLoginDateField = value
            End Set
        End Property
        
        Public Property ZusatzICUserMembershipUserLastPasswordChangeDate() As Date
            Get
                Return Me.zusatzICUserMembershipUserLastPasswordChangeDateField
            End Get
            Set
                Me.zusatzICUserMembershipUserLastPasswordChangeDateField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Describes a form by its MOBFormularTyp value, a label and its content as a Base64 string.
    ''' The class neither encodes nor decodes the content.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.velvoro.de/MobService2")>  _
    Public Class MobFormular
        
        Private formularTypField As MOBFormularTyp
        
        Private bezeichnungField As String
        
        ''' <summary>
        ''' Kept as text. A caller decoding it with Convert.FromBase64String gets a FormatException
        ''' if the string is not valid Base64. A Nothing value leaves the element out of the XML.
        ''' </summary>
        Private itemBase64Field As String
        
        Public Property FormularTyp() As MOBFormularTyp
            Get
                Return Me.formularTypField
            End Get
            Set
                Me.formularTypField = value
            End Set
        End Property
        
        Public Property Bezeichnung() As String
            Get
                Return Me.bezeichnungField
            End Get
            Set
                Me.bezeichnungField = value
            End Set
        End Property
        
        Public Property ItemBase64() As String
            Get
                Return Me.itemBase64Field
            End Get
            Set
                Me.itemBase64Field = value
            End Set
        End Property
    End Class
    
End Namespace
