' Defines the XML data shapes and asynchronous result wrappers for an ordering web service. The
' XML-mapped classes are plain property bags: each public property reads and writes one private
' backing field with no checks, and XmlSerializer turns each property into an element of the same
' name when writing and fills instances back from replies. Bestellung holds an order header and an
' array of Bestellposition lines, and bnHeatingLabel holds arrays of bnPDF files and
' bnHeatingLabelPosition lines. Each *CompletedEventArgs class keeps the raw results array of one
' call. Its typed properties read fixed positions in that array, after first rethrowing any
' recorded error or cancellation.
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace wsservice

    ''' <summary>
    ''' Order header with two flat address blocks, delivery details, free info fields and the line
    ''' array. XmlTypeAttribute puts the type into the service namespace named in the attribute, so
    ''' a changed namespace string no longer matches the other side. SerializableAttribute also
    ''' allows binary serialization of the whole object graph. DebuggerStepThrough makes the
    ''' debugger step over these accessors.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://webservice.shop-service.example/OCI_Request")>  _
    Public Class Bestellung

        ''' <summary>
        ''' Like every field of this class, starts as Nothing, and XmlSerializer leaves out the
        ''' element of a Nothing string when writing.
        ''' </summary>
        Private bestellNrField As String

        Private bestellBezeichnungField As String

        Private sachBearbField As String

        ''' <summary>
        ''' Combined commission address text. It is kept apart from the split Name, Name2, Strasse,
        ''' Plz, Ort and Land parts below, and nothing here keeps the combined value and the parts
        ''' in step.
        ''' </summary>
        Private kommissionsadresseField As String

        Private kommissionsadresseNameField As String

        Private kommissionsadresseName2Field As String

        Private kommissionsadresseStrasseField As String

        ''' <summary>
        ''' Postcode stored as text, so leading zeros survive and foreign formats fit; no length or
        ''' digit check happens here.
        ''' </summary>
        Private kommissionsadressePlzField As String

        Private kommissionsadresseOrtField As String

        Private kommissionsadresseLandField As String

        ''' <summary>
        ''' The delivery address has the same layout as the commission address plus a Hinweis note;
        ''' the two blocks are fully independent fields.
        ''' </summary>
        Private lieferadresseField As String

        Private lieferadresseNameField As String

        Private lieferadresseName2Field As String

        Private lieferadresseStrasseField As String

        Private lieferadressePlzField As String

        Private lieferadresseOrtField As String

        Private lieferadresseLandField As String

        ''' <summary>
        ''' Free-text note attached to the delivery address, with no length limit applied in this
        ''' class.
        ''' </summary>
        Private lieferadresseHinweisField As String

        Private lieferArtField As String

        ''' <summary>
        ''' Delivery date held as a String rather than a Date, so its format is whatever the caller
        ''' writes; an unset value stays Nothing and is left out of the XML.
        ''' </summary>
        Private lieferTerminField As String

        ''' <summary>
        ''' Extra text next to the delivery date; nothing links the two values.
        ''' </summary>
        Private lieferTerminInfoField As String

        ''' <summary>
        ''' Process number as text, separate from BestellNr; no uniqueness is enforced here.
        ''' </summary>
        Private vorgangsNrField As String

        ''' <summary>
        ''' Three general-purpose info fields; their content is passed through without
        ''' interpretation.
        ''' </summary>
        Private zusatzInfo1Field As String

        Private zusatzInfo2Field As String

        Private zusatzInfo3Field As String

        ''' <summary>
        ''' Order lines. XmlSerializer writes the array as a Bestellpositionen element with one
        ''' Bestellposition child per entry. Nothing leaves the element out, while an empty array
        ''' writes it with no children.
        ''' </summary>
        Private bestellpositionenField() As Bestellposition

        ''' <summary>
        ''' Extra string parameter that this class stores and serializes without reading it.
        ''' </summary>
        Private sParamField As String

        Public Property BestellNr() As String
            Get
                Return Me.bestellNrField
            End Get
            Set
                Me.bestellNrField = value
            End Set
        End Property

        Public Property BestellBezeichnung() As String
            Get
                Return Me.bestellBezeichnungField
            End Get
            Set
                Me.bestellBezeichnungField = value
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

        Public Property Kommissionsadresse() As String
            Get
                Return Me.kommissionsadresseField
            End Get
            Set
                Me.kommissionsadresseField = value
            End Set
        End Property

        Public Property KommissionsadresseName() As String
            Get
                Return Me.kommissionsadresseNameField
            End Get
            Set
                Me.kommissionsadresseNameField = value
            End Set
        End Property

        Public Property KommissionsadresseName2() As String
            Get
                Return Me.kommissionsadresseName2Field
            End Get
            Set
                Me.kommissionsadresseName2Field = value
            End Set
        End Property

        Public Property KommissionsadresseStrasse() As String
            Get
                Return Me.kommissionsadresseStrasseField
            End Get
            Set
                Me.kommissionsadresseStrasseField = value
            End Set
        End Property

        Public Property KommissionsadressePlz() As String
            Get
                Return Me.kommissionsadressePlzField
            End Get
            Set
                Me.kommissionsadressePlzField = value
            End Set
        End Property

        Public Property KommissionsadresseOrt() As String
            Get
                Return Me.kommissionsadresseOrtField
            End Get
            Set
                Me.kommissionsadresseOrtField = value
            End Set
        End Property

        Public Property KommissionsadresseLand() As String
            Get
                Return Me.kommissionsadresseLandField
            End Get
            Set
                Me.kommissionsadresseLandField = value
            End Set
        End Property

        Public Property Lieferadresse() As String
            Get
                Return Me.lieferadresseField
            End Get
            Set
                Me.lieferadresseField = value
            End Set
        End Property

        Public Property LieferadresseName() As String
            Get
                Return Me.lieferadresseNameField
            End Get
            Set
                Me.lieferadresseNameField = value
            End Set
        End Property

        Public Property LieferadresseName2() As String
            Get
                Return Me.lieferadresseName2Field
            End Get
            Set
                Me.lieferadresseName2Field = value
            End Set
        End Property

        Public Property LieferadresseStrasse() As String
            Get
                Return Me.lieferadresseStrasseField
            End Get
            Set
                Me.lieferadresseStrasseField = value
            End Set
        End Property

        Public Property LieferadressePlz() As String
            Get
                Return Me.lieferadressePlzField
            End Get
            Set
                Me.lieferadressePlzField = value
            End Set
        End Property

        Public Property LieferadresseOrt() As String
            Get
                Return Me.lieferadresseOrtField
            End Get
            Set
                Me.lieferadresseOrtField = value
            End Set
        End Property

        Public Property LieferadresseLand() As String
            Get
                Return Me.lieferadresseLandField
            End Get
            Set
                Me.lieferadresseLandField = value
            End Set
        End Property

        Public Property LieferadresseHinweis() As String
            Get
                Return Me.lieferadresseHinweisField
            End Get
            Set
                Me.lieferadresseHinweisField = value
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

        Public Property LieferTermin() As String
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

        Public Property VorgangsNr() As String
            Get
                Return Me.vorgangsNrField
            End Get
            Set
                Me.vorgangsNrField = value
            End Set
        End Property

        Public Property ZusatzInfo1() As String
            Get
                Return Me.zusatzInfo1Field
            End Get
            Set
                Me.zusatzInfo1Field = value
            End Set
        End Property

        Public Property ZusatzInfo2() As String
            Get
                Return Me.zusatzInfo2Field
            End Get
            Set
                Me.zusatzInfo2Field = value
            End Set
        End Property

        Public Property ZusatzInfo3() As String
            Get
                Return Me.zusatzInfo3Field
            End Get
            Set
                Me.zusatzInfo3Field = value
            End Set
        End Property

        ''' <summary>
        ''' The getter returns the stored array itself, so changing an element through it changes
        ''' this order's lines.
        ''' </summary>
        Public Property Bestellpositionen() As Bestellposition()
            Get
                Return Me.bestellpositionenField
            End Get
            Set
                ' Assigning stores the caller's reference without copying; later edits to that
                ' array are visible here too.
                Me.bestellpositionenField = value
            End Set
        End Property

        ''' <summary>
        ''' The property name starts lower-case, and that casing becomes the XML element name, so
        ''' renaming it changes the wire format.
        ''' </summary>
        Public Property sParam() As String
            Get
                Return Me.sParamField
            End Get
            Set
                Me.sParamField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' One order line. Unlike the header, its quantities, prices, discounts and numbers are value
    ''' types. A line whose numeric values were never set still writes 0 instead of omitting the
    ''' element.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://webservice.shop-service.example/OCI_Request")>  _
    Public Class Bestellposition

        ''' <summary>
        ''' Running line number as a 64-bit integer, default 0; lines the caller does not number all
        ''' carry 0 and cannot be told apart by this field.
        ''' </summary>
        Private bestLfdNrField As Long

        Private posTitelField As String

        ''' <summary>
        ''' Position and sub-position numbers are strings, so "010" keeps its leading zero and text
        ''' comparison puts "10" before "9".
        ''' </summary>
        Private posNrField As String

        Private posUNrField As String

        Private artNrField As String

        ''' <summary>
        ''' Two short article texts, a long text and an extra text, all stored independently with no
        ''' length limits here.
        ''' </summary>
        Private artText1Field As String

        Private artText2Field As String

        Private artLTextField As String

        Private zusatzTextField As String

        ''' <summary>
        ''' Ordered quantity as Single, about seven significant digits. For example, 16777217 cannot
        ''' be stored and becomes 16777216, and 0.1 is held only approximately, so large or summed
        ''' quantities can drift.
        ''' </summary>
        Private bestMengeField As Single

        ''' <summary>
        ''' Call-off quantity with the same Single limits; nothing here keeps it at or below
        ''' BestMenge.
        ''' </summary>
        Private bestAbrufMengeField As Single

        ''' <summary>
        ''' Unit of measure as free text; it is not checked against the quantity fields.
        ''' </summary>
        Private einheitField As String

        ''' <summary>
        ''' Net unit price as Double, so binary rounding applies: 0.1 + 0.2 gives
        ''' 0.30000000000000004, so totals need rounding before display or equality tests.
        ''' </summary>
        Private nettoEPField As Double

        ''' <summary>
        ''' Raw-material share as Double, stored apart from NettoEP and not added to it here.
        ''' </summary>
        Private rohstAnteilField As Double

        ''' <summary>
        ''' Three discount slots, each paired by its number with a RabattMemo text; no calculation
        ''' with them happens in this class.
        ''' </summary>
        Private rabatt1Field As Single

        Private rabatt2Field As Single

        Private rabatt3Field As Single

        Private rabattMemo1Field As String

        Private rabattMemo2Field As String

        Private rabattMemo3Field As String

        ''' <summary>
        ''' Stored as Long with default 0 when unset, so any per-unit division by this value has to
        ''' handle that 0.
        ''' </summary>
        Private preisEHField As Long

        ''' <summary>
        ''' Free parameter string for the line, serialized under the lower-case name sParam like the
        ''' header's own.
        ''' </summary>
        Private sParamField As String

        Public Property BestLfdNr() As Long
            Get
                Return Me.bestLfdNrField
            End Get
            Set
                Me.bestLfdNrField = value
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

        Public Property ArtLText() As String
            Get
                Return Me.artLTextField
            End Get
            Set
                Me.artLTextField = value
            End Set
        End Property

        Public Property ZusatzText() As String
            Get
                Return Me.zusatzTextField
            End Get
            Set
                Me.zusatzTextField = value
            End Set
        End Property

        Public Property BestMenge() As Single
            Get
                Return Me.bestMengeField
            End Get
            Set
                Me.bestMengeField = value
            End Set
        End Property

        Public Property BestAbrufMenge() As Single
            Get
                Return Me.bestAbrufMengeField
            End Get
            Set
                Me.bestAbrufMengeField = value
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

        Public Property NettoEP() As Double
            Get
                Return Me.nettoEPField
            End Get
            Set
                Me.nettoEPField = value
            End Set
        End Property

        Public Property RohstAnteil() As Double
            Get
                Return Me.rohstAnteilField
            End Get
            Set
                Me.rohstAnteilField = value
            End Set
        End Property

        Public Property Rabatt1() As Single
            Get
                Return Me.rabatt1Field
            End Get
            Set
                Me.rabatt1Field = value
            End Set
        End Property

        Public Property Rabatt2() As Single
            Get
                Return Me.rabatt2Field
            End Get
            Set
                Me.rabatt2Field = value
            End Set
        End Property

        Public Property Rabatt3() As Single
            Get
                Return Me.rabatt3Field
            End Get
            Set
                Me.rabatt3Field = value
            End Set
        End Property

        Public Property RabattMemo1() As String
            Get
                Return Me.rabattMemo1Field
            End Get
            Set
                Me.rabattMemo1Field = value
            End Set
        End Property

        Public Property RabattMemo2() As String
            Get
                Return Me.rabattMemo2Field
            End Get
            Set
                Me.rabattMemo2Field = value
            End Set
        End Property

        Public Property RabattMemo3() As String
            Get
                Return Me.rabattMemo3Field
            End Get
            Set
                Me.rabattMemo3Field = value
            End Set
        End Property

        Public Property PreisEH() As Long
            Get
                Return Me.preisEHField
            End Get
            Set
                Me.preisEHField = value
            End Set
        End Property

        Public Property sParam() As String
            Get
                Return Me.sParamField
            End Get
            Set
                Me.sParamField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' One product line of a heating-label record, identified by catalogue article number, supplier
    ''' ID, product number and EAN. It also holds a build-year range, a quantity and position
    ''' numbers.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://webservice.shop-service.example/OCI_Request")>  _
    Public Class bnHeatingLabelPosition

        ''' <summary>
        ''' Catalogue article number; the lower-case s prefix is part of the XML element name.
        ''' </summary>
        Private sKatalogArtNrField As String

        Private lieferantenIDField As String

        Private produktnummerField As String

        ''' <summary>
        ''' EAN kept as text so leading zeros survive; no checksum or length test happens here.
        ''' </summary>
        Private eANField As String

        ''' <summary>
        ''' Build-year bounds are full Date values, not bare years. Because Date cannot be Nothing,
        ''' an unset bound stays Date.MinValue and is still written. Nothing here checks that
        ''' BaujahrVon is not after BaujahrBis.
        ''' </summary>
        Private baujahrVonField As Date

        Private baujahrBisField As Date

        Private kurztextField As String

        ''' <summary>
        ''' Whole-number quantity as a 32-bit Integer, unlike the Single quantities of
        ''' Bestellposition. CInt rounds halves to even, so converting 2.5 yields 2 and 3.5 yields
        ''' 4.
        ''' </summary>
        Private mengeField As Integer

        ''' <summary>
        ''' Position and sub-position numbers as text, matching the PosNr and PosUNr pair on
        ''' Bestellposition.
        ''' </summary>
        Private posNrField As String

        Private uPosNrField As String

        Public Property sKatalogArtNr() As String
            Get
                Return Me.sKatalogArtNrField
            End Get
            Set
                Me.sKatalogArtNrField = value
            End Set
        End Property

        Public Property LieferantenID() As String
            Get
                Return Me.lieferantenIDField
            End Get
            Set
                Me.lieferantenIDField = value
            End Set
        End Property

        Public Property Produktnummer() As String
            Get
                Return Me.produktnummerField
            End Get
            Set
                Me.produktnummerField = value
            End Set
        End Property

        Public Property EAN() As String
            Get
                Return Me.eANField
            End Get
            Set
                Me.eANField = value
            End Set
        End Property

        Public Property BaujahrVon() As Date
            Get
                Return Me.baujahrVonField
            End Get
            Set
                Me.baujahrVonField = value
            End Set
        End Property

        Public Property BaujahrBis() As Date
            Get
                Return Me.baujahrBisField
            End Get
            Set
                Me.baujahrBisField = value
            End Set
        End Property

        Public Property Kurztext() As String
            Get
                Return Me.kurztextField
            End Get
            Set
                Me.kurztextField = value
            End Set
        End Property

        Public Property Menge() As Integer
            Get
                Return Me.mengeField
            End Get
            Set
                Me.mengeField = value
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

        Public Property UPosNr() As String
            Get
                Return Me.uPosNrField
            End Get
            Set
                Me.uPosNrField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' One file carried with a heating-label record: a file name, the raw bytes and a type value.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://webservice.shop-service.example/OCI_Request")>  _
    Public Class bnPDF

        ''' <summary>
        ''' File name as plain text; it is not compared with Dateityp or with the byte content.
        ''' </summary>
        Private dateinameField As String

        ''' <summary>
        ''' Raw file bytes. In the XML they travel as Base64 text of about four thirds the byte
        ''' count, so 3000 bytes become 4000 characters.
        ''' </summary>
        Private dateiField() As Byte

        Private dateitypField As typePDFType

        Public Property Dateiname() As String
            Get
                Return Me.dateinameField
            End Get
            Set
                Me.dateinameField = value
            End Set
        End Property

        ''' <summary>
        ''' base64Binary makes XmlSerializer write the whole array as one Base64 string and decode
        ''' it back on reading; a Nothing array leaves the element out.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")>  _
        Public Property Datei() As Byte()
            Get
                Return Me.dateiField
            End Get
            Set
                Me.dateiField = value
            End Set
        End Property

        ''' <summary>
        ''' Value types cannot be Nothing, so an unset type is still written with its default value.
        ''' </summary>
        Public Property Dateityp() As typePDFType
            Get
                Return Me.dateitypField
            End Get
            Set
                Me.dateitypField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Heating-label record that combines request identifiers, a return timestamp, an original XML
    ''' text and an error text. It also holds several installation descriptors plus arrays of bnPDF
    ''' files and bnHeatingLabelPosition lines.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://webservice.shop-service.example/OCI_Request")>  _
    Public Class bnHeatingLabel

        ''' <summary>
        ''' Request identifier as Long. The RequestId values in the completion args further down are
        ''' Integer, and CInt of a value above 2147483647 throws OverflowException.
        ''' </summary>
        Private requestIDField As Long

        ''' <summary>
        ''' Return timestamp; as a Date it defaults to Date.MinValue and cannot mark absence.
        ''' </summary>
        Private rueckgabezeitpunktField As Date

        ''' <summary>
        ''' XML kept as a plain string. XmlSerializer escapes its markup, turning &lt; into
        ''' &amp;lt;, so the text travels as data and is not merged into the surrounding document.
        ''' </summary>
        Private xMLOrginalField As String

        ''' <summary>
        ''' Error text; its lower-case property name becomes the exact element name errorMessage.
        ''' </summary>
        Private errorMessageField As String

        ''' <summary>
        ''' The installation descriptors are value-typed fields, so each is written even when never
        ''' set, using its default.
        ''' </summary>
        Private anlagenfunktionField As typePackageFunction

        Private anlagentypField As typePackageType

        ''' <summary>
        ''' Free-text field for the executing trade business; no format is applied here.
        ''' </summary>
        Private ausfuehrenderHandwerksbetriebField As String

        Private loadProfileField As typeLoadProfile

        Private einbausituationField As typeModeOfUse

        Private solaranwendungField As typeSolarDeviceUsage

        ''' <summary>
        ''' Attached files, written as a PDF element holding one bnPDF child per entry; Nothing
        ''' leaves the element out.
        ''' </summary>
        Private pDFField() As bnPDF

        ''' <summary>
        ''' Product lines of the record, serialized the same way under Positionen.
        ''' </summary>
        Private positionenField() As bnHeatingLabelPosition

        Public Property RequestID() As Long
            Get
                Return Me.requestIDField
            End Get
            Set
                Me.requestIDField = value
            End Set
        End Property

        Public Property Rueckgabezeitpunkt() As Date
            Get
                Return Me.rueckgabezeitpunktField
            End Get
            Set
                Me.rueckgabezeitpunktField = value
            End Set
        End Property

        Public Property XMLOrginal() As String
            Get
                Return Me.xMLOrginalField
            End Get
            Set
                Me.xMLOrginalField = value
            End Set
        End Property

        Public Property errorMessage() As String
            Get
                Return Me.errorMessageField
            End Get
            Set
                Me.errorMessageField = value
            End Set
        End Property

        Public Property Anlagenfunktion() As typePackageFunction
            Get
                Return Me.anlagenfunktionField
            End Get
            Set
                Me.anlagenfunktionField = value
            End Set
        End Property

        Public Property Anlagentyp() As typePackageType
            Get
                Return Me.anlagentypField
            End Get
            Set
                Me.anlagentypField = value
            End Set
        End Property

        Public Property AusfuehrenderHandwerksbetrieb() As String
            Get
                Return Me.ausfuehrenderHandwerksbetriebField
            End Get
            Set
                Me.ausfuehrenderHandwerksbetriebField = value
            End Set
        End Property

        Public Property LoadProfile() As typeLoadProfile
            Get
                Return Me.loadProfileField
            End Get
            Set
                Me.loadProfileField = value
            End Set
        End Property

        Public Property Einbausituation() As typeModeOfUse
            Get
                Return Me.einbausituationField
            End Get
            Set
                Me.einbausituationField = value
            End Set
        End Property

        Public Property Solaranwendung() As typeSolarDeviceUsage
            Get
                Return Me.solaranwendungField
            End Get
            Set
                Me.solaranwendungField = value
            End Set
        End Property

        ''' <summary>
        ''' The getter returns the stored array itself, without a copy, as Positionen does.
        ''' </summary>
        Public Property PDF() As bnPDF()
            Get
                Return Me.pDFField
            End Get
            Set
                Me.pDFField = value
            End Set
        End Property

        Public Property Positionen() As bnHeatingLabelPosition()
            Get
                Return Me.positionenField
            End Get
            Set
                Me.positionenField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Stored cart record: its own ID, the request it belongs to, a return timestamp, wholesaler
    ''' and customer identifiers, and the cart contents as one string.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://webservice.shop-service.example/OCI_Request")>  _
    Public Class WarenkorbContainerIDS

        ''' <summary>
        ''' Record ID and RequestID are separate 64-bit numbers; both default to 0 when not set.
        ''' </summary>
        Private idField As Long

        Private requestIDField As Long

        ''' <summary>
        ''' Defaults to Date.MinValue when not set and is always written.
        ''' </summary>
        Private rueckgabezeitpunktField As Date

        ''' <summary>
        ''' Wholesaler, customer number and customer name as plain strings; the underscore in
        ''' Name_Kunde is kept in the element name.
        ''' </summary>
        Private grosshaendlerField As String

        Private kundennummerField As String

        Private name_KundeField As String

        ''' <summary>
        ''' Whole cart payload in one string; this class does not parse it. On serialization any
        ''' markup inside is escaped, as with XMLOrginal.
        ''' </summary>
        Private warenkorb_DataField As String

        Public Property ID() As Long
            Get
                Return Me.idField
            End Get
            Set
                Me.idField = value
            End Set
        End Property

        Public Property RequestID() As Long
            Get
                Return Me.requestIDField
            End Get
            Set
                Me.requestIDField = value
            End Set
        End Property

        Public Property Rueckgabezeitpunkt() As Date
            Get
                Return Me.rueckgabezeitpunktField
            End Get
            Set
                Me.rueckgabezeitpunktField = value
            End Set
        End Property

        Public Property Grosshaendler() As String
            Get
                Return Me.grosshaendlerField
            End Get
            Set
                Me.grosshaendlerField = value
            End Set
        End Property

        Public Property Kundennummer() As String
            Get
                Return Me.kundennummerField
            End Get
            Set
                Me.kundennummerField = value
            End Set
        End Property

        Public Property Name_Kunde() As String
            Get
                Return Me.name_KundeField
            End Get
            Set
                Me.name_KundeField = value
            End Set
        End Property

        Public Property Warenkorb_Data() As String
            Get
                Return Me.warenkorb_DataField
            End Get
            Set
                Me.warenkorb_DataField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Item line whose every value, including quantity, price, price unit and lead time, is a
    ''' String with an upper-case element name.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://webservice.shop-service.example/OCI_Request")>  _
    Public Class ArtikelPosition

        ''' <summary>
        ''' Item description; like every field here it may be Nothing when the element was missing
        ''' from the XML read.
        ''' </summary>
        Private dESCRIPTIONField As String

        Private mATNRField As String

        Private mATGROUPField As String

        ''' <summary>
        ''' Quantity as text in the sender's format. For example, Double.Parse("1,5") under the
        ''' invariant culture returns 15, because the comma is read as a group separator; parsing
        ''' must use the matching culture.
        ''' </summary>
        Private qUANTITYField As String

        Private uNITField As String

        ''' <summary>
        ''' Price as text, with the same culture issue as QUANTITY; PRICEUNIT and CURRENCY are
        ''' separate strings that need to be read with it.
        ''' </summary>
        Private pRICEField As String

        Private pRICEUNITField As String

        Private cURRENCYField As String

        ''' <summary>
        ''' Lead time as text; its unit is not fixed by this class.
        ''' </summary>
        Private lEADTIMEField As String

        ''' <summary>
        ''' Vendor and vendor material number alongside the manufacturer code and manufacturer
        ''' material number; all are independent strings.
        ''' </summary>
        Private vENDORField As String

        Private vENDORMATField As String

        Private mANUFACTCODEField As String

        Private mANUFACTMATField As String

        ''' <summary>
        ''' Contract, contract item, service and external quote fields are passed through unchanged.
        ''' </summary>
        Private cONTRACTField As String

        Private cONTRACT_ITEMField As String

        Private sERVICEField As String

        Private eXT_QUOTE_IDField As String

        Private eXT_QUOTE_ITEMField As String

        Private eXT_PRODUCT_IDField As String

        ''' <summary>
        ''' Long text and attachment fields; ATTACHMENT is a string, not a byte array like
        ''' bnPDF.Datei.
        ''' </summary>
        Private lONGTEXTField As String

        Private aTTACHMENTField As String

        Private aTTACHMENT_TITLEField As String

        Private aTTACHMENT_PURPOSEField As String

        ''' <summary>
        ''' External schema type and category fields as plain text.
        ''' </summary>
        Private eXT_SCHEMA_TYPEField As String

        Private eXT_CATEGORY_IDField As String

        Private eXT_CATEGORYField As String

        ''' <summary>
        ''' Five free customer fields with no meaning assigned in this class.
        ''' </summary>
        Private cUST_FIELD1Field As String

        Private cUST_FIELD2Field As String

        Private cUST_FIELD3Field As String

        Private cUST_FIELD4Field As String

        Private cUST_FIELD5Field As String

        ''' <summary>
        ''' Gross price as text, independent of PRICE; no relation between the two is computed here.
        ''' </summary>
        Private bRUTTOPREISField As String

        ''' <summary>
        ''' Flag stored as text, so its spelling is the sender's. Boolean.Parse accepts only True or
        ''' False in any letter case, not 1 or X.
        ''' </summary>
        Private iSTMANUELLERARTIKELField As String

        ''' <summary>
        ''' Raw-material share as text, unlike the Double RohstAnteil on Bestellposition.
        ''' </summary>
        Private rOHSTOFFANTEILField As String

        Public Property DESCRIPTION() As String
            Get
                Return Me.dESCRIPTIONField
            End Get
            Set
                Me.dESCRIPTIONField = value
            End Set
        End Property

        Public Property MATNR() As String
            Get
                Return Me.mATNRField
            End Get
            Set
                Me.mATNRField = value
            End Set
        End Property

        Public Property MATGROUP() As String
            Get
                Return Me.mATGROUPField
            End Get
            Set
                Me.mATGROUPField = value
            End Set
        End Property

        Public Property QUANTITY() As String
            Get
                Return Me.qUANTITYField
            End Get
            Set
                Me.qUANTITYField = value
            End Set
        End Property

        Public Property UNIT() As String
            Get
                Return Me.uNITField
            End Get
            Set
                Me.uNITField = value
            End Set
        End Property

        Public Property PRICE() As String
            Get
                Return Me.pRICEField
            End Get
            Set
                Me.pRICEField = value
            End Set
        End Property

        Public Property PRICEUNIT() As String
            Get
                Return Me.pRICEUNITField
            End Get
            Set
                Me.pRICEUNITField = value
            End Set
        End Property

        Public Property CURRENCY() As String
            Get
                Return Me.cURRENCYField
            End Get
            Set
                Me.cURRENCYField = value
            End Set
        End Property

        Public Property LEADTIME() As String
            Get
                Return Me.lEADTIMEField
            End Get
            Set
                Me.lEADTIMEField = value
            End Set
        End Property

        Public Property VENDOR() As String
            Get
                Return Me.vENDORField
            End Get
            Set
                Me.vENDORField = value
            End Set
        End Property

        Public Property VENDORMAT() As String
            Get
                Return Me.vENDORMATField
            End Get
            Set
                Me.vENDORMATField = value
            End Set
        End Property

        Public Property MANUFACTCODE() As String
            Get
                Return Me.mANUFACTCODEField
            End Get
            Set
                Me.mANUFACTCODEField = value
            End Set
        End Property

        Public Property MANUFACTMAT() As String
            Get
                Return Me.mANUFACTMATField
            End Get
            Set
                Me.mANUFACTMATField = value
            End Set
        End Property

        Public Property CONTRACT() As String
            Get
                Return Me.cONTRACTField
            End Get
            Set
                Me.cONTRACTField = value
            End Set
        End Property

        Public Property CONTRACT_ITEM() As String
            Get
                Return Me.cONTRACT_ITEMField
            End Get
            Set
                Me.cONTRACT_ITEMField = value
            End Set
        End Property

        Public Property SERVICE() As String
            Get
                Return Me.sERVICEField
            End Get
            Set
                Me.sERVICEField = value
            End Set
        End Property

        Public Property EXT_QUOTE_ID() As String
            Get
                Return Me.eXT_QUOTE_IDField
            End Get
            Set
                Me.eXT_QUOTE_IDField = value
            End Set
        End Property

        Public Property EXT_QUOTE_ITEM() As String
            Get
                Return Me.eXT_QUOTE_ITEMField
            End Get
            Set
                Me.eXT_QUOTE_ITEMField = value
            End Set
        End Property

        Public Property EXT_PRODUCT_ID() As String
            Get
                Return Me.eXT_PRODUCT_IDField
            End Get
            Set
                Me.eXT_PRODUCT_IDField = value
            End Set
        End Property

        Public Property LONGTEXT() As String
            Get
                Return Me.lONGTEXTField
            End Get
            Set
                Me.lONGTEXTField = value
            End Set
        End Property

        Public Property ATTACHMENT() As String
            Get
                Return Me.aTTACHMENTField
            End Get
            Set
                Me.aTTACHMENTField = value
            End Set
        End Property

        Public Property ATTACHMENT_TITLE() As String
            Get
                Return Me.aTTACHMENT_TITLEField
            End Get
            Set
                Me.aTTACHMENT_TITLEField = value
            End Set
        End Property

        Public Property ATTACHMENT_PURPOSE() As String
            Get
                Return Me.aTTACHMENT_PURPOSEField
            End Get
            Set
                Me.aTTACHMENT_PURPOSEField = value
            End Set
        End Property

        Public Property EXT_SCHEMA_TYPE() As String
            Get
                Return Me.eXT_SCHEMA_TYPEField
            End Get
            Set
                Me.eXT_SCHEMA_TYPEField = value
            End Set
        End Property

        Public Property EXT_CATEGORY_ID() As String
            Get
                Return Me.eXT_CATEGORY_IDField
            End Get
            Set
                Me.eXT_CATEGORY_IDField = value
            End Set
        End Property

        Public Property EXT_CATEGORY() As String
            Get
                Return Me.eXT_CATEGORYField
            End Get
            Set
                Me.eXT_CATEGORYField = value
            End Set
        End Property

        Public Property CUST_FIELD1() As String
            Get
                Return Me.cUST_FIELD1Field
            End Get
            Set
                Me.cUST_FIELD1Field = value
            End Set
        End Property

        Public Property CUST_FIELD2() As String
            Get
                Return Me.cUST_FIELD2Field
            End Get
            Set
                Me.cUST_FIELD2Field = value
            End Set
        End Property

        Public Property CUST_FIELD3() As String
            Get
                Return Me.cUST_FIELD3Field
            End Get
            Set
                Me.cUST_FIELD3Field = value
            End Set
        End Property

        Public Property CUST_FIELD4() As String
            Get
                Return Me.cUST_FIELD4Field
            End Get
            Set
                Me.cUST_FIELD4Field = value
            End Set
        End Property

        Public Property CUST_FIELD5() As String
            Get
                Return Me.cUST_FIELD5Field
            End Get
            Set
                Me.cUST_FIELD5Field = value
            End Set
        End Property

        Public Property BRUTTOPREIS() As String
            Get
                Return Me.bRUTTOPREISField
            End Get
            Set
                Me.bRUTTOPREISField = value
            End Set
        End Property

        Public Property ISTMANUELLERARTIKEL() As String
            Get
                Return Me.iSTMANUELLERARTIKELField
            End Get
            Set
                Me.iSTMANUELLERARTIKELField = value
            End Set
        End Property

        Public Property ROHSTOFFANTEIL() As String
            Get
                Return Me.rOHSTOFFANTEILField
            End Get
            Set
                Me.rOHSTOFFANTEILField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' One parameter entry: a numeric ID, a variable name, a label, a keys text, a values text and
    ''' an eGrosshaendler string.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://webservice.shop-service.example/OCI_Request")>  _
    Public Class GHParameter

        ''' <summary>
        ''' Integer ID, default 0 when the element is absent.
        ''' </summary>
        Private idField As Integer

        Private variableField As String

        Private labelField As String

        ''' <summary>
        ''' Keys and Values are each a single string; how several entries are separated inside them
        ''' is not defined here.
        ''' </summary>
        Private keysField As String

        Private valuesField As String

        ''' <summary>
        ''' The lower-case e prefix is part of the XML element name and must keep that exact casing.
        ''' </summary>
        Private eGrosshaendlerField As String

        Public Property ID() As Integer
            Get
                Return Me.idField
            End Get
            Set
                Me.idField = value
            End Set
        End Property

        Public Property Variable() As String
            Get
                Return Me.variableField
            End Get
            Set
                Me.variableField = value
            End Set
        End Property

        Public Property Label() As String
            Get
                Return Me.labelField
            End Get
            Set
                Me.labelField = value
            End Set
        End Property

        Public Property Keys() As String
            Get
                Return Me.keysField
            End Get
            Set
                Me.keysField = value
            End Set
        End Property

        Public Property Values() As String
            Get
                Return Me.valuesField
            End Get
            Set
                Me.valuesField = value
            End Set
        End Property

        Public Property eGrosshaendler() As String
            Get
                Return Me.eGrosshaendlerField
            End Get
            Set
                Me.eGrosshaendlerField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Completion data for the GetGrosshaendler call, handed to its completion handler; its single
    ''' result is a string array.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetGrosshaendlerCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' Raw return values of the call, in the order the operation returns them; each typed
        ''' property reads one fixed index.
        ''' </summary>
        Private results() As Object

        ''' <summary>
        ''' Friend, so only code in this assembly creates instances. The base class stores the
        ''' exception, cancel flag and user state that RaiseExceptionIfNecessary checks.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As String()
            Get
                ' Throws before any result is read: a TargetInvocationException wrapping Error
                ' when the call failed, or an InvalidOperationException when it was cancelled. A
                ' handler therefore never reads a results array that may be missing after a
                ' failure.
                Me.RaiseExceptionIfNecessary
                ' CType to String() is a reference cast: a value of another type throws
                ' InvalidCastException, and Nothing comes back as Nothing.
                Return CType(Me.results(0),String())
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Five results, read from indexes 0 to 4: a Boolean, an Integer RequestId, a String
    ''' WebHTMLCode, an Integer iMillisecPolling and a String RequestPassword.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetRequestIdCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' The positions in this array are fixed; reordering the properties below would not change
        ''' which value each one returns.
        ''' </summary>
        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As Boolean
            Get
                ' Each property repeats this check on every read, so reading any value after a
                ' failed call throws, not only the first read.
                Me.RaiseExceptionIfNecessary
                ' CType of Nothing to Boolean gives False rather than throwing, so a missing first
                ' result reads as False.
                Return CType(Me.results(0),Boolean)
            End Get
        End Property

        Public ReadOnly Property RequestId() As Integer
            Get
                Me.RaiseExceptionIfNecessary
                ' With results {True, 42, "<p/>", 500, "x"}, RequestId returns 42, WebHTMLCode
                ' returns "<p/>" and iMillisecPolling returns 500. An array with fewer than five
                ' entries makes the later reads throw IndexOutOfRangeException.
                Return CType(Me.results(1),Integer)
            End Get
        End Property

        Public ReadOnly Property WebHTMLCode() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' A Nothing entry stays Nothing, so the HTML string must be checked before use.
                Return CType(Me.results(2),String)
            End Get
        End Property

        Public ReadOnly Property iMillisecPolling() As Integer
            Get
                Me.RaiseExceptionIfNecessary
                ' A Nothing entry converts to 0 here instead of throwing.
                Return CType(Me.results(3),Integer)
            End Get
        End Property

        Public ReadOnly Property RequestPassword() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' Last of the five entries; it is read at index 4 like the others, with no extra
                ' handling.
                Return CType(Me.results(4),String)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Three results at indexes 0 to 2: Boolean, String and Integer. WebHTMLCode sits at index 1
    ''' here but at index 2 in GetRequestIdCompletedEventArgs, so indexes cannot be copied between
    ''' these classes.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class OpenArtikelDetailansichtCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' Passes error, cancel flag and user state to the base class, which exposes them as
            ' Error, Cancelled and UserState.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Boolean)
            End Get
        End Property

        Public ReadOnly Property WebHTMLCode() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' Index 1 here, because this call returns no request id ahead of the HTML.
                Return CType(Me.results(1),String)
            End Get
        End Property

        Public ReadOnly Property iMillisecPolling() As Integer
            Get
                Me.RaiseExceptionIfNecessary
                ' Index 2, the last of the three entries.
                Return CType(Me.results(2),Integer)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Seven results at indexes 0 to 6: Boolean result, WebHTMLCode, OCINachBestellungArt,
    ''' RequestId, optMessage, iMillisecPolling and RequestPassword.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class UploadBestellungCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                ' A Nothing entry reads as False, the same as an explicit False from the call.
                Return CType(Me.results(0),Boolean)
            End Get
        End Property

        Public ReadOnly Property WebHTMLCode() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(1),String)
            End Get
        End Property

        Public ReadOnly Property OCINachBestellungArt() As Integer
            Get
                Me.RaiseExceptionIfNecessary
                ' An Integer code whose values are given no meaning in this class; Nothing reads
                ' as 0.
                Return CType(Me.results(2),Integer)
            End Get
        End Property

        Public ReadOnly Property RequestId() As Integer
            Get
                Me.RaiseExceptionIfNecessary
                ' RequestId is at index 3 here, against index 1 in GetRequestIdCompletedEventArgs.
                ' With results {True, "", 2, 17, "ok", 250, "x"}, RequestId returns 17 and
                ' iMillisecPolling returns 250.
                Return CType(Me.results(3),Integer)
            End Get
        End Property

        Public ReadOnly Property optMessage() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' Optional message text; Nothing stays Nothing.
                Return CType(Me.results(4),String)
            End Get
        End Property

        Public ReadOnly Property iMillisecPolling() As Integer
            Get
                Me.RaiseExceptionIfNecessary
                ' Index 5 here, while the Integer read by OCINachBestellungArt sits at index 2.
                Return CType(Me.results(5),Integer)
            End Get
        End Property

        Public ReadOnly Property RequestPassword() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' Last entry at index 6; an array shorter than seven entries throws
                ' IndexOutOfRangeException here.
                Return CType(Me.results(6),String)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Six results: a Boolean at index 0, then five GHParameter objects read by Param1 to Param5
    ''' from indexes 1 to 5.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetParameterCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                ' A Nothing entry reads as False.
                Return CType(Me.results(0),Boolean)
            End Get
        End Property

        Public ReadOnly Property Param1() As GHParameter
            Get
                Me.RaiseExceptionIfNecessary
                ' Reference cast, so an unset parameter comes back as Nothing and needs a check
                ' before its fields are used; Param2 to Param5 behave the same one index further
                ' on.
                Return CType(Me.results(1),GHParameter)
            End Get
        End Property

        Public ReadOnly Property Param2() As GHParameter
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(2),GHParameter)
            End Get
        End Property

        Public ReadOnly Property Param3() As GHParameter
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(3),GHParameter)
            End Get
        End Property

        Public ReadOnly Property Param4() As GHParameter
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(4),GHParameter)
            End Get
        End Property

        Public ReadOnly Property Param5() As GHParameter
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(5),GHParameter)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Single result: an array of ArtikelPosition lines at index 0.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetPositionsDatenCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As ArtikelPosition()
            Get
                Me.RaiseExceptionIfNecessary
                ' Returns the array itself; a Nothing entry stays Nothing, and an empty array
                ' means zero lines.
                Return CType(Me.results(0),ArtikelPosition())
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Single Boolean result at index 0; it shares the cast behaviour of the other Boolean results.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class CheckPositionsDatenReadyCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                ' A Nothing entry reads as False, so it cannot be told apart from an explicit
                ' False.
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
    End Class

End Namespace
