' Defines the classes that XmlSerializer maps to and from a booking document. The root element
' holds an ordered, mixed list of booking entries followed by one optional log record. When
' reading XML, a Buchungen is created whose Items array holds one typed object per child element,
' with the class chosen by the element name. When writing, the element name is chosen from each
' object's runtime type instead. Both stock-location entry types carry their own ProtokollType, so
' a log record can sit on such an entry as well as on the root.
Option Strict On
Option Explicit On

Imports System.Xml.Serialization

''' <summary>
''' Buchungen is the only class here marked as an XML root, so it is the type to hand to an
''' XmlSerializer. AnonymousType means the schema gives the root no named type, and IsNullable False
''' keeps the root from being declared as nillable.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.18020"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, _
 [Namespace]:="http://www.alvedor-info.de"), _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.alvedor-info.de", _
 IsNullable:=False)> _
Public Class Buchungen

    ''' <summary>
    ''' A Nothing array writes no entry elements at all.
    ''' </summary>
    Private itemsField() As Object

    ''' <summary>
    ''' Log record for the document as a whole; when it is Nothing, the Protokoll element is left
    ''' out on write.
    ''' </summary>
    Private protokollField As ProtokollType

    ''' <summary>
    ''' Each attribute pairs one element name with one class, so the array may mix entry kinds in
    ''' any order, and that order is kept both ways. For example, reading a GeraeteAusgabe element
    ''' followed by an Inventur element gives a two-item array with a GeraeteAusgabeType at index 0
    ''' and an InventurType at index 1. Writing an object whose type is not listed here makes the
    ''' serializer throw, so a new entry kind needs a new attribute line.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("BuchungBstLagerplatzAus", GetType(BuchungBstLagerplatzAusType), Form:=System.Xml.Schema.XmlSchemaForm.Unqualified), _
     System.Xml.Serialization.XmlElementAttribute("BuchungBstLagerplatzEIN", GetType(BuchungBstLagerplatzEINType), Form:=System.Xml.Schema.XmlSchemaForm.Unqualified), _
     System.Xml.Serialization.XmlElementAttribute("BuchungHauptlagerAufVorgang", GetType(BuchungHauptlagerAufVorgangType), Form:=System.Xml.Schema.XmlSchemaForm.Unqualified), _
     System.Xml.Serialization.XmlElementAttribute("BuchungSchwund", GetType(BuchungSchwundType), Form:=System.Xml.Schema.XmlSchemaForm.Unqualified), _
     System.Xml.Serialization.XmlElementAttribute("GeraeteAusgabe", GetType(GeraeteAusgabeType), Form:=System.Xml.Schema.XmlSchemaForm.Unqualified), _
     System.Xml.Serialization.XmlElementAttribute("GeraeteRueckgabe", GetType(GeraeteRueckgabeType), Form:=System.Xml.Schema.XmlSchemaForm.Unqualified), _
     System.Xml.Serialization.XmlElementAttribute("Inventur", GetType(InventurType), Form:=System.Xml.Schema.XmlSchemaForm.Unqualified), _
     System.Xml.Serialization.XmlElementAttribute("UmBuchungHauptlagerNebenlager", GetType(UmBuchungHauptlagerNebenlagerType), Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public Property Items() As Object()
        Get
            ' Returns the stored array itself, so changes made to its elements through this
            ' reference affect this instance.
            Return Me.itemsField
        End Get
        Set(ByVal value As Object())
            ' The array is stored by reference, so a caller that later changes its elements
            ' changes what will be written.
            Me.itemsField = value
        End Set
    End Property

    ''' <summary>
    ''' Declared after Items, so on write Protokoll comes after all entries, because element order
    ''' follows declaration order. Unqualified, as on every child element in these classes, means
    ''' the element is written without the target namespace.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public Property Protokoll() As ProtokollType
        Get
            Return Me.protokollField
        End Get
        Set(ByVal value As ProtokollType)
            Me.protokollField = value
        End Set
    End Property
End Class

''' <summary>
''' Entry type for the BuchungBstLagerplatzAus element. XmlType gives it a named schema type in the
''' root's namespace but no XmlRoot, so it is meant to be read and written inside Buchungen.Items.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.18020"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.alvedor-info.de")> _
Public Class BuchungBstLagerplatzAusType

    ''' <summary>
    ''' String fields left as Nothing are omitted on write, and elements absent on read leave them
    ''' Nothing; no field here is checked for presence or format.
    ''' </summary>
    Private belegNrField As String

    Private bstLagerPlatzField As String

    Private benutzerKuerzelField As String

    Private protokollField As ProtokollType

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public Property BelegNr() As String
        Get
            Return Me.belegNrField
        End Get
        Set(ByVal value As String)
            Me.belegNrField = value
        End Set
    End Property

    ''' <summary>
    ''' The element name is BstLagerPlatz with a capital P, while the EIN entry type uses
    ''' BstLagerplatz. XML names are case-sensitive, so each must be spelled exactly as declared.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public Property BstLagerPlatz() As String
        Get
            Return Me.bstLagerPlatzField
        End Get
        Set(ByVal value As String)
            Me.bstLagerPlatzField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public Property BenutzerKuerzel() As String
        Get
            Return Me.benutzerKuerzelField
        End Get
        Set(ByVal value As String)
            Me.benutzerKuerzelField = value
        End Set
    End Property

    ''' <summary>
    ''' Per-entry log record, separate from the Buchungen-level Protokoll even though both use
    ''' ProtokollType.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public Property Protokoll() As ProtokollType
        Get
            Return Me.protokollField
        End Get
        Set(ByVal value As ProtokollType)
            Me.protokollField = value
        End Set
    End Property
End Class

''' <summary>
''' Log record shared by the root and both stock-location entry types. Strings are omitted when
''' Nothing. Timestamp and Success are value types with no Specified switch, so they are always
''' written, even when never set.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.18020"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.alvedor-info.de")> _
Public Class ProtokollType

    ''' <summary>
    ''' Holds the default Date value (Date.MinValue) when never set, and that value is still
    ''' serialized.
    ''' </summary>
    Private timestampField As Date

    ''' <summary>
    ''' False by default, so an unset record is written with Success false.
    ''' </summary>
    Private successField As Boolean

    Private errorNrField As String

    Private errorMessageField As String

    ''' <summary>
    ''' AktivitaetNr, VorgangsNr and the other identifiers are strings, so they round-trip as text
    ''' with no numeric parsing.
    ''' </summary>
    Private aktivitaetNrField As String

    Private vorgangsNrField As String

    Private vorgangsArtField As String

    Private artikelNrField As String

    Private lagerNrField As String

    Private eANNrField As String

    Private einheitField As String

    ''' <summary>
    ''' A Decimal cannot be Nothing, so whether it is present is carried by the matching Specified
    ''' field instead.
    ''' </summary>
    Private einheitspreisField As Decimal

    ''' <summary>
    ''' When False, the serializer leaves Einheitspreis out on write; on read it is set True if the
    ''' element was present. For example, Einheitspreis = 2.50 with EinheitspreisSpecified = False
    ''' writes no Einheitspreis element at all.
    ''' </summary>
    Private einheitspreisFieldSpecified As Boolean

    Private gesamtpreisField As Decimal

    ''' <summary>
    ''' Nothing here computes Gesamtpreis from Einheitspreis or the reverse, and each needs its own
    ''' Specified flag set to True to be written.
    ''' </summary>
    Private gesamtpreisFieldSpecified As Boolean

    Private hKZField As String

    Private kurztextzeilenField As String

    Private lagerortField As String

    Private lagerort2Field As String

    Private posNrField As String

    Private warningsField As String

    Private bemerkungField As String

    ''' <summary>
    ''' LagerBestand and LaegerBestand are two distinct elements with separate values and flags;
    ''' setting one does not touch the other.
    ''' </summary>
    Private lagerBestandField As Decimal

    Private lagerBestandFieldSpecified As Boolean

    Private laegerBestandField As Decimal

    Private laegerBestandFieldSpecified As Boolean

    ''' <summary>
    ''' Unlike Timestamp, this date is optional and is only written when
    ''' ResubmittedTimestampSpecified is True.
    ''' </summary>
    Private resubmittedTimestampField As Date

    Private resubmittedTimestampFieldSpecified As Boolean

    ''' <summary>
    ''' Held as a Decimal, so it is written in XML decimal notation rather than as an integer type.
    ''' </summary>
    Private scanDBIdField As Decimal

    Private scanDBIdFieldSpecified As Boolean

    ''' <summary>
    ''' Written in XML dateTime form; the Kind of the Date decides whether a time-zone offset or Z
    ''' is included.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public Property Timestamp() As Date
        Get
            Return Me.timestampField
        End Get
        Set(ByVal value As Date)
            Me.timestampField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public Property Success() As Boolean
        Get
            Return Me.successField
        End Get
        Set(ByVal value As Boolean)
            Me.successField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public Property ErrorNr() As String
        Get
            Return Me.errorNrField
        End Get
        Set(ByVal value As String)
            Me.errorNrField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public Property ErrorMessage() As String
        Get
            Return Me.errorMessageField
        End Get
        Set(ByVal value As String)
            Me.errorMessageField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public Property AktivitaetNr() As String
        Get
            Return Me.aktivitaetNrField
        End Get
        Set(ByVal value As String)
            Me.aktivitaetNrField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public Property VorgangsNr() As String
        Get
            Return Me.vorgangsNrField
        End Get
        Set(ByVal value As String)
            Me.vorgangsNrField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public Property VorgangsArt() As String
        Get
            Return Me.vorgangsArtField
        End Get
        Set(ByVal value As String)
            Me.vorgangsArtField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public Property ArtikelNr() As String
        Get
            Return Me.artikelNrField
        End Get
        Set(ByVal value As String)
            Me.artikelNrField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public Property LagerNr() As String
        Get
            Return Me.lagerNrField
        End Get
        Set(ByVal value As String)
            Me.lagerNrField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public Property EANNr() As String
        Get
            Return Me.eANNrField
        End Get
        Set(ByVal value As String)
            Me.eANNrField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public Property Einheit() As String
        Get
            Return Me.einheitField
        End Get
        Set(ByVal value As String)
            Me.einheitField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public Property Einheitspreis() As Decimal
        Get
            Return Me.einheitspreisField
        End Get
        Set(ByVal value As Decimal)
            Me.einheitspreisField = value
        End Set
    End Property

    ''' <summary>
    ''' XmlIgnore keeps the flag itself out of the XML. The serializer links it to Einheitspreis
    ''' only by the name pattern (property name plus Specified), so renaming either one breaks the
    ''' link.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property EinheitspreisSpecified() As Boolean
        Get
            Return Me.einheitspreisFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.einheitspreisFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public Property Gesamtpreis() As Decimal
        Get
            Return Me.gesamtpreisField
        End Get
        Set(ByVal value As Decimal)
            Me.gesamtpreisField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property GesamtpreisSpecified() As Boolean
        Get
            Return Me.gesamtpreisFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.gesamtpreisFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public Property HKZ() As String
        Get
            Return Me.hKZField
        End Get
        Set(ByVal value As String)
            Me.hKZField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public Property Kurztextzeilen() As String
        Get
            Return Me.kurztextzeilenField
        End Get
        Set(ByVal value As String)
            Me.kurztextzeilenField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public Property Lagerort() As String
        Get
            Return Me.lagerortField
        End Get
        Set(ByVal value As String)
            Me.lagerortField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public Property Lagerort2() As String
        Get
            Return Me.lagerort2Field
        End Get
        Set(ByVal value As String)
            Me.lagerort2Field = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public Property PosNr() As String
        Get
            Return Me.posNrField
        End Get
        Set(ByVal value As String)
            Me.posNrField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public Property Warnings() As String
        Get
            Return Me.warningsField
        End Get
        Set(ByVal value As String)
            Me.warningsField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public Property Bemerkung() As String
        Get
            Return Me.bemerkungField
        End Get
        Set(ByVal value As String)
            Me.bemerkungField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public Property LagerBestand() As Decimal
        Get
            Return Me.lagerBestandField
        End Get
        Set(ByVal value As Decimal)
            Me.lagerBestandField = value
        End Set
    End Property

    ''' <summary>
    ''' Set this to True together with LagerBestand; setting the value alone still leaves the
    ''' element out.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property LagerBestandSpecified() As Boolean
        Get
            Return Me.lagerBestandFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.lagerBestandFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public Property LaegerBestand() As Decimal
        Get
            Return Me.laegerBestandField
        End Get
        Set(ByVal value As Decimal)
            Me.laegerBestandField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property LaegerBestandSpecified() As Boolean
        Get
            Return Me.laegerBestandFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.laegerBestandFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public Property ResubmittedTimestamp() As Date
        Get
            Return Me.resubmittedTimestampField
        End Get
        Set(ByVal value As Date)
            Me.resubmittedTimestampField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property ResubmittedTimestampSpecified() As Boolean
        Get
            Return Me.resubmittedTimestampFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.resubmittedTimestampFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public Property ScanDBId() As Decimal
        Get
            Return Me.scanDBIdField
        End Get
        Set(ByVal value As Decimal)
            Me.scanDBIdField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property ScanDBIdSpecified() As Boolean
        Get
            Return Me.scanDBIdFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.scanDBIdFieldSpecified = value
        End Set
    End Property
End Class

''' <summary>
''' Entry type for BuchungBstLagerplatzEIN. Compared with the Aus entry, it adds a leading Vorgang
''' element, and its location element is spelled BstLagerplatz.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.18020"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.alvedor-info.de")> _
Public Class BuchungBstLagerplatzEINType

    ''' <summary>
    ''' Declared first, so Vorgang is written before BelegNr; moving the declaration changes the
    ''' element order in the output.
    ''' </summary>
    Private vorgangField As String

    Private belegNrField As String

    Private bstLagerplatzField As String

    Private benutzerKuerzelField As String

    Private protokollField As ProtokollType

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public Property Vorgang() As String
        Get
            Return Me.vorgangField
        End Get
        Set(ByVal value As String)
            Me.vorgangField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public Property BelegNr() As String
        Get
            Return Me.belegNrField
        End Get
        Set(ByVal value As String)
            Me.belegNrField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public Property BstLagerplatz() As String
        Get
            Return Me.bstLagerplatzField
        End Get
        Set(ByVal value As String)
            Me.bstLagerplatzField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public Property BenutzerKuerzel() As String
        Get
            Return Me.benutzerKuerzelField
        End Get
        Set(ByVal value As String)
            Me.benutzerKuerzelField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public Property Protokoll() As ProtokollType
        Get
            Return Me.protokollField
        End Get
        Set(ByVal value As ProtokollType)
            Me.protokollField = value
        End Set
    End Property
End Class

''' <summary>
''' Entry type for GeraeteRueckgabe. Unlike the stock-location entries it carries no Protokoll, and
''' it adds Ort and Zustand to the fields that GeraeteAusgabeType has.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.18020"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.alvedor-info.de")> _
Public Class GeraeteRueckgabeType

    ''' <summary>
    ''' All six fields are plain strings, so values such as PersNr or GeraeteNr are passed through
    ''' as text with no parsing, and leading zeros are kept.
    ''' </summary>
    Private persNrField As String

    Private vorgangsNrField As String

    Private geraeteNrField As String

    Private ortField As String

    Private zustandField As String

    Private benutzerKuerzelField As String

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public Property PersNr() As String
        Get
            Return Me.persNrField
        End Get
        Set(ByVal value As String)
            Me.persNrField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public Property VorgangsNr() As String
        Get
            Return Me.vorgangsNrField
        End Get
        Set(ByVal value As String)
            Me.vorgangsNrField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public Property GeraeteNr() As String
        Get
            Return Me.geraeteNrField
        End Get
        Set(ByVal value As String)
            Me.geraeteNrField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public Property Ort() As String
        Get
            Return Me.ortField
        End Get
        Set(ByVal value As String)
            Me.ortField = value
        End Set
    End Property

    ''' <summary>
    ''' Zustand is free text; this class enforces no set of allowed values.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public Property Zustand() As String
        Get
            Return Me.zustandField
        End Get
        Set(ByVal value As String)
            Me.zustandField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public Property BenutzerKuerzel() As String
        Get
            Return Me.benutzerKuerzelField
        End Get
        Set(ByVal value As String)
            Me.benutzerKuerzelField = value
        End Set
    End Property
End Class

''' <summary>
''' Entry type for GeraeteAusgabe. It has the same PersNr, VorgangsNr, GeraeteNr and BenutzerKuerzel
''' elements as GeraeteRueckgabeType, but no Ort, Zustand or Protokoll. The two classes share no
''' base type, so a change to one is not carried to the other.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.18020"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.alvedor-info.de")> _
Public Class GeraeteAusgabeType

    Private persNrField As String

    Private vorgangsNrField As String

    Private geraeteNrField As String

    Private benutzerKuerzelField As String

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public Property PersNr() As String
        Get
            Return Me.persNrField
        End Get
        Set(ByVal value As String)
            Me.persNrField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public Property VorgangsNr() As String
        Get
            Return Me.vorgangsNrField
        End Get
        Set(ByVal value As String)
            Me.vorgangsNrField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public Property GeraeteNr() As String
        Get
            Return Me.geraeteNrField
        End Get
        Set(ByVal value As String)
            Me.geraeteNrField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public Property BenutzerKuerzel() As String
        Get
            Return Me.benutzerKuerzelField
        End Get
        Set(ByVal value As String)
            Me.benutzerKuerzelField = value
        End Set
    End Property
End Class
