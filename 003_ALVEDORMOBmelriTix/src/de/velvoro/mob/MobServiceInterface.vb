' Eight plain data-carrier classes that the XML serializer maps to and from elements in the XML
' namespace named in each class's XmlType attribute. None of them holds logic. Each public
' property reads and writes exactly one private backing field, so whatever a caller assigns is
' exactly what gets serialized. Every property is an Integer, String, Double, Decimal, Date or
' Boolean, and no class refers to another, so any link between records is carried only by matching
' plain values. Because every class is declared Partial, other declarations of the same name in
' this namespace can add members to it.
Imports System.Data.SqlClient
Imports system.Web.Services.Protocols
Imports System.Xml.Serialization
Imports System.Web.Script.Serialization
Imports System.Web

Imports ALVEDOR.MOB.melriTix.de.velvoro.mob


Namespace de.velvoro.mob

<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.velvoro.de/MobService2")>  _
Partial Public Class MobZeitCache
    Inherits Object
    
    ''' <summary>
    ''' Every field here is private and is reached only through its matching public property. The
    ''' XML serializer skips private fields and works through the read/write properties. The
    ''' Serializable attribute lets runtime serializers copy these fields under their own names.
    ''' Renaming a property therefore changes the XML format, and renaming a field changes the
    ''' runtime-serialized format.
    ''' </summary>
    Private idField As Integer
    
    ''' <summary>
    ''' Integer fields start at 0, and the XML serializer always writes them out. A receiver
    ''' therefore cannot tell a value that was never set from a real 0.
    ''' </summary>
    Private fk_HerkunftArtField As Integer
    
    Private fk_HerkunftIDField As Integer
    
    ''' <summary>
    ''' String fields start as Nothing. The XML serializer leaves a Nothing string out of the
    ''' output, but it writes an empty string as an empty element. When reading, a missing element
    ''' leaves the field at Nothing.
    ''' </summary>
    Private fk_HerkunftBelegField As String
    
    Private personalNrField As Integer
    
    Private nameField As String
    
    ''' <summary>
    ''' Stored as Double, unlike the Decimal amounts further down, so it carries binary rounding.
    ''' Adding 0.1 and 0.2 gives 0.30000000000000004, not 0.3, so compare against a tolerance rather
    ''' than with =.
    ''' </summary>
    Private stdBzwAnzahlField As Double
    
    Private lohnArtField As Integer
    
    Private lohnMerkerField As String
    
    ''' <summary>
    ''' Date fields default to Date.MinValue, which is midnight on 1 January of year 1, and the
    ''' serializer writes that as 0001-01-01T00:00:00. An unset date therefore arrives as that
    ''' value, not as a missing element, because a plain Date cannot be Nothing.
    ''' </summary>
    Private datumField As Date
    
    Private vorgangsArtField As Integer
    
    Private vorgangsNrField As String
    
    Private wAnlagenNrField As String
    
    Private koArtField As Integer
    
    Private kTRField As String
    
    Private kSTField As String
    
    Private bemerkungField As String
    
    ''' <summary>
    ''' ZeitVon, ZeitBis and Minuten are stored independently. Nothing here derives one from the
    ''' others, so a ZeitBis earlier than ZeitVon, or a Minuten value that disagrees with the span,
    ''' is kept exactly as assigned.
    ''' </summary>
    Private zeitVonField As Date
    
    Private zeitBisField As Date
    
    Private userErfasstField As String
    
    Private datumErfasstField As Date
    
    Private userAenderungField As String
    
    Private datumAenderungField As Date
    
    Private cacheUserAktualisierungField As String
    
    Private cacheDatumAktualisierungField As Date
    
    ''' <summary>
    ''' Decimal holds base-10 amounts exactly, so 0.1 + 0.2 is exactly 0.3 here. Keep money-like
    ''' values in this type rather than moving them into Double fields such as the one for
    ''' StdBzwAnzahl.
    ''' </summary>
    Private fixBetragField As Decimal
    
    Private lohnField As Decimal
    
    Private bewertLohnField As Decimal
    
    Private ermBetragField As Decimal
    
    Private posKeyField As String
    
    Private kmField As Decimal
    
    Private entfWOField As Decimal
    
    ''' <summary>
    ''' Declared Integer, like isGleitzeit below, so the wire carries a number rather than
    ''' true/false. The setter accepts any Integer, not only 0 and 1.
    ''' </summary>
    Private abwWOField As Integer
    
    Private isGleitzeitField As Integer
    
    Private berTageField As Decimal
    
    ''' <summary>
    ''' Like every Date here, VerrechnetAm cannot express "not yet" except through its default of
    ''' Date.MinValue. Code that needs a real "no date" state has to agree on that sentinel.
    ''' </summary>
    Private verrechnetAmField As Date
    
    Private herkunftField As Integer
    
    Private fkMontJournMonteureStundenIDField As Integer
    
    ''' <summary>
    ''' Whole numbers only. Assigning a fractional value from a Double or Decimal goes through VB's
    ''' banker's rounding, so 2.5 becomes 2 and 3.5 becomes 4.
    ''' </summary>
    Private minutenField As Integer
    
    Private herkunftKeyField As String
    
    Private erfasstTypField As Integer
    
    Private bemerkungInternField As String
    
    Private fkTaetigkeitenIdField As Integer
    
    Private ausZeitAppField As Integer
    
    Private fkMontJournStdVeredlungIdField As Integer
    
    ''' <summary>
    ''' The property name, not the field name, becomes the XML element name, and matching is
    ''' case-sensitive. Renaming ID to Id would leave incoming ID elements unread and the value at
    ''' 0.
    ''' </summary>
    Public Property ID() As Integer
        Get
            Return Me.idField
        End Get
        Set
            ' The setter stores the value with no range, null or format check. The same holds for
            ' every setter in this document, so any validation must happen before assignment.
            Me.idField = value
        End Set
    End Property
    
    ''' <summary>
    ''' The lower-case start and the underscore are part of the element name and must stay exactly
    ''' as written, because element matching is case-sensitive.
    ''' </summary>
    Public Property fk_HerkunftArt() As Integer
        Get
            Return Me.fk_HerkunftArtField
        End Get
        Set
            Me.fk_HerkunftArtField = value
        End Set
    End Property
    
    Public Property fk_HerkunftID() As Integer
        Get
            Return Me.fk_HerkunftIDField
        End Get
        Set
            Me.fk_HerkunftIDField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Unlike the two Integer keys above it, fk_HerkunftBeleg is a String, so it can also travel as
    ''' Nothing (left out of the XML) or as an empty string.
    ''' </summary>
    Public Property fk_HerkunftBeleg() As String
        Get
            Return Me.fk_HerkunftBelegField
        End Get
        Set
            Me.fk_HerkunftBelegField = value
        End Set
    End Property
    
    Public Property PersonalNr() As Integer
        Get
            Return Me.personalNrField
        End Get
        Set
            Me.personalNrField = value
        End Set
    End Property
    
    Public Property Name() As String
        Get
            Return Me.nameField
        End Get
        Set
            Me.nameField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Double property. When converting StdBzwAnzahl to Decimal for use with the Decimal amounts
    ''' below, round explicitly, because the Double may hold 0.30000000000000004 where 0.3 was
    ''' meant.
    ''' </summary>
    Public Property StdBzwAnzahl() As Double
        Get
            Return Me.stdBzwAnzahlField
        End Get
        Set
            Me.stdBzwAnzahlField = value
        End Set
    End Property
    
    Public Property LohnArt() As Integer
        Get
            Return Me.lohnArtField
        End Get
        Set
            Me.lohnArtField = value
        End Set
    End Property
    
    Public Property LohnMerker() As String
        Get
            Return Me.lohnMerkerField
        End Get
        Set
            Me.lohnMerkerField = value
        End Set
    End Property
    
    Public Property Datum() As Date
        Get
            Return Me.datumField
        End Get
        Set
            Me.datumField = value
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
    
    Public Property KoArt() As Integer
        Get
            Return Me.koArtField
        End Get
        Set
            Me.koArtField = value
        End Set
    End Property
    
    Public Property KTR() As String
        Get
            Return Me.kTRField
        End Get
        Set
            Me.kTRField = value
        End Set
    End Property
    
    Public Property KST() As String
        Get
            Return Me.kSTField
        End Get
        Set
            Me.kSTField = value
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
    
    ''' <summary>
    ''' ZeitVon and ZeitBis carry full date-and-time values. Their Datum sibling is a separate Date,
    ''' and nothing keeps the date parts of the three in step.
    ''' </summary>
    Public Property ZeitVon() As Date
        Get
            Return Me.zeitVonField
        End Get
        Set
            Me.zeitVonField = value
        End Set
    End Property
    
    Public Property ZeitBis() As Date
        Get
            Return Me.zeitBisField
        End Get
        Set
            Me.zeitBisField = value
        End Set
    End Property
    
    Public Property UserErfasst() As String
        Get
            Return Me.userErfasstField
        End Get
        Set
            Me.userErfasstField = value
        End Set
    End Property
    
    Public Property DatumErfasst() As Date
        Get
            Return Me.datumErfasstField
        End Get
        Set
            Me.datumErfasstField = value
        End Set
    End Property
    
    Public Property UserAenderung() As String
        Get
            Return Me.userAenderungField
        End Get
        Set
            Me.userAenderungField = value
        End Set
    End Property
    
    Public Property DatumAenderung() As Date
        Get
            Return Me.datumAenderungField
        End Get
        Set
            Me.datumAenderungField = value
        End Set
    End Property
    
    ''' <summary>
    ''' CacheUserAktualisierung and CacheDatumAktualisierung are plain stored values like the rest.
    ''' Nothing in this class updates them when another property changes.
    ''' </summary>
    Public Property CacheUserAktualisierung() As String
        Get
            Return Me.cacheUserAktualisierungField
        End Get
        Set
            Me.cacheUserAktualisierungField = value
        End Set
    End Property
    
    Public Property CacheDatumAktualisierung() As Date
        Get
            Return Me.cacheDatumAktualisierungField
        End Get
        Set
            Me.cacheDatumAktualisierungField = value
        End Set
    End Property
    
    ''' <summary>
    ''' FixBetrag, Lohn, BewertLohn and ErmBetrag are four independent Decimal values. None is
    ''' computed from the others inside this class, so any relation between them holds only if the
    ''' code that fills them keeps it.
    ''' </summary>
    Public Property FixBetrag() As Decimal
        Get
            Return Me.fixBetragField
        End Get
        Set
            Me.fixBetragField = value
        End Set
    End Property
    
    Public Property Lohn() As Decimal
        Get
            Return Me.lohnField
        End Get
        Set
            Me.lohnField = value
        End Set
    End Property
    
    Public Property BewertLohn() As Decimal
        Get
            Return Me.bewertLohnField
        End Get
        Set
            Me.bewertLohnField = value
        End Set
    End Property
    
    Public Property ErmBetrag() As Decimal
        Get
            Return Me.ermBetragField
        End Get
        Set
            Me.ermBetragField = value
        End Set
    End Property
    
    Public Property PosKey() As String
        Get
            Return Me.posKeyField
        End Get
        Set
            Me.posKeyField = value
        End Set
    End Property
    
    ''' <summary>
    ''' KM and EntfWO are Decimal, so distances such as 12.5 are stored exactly rather than
    ''' approximated.
    ''' </summary>
    Public Property KM() As Decimal
        Get
            Return Me.kmField
        End Get
        Set
            Me.kmField = value
        End Set
    End Property
    
    Public Property EntfWO() As Decimal
        Get
            Return Me.entfWOField
        End Get
        Set
            Me.entfWOField = value
        End Set
    End Property
    
    Public Property AbwWO() As Integer
        Get
            Return Me.abwWOField
        End Get
        Set
            Me.abwWOField = value
        End Set
    End Property
    
    ''' <summary>
    ''' The lower-case start must be kept for case-sensitive element matching. Since the type is
    ''' Integer, a test such as If x.isGleitzeit Then treats any non-zero value as True.
    ''' </summary>
    Public Property isGleitzeit() As Integer
        Get
            Return Me.isGleitzeitField
        End Get
        Set
            Me.isGleitzeitField = value
        End Set
    End Property
    
    ''' <summary>
    ''' berTage is Decimal, so fractional values such as 0.5 are stored exactly. Its lower-case
    ''' start must also stay unchanged for element matching.
    ''' </summary>
    Public Property berTage() As Decimal
        Get
            Return Me.berTageField
        End Get
        Set
            Me.berTageField = value
        End Set
    End Property
    
    Public Property VerrechnetAm() As Date
        Get
            Return Me.verrechnetAmField
        End Get
        Set
            Me.verrechnetAmField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Herkunft is an Integer in this class but a String in MobBstLagerKommissionsavis. Copying
    ''' between the two needs an explicit conversion, and it fails at run time for text that is not
    ''' a number.
    ''' </summary>
    Public Property Herkunft() As Integer
        Get
            Return Me.herkunftField
        End Get
        Set
            Me.herkunftField = value
        End Set
    End Property
    
    Public Property fkMontJournMonteureStundenID() As Integer
        Get
            Return Me.fkMontJournMonteureStundenIDField
        End Get
        Set
            Me.fkMontJournMonteureStundenIDField = value
        End Set
    End Property
    
    Public Property Minuten() As Integer
        Get
            Return Me.minutenField
        End Get
        Set
            Me.minutenField = value
        End Set
    End Property
    
    ''' <summary>
    ''' HerkunftKey is a String, while the neighbouring Herkunft is an Integer. The two are stored
    ''' separately, and nothing here keeps them consistent.
    ''' </summary>
    Public Property HerkunftKey() As String
        Get
            Return Me.herkunftKeyField
        End Get
        Set
            Me.herkunftKeyField = value
        End Set
    End Property
    
    Public Property erfasstTyp() As Integer
        Get
            Return Me.erfasstTypField
        End Get
        Set
            Me.erfasstTypField = value
        End Set
    End Property
    
    Public Property BemerkungIntern() As String
        Get
            Return Me.bemerkungInternField
        End Get
        Set
            Me.bemerkungInternField = value
        End Set
    End Property
    
    Public Property fkTaetigkeitenId() As Integer
        Get
            Return Me.fkTaetigkeitenIdField
        End Get
        Set
            Me.fkTaetigkeitenIdField = value
        End Set
    End Property
    
    Public Property AusZeitApp() As Integer
        Get
            Return Me.ausZeitAppField
        End Get
        Set
            Me.ausZeitAppField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Last property of this class. Adding a property here adds a new element to the XML. Receivers
    ''' that deserialize into an older shape of this class skip that element, and any property they
    ''' expect but do not receive stays at its default.
    ''' </summary>
    Public Property fkMontJournStdVeredlungId() As Integer
        Get
            Return Me.fkMontJournStdVeredlungIdField
        End Get
        Set
            Me.fkMontJournStdVeredlungIdField = value
        End Set
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.velvoro.de/MobService2")>  _
Partial Public Class MobBstLagerKommissionsavis
    Inherits Object
    
    ''' <summary>
    ''' The same one-field-per-property shape as above. iIndexTemp is an ordinary Integer that
    ''' defaults to 0 and is serialized like every other value.
    ''' </summary>
    Private iIndexTempField As Integer
    
    Private bezeichnung1Field As String
    
    Private belegNrField As String
    
    Private belegBezField As String
    
    Private belegDatumField As Date
    
    Private lieferantAdrField As String
    
    Private herkunftField As String
    
    Private bezugsNrField As String
    
    Private fremdbelegField As String
    
    ''' <summary>
    ''' DatumErfasst, BelegDatum and DatumBuchung are three independent Dates. Each defaults to
    ''' Date.MinValue when not set.
    ''' </summary>
    Private datumErfasstField As Date
    
    Private userErfasstField As String
    
    Private titelField As String
    
    ''' <summary>
    ''' PosNr is a String, so sorting by it is text order: "10" comes before "9". Convert to a
    ''' number first if numeric order is needed.
    ''' </summary>
    Private posNrField As String
    
    Private katalogField As String
    
    Private artNrField As String
    
    Private kurztext1Field As String
    
    Private kurztext2Field As String
    
    ''' <summary>
    ''' Menge is Decimal here but Double in MobProjektAufmassPosition. Moving a quantity from that
    ''' class into this one needs CDec, and the value keeps any binary rounding the Double already
    ''' had.
    ''' </summary>
    Private mengeField As Decimal
    
    Private mengenEinhField As String
    
    Private datumBuchungField As Date
    
    ''' <summary>
    ''' Because iIndexTemp is a public read/write property, it is serialized like the data fields.
    ''' Any value placed in it travels over the wire along with the rest.
    ''' </summary>
    Public Property iIndexTemp() As Integer
        Get
            Return Me.iIndexTempField
        End Get
        Set
            Me.iIndexTempField = value
        End Set
    End Property
    
    Public Property Bezeichnung1() As String
        Get
            Return Me.bezeichnung1Field
        End Get
        Set
            Me.bezeichnung1Field = value
        End Set
    End Property
    
    Public Property BelegNr() As String
        Get
            Return Me.belegNrField
        End Get
        Set
            Me.belegNrField = value
        End Set
    End Property
    
    Public Property BelegBez() As String
        Get
            Return Me.belegBezField
        End Get
        Set
            Me.belegBezField = value
        End Set
    End Property
    
    Public Property BelegDatum() As Date
        Get
            Return Me.belegDatumField
        End Get
        Set
            Me.belegDatumField = value
        End Set
    End Property
    
    Public Property LieferantAdr() As String
        Get
            Return Me.lieferantAdrField
        End Get
        Set
            Me.lieferantAdrField = value
        End Set
    End Property
    
    Public Property Herkunft() As String
        Get
            Return Me.herkunftField
        End Get
        Set
            Me.herkunftField = value
        End Set
    End Property
    
    Public Property BezugsNr() As String
        Get
            Return Me.bezugsNrField
        End Get
        Set
            Me.bezugsNrField = value
        End Set
    End Property
    
    Public Property Fremdbeleg() As String
        Get
            Return Me.fremdbelegField
        End Get
        Set
            Me.fremdbelegField = value
        End Set
    End Property
    
    Public Property DatumErfasst() As Date
        Get
            Return Me.datumErfasstField
        End Get
        Set
            Me.datumErfasstField = value
        End Set
    End Property
    
    Public Property UserErfasst() As String
        Get
            Return Me.userErfasstField
        End Get
        Set
            Me.userErfasstField = value
        End Set
    End Property
    
    Public Property Titel() As String
        Get
            Return Me.titelField
        End Get
        Set
            Me.titelField = value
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
    
    Public Property Katalog() As String
        Get
            Return Me.katalogField
        End Get
        Set
            Me.katalogField = value
        End Set
    End Property
    
    Public Property ArtNr() As String
        Get
            Return Me.artNrField
        End Get
        Set
            Me.artNrField = value
        End Set
    End Property
    
    Public Property Kurztext1() As String
        Get
            Return Me.kurztext1Field
        End Get
        Set
            Me.kurztext1Field = value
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
    
    Public Property Menge() As Decimal
        Get
            Return Me.mengeField
        End Get
        Set
            Me.mengeField = value
        End Set
    End Property
    
    ''' <summary>
    ''' MengenEinh is kept as free text beside Menge. Nothing here checks that the two fit together.
    ''' </summary>
    Public Property MengenEinh() As String
        Get
            Return Me.mengenEinhField
        End Get
        Set
            Me.mengenEinhField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Last property of this class. Its Date default of 0001-01-01T00:00:00 is sent whenever
    ''' DatumBuchung is not assigned.
    ''' </summary>
    Public Property DatumBuchung() As Date
        Get
            Return Me.datumBuchungField
        End Get
        Set
            Me.datumBuchungField = value
        End Set
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.velvoro.de/MobService2")>  _
Partial Public Class MobLieferavis
    Inherits Object
    
    ''' <summary>
    ''' The same shape again. Order-level values (BestellNr to BestLfdNr) and line-level values
    ''' (ArtKat to LTBPos) sit side by side in one flat class, so the order-level values repeat for
    ''' every line sent.
    ''' </summary>
    Private iIndexTempField As Integer
    
    Private bestellNrField As String
    
    Private bezeichnungField As String
    
    Private bestellAdrField As String
    
    Private komAdrField As String
    
    Private komZusatzField As String
    
    Private lieferAdrField As String
    
    Private lieferArtField As String
    
    ''' <summary>
    ''' LieferTermin is a Date, and LieferTerminInfo below is a separate String. Neither is derived
    ''' from the other.
    ''' </summary>
    Private lieferTerminField As Date
    
    Private lieferTerminInfoField As String
    
    Private lieferHinweisField As String
    
    Private lieferZusatzField As String
    
    Private sachBearbField As String
    
    Private bestellungGedrucktField As Date
    
    ''' <summary>
    ''' BestellFortschritt, BestellArt and Status are bare Integers. The setters accept any value,
    ''' so any allowed range has to be enforced by the code that sets them.
    ''' </summary>
    Private bestellFortschrittField As Integer
    
    Private bestellArtField As Integer
    
    Private angebotsNrGHField As String
    
    Private auftragsBestNrGHField As String
    
    Private vorgangsNrField As String
    
    Private vorgangAnsprPartnerField As String
    
    ''' <summary>
    ''' LTBBest here and LTBPos at the end of the class are two separate Dates. One can be set while
    ''' the other keeps its Date.MinValue default.
    ''' </summary>
    Private lTBBestField As Date
    
    ''' <summary>
    ''' BestLfdNr is an Integer while PosNr below is a String. Ordering lines by BestLfdNr is
    ''' numeric, but ordering by PosNr is text order.
    ''' </summary>
    Private bestLfdNrField As Integer
    
    Private artKatField As String
    
    Private artNrField As String
    
    Private artText1Field As String
    
    Private artText2Field As String
    
    Private posTitelField As String
    
    Private posNrField As String
    
    ''' <summary>
    ''' Decimal quantity, so a value such as 2.75 is stored exactly and serialized without binary
    ''' rounding.
    ''' </summary>
    Private bestMengeField As Decimal
    
    Private einheitField As String
    
    Private statusField As Integer
    
    Private lTBPosField As Date
    
    Public Property iIndexTemp() As Integer
        Get
            Return Me.iIndexTempField
        End Get
        Set
            Me.iIndexTempField = value
        End Set
    End Property
    
    Public Property BestellNr() As String
        Get
            Return Me.bestellNrField
        End Get
        Set
            Me.bestellNrField = value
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
    
    Public Property BestellAdr() As String
        Get
            Return Me.bestellAdrField
        End Get
        Set
            Me.bestellAdrField = value
        End Set
    End Property
    
    Public Property KomAdr() As String
        Get
            Return Me.komAdrField
        End Get
        Set
            Me.komAdrField = value
        End Set
    End Property
    
    Public Property KomZusatz() As String
        Get
            Return Me.komZusatzField
        End Get
        Set
            Me.komZusatzField = value
        End Set
    End Property
    
    Public Property LieferAdr() As String
        Get
            Return Me.lieferAdrField
        End Get
        Set
            Me.lieferAdrField = value
        End Set
    End Property
    
    Public Property LieferArt() As String
        Get
            Return Me.lieferArtField
        End Get
        Set
            Me.lieferArtField = value
        End Set
    End Property
    
    Public Property LieferTermin() As Date
        Get
            Return Me.lieferTerminField
        End Get
        Set
            Me.lieferTerminField = value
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
    
    Public Property LieferHinweis() As String
        Get
            Return Me.lieferHinweisField
        End Get
        Set
            Me.lieferHinweisField = value
        End Set
    End Property
    
    Public Property LieferZusatz() As String
        Get
            Return Me.lieferZusatzField
        End Get
        Set
            Me.lieferZusatzField = value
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
    
    Public Property BestellungGedruckt() As Date
        Get
            Return Me.bestellungGedrucktField
        End Get
        Set
            Me.bestellungGedrucktField = value
        End Set
    End Property
    
    Public Property BestellFortschritt() As Integer
        Get
            Return Me.bestellFortschrittField
        End Get
        Set
            Me.bestellFortschrittField = value
        End Set
    End Property
    
    Public Property BestellArt() As Integer
        Get
            Return Me.bestellArtField
        End Get
        Set
            Me.bestellArtField = value
        End Set
    End Property
    
    Public Property AngebotsNrGH() As String
        Get
            Return Me.angebotsNrGHField
        End Get
        Set
            Me.angebotsNrGHField = value
        End Set
    End Property
    
    Public Property AuftragsBestNrGH() As String
        Get
            Return Me.auftragsBestNrGHField
        End Get
        Set
            Me.auftragsBestNrGHField = value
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
    
    Public Property VorgangAnsprPartner() As String
        Get
            Return Me.vorgangAnsprPartnerField
        End Get
        Set
            Me.vorgangAnsprPartnerField = value
        End Set
    End Property
    
    Public Property LTBBest() As Date
        Get
            Return Me.lTBBestField
        End Get
        Set
            Me.lTBBestField = value
        End Set
    End Property
    
    Public Property BestLfdNr() As Integer
        Get
            Return Me.bestLfdNrField
        End Get
        Set
            Me.bestLfdNrField = value
        End Set
    End Property
    
    Public Property ArtKat() As String
        Get
            Return Me.artKatField
        End Get
        Set
            Me.artKatField = value
        End Set
    End Property
    
    Public Property ArtNr() As String
        Get
            Return Me.artNrField
        End Get
        Set
            Me.artNrField = value
        End Set
    End Property
    
    Public Property ArtText1() As String
        Get
            Return Me.artText1Field
        End Get
        Set
            Me.artText1Field = value
        End Set
    End Property
    
    Public Property ArtText2() As String
        Get
            Return Me.artText2Field
        End Get
        Set
            Me.artText2Field = value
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
    
    Public Property BestMenge() As Decimal
        Get
            Return Me.bestMengeField
        End Get
        Set
            Me.bestMengeField = value
        End Set
    End Property
    
    Public Property Einheit() As String
        Get
            Return Me.einheitField
        End Get
        Set
            Me.einheitField = value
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
    
    ''' <summary>
    ''' Last property of this class. Like every Date here, LTBPos is always written out, so "no
    ''' date" reaches the receiver as 0001-01-01T00:00:00.
    ''' </summary>
    Public Property LTBPos() As Date
        Get
            Return Me.lTBPosField
        End Get
        Set
            Me.lTBPosField = value
        End Set
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.velvoro.de/MobService2")>  _
Partial Public Class MobProjektRaumbuchVerzeichnisStrukturProjekt
    Inherits Object
    
    ''' <summary>
    ''' IDVz and ParentID are plain Integers. This class does not link one instance to another, so a
    ''' ParentID that equals its own IDVz, or points at an IDVz that does not exist, is stored
    ''' without complaint.
    ''' </summary>
    Private iDVzField As Integer
    
    Private maskeVorgangsnummerField As String
    
    ''' <summary>
    ''' ParentID defaults to 0 and is always serialized. A 0 arriving here cannot be told apart from
    ''' a ParentID that was never assigned.
    ''' </summary>
    Private parentIDField As Integer
    
    ''' <summary>
    ''' RaumbuchKey and RaumbuchKeyGes are stored separately. Nothing here builds one from the other
    ''' or from ParentID.
    ''' </summary>
    Private raumbuchKeyField As String
    
    Private raumbuchKeyGesField As String
    
    Private raumbuchBezField As String
    
    ''' <summary>
    ''' The whole value travels as one string inside a single XML element, so its length adds
    ''' directly to the size of every message that carries this object.
    ''' </summary>
    Private pictureBase64Field As String
    
    Public Property IDVz() As Integer
        Get
            Return Me.iDVzField
        End Get
        Set
            Me.iDVzField = value
        End Set
    End Property
    
    Public Property MaskeVorgangsnummer() As String
        Get
            Return Me.maskeVorgangsnummerField
        End Get
        Set
            Me.maskeVorgangsnummerField = value
        End Set
    End Property
    
    Public Property ParentID() As Integer
        Get
            Return Me.parentIDField
        End Get
        Set
            Me.parentIDField = value
        End Set
    End Property
    
    Public Property RaumbuchKey() As String
        Get
            Return Me.raumbuchKeyField
        End Get
        Set
            Me.raumbuchKeyField = value
        End Set
    End Property
    
    Public Property RaumbuchKeyGes() As String
        Get
            Return Me.raumbuchKeyGesField
        End Get
        Set
            Me.raumbuchKeyGesField = value
        End Set
    End Property
    
    Public Property RaumbuchBez() As String
        Get
            Return Me.raumbuchBezField
        End Get
        Set
            Me.raumbuchBezField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Nothing (left out of the XML) and an empty string (an empty element) are different results
    ''' on the wire, and the receiver sees that difference.
    ''' </summary>
    Public Property PictureBase64() As String
        Get
            Return Me.pictureBase64Field
        End Get
        Set
            Me.pictureBase64Field = value
        End Set
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.velvoro.de/MobService2")>  _
Partial Public Class MobProjektAufmassMassenAufnahme
    Inherits Object
    
    ''' <summary>
    ''' MassenID is an Integer, as is MobProjektAufmassPosition.MassenID, so values from the two
    ''' classes can be compared directly without conversion.
    ''' </summary>
    Private massenIDField As Integer
    
    Private projektNrField As String
    
    ''' <summary>
    ''' Ergebnis is a Double, so a result such as 1.1 * 3 is stored as 3.3000000000000003. Compare
    ''' it against a tolerance, and round before display.
    ''' </summary>
    Private ergebnisField As Double
    
    Private fkAufmassErlaeuterungIDField As Integer
    
    Private fkAufmassZeilenTextIDField As Integer
    
    ''' <summary>
    ''' RechenAnsatz is kept as text only. No property here evaluates it, so it is never checked
    ''' against Ergebnis.
    ''' </summary>
    Private rechenAnsatzField As String
    
    ''' <summary>
    ''' CheckDate, GeaendertAm and ErstelltAm each default to Date.MinValue independently. Setting
    ''' one does not touch the others.
    ''' </summary>
    Private checkDateField As Date
    
    Private geaendertVonField As String
    
    Private geaendertAmField As Date
    
    Private erstelltVonField As String
    
    Private erstelltAmField As Date
    
    ''' <summary>
    ''' Only Benutzer1 exists here, while MobProjektAufmassPosition carries Benutzer1 to Benutzer10.
    ''' When copying between the two classes, only the first of those values has a place here.
    ''' </summary>
    Private benutzer1Field As String
    
    Private raumField As String
    
    Public Property MassenID() As Integer
        Get
            Return Me.massenIDField
        End Get
        Set
            Me.massenIDField = value
        End Set
    End Property
    
    Public Property ProjektNr() As String
        Get
            Return Me.projektNrField
        End Get
        Set
            Me.projektNrField = value
        End Set
    End Property
    
    Public Property Ergebnis() As Double
        Get
            Return Me.ergebnisField
        End Get
        Set
            Me.ergebnisField = value
        End Set
    End Property
    
    Public Property fkAufmassErlaeuterungID() As Integer
        Get
            Return Me.fkAufmassErlaeuterungIDField
        End Get
        Set
            Me.fkAufmassErlaeuterungIDField = value
        End Set
    End Property
    
    Public Property fkAufmassZeilenTextID() As Integer
        Get
            Return Me.fkAufmassZeilenTextIDField
        End Get
        Set
            Me.fkAufmassZeilenTextIDField = value
        End Set
    End Property
    
    Public Property RechenAnsatz() As String
        Get
            Return Me.rechenAnsatzField
        End Get
        Set
            Me.rechenAnsatzField = value
        End Set
    End Property
    
    Public Property CheckDate() As Date
        Get
            Return Me.checkDateField
        End Get
        Set
            Me.checkDateField = value
        End Set
    End Property
    
    Public Property GeaendertVon() As String
        Get
            Return Me.geaendertVonField
        End Get
        Set
            Me.geaendertVonField = value
        End Set
    End Property
    
    Public Property GeaendertAm() As Date
        Get
            Return Me.geaendertAmField
        End Get
        Set
            Me.geaendertAmField = value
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
    
    Public Property Benutzer1() As String
        Get
            Return Me.benutzer1Field
        End Get
        Set
            Me.benutzer1Field = value
        End Set
    End Property
    
    ''' <summary>
    ''' Last property of this class. Raum is a String here and also in MobProjektAufmassPosition, so
    ''' the value copies across without conversion.
    ''' </summary>
    Public Property Raum() As String
        Get
            Return Me.raumField
        End Get
        Set
            Me.raumField = value
        End Set
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.velvoro.de/MobService2")>  _
Partial Public Class MobProjektAufmassFormel
    Inherits Object
    
    ''' <summary>
    ''' Holds ten variable slots with ten matching label slots. The count of ten is fixed by the
    ''' property list, so an eleventh slot needs a new property pair, which also means a new element
    ''' pair in the XML.
    ''' </summary>
    Private aufmassFormelIDField As Integer
    
    Private bezeichnungField As String
    
    ''' <summary>
    ''' Variable1 to Variable10 are Strings, not numbers. Numeric use needs a parse, and a blank
    ''' slot may arrive either as Nothing (when the element is missing) or as an empty string.
    ''' </summary>
    Private variable1Field As String
    
    Private variable2Field As String
    
    Private variable3Field As String
    
    Private variable4Field As String
    
    Private variable5Field As String
    
    Private variable6Field As String
    
    Private variable7Field As String
    
    Private variable8Field As String
    
    Private variable9Field As String
    
    Private variable10Field As String
    
    ''' <summary>
    ''' VariableBezeichnung1 pairs with Variable1 only by its number. Nothing in the class ties the
    ''' two together, so the pair can be filled out of step.
    ''' </summary>
    Private variableBezeichnung1Field As String
    
    Private variableBezeichnung2Field As String
    
    Private variableBezeichnung3Field As String
    
    Private variableBezeichnung4Field As String
    
    Private variableBezeichnung5Field As String
    
    Private variableBezeichnung6Field As String
    
    Private variableBezeichnung7Field As String
    
    Private variableBezeichnung8Field As String
    
    Private variableBezeichnung9Field As String
    
    Private variableBezeichnung10Field As String
    
    ''' <summary>
    ''' Rechenzeile is stored as text. No property here evaluates it or checks it against the ten
    ''' variables.
    ''' </summary>
    Private rechenzeileField As String
    
    ''' <summary>
    ''' Boolean defaults to False and is serialized as "true" or "false". Like the Integers, it is
    ''' always written out, so False and "not set" look the same.
    ''' </summary>
    Private oeffnungField As Boolean
    
    ''' <summary>
    ''' UeberrechnenBis is a Double that defaults to 0. A receiver cannot tell an explicit 0 from an
    ''' unset value.
    ''' </summary>
    Private ueberrechnenBisField As Double
    
    Public Property AufmassFormelID() As Integer
        Get
            Return Me.aufmassFormelIDField
        End Get
        Set
            Me.aufmassFormelIDField = value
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
    
    Public Property Variable1() As String
        Get
            Return Me.variable1Field
        End Get
        Set
            Me.variable1Field = value
        End Set
    End Property
    
    Public Property Variable2() As String
        Get
            Return Me.variable2Field
        End Get
        Set
            Me.variable2Field = value
        End Set
    End Property
    
    Public Property Variable3() As String
        Get
            Return Me.variable3Field
        End Get
        Set
            Me.variable3Field = value
        End Set
    End Property
    
    Public Property Variable4() As String
        Get
            Return Me.variable4Field
        End Get
        Set
            Me.variable4Field = value
        End Set
    End Property
    
    Public Property Variable5() As String
        Get
            Return Me.variable5Field
        End Get
        Set
            Me.variable5Field = value
        End Set
    End Property
    
    Public Property Variable6() As String
        Get
            Return Me.variable6Field
        End Get
        Set
            Me.variable6Field = value
        End Set
    End Property
    
    Public Property Variable7() As String
        Get
            Return Me.variable7Field
        End Get
        Set
            Me.variable7Field = value
        End Set
    End Property
    
    Public Property Variable8() As String
        Get
            Return Me.variable8Field
        End Get
        Set
            Me.variable8Field = value
        End Set
    End Property
    
    Public Property Variable9() As String
        Get
            Return Me.variable9Field
        End Get
        Set
            Me.variable9Field = value
        End Set
    End Property
    
    Public Property Variable10() As String
        Get
            Return Me.variable10Field
        End Get
        Set
            Me.variable10Field = value
        End Set
    End Property
    
    Public Property VariableBezeichnung1() As String
        Get
            Return Me.variableBezeichnung1Field
        End Get
        Set
            Me.variableBezeichnung1Field = value
        End Set
    End Property
    
    Public Property VariableBezeichnung2() As String
        Get
            Return Me.variableBezeichnung2Field
        End Get
        Set
            Me.variableBezeichnung2Field = value
        End Set
    End Property
    
    Public Property VariableBezeichnung3() As String
        Get
            Return Me.variableBezeichnung3Field
        End Get
        Set
            Me.variableBezeichnung3Field = value
        End Set
    End Property
    
    Public Property VariableBezeichnung4() As String
        Get
            Return Me.variableBezeichnung4Field
        End Get
        Set
            Me.variableBezeichnung4Field = value
        End Set
    End Property
    
    Public Property VariableBezeichnung5() As String
        Get
            Return Me.variableBezeichnung5Field
        End Get
        Set
            Me.variableBezeichnung5Field = value
        End Set
    End Property
    
    Public Property VariableBezeichnung6() As String
        Get
            Return Me.variableBezeichnung6Field
        End Get
        Set
            Me.variableBezeichnung6Field = value
        End Set
    End Property
    
    Public Property VariableBezeichnung7() As String
        Get
            Return Me.variableBezeichnung7Field
        End Get
        Set
            Me.variableBezeichnung7Field = value
        End Set
    End Property
    
    Public Property VariableBezeichnung8() As String
        Get
            Return Me.variableBezeichnung8Field
        End Get
        Set
            Me.variableBezeichnung8Field = value
        End Set
    End Property
    
    Public Property VariableBezeichnung9() As String
        Get
            Return Me.variableBezeichnung9Field
        End Get
        Set
            Me.variableBezeichnung9Field = value
        End Set
    End Property
    
    Public Property VariableBezeichnung10() As String
        Get
            Return Me.variableBezeichnung10Field
        End Get
        Set
            Me.variableBezeichnung10Field = value
        End Set
    End Property
    
    Public Property Rechenzeile() As String
        Get
            Return Me.rechenzeileField
        End Get
        Set
            Me.rechenzeileField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Oeffnung is the only Boolean in this document. Every other flag-like value here is an
    ''' Integer.
    ''' </summary>
    Public Property Oeffnung() As Boolean
        Get
            Return Me.oeffnungField
        End Get
        Set
            Me.oeffnungField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Last property of this class. As a Double it shares the rounding behaviour described for the
    ''' other Double fields, so compare it against a tolerance.
    ''' </summary>
    Public Property UeberrechnenBis() As Double
        Get
            Return Me.ueberrechnenBisField
        End Get
        Set
            Me.ueberrechnenBisField = value
        End Set
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.velvoro.de/MobService2")>  _
Partial Public Class MobProjektAufmassPosition
    Inherits Object
    
    ''' <summary>
    ''' AufmassPositionID and fkAufmassBlattNrID are plain Integers. Both default to 0 and are
    ''' always serialized.
    ''' </summary>
    Private aufmassPositionIDField As Integer
    
    Private fkAufmassBlattNrIDField As Integer
    
    ''' <summary>
    ''' Menge, Ergebnis and Summe are three independent Doubles. Summe is not computed from the
    ''' other two inside this class, so it changes only when a caller assigns it.
    ''' </summary>
    Private mengeField As Double
    
    Private ergebnisField As Double
    
    ''' <summary>
    ''' Double addition can drift. Adding 0.1 ten times gives 0.9999999999999999, so a Summe built
    ''' by repeated addition may differ from one that is computed directly.
    ''' </summary>
    Private summeField As Double
    
    Private posKeyField As String
    
    ''' <summary>
    ''' Zeile is a String, while ZeileN below is its Integer counterpart. The two are stored
    ''' separately, and nothing keeps them in agreement.
    ''' </summary>
    Private zeileField As String
    
    ''' <summary>
    ''' ZeileN is numeric, so sorting by it gives 9 before 10, whereas sorting by Zeile would put
    ''' "10" before "9".
    ''' </summary>
    Private zeileNField As Integer
    
    Private fkAufmassErlaeuterungIDField As Integer
    
    Private fkAufmassZeilenTextIDField As Integer
    
    Private rechenAnsatzField As String
    
    Private checkDateField As Date
    
    Private geaendertVonField As String
    
    Private geaendertAmField As Date
    
    Private erstelltVonField As String
    
    Private erstelltAmField As Date
    
    ''' <summary>
    ''' Benutzer1 to Benutzer10 are ten free-text slots. Each one is serialized on its own and is
    ''' left out of the XML when it is Nothing.
    ''' </summary>
    Private benutzer1Field As String
    
    Private benutzer2Field As String
    
    Private benutzer3Field As String
    
    Private benutzer4Field As String
    
    Private benutzer5Field As String
    
    Private benutzer6Field As String
    
    Private benutzer7Field As String
    
    Private benutzer8Field As String
    
    Private benutzer9Field As String
    
    Private benutzer10Field As String
    
    Private bemerkungField As String
    
    Private raumField As String
    
    ''' <summary>
    ''' MassenID has the same Integer type as MobProjektAufmassMassenAufnahme.MassenID. It defaults
    ''' to 0 and is always written out, so 0 cannot mean "no link" unless both sides agree that it
    ''' does.
    ''' </summary>
    Private massenIDField As Integer
    
    Public Property AufmassPositionID() As Integer
        Get
            Return Me.aufmassPositionIDField
        End Get
        Set
            Me.aufmassPositionIDField = value
        End Set
    End Property
    
    Public Property fkAufmassBlattNrID() As Integer
        Get
            Return Me.fkAufmassBlattNrIDField
        End Get
        Set
            Me.fkAufmassBlattNrIDField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Menge is a Double here, but it is Decimal in MobBstLagerKommissionsavis and MobLieferavis.
    ''' Convert it explicitly when moving quantities between these classes.
    ''' </summary>
    Public Property Menge() As Double
        Get
            Return Me.mengeField
        End Get
        Set
            Me.mengeField = value
        End Set
    End Property
    
    Public Property Ergebnis() As Double
        Get
            Return Me.ergebnisField
        End Get
        Set
            Me.ergebnisField = value
        End Set
    End Property
    
    Public Property Summe() As Double
        Get
            Return Me.summeField
        End Get
        Set
            Me.summeField = value
        End Set
    End Property
    
    Public Property PosKey() As String
        Get
            Return Me.posKeyField
        End Get
        Set
            Me.posKeyField = value
        End Set
    End Property
    
    Public Property Zeile() As String
        Get
            Return Me.zeileField
        End Get
        Set
            Me.zeileField = value
        End Set
    End Property
    
    Public Property ZeileN() As Integer
        Get
            Return Me.zeileNField
        End Get
        Set
            Me.zeileNField = value
        End Set
    End Property
    
    Public Property fkAufmassErlaeuterungID() As Integer
        Get
            Return Me.fkAufmassErlaeuterungIDField
        End Get
        Set
            Me.fkAufmassErlaeuterungIDField = value
        End Set
    End Property
    
    Public Property fkAufmassZeilenTextID() As Integer
        Get
            Return Me.fkAufmassZeilenTextIDField
        End Get
        Set
            Me.fkAufmassZeilenTextIDField = value
        End Set
    End Property
    
    ''' <summary>
    ''' RechenAnsatz is a free-text String in both this class and MobProjektAufmassMassenAufnahme.
    ''' Neither class evaluates it.
    ''' </summary>
    Public Property RechenAnsatz() As String
        Get
            Return Me.rechenAnsatzField
        End Get
        Set
            Me.rechenAnsatzField = value
        End Set
    End Property
    
    Public Property CheckDate() As Date
        Get
            Return Me.checkDateField
        End Get
        Set
            Me.checkDateField = value
        End Set
    End Property
    
    Public Property GeaendertVon() As String
        Get
            Return Me.geaendertVonField
        End Get
        Set
            Me.geaendertVonField = value
        End Set
    End Property
    
    Public Property GeaendertAm() As Date
        Get
            Return Me.geaendertAmField
        End Get
        Set
            Me.geaendertAmField = value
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
    
    Public Property Benutzer1() As String
        Get
            Return Me.benutzer1Field
        End Get
        Set
            Me.benutzer1Field = value
        End Set
    End Property
    
    Public Property Benutzer2() As String
        Get
            Return Me.benutzer2Field
        End Get
        Set
            Me.benutzer2Field = value
        End Set
    End Property
    
    Public Property Benutzer3() As String
        Get
            Return Me.benutzer3Field
        End Get
        Set
            Me.benutzer3Field = value
        End Set
    End Property
    
    Public Property Benutzer4() As String
        Get
            Return Me.benutzer4Field
        End Get
        Set
            Me.benutzer4Field = value
        End Set
    End Property
    
    Public Property Benutzer5() As String
        Get
            Return Me.benutzer5Field
        End Get
        Set
            Me.benutzer5Field = value
        End Set
    End Property
    
    Public Property Benutzer6() As String
        Get
            Return Me.benutzer6Field
        End Get
        Set
            Me.benutzer6Field = value
        End Set
    End Property
    
    Public Property Benutzer7() As String
        Get
            Return Me.benutzer7Field
        End Get
        Set
            Me.benutzer7Field = value
        End Set
    End Property
    
    Public Property Benutzer8() As String
        Get
            Return Me.benutzer8Field
        End Get
        Set
            Me.benutzer8Field = value
        End Set
    End Property
    
    Public Property Benutzer9() As String
        Get
            Return Me.benutzer9Field
        End Get
        Set
            Me.benutzer9Field = value
        End Set
    End Property
    
    Public Property Benutzer10() As String
        Get
            Return Me.benutzer10Field
        End Get
        Set
            Me.benutzer10Field = value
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
    
    Public Property Raum() As String
        Get
            Return Me.raumField
        End Get
        Set
            Me.raumField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Last property of this class. It is declared after Raum, just as in the class that also
    ''' carries MassenID, but its position in this list is independent of that other class.
    ''' </summary>
    Public Property MassenID() As Integer
        Get
            Return Me.massenIDField
        End Get
        Set
            Me.massenIDField = value
        End Set
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.velvoro.de/MobService2")>  _
Partial Public Class MobProjektAufmassErlaeuterungZeilenText
    Inherits Object
    
    ''' <summary>
    ''' The smallest class in this document: one Integer ID, three Strings, one Integer Art and one
    ''' String zuProjNr. All are plain stored values with no behaviour.
    ''' </summary>
    Private aufmassErlaeuterungZeilenTextIDField As Integer
    
    Private erlaeuterungField As String
    
    ''' <summary>
    ''' TextNr is a String, so "2" and "02" count as different values, and sorting by TextNr is text
    ''' order.
    ''' </summary>
    Private textNrField As String
    
    ''' <summary>
    ''' Text is kept separately from Erlaeuterung above. Nothing here merges the two or copies one
    ''' into the other.
    ''' </summary>
    Private textField As String
    
    ''' <summary>
    ''' Art is a bare Integer. Any allowed set of values must be enforced by whatever code assigns
    ''' it, because the setter accepts any number.
    ''' </summary>
    Private artField As Integer
    
    Private zuProjNrField As String
    
    Public Property AufmassErlaeuterungZeilenTextID() As Integer
        Get
            Return Me.aufmassErlaeuterungZeilenTextIDField
        End Get
        Set
            Me.aufmassErlaeuterungZeilenTextIDField = value
        End Set
    End Property
    
    Public Property Erlaeuterung() As String
        Get
            Return Me.erlaeuterungField
        End Get
        Set
            Me.erlaeuterungField = value
        End Set
    End Property
    
    Public Property TextNr() As String
        Get
            Return Me.textNrField
        End Get
        Set
            Me.textNrField = value
        End Set
    End Property
    
    Public Property Text() As String
        Get
            Return Me.textField
        End Get
        Set
            Me.textField = value
        End Set
    End Property
    
    Public Property Art() As Integer
        Get
            Return Me.artField
        End Get
        Set
            Me.artField = value
        End Set
    End Property
    
    ''' <summary>
    ''' The lower-case start of zuProjNr is part of its element name and must not change. A String
    ''' value of Nothing is left out of the XML entirely.
    ''' </summary>
    Public Property zuProjNr() As String
        Get
            Return Me.zuProjNrField
        End Get
        Set
            Me.zuProjNrField = value
        End Set
    End Property
End Class
End Namespace
