' Define the record shapes that this program exchanges with an XML web service, each placed in the
' XML namespace named by its XmlType attribute. None of the classes holds logic: every property
' only reads or writes its private field, so all rules about content belong to whoever fills or
' reads the objects. XmlSerializer turns each public read-write property into a child element
' named after it, which makes the property names and types the wire contract. Most classes are
' flat records. MOBLagerInventurInfoQualifiziert and MOBLagerbestandsinfo wrap other objects. The
' request structure nests from MobBedarfsMeldungenContainer down to MobBedarfsMeldungContainer,
' which pairs one MobBedarfsMeldung header with its array of MobBedarfsPosition items.
Option Strict On
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace de.velvoro.mob
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.velvoro.de/MobService2")>  _
    Partial Public Class cls_GumvStammdaten
        
        ''' <summary>
        ''' Holds one large flat record for XML transfer. XmlSerializer reads and writes the public
        ''' properties, not these private fields, so renaming a field leaves the XML unchanged.
        ''' Renaming a property changes its element name and breaks matching with the service.
        ''' Runtime formatters enabled by the Serializable attribute work the other way round and
        ''' store field names, so for them field renames matter. DebuggerStepThrough on the class
        ''' makes the debugger step over all these accessors, so put breakpoints in the calling code
        ''' instead.
        ''' </summary>
        Private geraetenummerField As String
        
        Private geraetenameField As String
        
        Private kurztext2Field As String
        
        ''' <summary>
        ''' A Date field that is never set keeps DateTime.MinValue and is still written to XML,
        ''' because value types are always serialized. A receiver therefore cannot tell an absent
        ''' date from that minimum value. Code that treats MinValue as "no date" must check for it
        ''' explicitly. The same holds for every Date field in this file.
        ''' </summary>
        Private anschaffungsdatumField As Date
        
        Private garantieablaufdatumField As Date
        
        Private pruefterminField As Date
        
        ''' <summary>
        ''' Decimal keeps this amount exactly in base ten, unlike Afa, which is a Double, and
        ''' Verrechnungsbetrag, which is a String. Combining them needs explicit conversions. Option
        ''' Strict On rejects assigning a Double or a String to a Decimal without one.
        ''' </summary>
        Private anschaffungspreisField As Decimal
        
        Private seriennummerField As String
        
        ''' <summary>
        ''' Kostenart, Verrechnungsart and Zustand are raw Integer codes. This class checks no range
        ''' and maps no meaning. An unset value is 0, which a receiver sees as an ordinary code.
        ''' </summary>
        Private kostenartField As Integer
        
        Private verrechnungsartField As Integer
        
        Private zustandField As Integer
        
        ''' <summary>
        ''' Unlike the Decimal amount above, this value is text: it passes through XML unchanged,
        ''' and any calculation must parse it first. The parse has to use the writer's number
        ''' format. For example, Decimal.Parse of "12,50" with the invariant culture treats the
        ''' comma as a thousands separator and yields 1250, not twelve and a half.
        ''' </summary>
        Private verrechnungsbetragField As String
        
        ''' <summary>
        ''' Createuser, Createdate, Edituser and Editdate are plain values. Nothing here stamps them
        ''' automatically, so whoever builds or changes a record must set both halves of each
        ''' user/date pair.
        ''' </summary>
        Private createuserField As String
        
        Private createdateField As Date
        
        ''' <summary>
        ''' Ausgemustert and AusgemustertInfo are independent. Setting the flag neither requires nor
        ''' clears the text, and no code here keeps the two consistent.
        ''' </summary>
        Private ausgemustertField As Boolean
        
        Private edituserField As String
        
        Private editdateField As Date
        
        ''' <summary>
        ''' Geraetegruppe is an Integer here but a String in cls_GumvGeraetegruppen, which also has
        ''' an Integer Geraetegruppeid. Copying between the two types therefore needs an explicit
        ''' choice of which value to use. Option Strict On refuses an implicit String-to-Integer
        ''' assignment.
        ''' </summary>
        Private geraetegruppeField As Integer
        
        ''' <summary>
        ''' wfm, like gesperrt, inReparatur and letzterBuchungsMonat, starts with a lower-case
        ''' letter. XML element names are case-sensitive, so these properties must keep their exact
        ''' spelling for the service to match them.
        ''' </summary>
        Private wfmField As Boolean
        
        Private infotextField As String
        
        ''' <summary>
        ''' The Ausg values (AusgOrt, AusgMitarbeiter, AusgLagerort, AusgDatum, and AusgPersNr
        ''' further down) are separate fields of mixed types. An unset group serializes as 0 for the
        ''' Integers, a MinValue date, and no element for the Nothing strings.
        ''' </summary>
        Private ausgOrtField As Integer
        
        Private ausgMitarbeiterField As String
        
        Private ausgLagerortField As String
        
        Private ausgDatumField As Date
        
        Private lieferantField As String
        
        Private geraeteBildField As String
        
        Private ausgemustertInfoField As String
        
        ''' <summary>
        ''' letzterBuchungsMonat holds a full Date, so whatever day and time parts the writer set
        ''' travel with it. Code that compares months must ignore those parts itself.
        ''' </summary>
        Private letzterBuchungsMonatField As Date
        
        ''' <summary>
        ''' Afa is the only Double in the class. XmlSerializer writes it in a form that reads back
        ''' to the same Double. Values such as 0.1 are not exact in binary, though, so sums of Afa
        ''' can differ slightly from Decimal arithmetic on the same figures.
        ''' </summary>
        Private afaField As Double
        
        ''' <summary>
        ''' AbtNr is an Integer here and in MobBedarfsMeldung, so it copies between the two without
        ''' conversion.
        ''' </summary>
        Private abtNrField As Integer
        
        Private herstellerField As String
        
        Private typField As String
        
        Private kategorieField As String
        
        Private lagerortField As String
        
        Private kFZKennzeichenField As String
        
        Private sachBearbField As String
        
        ''' <summary>
        ''' Info1 to Info30 are thirty separate free-text slots with identical handling. There is no
        ''' indexer, so code that walks them needs one statement per slot or reflection on the names
        ''' Info1 through Info30. Unused slots stay Nothing and produce no element.
        ''' </summary>
        Private info1Field As String
        
        Private info2Field As String
        
        Private info3Field As String
        
        Private info4Field As String
        
        Private info5Field As String
        
        Private info6Field As String
        
        Private info7Field As String
        
        Private info8Field As String
        
        Private info9Field As String
        
        Private info10Field As String
        
        Private info11Field As String
        
        Private info12Field As String
        
        Private info13Field As String
        
        Private info14Field As String
        
        Private info15Field As String
        
        Private info16Field As String
        
        Private info17Field As String
        
        Private info18Field As String
        
        Private info19Field As String
        
        Private info20Field As String
        
        Private info21Field As String
        
        Private info22Field As String
        
        Private info23Field As String
        
        Private info24Field As String
        
        Private info25Field As String
        
        Private info26Field As String
        
        Private info27Field As String
        
        Private info28Field As String
        
        Private info29Field As String
        
        Private info30Field As String
        
        ''' <summary>
        ''' gesperrt, gesperrtWann and gesperrtUser form a flag with a time and a user. Nothing here
        ''' sets the time or user when the flag changes, so a record with gesperrt False can still
        ''' carry an earlier gesperrtWann and gesperrtUser.
        ''' </summary>
        Private gesperrtField As Boolean
        
        Private gesperrtWannField As Date
        
        Private gesperrtUserField As String
        
        ''' <summary>
        ''' Five schedule slots are spread across parallel properties. Slot 3, for example, consists
        ''' of Termin3, TerminText3, TerminSachBearb3, TerminIntervall3 and Termin3fkAktivitaetenID.
        ''' No code ties a slot's five values together, so changing a slot means setting all members
        ''' with the same number. An unused slot reads as a MinValue date, Nothing texts and 0
        ''' integers.
        ''' </summary>
        Private termin1Field As Date
        
        Private termin2Field As Date
        
        Private termin3Field As Date
        
        Private termin4Field As Date
        
        Private termin5Field As Date
        
        Private terminText1Field As String
        
        Private terminText2Field As String
        
        Private terminText3Field As String
        
        Private terminText4Field As String
        
        Private terminText5Field As String
        
        Private terminSachBearb1Field As String
        
        Private terminSachBearb2Field As String
        
        Private terminSachBearb3Field As String
        
        Private terminSachBearb4Field As String
        
        Private terminSachBearb5Field As String
        
        ''' <summary>
        ''' TerminIntervall1 to TerminIntervall5 are stored only. This class computes no next date
        ''' from them and defines no unit, so any scheduling based on them lives with the caller. 0
        ''' is both the default and a possible interval.
        ''' </summary>
        Private terminIntervall1Field As Integer
        
        Private terminIntervall2Field As Integer
        
        Private terminIntervall3Field As Integer
        
        Private terminIntervall4Field As Integer
        
        Private terminIntervall5Field As Integer
        
        ''' <summary>
        ''' These Integer ids are the fifth member of each schedule slot. 0 is the unset value, so a
        ''' receiver cannot tell "no reference" from a real id of 0.
        ''' </summary>
        Private termin1fkAktivitaetenIDField As Integer
        
        Private termin2fkAktivitaetenIDField As Integer
        
        Private termin3fkAktivitaetenIDField As Integer
        
        Private termin4fkAktivitaetenIDField As Integer
        
        Private termin5fkAktivitaetenIDField As Integer
        
        ''' <summary>
        ''' inReparatur and ReparaturKuerzel are independent values; nothing clears the text when
        ''' the flag goes False.
        ''' </summary>
        Private inReparaturField As Boolean
        
        Private reparaturKuerzelField As String
        
        ''' <summary>
        ''' AusgPersNr is the Integer member of the Ausg group declared apart from the others. Like
        ''' AusgOrt, it defaults to 0.
        ''' </summary>
        Private ausgPersNrField As Integer
        
        ''' <summary>
        ''' BlockTerminID and Block are likewise independent: the id can be non-zero while Block is
        ''' False, and the reverse.
        ''' </summary>
        Private blockTerminIDField As Integer
        
        Private blockField As Boolean
        
        ''' <summary>
        ''' RFID is held as text with no format or length check, so whatever the writer supplies
        ''' passes through unchanged.
        ''' </summary>
        Private rFIDField As String
        
        ''' <summary>
        ''' Every property in this file follows this pattern: Get returns the field, and Set stores
        ''' the incoming value with no validation, trimming or change notification. XmlSerializer
        ''' needs both accessors to be public. Making a scalar property read-only drops its element
        ''' from the XML in both directions.
        ''' </summary>
        Public Property Geraetenummer() As String
            Get
                Return Me.geraetenummerField
            End Get
            Set
                ' Nothing is accepted here. A String property left Nothing is omitted from the
                ' serialized output, whereas an empty string produces an empty element, so the
                ' receiver can distinguish the two cases.
                Me.geraetenummerField = value
            End Set
        End Property
        
        Public Property Geraetename() As String
            Get
                Return Me.geraetenameField
            End Get
            Set
                Me.geraetenameField = value
            End Set
        End Property
        
        Public Property Kurztext2() As String
            Get
                Return Me.kurztext2Field
            End Get
            Set
                Me.kurztext2Field = value
            End Set
        End Property
        
        Public Property Anschaffungsdatum() As Date
            Get
                ' Date is a value type, so this returns a copy of the stored value. A Date whose
                ' Kind is Local is written with a time-zone offset and one with Kind Unspecified
                ' without, so the sender's Kind decides how the receiver reads the time.
                Return Me.anschaffungsdatumField
            End Get
            Set
                Me.anschaffungsdatumField = value
            End Set
        End Property
        
        Public Property Garantieablaufdatum() As Date
            Get
                Return Me.garantieablaufdatumField
            End Get
            Set
                Me.garantieablaufdatumField = value
            End Set
        End Property
        
        Public Property Prueftermin() As Date
            Get
                Return Me.pruefterminField
            End Get
            Set
                Me.pruefterminField = value
            End Set
        End Property
        
        Public Property Anschaffungspreis() As Decimal
            Get
                Return Me.anschaffungspreisField
            End Get
            Set
                Me.anschaffungspreisField = value
            End Set
        End Property
        
        Public Property Seriennummer() As String
            Get
                Return Me.seriennummerField
            End Get
            Set
                Me.seriennummerField = value
            End Set
        End Property
        
        Public Property Kostenart() As Integer
            Get
                Return Me.kostenartField
            End Get
            Set
                Me.kostenartField = value
            End Set
        End Property
        
        Public Property Verrechnungsart() As Integer
            Get
                Return Me.verrechnungsartField
            End Get
            Set
                Me.verrechnungsartField = value
            End Set
        End Property
        
        Public Property Zustand() As Integer
            Get
                Return Me.zustandField
            End Get
            Set
                Me.zustandField = value
            End Set
        End Property
        
        Public Property Verrechnungsbetrag() As String
            Get
                Return Me.verrechnungsbetragField
            End Get
            Set
                Me.verrechnungsbetragField = value
            End Set
        End Property
        
        Public Property Createuser() As String
            Get
                Return Me.createuserField
            End Get
            Set
                Me.createuserField = value
            End Set
        End Property
        
        Public Property Createdate() As Date
            Get
                Return Me.createdateField
            End Get
            Set
                Me.createdateField = value
            End Set
        End Property
        
        Public Property Ausgemustert() As Boolean
            Get
                Return Me.ausgemustertField
            End Get
            Set
                Me.ausgemustertField = value
            End Set
        End Property
        
        Public Property Edituser() As String
            Get
                Return Me.edituserField
            End Get
            Set
                Me.edituserField = value
            End Set
        End Property
        
        Public Property Editdate() As Date
            Get
                Return Me.editdateField
            End Get
            Set
                Me.editdateField = value
            End Set
        End Property
        
        Public Property Geraetegruppe() As Integer
            Get
                Return Me.geraetegruppeField
            End Get
            Set
                Me.geraetegruppeField = value
            End Set
        End Property
        
        Public Property wfm() As Boolean
            Get
                Return Me.wfmField
            End Get
            Set
                Me.wfmField = value
            End Set
        End Property
        
        Public Property Infotext() As String
            Get
                Return Me.infotextField
            End Get
            Set
                Me.infotextField = value
            End Set
        End Property
        
        Public Property AusgOrt() As Integer
            Get
                Return Me.ausgOrtField
            End Get
            Set
                Me.ausgOrtField = value
            End Set
        End Property
        
        Public Property AusgMitarbeiter() As String
            Get
                Return Me.ausgMitarbeiterField
            End Get
            Set
                Me.ausgMitarbeiterField = value
            End Set
        End Property
        
        Public Property AusgLagerort() As String
            Get
                Return Me.ausgLagerortField
            End Get
            Set
                Me.ausgLagerortField = value
            End Set
        End Property
        
        Public Property AusgDatum() As Date
            Get
                Return Me.ausgDatumField
            End Get
            Set
                Me.ausgDatumField = value
            End Set
        End Property
        
        Public Property Lieferant() As String
            Get
                Return Me.lieferantField
            End Get
            Set
                Me.lieferantField = value
            End Set
        End Property
        
        Public Property GeraeteBild() As String
            Get
                Return Me.geraeteBildField
            End Get
            Set
                Me.geraeteBildField = value
            End Set
        End Property
        
        Public Property AusgemustertInfo() As String
            Get
                Return Me.ausgemustertInfoField
            End Get
            Set
                Me.ausgemustertInfoField = value
            End Set
        End Property
        
        Public Property letzterBuchungsMonat() As Date
            Get
                Return Me.letzterBuchungsMonatField
            End Get
            Set
                Me.letzterBuchungsMonatField = value
            End Set
        End Property
        
        Public Property Afa() As Double
            Get
                Return Me.afaField
            End Get
            Set
                Me.afaField = value
            End Set
        End Property
        
        Public Property AbtNr() As Integer
            Get
                Return Me.abtNrField
            End Get
            Set
                Me.abtNrField = value
            End Set
        End Property
        
        Public Property Hersteller() As String
            Get
                Return Me.herstellerField
            End Get
            Set
                Me.herstellerField = value
            End Set
        End Property
        
        Public Property Typ() As String
            Get
                Return Me.typField
            End Get
            Set
                Me.typField = value
            End Set
        End Property
        
        Public Property Kategorie() As String
            Get
                Return Me.kategorieField
            End Get
            Set
                Me.kategorieField = value
            End Set
        End Property
        
        Public Property Lagerort() As String
            Get
                Return Me.lagerortField
            End Get
            Set
                Me.lagerortField = value
            End Set
        End Property
        
        Public Property KFZKennzeichen() As String
            Get
                Return Me.kFZKennzeichenField
            End Get
            Set
                Me.kFZKennzeichenField = value
            End Set
        End Property
        
        Public Property SachBearb() As String
            Get
                Return Me.sachBearbField
            End Get
            Set
                Me.sachBearbField = value
            End Set
        End Property
        
        Public Property Info1() As String
            Get
                Return Me.info1Field
            End Get
            Set
                Me.info1Field = value
            End Set
        End Property
        
        Public Property Info2() As String
            Get
                Return Me.info2Field
            End Get
            Set
                Me.info2Field = value
            End Set
        End Property
        
        Public Property Info3() As String
            Get
                Return Me.info3Field
            End Get
            Set
                Me.info3Field = value
            End Set
        End Property
        
        Public Property Info4() As String
            Get
                Return Me.info4Field
            End Get
            Set
                Me.info4Field = value
            End Set
        End Property
        
        Public Property Info5() As String
            Get
                Return Me.info5Field
            End Get
            Set
                Me.info5Field = value
            End Set
        End Property
        
        Public Property Info6() As String
            Get
                Return Me.info6Field
            End Get
            Set
                Me.info6Field = value
            End Set
        End Property
        
        Public Property Info7() As String
            Get
                Return Me.info7Field
            End Get
            Set
                Me.info7Field = value
            End Set
        End Property
        
        Public Property Info8() As String
            Get
                Return Me.info8Field
            End Get
            Set
                Me.info8Field = value
            End Set
        End Property
        
        Public Property Info9() As String
            Get
                Return Me.info9Field
            End Get
            Set
                Me.info9Field = value
            End Set
        End Property
        
        Public Property Info10() As String
            Get
                Return Me.info10Field
            End Get
            Set
                Me.info10Field = value
            End Set
        End Property
        
        Public Property Info11() As String
            Get
                Return Me.info11Field
            End Get
            Set
                Me.info11Field = value
            End Set
        End Property
        
        Public Property Info12() As String
            Get
                Return Me.info12Field
            End Get
            Set
                Me.info12Field = value
            End Set
        End Property
        
        Public Property Info13() As String
            Get
                Return Me.info13Field
            End Get
            Set
                Me.info13Field = value
            End Set
        End Property
        
        Public Property Info14() As String
            Get
                Return Me.info14Field
            End Get
            Set
                Me.info14Field = value
            End Set
        End Property
        
        Public Property Info15() As String
            Get
                Return Me.info15Field
            End Get
            Set
                Me.info15Field = value
            End Set
        End Property
        
        Public Property Info16() As String
            Get
                Return Me.info16Field
            End Get
            Set
                Me.info16Field = value
            End Set
        End Property
        
        Public Property Info17() As String
            Get
                Return Me.info17Field
            End Get
            Set
                Me.info17Field = value
            End Set
        End Property
        
        Public Property Info18() As String
            Get
                Return Me.info18Field
            End Get
            Set
                Me.info18Field = value
            End Set
        End Property
        
        Public Property Info19() As String
            Get
                Return Me.info19Field
            End Get
            Set
                Me.info19Field = value
            End Set
        End Property
        
        Public Property Info20() As String
            Get
                Return Me.info20Field
            End Get
            Set
                Me.info20Field = value
            End Set
        End Property
        
        Public Property Info21() As String
            Get
                Return Me.info21Field
            End Get
            Set
                Me.info21Field = value
            End Set
        End Property
        
        Public Property Info22() As String
            Get
                Return Me.info22Field
            End Get
            Set
                Me.info22Field = value
            End Set
        End Property
        
        Public Property Info23() As String
            Get
                Return Me.info23Field
            End Get
            Set
                Me.info23Field = value
            End Set
        End Property
        
        Public Property Info24() As String
            Get
                Return Me.info24Field
            End Get
            Set
                Me.info24Field = value
            End Set
        End Property
        
        Public Property Info25() As String
            Get
                Return Me.info25Field
            End Get
            Set
                Me.info25Field = value
            End Set
        End Property
        
        Public Property Info26() As String
            Get
                Return Me.info26Field
            End Get
            Set
                Me.info26Field = value
            End Set
        End Property
        
        Public Property Info27() As String
            Get
                Return Me.info27Field
            End Get
            Set
                Me.info27Field = value
            End Set
        End Property
        
        Public Property Info28() As String
            Get
                Return Me.info28Field
            End Get
            Set
                Me.info28Field = value
            End Set
        End Property
        
        Public Property Info29() As String
            Get
                Return Me.info29Field
            End Get
            Set
                Me.info29Field = value
            End Set
        End Property
        
        Public Property Info30() As String
            Get
                Return Me.info30Field
            End Get
            Set
                Me.info30Field = value
            End Set
        End Property
        
        Public Property gesperrt() As Boolean
            Get
                Return Me.gesperrtField
            End Get
            Set
                Me.gesperrtField = value
            End Set
        End Property
        
        Public Property gesperrtWann() As Date
            Get
                Return Me.gesperrtWannField
            End Get
            Set
                Me.gesperrtWannField = value
            End Set
        End Property
        
        Public Property gesperrtUser() As String
            Get
                Return Me.gesperrtUserField
            End Get
            Set
                Me.gesperrtUserField = value
            End Set
        End Property
        
        Public Property Termin1() As Date
            Get
                Return Me.termin1Field
            End Get
            Set
                Me.termin1Field = value
            End Set
        End Property
        
        Public Property Termin2() As Date
            Get
                Return Me.termin2Field
            End Get
            Set
                Me.termin2Field = value
            End Set
        End Property
        
        Public Property Termin3() As Date
            Get
                Return Me.termin3Field
            End Get
            Set
                Me.termin3Field = value
            End Set
        End Property
        
        Public Property Termin4() As Date
            Get
                Return Me.termin4Field
            End Get
            Set
                Me.termin4Field = value
            End Set
        End Property
        
        Public Property Termin5() As Date
            Get
                Return Me.termin5Field
            End Get
            Set
                Me.termin5Field = value
            End Set
        End Property
        
        Public Property TerminText1() As String
            Get
                Return Me.terminText1Field
            End Get
            Set
                Me.terminText1Field = value
            End Set
        End Property
        
        Public Property TerminText2() As String
            Get
                Return Me.terminText2Field
            End Get
            Set
                Me.terminText2Field = value
            End Set
        End Property
        
        Public Property TerminText3() As String
            Get
                Return Me.terminText3Field
            End Get
            Set
                Me.terminText3Field = value
            End Set
        End Property
        
        Public Property TerminText4() As String
            Get
                Return Me.terminText4Field
            End Get
            Set
                Me.terminText4Field = value
            End Set
        End Property
        
        Public Property TerminText5() As String
            Get
                Return Me.terminText5Field
            End Get
            Set
                Me.terminText5Field = value
            End Set
        End Property
        
        Public Property TerminSachBearb1() As String
            Get
                Return Me.terminSachBearb1Field
            End Get
            Set
                Me.terminSachBearb1Field = value
            End Set
        End Property
        
        Public Property TerminSachBearb2() As String
            Get
                Return Me.terminSachBearb2Field
            End Get
            Set
                Me.terminSachBearb2Field = value
            End Set
        End Property
        
        Public Property TerminSachBearb3() As String
            Get
                Return Me.terminSachBearb3Field
            End Get
            Set
                Me.terminSachBearb3Field = value
            End Set
        End Property
        
        Public Property TerminSachBearb4() As String
            Get
                Return Me.terminSachBearb4Field
            End Get
            Set
                Me.terminSachBearb4Field = value
            End Set
        End Property
        
        Public Property TerminSachBearb5() As String
            Get
                Return Me.terminSachBearb5Field
            End Get
            Set
                Me.terminSachBearb5Field = value
            End Set
        End Property
        
        Public Property TerminIntervall1() As Integer
            Get
                Return Me.terminIntervall1Field
            End Get
            Set
                Me.terminIntervall1Field = value
            End Set
        End Property
        
        Public Property TerminIntervall2() As Integer
            Get
                Return Me.terminIntervall2Field
            End Get
            Set
                Me.terminIntervall2Field = value
            End Set
        End Property
        
        Public Property TerminIntervall3() As Integer
            Get
                Return Me.terminIntervall3Field
            End Get
            Set
                Me.terminIntervall3Field = value
            End Set
        End Property
        
        Public Property TerminIntervall4() As Integer
            Get
                Return Me.terminIntervall4Field
            End Get
            Set
                Me.terminIntervall4Field = value
            End Set
        End Property
        
        Public Property TerminIntervall5() As Integer
            Get
                Return Me.terminIntervall5Field
            End Get
            Set
                Me.terminIntervall5Field = value
            End Set
        End Property
        
        Public Property Termin1fkAktivitaetenID() As Integer
            Get
                Return Me.termin1fkAktivitaetenIDField
            End Get
            Set
                Me.termin1fkAktivitaetenIDField = value
            End Set
        End Property
        
        Public Property Termin2fkAktivitaetenID() As Integer
            Get
                Return Me.termin2fkAktivitaetenIDField
            End Get
            Set
                Me.termin2fkAktivitaetenIDField = value
            End Set
        End Property
        
        Public Property Termin3fkAktivitaetenID() As Integer
            Get
                Return Me.termin3fkAktivitaetenIDField
            End Get
            Set
                Me.termin3fkAktivitaetenIDField = value
            End Set
        End Property
        
        Public Property Termin4fkAktivitaetenID() As Integer
            Get
                Return Me.termin4fkAktivitaetenIDField
            End Get
            Set
                Me.termin4fkAktivitaetenIDField = value
            End Set
        End Property
        
        Public Property Termin5fkAktivitaetenID() As Integer
            Get
                Return Me.termin5fkAktivitaetenIDField
            End Get
            Set
                Me.termin5fkAktivitaetenIDField = value
            End Set
        End Property
        
        Public Property inReparatur() As Boolean
            Get
                Return Me.inReparaturField
            End Get
            Set
                Me.inReparaturField = value
            End Set
        End Property
        
        Public Property ReparaturKuerzel() As String
            Get
                Return Me.reparaturKuerzelField
            End Get
            Set
                Me.reparaturKuerzelField = value
            End Set
        End Property
        
        Public Property AusgPersNr() As Integer
            Get
                Return Me.ausgPersNrField
            End Get
            Set
                Me.ausgPersNrField = value
            End Set
        End Property
        
        Public Property BlockTerminID() As Integer
            Get
                Return Me.blockTerminIDField
            End Get
            Set
                Me.blockTerminIDField = value
            End Set
        End Property
        
        Public Property Block() As Boolean
            Get
                Return Me.blockField
            End Get
            Set
                Me.blockField = value
            End Set
        End Property
        
        Public Property RFID() As String
            Get
                Return Me.rFIDField
            End Get
            Set
                Me.rFIDField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.velvoro.de/MobService2")>  _
    Partial Public Class cls_GumvGeraetegruppen
        
        ''' <summary>
        ''' Holds one group record: an Integer Geraetegruppeid, a String Geraetegruppe, a Rechte
        ''' string and an Integer RechtEffektiv. The class derives nothing. RechtEffektiv is not
        ''' computed from Rechte here, so both arrive as sent and nothing makes them agree.
        ''' </summary>
        Private geraetegruppeidField As Integer
        
        Private geraetegruppeField As String
        
        Private rechteField As String
        
        Private rechtEffektivField As Integer
        
        Public Property Geraetegruppeid() As Integer
            Get
                Return Me.geraetegruppeidField
            End Get
            Set
                Me.geraetegruppeidField = value
            End Set
        End Property
        
        Public Property Geraetegruppe() As String
            Get
                Return Me.geraetegruppeField
            End Get
            Set
                Me.geraetegruppeField = value
            End Set
        End Property
        
        Public Property Rechte() As String
            Get
                Return Me.rechteField
            End Get
            Set
                Me.rechteField = value
            End Set
        End Property
        
        Public Property RechtEffektiv() As Integer
            Get
                Return Me.rechtEffektivField
            End Get
            Set
                Me.rechtEffektivField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.velvoro.de/MobService2")>  _
    Partial Public Class cls_BuchungsAutomatXML
        
        ''' <summary>
        ''' Holds one record whose BAXML property carries an XML document as plain text.
        ''' XmlSerializer escapes that text, so a value beginning with "&lt;a&gt;" is written as
        ''' "&amp;lt;a&amp;gt;" inside the BAXML element and reads back as the same string. The
        ''' receiver gets a string, not elements, and must parse it itself.
        ''' </summary>
        Private idField As Integer
        
        Private bAXMLField As String
        
        Private bAErstelltAmField As Date
        
        Private bAErstelltVonField As String
        
        ''' <summary>
        ''' BAHerkunft and BAVerarbeitungsStatus are raw Integer codes with no range check; both
        ''' default to 0.
        ''' </summary>
        Private bAHerkunftField As Integer
        
        Private bAVerarbeitungsStatusField As Integer
        
        ''' <summary>
        ''' BAVerarbeitetErfolg defaults to False, so a record whose flag was never set looks like
        ''' one explicitly marked unsuccessful. Only BAVerarbeitungsStatus or the text fields can
        ''' tell the two apart.
        ''' </summary>
        Private bAVerarbeitetErfolgField As Boolean
        
        Private bAVerarbeitetErfolgHinweisField As String
        
        ''' <summary>
        ''' The Hinweis and Log strings have no size limit here, so a long log travels in full with
        ''' every serialized record.
        ''' </summary>
        Private bAVerarbeitetErfolgLogField As String
        
        ''' <summary>
        ''' ID defaults to 0, so a record that has not been given an id serializes with ID 0.
        ''' </summary>
        Public Property ID() As Integer
            Get
                Return Me.idField
            End Get
            Set
                Me.idField = value
            End Set
        End Property
        
        Public Property BAXML() As String
            Get
                Return Me.bAXMLField
            End Get
            Set
                ' Stores the text as given, with no check that it is well-formed XML. A malformed
                ' document is only discovered by whoever parses BAXML later.
                Me.bAXMLField = value
            End Set
        End Property
        
        Public Property BAErstelltAm() As Date
            Get
                Return Me.bAErstelltAmField
            End Get
            Set
                Me.bAErstelltAmField = value
            End Set
        End Property
        
        Public Property BAErstelltVon() As String
            Get
                Return Me.bAErstelltVonField
            End Get
            Set
                Me.bAErstelltVonField = value
            End Set
        End Property
        
        Public Property BAHerkunft() As Integer
            Get
                Return Me.bAHerkunftField
            End Get
            Set
                Me.bAHerkunftField = value
            End Set
        End Property
        
        Public Property BAVerarbeitungsStatus() As Integer
            Get
                Return Me.bAVerarbeitungsStatusField
            End Get
            Set
                Me.bAVerarbeitungsStatusField = value
            End Set
        End Property
        
        Public Property BAVerarbeitetErfolg() As Boolean
            Get
                Return Me.bAVerarbeitetErfolgField
            End Get
            Set
                Me.bAVerarbeitetErfolgField = value
            End Set
        End Property
        
        Public Property BAVerarbeitetErfolgHinweis() As String
            Get
                Return Me.bAVerarbeitetErfolgHinweisField
            End Get
            Set
                Me.bAVerarbeitetErfolgHinweisField = value
            End Set
        End Property
        
        Public Property BAVerarbeitetErfolgLog() As String
            Get
                Return Me.bAVerarbeitetErfolgLogField
            End Get
            Set
                Me.bAVerarbeitetErfolgLogField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.velvoro.de/MobService2")>  _
    Partial Public Class MOBLagerInventurInfoQualifiziert
        
        ''' <summary>
        ''' Pairs one cls_LagerArtikelQualifikation with one cls_LagerArtikelQuantifikation. Either
        ''' may be Nothing, in which case its element is omitted, so a reader must check each before
        ''' use. Both are held by reference, so changes made through the returned objects change
        ''' this instance.
        ''' </summary>
        Private lagerArtikelQualifikationField As cls_LagerArtikelQualifikation
        
        Private lagerArtikelQuantifikationField As cls_LagerArtikelQuantifikation
        
        Public Property LagerArtikelQualifikation() As cls_LagerArtikelQualifikation
            Get
                Return Me.lagerArtikelQualifikationField
            End Get
            Set
                Me.lagerArtikelQualifikationField = value
            End Set
        End Property
        
        Public Property LagerArtikelQuantifikation() As cls_LagerArtikelQuantifikation
            Get
                Return Me.lagerArtikelQuantifikationField
            End Get
            Set
                Me.lagerArtikelQuantifikationField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.velvoro.de/MobService2")>  _
    Partial Public Class MOBLagerbestandsinfo
        
        ''' <summary>
        ''' Groups a String key with an array of cls_LagerArtikelQuantifikation. XmlSerializer
        ''' writes the array as a LagerArtikelBeständeItems element with one
        ''' cls_LagerArtikelQuantifikation child per item. An array of three items gives three
        ''' children, a zero-length array gives an empty wrapper, and Nothing gives no element at
        ''' all.
        ''' </summary>
        Private artikelnummerKeyField As String
        
        Private lagerArtikelBeständeItemsField() As cls_LagerArtikelQuantifikation
        
        Public Property ArtikelnummerKey() As String
            Get
                Return Me.artikelnummerKeyField
            End Get
            Set
                Me.artikelnummerKeyField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Returns and stores the array reference itself, not a copy, so assigning an element of
        ''' the returned array changes this object. When deserializing, a missing wrapper element
        ''' leaves the property Nothing, so callers must test for Nothing before looping.
        ''' </summary>
        Public Property LagerArtikelBeständeItems() As cls_LagerArtikelQuantifikation()
            Get
                Return Me.lagerArtikelBeständeItemsField
            End Get
            Set
                Me.lagerArtikelBeständeItemsField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.velvoro.de/MobService2")>  _
    Partial Public Class MobBedarfsMeldungenContainer
        
        ''' <summary>
        ''' Top of the request structure: an array of MobBedarfsMeldungContainer, each holding one
        ''' MobBedarfsMeldung header and its MobBedarfsPosition array. In XML this nests as
        ''' BedarfsmeldungenItemsContainer, then one MobBedarfsMeldungContainer element per entry,
        ''' then myBM and PositionenItemsContainer inside each.
        ''' </summary>
        Private bedarfsmeldungenItemsContainerField() As MobBedarfsMeldungContainer
        
        Public Property BedarfsmeldungenItemsContainer() As MobBedarfsMeldungContainer()
            Get
                Return Me.bedarfsmeldungenItemsContainerField
            End Get
            Set
                Me.bedarfsmeldungenItemsContainerField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.velvoro.de/MobService2")>  _
    Partial Public Class MobBedarfsMeldungContainer
        
        ''' <summary>
        ''' myBM holds one MobBedarfsMeldung header. Positions belong to it only by sitting in the
        ''' same container; nothing here links them by id. Moving a position array to another
        ''' container therefore moves its association with it.
        ''' </summary>
        Private myBMField As MobBedarfsMeldung
        
        ''' <summary>
        ''' As with the other arrays, Nothing gives no element and a zero-length array gives an
        ''' empty one, so a header without positions can arrive either way and readers must handle
        ''' both.
        ''' </summary>
        Private positionenItemsContainerField() As MobBedarfsPosition
        
        Public Property myBM() As MobBedarfsMeldung
            Get
                Return Me.myBMField
            End Get
            Set
                Me.myBMField = value
            End Set
        End Property
        
        Public Property PositionenItemsContainer() As MobBedarfsPosition()
            Get
                Return Me.positionenItemsContainerField
            End Get
            Set
                Me.positionenItemsContainerField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.velvoro.de/MobService2")>  _
    Partial Public Class MobBedarfsMeldung
        
        ''' <summary>
        ''' Holds one header record of the request structure, with mixed Integer, String and Date
        ''' values. MobileID and BedarfsmeldungID are two separate Integer ids, both 0 until set.
        ''' This class enforces no relation between them, so code that merges records must decide
        ''' which id identifies a record.
        ''' </summary>
        Private mobileIDField As Integer
        
        Private bedarfsmeldungIDField As Integer
        
        Private nummerField As String
        
        Private bemerkungField As String
        
        Private hinweisField As String
        
        Private erstelltVonField As String
        
        Private erstelltAmField As Date
        
        ''' <summary>
        ''' GeändertVon and GeändertAm contain an umlaut in the property name and therefore in the
        ''' element name. XML permits this, but writer and reader must use the identical spelling,
        ''' so changing it to an ASCII form would change the element and break matching.
        ''' </summary>
        Private geändertVonField As String
        
        Private geändertAmField As Date
        
        ''' <summary>
        ''' Status, VorgangsArt, Herkunft and AbschlussArt are raw Integer codes. None is checked or
        ''' translated here, and each reads 0 when unset.
        ''' </summary>
        Private statusField As Integer
        
        Private sachbearbeiterField As String
        
        Private vorgangsArtField As Integer
        
        Private vorgangsNrField As String
        
        Private wAnlagenNrField As String
        
        ''' <summary>
        ''' Liefertermin is a String, while ErstelltAm and the other times are Date values. It
        ''' therefore passes through unparsed and may hold text that is not a date. LieferTerminInfo
        ''' is a separate string stored beside it.
        ''' </summary>
        Private lieferterminField As String
        
        Private abtNrField As Integer
        
        Private lieferTerminInfoField As String
        
        Private lieferAdresseField As String
        
        Private kommissionsAdresseField As String
        
        Private ansprechpartnerField As String
        
        Private herkunftField As Integer
        
        ''' <summary>
        ''' GemeldetAm and GeprueftAm default to DateTime.MinValue like the other Date fields, so a
        ''' header whose GeprueftAm was never set still sends a GeprueftAm element.
        ''' </summary>
        Private gemeldetAmField As Date
        
        Private gemeldetVonField As String
        
        Private geprueftAmField As Date
        
        Private geprueftVonField As String
        
        Private abschlussArtField As Integer
        
        ''' <summary>
        ''' Kategorie is a String here, as in cls_GumvStammdaten, so the value copies between the
        ''' two records directly.
        ''' </summary>
        Private kategorieField As String
        
        Public Property MobileID() As Integer
            Get
                Return Me.mobileIDField
            End Get
            Set
                Me.mobileIDField = value
            End Set
        End Property
        
        Public Property BedarfsmeldungID() As Integer
            Get
                Return Me.bedarfsmeldungIDField
            End Get
            Set
                Me.bedarfsmeldungIDField = value
            End Set
        End Property
        
        Public Property Nummer() As String
            Get
                Return Me.nummerField
            End Get
            Set
                Me.nummerField = value
            End Set
        End Property
        
        Public Property Bemerkung() As String
            Get
                Return Me.bemerkungField
            End Get
            Set
                Me.bemerkungField = value
            End Set
        End Property
        
        Public Property Hinweis() As String
            Get
                Return Me.hinweisField
            End Get
            Set
                Me.hinweisField = value
            End Set
        End Property
        
        Public Property ErstelltVon() As String
            Get
                Return Me.erstelltVonField
            End Get
            Set
                Me.erstelltVonField = value
            End Set
        End Property
        
        Public Property ErstelltAm() As Date
            Get
                Return Me.erstelltAmField
            End Get
            Set
                Me.erstelltAmField = value
            End Set
        End Property
        
        Public Property GeändertVon() As String
            Get
                Return Me.geändertVonField
            End Get
            Set
                Me.geändertVonField = value
            End Set
        End Property
        
        Public Property GeändertAm() As Date
            Get
                Return Me.geändertAmField
            End Get
            Set
                Me.geändertAmField = value
            End Set
        End Property
        
        Public Property Status() As Integer
            Get
                Return Me.statusField
            End Get
            Set
                Me.statusField = value
            End Set
        End Property
        
        Public Property Sachbearbeiter() As String
            Get
                Return Me.sachbearbeiterField
            End Get
            Set
                Me.sachbearbeiterField = value
            End Set
        End Property
        
        Public Property VorgangsArt() As Integer
            Get
                Return Me.vorgangsArtField
            End Get
            Set
                Me.vorgangsArtField = value
            End Set
        End Property
        
        Public Property VorgangsNr() As String
            Get
                Return Me.vorgangsNrField
            End Get
            Set
                Me.vorgangsNrField = value
            End Set
        End Property
        
        Public Property WAnlagenNr() As String
            Get
                Return Me.wAnlagenNrField
            End Get
            Set
                Me.wAnlagenNrField = value
            End Set
        End Property
        
        Public Property Liefertermin() As String
            Get
                Return Me.lieferterminField
            End Get
            Set
                Me.lieferterminField = value
            End Set
        End Property
        
        Public Property AbtNr() As Integer
            Get
                Return Me.abtNrField
            End Get
            Set
                Me.abtNrField = value
            End Set
        End Property
        
        Public Property LieferTerminInfo() As String
            Get
                Return Me.lieferTerminInfoField
            End Get
            Set
                Me.lieferTerminInfoField = value
            End Set
        End Property
        
        Public Property LieferAdresse() As String
            Get
                Return Me.lieferAdresseField
            End Get
            Set
                Me.lieferAdresseField = value
            End Set
        End Property
        
        Public Property KommissionsAdresse() As String
            Get
                Return Me.kommissionsAdresseField
            End Get
            Set
                Me.kommissionsAdresseField = value
            End Set
        End Property
        
        Public Property Ansprechpartner() As String
            Get
                Return Me.ansprechpartnerField
            End Get
            Set
                Me.ansprechpartnerField = value
            End Set
        End Property
        
        Public Property Herkunft() As Integer
            Get
                Return Me.herkunftField
            End Get
            Set
                Me.herkunftField = value
            End Set
        End Property
        
        Public Property GemeldetAm() As Date
            Get
                Return Me.gemeldetAmField
            End Get
            Set
                Me.gemeldetAmField = value
            End Set
        End Property
        
        Public Property GemeldetVon() As String
            Get
                Return Me.gemeldetVonField
            End Get
            Set
                Me.gemeldetVonField = value
            End Set
        End Property
        
        Public Property GeprueftAm() As Date
            Get
                Return Me.geprueftAmField
            End Get
            Set
                Me.geprueftAmField = value
            End Set
        End Property
        
        Public Property GeprueftVon() As String
            Get
                Return Me.geprueftVonField
            End Get
            Set
                Me.geprueftVonField = value
            End Set
        End Property
        
        Public Property AbschlussArt() As Integer
            Get
                Return Me.abschlussArtField
            End Get
            Set
                Me.abschlussArtField = value
            End Set
        End Property
        
        Public Property Kategorie() As String
            Get
                Return Me.kategorieField
            End Get
            Set
                Me.kategorieField = value
            End Set
        End Property
    End Class
End Namespace
