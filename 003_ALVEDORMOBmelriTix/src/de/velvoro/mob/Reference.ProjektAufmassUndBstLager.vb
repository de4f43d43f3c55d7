' Defines nine serializable data classes that carry records in XML messages. Each class is only
' private fields exposed through public read/write properties, with no logic, checks or computed
' values. XmlSerializer turns each property into a child element in one shared XML namespace, so
' the property names, their casing and their types form the message contract. Two classes nest
' others: MobBstLagerBeleg holds an array of MobBstLagerBelegBuchung lines, and
' MobProjektAufmassGesamt bundles eight record arrays. Relations between records exist only as
' matching key values, such as fkAufmassNrID and AufmassNrID, and nothing here enforces them.
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace de.velvoro.mob
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.velvoro.de/MobService2")>  _
    Public Class MobProjektNachtrag
        
        ''' <summary>
        ''' This is a plain data holder for a project supplement. XmlSerializer writes every public
        ''' read/write property as a child element named after the property, in the XmlType
        ''' namespace above, and reads it back the same way. Renaming or retyping a property
        ''' therefore changes the message format. The Serializable attribute makes the private
        ''' fields, by name, the format for runtime serialization, so renaming a field breaks data
        ''' stored that way. Visual Studio rewrites this file when the web reference is updated,
        ''' which replaces hand edits. Extra members belong in a separate Partial Class declaration
        ''' in the same namespace, which VB allows next to this one. DebuggerStepThrough makes the
        ''' debugger priravo these accessors.
        ''' </summary>
        Private projNachtragIDField As String
        
        ''' <summary>
        ''' ProjNr and the ID above are Strings, so any text, an empty string or Nothing is
        ''' accepted. XmlSerializer leaves a Nothing string out of the message and writes an empty
        ''' string as an empty element, so the two stay distinct after a round trip. A missing
        ''' element reads back as Nothing and an empty one as an empty string. Code that tests only
        ''' for Nothing will treat an empty project number as present.
        ''' </summary>
        Private projNrField As String
        
        ''' <summary>
        ''' Nachtrag and Status are plain Integers with no allowed set of values defined here, so
        ''' any Int32 from -2147483648 to 2147483647 is stored. A value type is always written, even
        ''' when it was never set, so a new instance sends 0. On reading, a missing element also
        ''' leaves 0, and a receiver cannot tell an unset number from a real 0. Text such as
        ''' 3000000000 or 1.5 in the XML does not fit Int32 and makes deserialization throw.
        ''' </summary>
        Private nachtragField As Integer
        
        Private statusField As Integer
        
        Private bemerkungField As String
        
        ''' <summary>
        ''' Beauftragt is a String and DatumBeauftragt below is a Date. Nothing in the class keeps
        ''' them consistent, so one can be filled while the other keeps its default.
        ''' </summary>
        Private beauftragtField As String
        
        Private userErfasstField As String
        
        ''' <summary>
        ''' Date fields default to Date.MinValue, midnight of 1 January of year 1, and that value is
        ''' still written when never set, as 0001-01-01T00:00:00. XmlSerializer writes the DateTime
        ''' Kind into the text: Utc gets a Z suffix, Local gets the machine's offset and Unspecified
        ''' gets none. The same clock time can therefore be read as different instants by a peer in
        ''' another time zone. Callers that compare dates across systems need one agreed Kind.
        ''' </summary>
        Private datumErfasstField As Date
        
        ''' <summary>
        ''' Bemerkung and Hinweis are separate free-text Strings. When writing, XmlSerializer
        ''' escapes characters such as &lt; and &amp;, so they may hold any text that is valid in
        ''' XML. Control characters such as U+0001 are not valid XML characters, however, and make
        ''' writing the message fail.
        ''' </summary>
        Private hinweisField As String
        
        Private datumBeauftragtField As Date
        
        '''<remarks/>
        Public Property ProjNachtragID() As String
            Get
                ' Getters hand back the stored field unchanged and substitute no default. A caller
                ' reading an unset String gets Nothing and must guard before calling members on
                ' it.
                Return Me.projNachtragIDField
            End Get
            Set
                ' Setters store the value as given, with no trimming, length limit or range check.
                ' The class raises no change notification, so bound controls do not refresh on
                ' their own when code sets a property.
                Me.projNachtragIDField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ProjNr() As String
            Get
                Return Me.projNrField
            End Get
            Set
                Me.projNrField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Nachtrag() As Integer
            Get
                Return Me.nachtragField
            End Get
            Set
                Me.nachtragField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Status() As Integer
            Get
                Return Me.statusField
            End Get
            Set
                Me.statusField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Bemerkung() As String
            Get
                Return Me.bemerkungField
            End Get
            Set
                Me.bemerkungField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Beauftragt() As String
            Get
                Return Me.beauftragtField
            End Get
            Set
                Me.beauftragtField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property UserErfasst() As String
            Get
                Return Me.userErfasstField
            End Get
            Set
                Me.userErfasstField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property DatumErfasst() As Date
            Get
                Return Me.datumErfasstField
            End Get
            Set
                Me.datumErfasstField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Hinweis() As String
            Get
                Return Me.hinweisField
            End Get
            Set
                Me.hinweisField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property DatumBeauftragt() As Date
            Get
                Return Me.datumBeauftragtField
            End Get
            Set
                Me.datumBeauftragtField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.velvoro.de/MobService2")>  _
    Public Class MobBstLagerBelegBuchung
        
        ''' <summary>
        ''' MobBstLagerBelegBuchung is a single booking line. Instances travel inside the
        ''' BelegBuchungen array of MobBstLagerBeleg, where each becomes one child element named
        ''' after this type, and they can also be serialized alone. ID is an Integer that starts at
        ''' 0 for a new object. Nothing here assigns or checks it, so two new lines sent together
        ''' both carry ID 0 unless the caller sets them.
        ''' </summary>
        Private idField As Integer
        
        ''' <summary>
        ''' ProjektBeleg, ProjNr and BelegNr repeat the same-named properties of the
        ''' MobBstLagerBeleg header, but they are separate fields. Setting them on the header does
        ''' not change its lines, and a line can carry numbers that differ from the header that
        ''' contains it.
        ''' </summary>
        Private projektBelegField As String
        
        Private projNrField As String
        
        Private belegNrField As String
        
        Private titelField As String
        
        ''' <summary>
        ''' PosNr, UPosNr and PosKey are Strings, so numbering is text, and a text comparison puts
        ''' 10 before 9. Nothing here ties PosKey to the PosKey of MobProjektAufmass or
        ''' MobProjektPosMat; matching them is left to the caller.
        ''' </summary>
        Private posNrField As String
        
        Private uPosNrField As String
        
        Private posKeyField As String
        
        ''' <summary>
        ''' BemerkungIntern is sent in the message like every other property. Nothing in the class
        ''' keeps it out of the XML when the object is serialized.
        ''' </summary>
        Private bemerkungInternField As String
        
        Private katalogField As String
        
        ''' <summary>
        ''' ArtNr and Katalog are Strings kept side by side with no lookup, so an article number is
        ''' stored and sent whether or not any catalog lists it.
        ''' </summary>
        Private artNrField As String
        
        Private kurztext1Field As String
        
        Private kurztext2Field As String
        
        ''' <summary>
        ''' KoArt is an Integer with no enumeration behind it here, so any Int32 passes. The
        ''' same-named property of MobProjektPosMat is also an Integer, so values can be copied
        ''' between the two without conversion.
        ''' </summary>
        Private koArtField As Integer
        
        Private mengenEinhField As String
        
        ''' <summary>
        ''' Menge is a Double while the money fields below are Decimal. In VB, an expression that
        ''' mixes Double and Decimal is computed as Double, so Menge * NettoMatpEH loses exact
        ''' decimal cents. For example, 0.1 + 0.2 as Double is 0.30000000000000004, while as Decimal
        ''' it is exactly 0.3. Convert with CDec(Menge) first when a money amount is derived from
        ''' it. Menge also accepts negative values and NaN, which XmlSerializer writes as the text
        ''' NaN.
        ''' </summary>
        Private mengeField As Double
        
        ''' <summary>
        ''' PreisEH is an Integer, unlike the Decimal prices that follow, so it holds whole numbers
        ''' only. A message carrying 2.5 for this element cannot be parsed as Int32 and makes
        ''' deserialization throw instead of rounding.
        ''' </summary>
        Private preisEHField As Integer
        
        ''' <summary>
        ''' Decimal keeps its scale through XmlSerializer: 1.50 is written as 1.50 and read back
        ''' with two decimal places. Values are parsed in invariant form, so a comma decimal
        ''' separator such as 1,50 in the message fails rather than being read as a fraction.
        ''' </summary>
        Private nettoMatpEHField As Decimal
        
        Private nettoRohstpEHField As Decimal
        
        ''' <summary>
        ''' NettoMat and NettoRohst are stored totals, not values computed from Menge and the
        ''' per-unit fields. With Menge 4 and NettoMatpEH 2.50, nothing here produces 10.00;
        ''' NettoMat keeps whatever the sender set, or 0 if it set nothing.
        ''' </summary>
        Private nettoMatField As Decimal
        
        Private nettoRohstField As Decimal
        
        ''' <summary>
        ''' NettoPreis and BruttoPrs are likewise independent fields. No rate or rounding rule links
        ''' them in this class, so changing one leaves the other as it was.
        ''' </summary>
        Private nettoPreisField As Decimal
        
        Private bruttoPrsField As Decimal
        
        ''' <summary>
        ''' CheckDate holds only what a caller assigns. No code here updates it when other fields
        ''' change.
        ''' </summary>
        Private checkDateField As Date
        
        ''' <summary>
        ''' DatumErfasst, UserErfasst, DatumAenderung and UserAenderung are not filled
        ''' automatically, and setting another property does not touch them. The caller must stamp
        ''' them itself whenever it fills or changes a line.
        ''' </summary>
        Private datumErfasstField As Date
        
        Private userErfasstField As String
        
        Private datumAenderungField As Date
        
        Private userAenderungField As String
        
        ''' <summary>
        ''' LagerNr and PosBebuchLagerOrt are separate Strings with no lookup behind them. Any text,
        ''' including one not known elsewhere, is stored and sent.
        ''' </summary>
        Private lagerNrField As String
        
        Private posBebuchLagerOrtField As String
        
        Private fremdbelegBstlgField As String
        
        Private herkunftField As String
        
        ''' <summary>
        ''' Herkunft and HerkunftPosKey sit together with no check, so a line may carry one without
        ''' the other.
        ''' </summary>
        Private herkunftPosKeyField As String
        
        ''' <summary>
        ''' SerienNrGUID is typed String, not Guid, so the serializer does not check its format and
        ''' Nothing or any text passes. A consumer that calls Guid.Parse on it must handle a
        ''' FormatException.
        ''' </summary>
        Private serienNrGUIDField As String
        
        ''' <summary>
        ''' InRegieUebernommen is a String, while the header's RegieUebergeben is a Boolean. The
        ''' string is never parsed, so text such as true, 1 or X all pass through unchanged.
        ''' </summary>
        Private inRegieUebernommenField As String
        
        ''' <summary>
        ''' DatumBuchung is a Date separate from DatumErfasst, and nothing here derives one from the
        ''' other.
        ''' </summary>
        Private datumBuchungField As Date
        
        ''' <summary>
        ''' MMInfo is a free String with no length limit in this class.
        ''' </summary>
        Private mMInfoField As String
        
        '''<remarks/>
        Public Property ID() As Integer
            Get
                Return Me.idField
            End Get
            Set
                Me.idField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ProjektBeleg() As String
            Get
                Return Me.projektBelegField
            End Get
            Set
                Me.projektBelegField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ProjNr() As String
            Get
                Return Me.projNrField
            End Get
            Set
                Me.projNrField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property BelegNr() As String
            Get
                Return Me.belegNrField
            End Get
            Set
                Me.belegNrField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Titel() As String
            Get
                Return Me.titelField
            End Get
            Set
                Me.titelField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property PosNr() As String
            Get
                Return Me.posNrField
            End Get
            Set
                Me.posNrField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property UPosNr() As String
            Get
                Return Me.uPosNrField
            End Get
            Set
                Me.uPosNrField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property PosKey() As String
            Get
                Return Me.posKeyField
            End Get
            Set
                Me.posKeyField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property BemerkungIntern() As String
            Get
                Return Me.bemerkungInternField
            End Get
            Set
                Me.bemerkungInternField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Katalog() As String
            Get
                Return Me.katalogField
            End Get
            Set
                Me.katalogField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ArtNr() As String
            Get
                Return Me.artNrField
            End Get
            Set
                Me.artNrField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Kurztext1() As String
            Get
                Return Me.kurztext1Field
            End Get
            Set
                Me.kurztext1Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Kurztext2() As String
            Get
                Return Me.kurztext2Field
            End Get
            Set
                Me.kurztext2Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property KoArt() As Integer
            Get
                Return Me.koArtField
            End Get
            Set
                Me.koArtField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property MengenEinh() As String
            Get
                Return Me.mengenEinhField
            End Get
            Set
                Me.mengenEinhField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Menge() As Double
            Get
                Return Me.mengeField
            End Get
            Set
                ' The setter stores the Double exactly as passed, so any rounding happens only
                ' where a caller converts or formats it.
                Me.mengeField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property PreisEH() As Integer
            Get
                Return Me.preisEHField
            End Get
            Set
                Me.preisEHField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property NettoMatpEH() As Decimal
            Get
                Return Me.nettoMatpEHField
            End Get
            Set
                Me.nettoMatpEHField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property NettoRohstpEH() As Decimal
            Get
                Return Me.nettoRohstpEHField
            End Get
            Set
                Me.nettoRohstpEHField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property NettoMat() As Decimal
            Get
                Return Me.nettoMatField
            End Get
            Set
                Me.nettoMatField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property NettoRohst() As Decimal
            Get
                Return Me.nettoRohstField
            End Get
            Set
                Me.nettoRohstField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property NettoPreis() As Decimal
            Get
                Return Me.nettoPreisField
            End Get
            Set
                Me.nettoPreisField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property BruttoPrs() As Decimal
            Get
                Return Me.bruttoPrsField
            End Get
            Set
                Me.bruttoPrsField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property CheckDate() As Date
            Get
                Return Me.checkDateField
            End Get
            Set
                Me.checkDateField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property DatumErfasst() As Date
            Get
                Return Me.datumErfasstField
            End Get
            Set
                Me.datumErfasstField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property UserErfasst() As String
            Get
                Return Me.userErfasstField
            End Get
            Set
                Me.userErfasstField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property DatumAenderung() As Date
            Get
                Return Me.datumAenderungField
            End Get
            Set
                Me.datumAenderungField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property UserAenderung() As String
            Get
                Return Me.userAenderungField
            End Get
            Set
                Me.userAenderungField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property LagerNr() As String
            Get
                Return Me.lagerNrField
            End Get
            Set
                Me.lagerNrField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property PosBebuchLagerOrt() As String
            Get
                Return Me.posBebuchLagerOrtField
            End Get
            Set
                Me.posBebuchLagerOrtField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property FremdbelegBstlg() As String
            Get
                Return Me.fremdbelegBstlgField
            End Get
            Set
                Me.fremdbelegBstlgField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Herkunft() As String
            Get
                Return Me.herkunftField
            End Get
            Set
                Me.herkunftField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property HerkunftPosKey() As String
            Get
                Return Me.herkunftPosKeyField
            End Get
            Set
                Me.herkunftPosKeyField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property SerienNrGUID() As String
            Get
                Return Me.serienNrGUIDField
            End Get
            Set
                Me.serienNrGUIDField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property InRegieUebernommen() As String
            Get
                Return Me.inRegieUebernommenField
            End Get
            Set
                Me.inRegieUebernommenField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property DatumBuchung() As Date
            Get
                Return Me.datumBuchungField
            End Get
            Set
                Me.datumBuchungField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property MMInfo() As String
            Get
                Return Me.mMInfoField
            End Get
            Set
                Me.mMInfoField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.velvoro.de/MobService2")>  _
    Public Class MobBstLagerBeleg
        
        ''' <summary>
        ''' MobBstLagerBeleg is a document header whose lines sit in BelegBuchungen. ProjektBeleg,
        ''' ProjNr and BelegNr are Strings with no format or uniqueness check, so two headers with
        ''' the same BelegNr can both be built and sent.
        ''' </summary>
        Private projektBelegField As String
        
        Private projNrField As String
        
        Private belegNrField As String
        
        ''' <summary>
        ''' BelegBez and BelegDatum are stored as given. BelegDatum is not compared with the
        ''' DatumBuchung values of the lines.
        ''' </summary>
        Private belegBezField As String
        
        Private belegDatumField As Date
        
        ''' <summary>
        ''' LieferantAdr is a single String rather than a structured type, so the whole value
        ''' travels as one element's text.
        ''' </summary>
        Private lieferantAdrField As String
        
        ''' <summary>
        ''' Bezeichnung1 to Bezeichnung6 are six independent Strings rather than a list. Each is
        ''' written only when it is not Nothing, so a header with just Bezeichnung1 and Bezeichnung3
        ''' set sends those two elements. The other four read back as Nothing on the far side.
        ''' </summary>
        Private bezeichnung1Field As String
        
        Private bezeichnung2Field As String
        
        Private bezeichnung3Field As String
        
        Private bezeichnung4Field As String
        
        Private bezeichnung5Field As String
        
        Private bezeichnung6Field As String
        
        ''' <summary>
        ''' Herkunft, BezugsNr and Fremdbeleg on the header are independent of the Herkunft and
        ''' FremdbelegBstlg fields of its lines. Nothing copies header values into the lines when
        ''' they are added.
        ''' </summary>
        Private herkunftField As String
        
        Private bezugsNrField As String
        
        Private fremdbelegField As String
        
        ''' <summary>
        ''' RegieUebergeben is a Boolean written as true or false. XmlSerializer reads true, false,
        ''' 1 and 0, and any other text, such as yes, makes deserialization throw. When unset it is
        ''' False and is still sent.
        ''' </summary>
        Private regieUebergebenField As Boolean
        
        Private datumErfasstField As Date
        
        Private userErfasstField As String
        
        Private datumAenderungField As Date
        
        Private userAenderungField As String
        
        ''' <summary>
        ''' belegBuchungenField holds the lines. XmlSerializer writes the array as one
        ''' BelegBuchungen element with a MobBstLagerBelegBuchung child for each item. When the
        ''' field is Nothing the wrapper is left out, and an empty array is written as an empty
        ''' wrapper. On reading, a missing wrapper leaves Nothing, so code that loops over the lines
        ''' must check for Nothing first, since For Each over Nothing throws.
        ''' </summary>
        Private belegBuchungenField() As MobBstLagerBelegBuchung
        
        '''<remarks/>
        Public Property ProjektBeleg() As String
            Get
                Return Me.projektBelegField
            End Get
            Set
                Me.projektBelegField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ProjNr() As String
            Get
                Return Me.projNrField
            End Get
            Set
                Me.projNrField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property BelegNr() As String
            Get
                Return Me.belegNrField
            End Get
            Set
                Me.belegNrField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property BelegBez() As String
            Get
                Return Me.belegBezField
            End Get
            Set
                Me.belegBezField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property BelegDatum() As Date
            Get
                Return Me.belegDatumField
            End Get
            Set
                Me.belegDatumField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property LieferantAdr() As String
            Get
                Return Me.lieferantAdrField
            End Get
            Set
                Me.lieferantAdrField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Bezeichnung1() As String
            Get
                Return Me.bezeichnung1Field
            End Get
            Set
                Me.bezeichnung1Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Bezeichnung2() As String
            Get
                Return Me.bezeichnung2Field
            End Get
            Set
                Me.bezeichnung2Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Bezeichnung3() As String
            Get
                Return Me.bezeichnung3Field
            End Get
            Set
                Me.bezeichnung3Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Bezeichnung4() As String
            Get
                Return Me.bezeichnung4Field
            End Get
            Set
                Me.bezeichnung4Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Bezeichnung5() As String
            Get
                Return Me.bezeichnung5Field
            End Get
            Set
                Me.bezeichnung5Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Bezeichnung6() As String
            Get
                Return Me.bezeichnung6Field
            End Get
            Set
                Me.bezeichnung6Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Herkunft() As String
            Get
                Return Me.herkunftField
            End Get
            Set
                Me.herkunftField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property BezugsNr() As String
            Get
                Return Me.bezugsNrField
            End Get
            Set
                Me.bezugsNrField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Fremdbeleg() As String
            Get
                Return Me.fremdbelegField
            End Get
            Set
                Me.fremdbelegField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property RegieUebergeben() As Boolean
            Get
                Return Me.regieUebergebenField
            End Get
            Set
                Me.regieUebergebenField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property DatumErfasst() As Date
            Get
                Return Me.datumErfasstField
            End Get
            Set
                Me.datumErfasstField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property UserErfasst() As String
            Get
                Return Me.userErfasstField
            End Get
            Set
                Me.userErfasstField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property DatumAenderung() As Date
            Get
                Return Me.datumAenderungField
            End Get
            Set
                Me.datumAenderungField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property UserAenderung() As String
            Get
                Return Me.userAenderungField
            End Get
            Set
                Me.userAenderungField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property BelegBuchungen() As MobBstLagerBelegBuchung()
            Get
                ' The getter returns the stored array itself, not a copy, so an element assignment
                ' made through it, as in BelegBuchungen(0) = x, changes this header. Arrays have a
                ' fixed size, so adding a line means building a larger array, copying the old
                ' items over and assigning the new array through the setter.
                Return Me.belegBuchungenField
            End Get
            Set
                ' The setter keeps the caller's array reference, so later changes the caller makes
                ' to that array also show up here. The same line object can also sit in two
                ' headers at once.
                Me.belegBuchungenField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.velvoro.de/MobService2")>  _
    Public Class MobProjektAufmass
        
        ''' <summary>
        ''' MobProjektAufmass is a flat record. It carries ProjektNr, Nummer, Blatt and ZwBlatt as
        ''' plain values instead of references to MobProjektAufmassKopf, MobProjektAufmassNr or
        ''' MobProjektAufmassBlatt, and it is not one of the arrays in MobProjektAufmassGesamt.
        ''' AufmassKey is a String with no format check, and nothing here generates it, so new
        ''' instances start with Nothing.
        ''' </summary>
        Private aufmassKeyField As String
        
        Private projektNrField As String
        
        ''' <summary>
        ''' Nummer, Blatt and ZwBlatt are Integers, so each is sent as 0 when unset, and a receiver
        ''' cannot tell a sheet number 0 from a missing one. The values are not checked against any
        ''' MobProjektAufmassNr or MobProjektAufmassBlatt.
        ''' </summary>
        Private nummerField As Integer
        
        Private blattField As Integer
        
        Private zwBlattField As Integer
        
        ''' <summary>
        ''' Menge, Ergebnis and Summe are Doubles that this class only stores. None is derived from
        ''' the others or from Formel and RechenAnsatz: setting Menge to 3 does not change Ergebnis
        ''' or Summe. Doubles are written in round-trip form, so 0.1 is sent as 0.1 and reads back
        ''' as the same Double. Sums built from such values can still carry binary rounding error.
        ''' </summary>
        Private mengeField As Double
        
        Private ergebnisField As Double
        
        ''' <summary>
        ''' ErstDatum and AendDatum only ever hold what the caller assigns. Setting another property
        ''' does not update AendDatum.
        ''' </summary>
        Private erstDatumField As Date
        
        Private aendDatumField As Date
        
        Private summeField As Double
        
        Private posKeyField As String
        
        ''' <summary>
        ''' Zeile, HeaderMK, PosAnzeige, Titel, Position and UPosition are Strings stored as given,
        ''' so numeric-looking values keep their leading zeros and any text is accepted.
        ''' </summary>
        Private zeileField As String
        
        Private headerMKField As String
        
        Private posAnzeigeField As String
        
        Private titelField As String
        
        Private positionField As String
        
        Private uPositionField As String
        
        Private erlaeuterungField As String
        
        ''' <summary>
        ''' RechenAnsatz and Formel are plain text that this class never parses or evaluates. A
        ''' malformed expression is stored and sent without error, and Ergebnis is not recomputed
        ''' from it.
        ''' </summary>
        Private rechenAnsatzField As String
        
        Private formelField As String
        
        ''' <summary>
        ''' TextNrKey, TextNr and Text are separate Strings. Nothing here looks up Text from TextNr
        ''' or keeps the three in step.
        ''' </summary>
        Private textNrKeyField As String
        
        Private textNrField As String
        
        Private textField As String
        
        Private kennungField As String
        
        ''' <summary>
        ''' BearbeiterErst and BearbeiterAend are named differently from the ErstelltVon and
        ''' GeaendertVon pairs of the other Aufmass types, so their XML element names differ too.
        ''' Code copying values between these classes has to map each name by hand.
        ''' </summary>
        Private bearbeiterErstField As String
        
        Private bearbeiterAendField As String
        
        ''' <summary>
        ''' Grunddaten is a String here and in MobProjektAufmassKopf, with no parsing in either
        ''' class.
        ''' </summary>
        Private grunddatenField As String
        
        '''<remarks/>
        Public Property AufmassKey() As String
            Get
                Return Me.aufmassKeyField
            End Get
            Set
                Me.aufmassKeyField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ProjektNr() As String
            Get
                Return Me.projektNrField
            End Get
            Set
                Me.projektNrField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Nummer() As Integer
            Get
                Return Me.nummerField
            End Get
            Set
                Me.nummerField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Blatt() As Integer
            Get
                Return Me.blattField
            End Get
            Set
                Me.blattField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ZwBlatt() As Integer
            Get
                Return Me.zwBlattField
            End Get
            Set
                Me.zwBlattField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Menge() As Double
            Get
                Return Me.mengeField
            End Get
            Set
                Me.mengeField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Ergebnis() As Double
            Get
                Return Me.ergebnisField
            End Get
            Set
                Me.ergebnisField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ErstDatum() As Date
            Get
                Return Me.erstDatumField
            End Get
            Set
                Me.erstDatumField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property AendDatum() As Date
            Get
                Return Me.aendDatumField
            End Get
            Set
                Me.aendDatumField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Summe() As Double
            Get
                Return Me.summeField
            End Get
            Set
                Me.summeField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property PosKey() As String
            Get
                Return Me.posKeyField
            End Get
            Set
                Me.posKeyField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Zeile() As String
            Get
                Return Me.zeileField
            End Get
            Set
                Me.zeileField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property HeaderMK() As String
            Get
                Return Me.headerMKField
            End Get
            Set
                Me.headerMKField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property PosAnzeige() As String
            Get
                Return Me.posAnzeigeField
            End Get
            Set
                Me.posAnzeigeField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Titel() As String
            Get
                Return Me.titelField
            End Get
            Set
                Me.titelField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Position() As String
            Get
                Return Me.positionField
            End Get
            Set
                Me.positionField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property UPosition() As String
            Get
                Return Me.uPositionField
            End Get
            Set
                Me.uPositionField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Erlaeuterung() As String
            Get
                Return Me.erlaeuterungField
            End Get
            Set
                Me.erlaeuterungField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property RechenAnsatz() As String
            Get
                Return Me.rechenAnsatzField
            End Get
            Set
                Me.rechenAnsatzField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Formel() As String
            Get
                Return Me.formelField
            End Get
            Set
                Me.formelField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property TextNrKey() As String
            Get
                Return Me.textNrKeyField
            End Get
            Set
                Me.textNrKeyField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property TextNr() As String
            Get
                Return Me.textNrField
            End Get
            Set
                Me.textNrField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Text() As String
            Get
                Return Me.textField
            End Get
            Set
                Me.textField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Kennung() As String
            Get
                Return Me.kennungField
            End Get
            Set
                Me.kennungField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property BearbeiterErst() As String
            Get
                Return Me.bearbeiterErstField
            End Get
            Set
                Me.bearbeiterErstField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property BearbeiterAend() As String
            Get
                Return Me.bearbeiterAendField
            End Get
            Set
                Me.bearbeiterAendField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Grunddaten() As String
            Get
                Return Me.grunddatenField
            End Get
            Set
                Me.grunddatenField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.velvoro.de/MobService2")>  _
    Public Class MobProjektAufmassBlatt
        
        ''' <summary>
        ''' MobProjektAufmassBlatt carries its own Integer key, AufmassBlattNrID, and the Integer
        ''' fkAufmassNrID. No reference or check ties fkAufmassNrID to any MobProjektAufmassNr, so a
        ''' value with no matching record is stored and sent without error. Both keys start at 0 on
        ''' a new instance.
        ''' </summary>
        Private aufmassBlattNrIDField As Integer
        
        Private fkAufmassNrIDField As Integer
        
        Private blattField As Integer
        
        ''' <summary>
        ''' Blatt and UBlatt are independent Integers. No ordering between them is enforced, and
        ''' negative values are accepted.
        ''' </summary>
        Private uBlattField As Integer
        
        Private geaendertVonField As String
        
        ''' <summary>
        ''' GeaendertAm and ErstelltAm follow the same Date rules as elsewhere: they are written
        ''' even when unset, and their DateTime Kind is whatever the caller assigned.
        ''' </summary>
        Private geaendertAmField As Date
        
        Private erstelltVonField As String
        
        Private erstelltAmField As Date
        
        '''<remarks/>
        Public Property AufmassBlattNrID() As Integer
            Get
                Return Me.aufmassBlattNrIDField
            End Get
            Set
                Me.aufmassBlattNrIDField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property fkAufmassNrID() As Integer
            Get
                ' This property name begins with a lowercase letter, and XmlSerializer uses it
                ' unchanged as the element name fkAufmassNrID. XML names are case-sensitive, so
                ' renaming it to FkAufmassNrID would stop a peer's value from being read, and the
                ' property would stay at 0.
                Return Me.fkAufmassNrIDField
            End Get
            Set
                Me.fkAufmassNrIDField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Blatt() As Integer
            Get
                Return Me.blattField
            End Get
            Set
                Me.blattField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property UBlatt() As Integer
            Get
                Return Me.uBlattField
            End Get
            Set
                Me.uBlattField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property GeaendertVon() As String
            Get
                Return Me.geaendertVonField
            End Get
            Set
                Me.geaendertVonField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property GeaendertAm() As Date
            Get
                Return Me.geaendertAmField
            End Get
            Set
                Me.geaendertAmField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ErstelltVon() As String
            Get
                Return Me.erstelltVonField
            End Get
            Set
                Me.erstelltVonField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ErstelltAm() As Date
            Get
                Return Me.erstelltAmField
            End Get
            Set
                Me.erstelltAmField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.velvoro.de/MobService2")>  _
    Public Class MobProjektAufmassGesamt
        
        ''' <summary>
        ''' MobProjektAufmassGesamt only bundles eight arrays. Each is serialized as a wrapper
        ''' element named after its property, with one child per item named after the item type. The
        ''' arrays are independent: their lengths need not match and items are not linked by index.
        ''' Any of them may be Nothing, in which case its wrapper is omitted and the array reads
        ''' back as Nothing.
        ''' </summary>
        Private oProjektAufmassKopfField() As MobProjektAufmassKopf
        
        ''' <summary>
        ''' Items of oProjektAufmassNr point to oProjektAufmassKopf items only through
        ''' fkAufmassKopfID, and oProjektAufmassBlatt items point to Nr items only through
        ''' fkAufmassNrID. The arrays can be filled in any order, because nothing resolves these
        ''' keys when the object is built or serialized.
        ''' </summary>
        Private oProjektAufmassNrField() As MobProjektAufmassNr
        
        Private oProjektAufmassBlattField() As MobProjektAufmassBlatt
        
        Private oProjektAufmassErlaeuterungZeilenTextField() As MobProjektAufmassErlaeuterungZeilenText
        
        Private oProjektAufmassPositionField() As MobProjektAufmassPosition
        
        Private oProjektAufmassFormelField() As MobProjektAufmassFormel
        
        Private oProjektAufmassMassenAufnahmeField() As MobProjektAufmassMassenAufnahme
        
        ''' <summary>
        ''' The XML wrapper element takes this property's spelling exactly, which differs from the
        ''' spelling of its item type, MobProjektRaumbuchVerzeichnisStrukturProjekt. The item
        ''' elements inside the wrapper use the type's spelling. Changing either spelling changes
        ''' the message format.
        ''' </summary>
        Private oProjektRaumbuchVerzeichinsStrukturProjektField() As MobProjektRaumbuchVerzeichnisStrukturProjekt
        
        '''<remarks/>
        Public Property oProjektAufmassKopf() As MobProjektAufmassKopf()
            Get
                ' Getters return the stored arrays themselves, so element assignments made through
                ' them change this object.
                Return Me.oProjektAufmassKopfField
            End Get
            Set
                ' Setters keep the caller's array reference without copying it or checking it for
                ' Nothing items.
                Me.oProjektAufmassKopfField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property oProjektAufmassNr() As MobProjektAufmassNr()
            Get
                Return Me.oProjektAufmassNrField
            End Get
            Set
                Me.oProjektAufmassNrField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property oProjektAufmassBlatt() As MobProjektAufmassBlatt()
            Get
                Return Me.oProjektAufmassBlattField
            End Get
            Set
                Me.oProjektAufmassBlattField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property oProjektAufmassErlaeuterungZeilenText() As MobProjektAufmassErlaeuterungZeilenText()
            Get
                Return Me.oProjektAufmassErlaeuterungZeilenTextField
            End Get
            Set
                Me.oProjektAufmassErlaeuterungZeilenTextField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property oProjektAufmassPosition() As MobProjektAufmassPosition()
            Get
                Return Me.oProjektAufmassPositionField
            End Get
            Set
                Me.oProjektAufmassPositionField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property oProjektAufmassFormel() As MobProjektAufmassFormel()
            Get
                Return Me.oProjektAufmassFormelField
            End Get
            Set
                Me.oProjektAufmassFormelField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property oProjektAufmassMassenAufnahme() As MobProjektAufmassMassenAufnahme()
            Get
                Return Me.oProjektAufmassMassenAufnahmeField
            End Get
            Set
                Me.oProjektAufmassMassenAufnahmeField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property oProjektRaumbuchVerzeichinsStrukturProjekt() As MobProjektRaumbuchVerzeichnisStrukturProjekt()
            Get
                Return Me.oProjektRaumbuchVerzeichinsStrukturProjektField
            End Get
            Set
                Me.oProjektRaumbuchVerzeichinsStrukturProjektField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.velvoro.de/MobService2")>  _
    Public Class MobProjektAufmassKopf
        
        ''' <summary>
        ''' AufmassKopfID is an Integer key that starts at 0. MobProjektAufmassNr refers to a Kopf
        ''' only through its own fkAufmassKopfID value, and nothing here checks that such a Kopf
        ''' exists. ProjektNr uses this spelling, as in MobProjektAufmass, rather than the ProjNr of
        ''' the booking types, so the element names differ between them.
        ''' </summary>
        Private aufmassKopfIDField As Integer
        
        Private projektNrField As String
        
        Private grunddatenField As String
        
        ''' <summary>
        ''' CheckDate changes only when a caller sets it; changing other properties leaves it as it
        ''' was.
        ''' </summary>
        Private checkDateField As Date
        
        Private geaendertVonField As String
        
        Private geaendertAmField As Date
        
        Private erstelltVonField As String
        
        Private erstelltAmField As Date
        
        ''' <summary>
        ''' Kennung is a free String, also present on MobProjektAufmass, and the two are not linked.
        ''' </summary>
        Private kennungField As String
        
        '''<remarks/>
        Public Property AufmassKopfID() As Integer
            Get
                Return Me.aufmassKopfIDField
            End Get
            Set
                Me.aufmassKopfIDField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ProjektNr() As String
            Get
                Return Me.projektNrField
            End Get
            Set
                Me.projektNrField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Grunddaten() As String
            Get
                Return Me.grunddatenField
            End Get
            Set
                Me.grunddatenField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property CheckDate() As Date
            Get
                Return Me.checkDateField
            End Get
            Set
                Me.checkDateField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property GeaendertVon() As String
            Get
                Return Me.geaendertVonField
            End Get
            Set
                Me.geaendertVonField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property GeaendertAm() As Date
            Get
                Return Me.geaendertAmField
            End Get
            Set
                Me.geaendertAmField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ErstelltVon() As String
            Get
                Return Me.erstelltVonField
            End Get
            Set
                Me.erstelltVonField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ErstelltAm() As Date
            Get
                Return Me.erstelltAmField
            End Get
            Set
                Me.erstelltAmField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Kennung() As String
            Get
                Return Me.kennungField
            End Get
            Set
                Me.kennungField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.velvoro.de/MobService2")>  _
    Public Class MobProjektAufmassNr
        
        ''' <summary>
        ''' MobProjektAufmassNr holds its key AufmassNrID and fkAufmassKopfID, an Integer that is
        ''' not checked against any MobProjektAufmassKopf. Nummer defaults to 0, and nothing here
        ''' makes it unique within one fkAufmassKopfID, so two records with the same pair can be
        ''' built and sent.
        ''' </summary>
        Private aufmassNrIDField As Integer
        
        Private fkAufmassKopfIDField As Integer
        
        Private nummerField As Integer
        
        Private textField As String
        
        Private geaendertVonField As String
        
        Private geaendertAmField As Date
        
        Private erstelltVonField As String
        
        Private erstelltAmField As Date
        
        ''' <summary>
        ''' GeprueftVon and GeprueftAm are held apart from the Erstellt and Geaendert pairs.
        ''' GeprueftAm is sent as Date.MinValue when unset, so whether the element is present does
        ''' not show whether a value was ever assigned.
        ''' </summary>
        Private geprueftVonField As String
        
        Private geprueftAmField As Date
        
        ''' <summary>
        ''' Benutzer1 to Benutzer10 are ten independent Strings rather than an array. Each is
        ''' written only when it is not Nothing, so setting just Benutzer4 sends one element, and
        ''' the other nine read back as Nothing on the far side.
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
        
        ''' <summary>
        ''' DA11Exportiert is never changed by this class. It stays False until a caller or a
        ''' received message sets it, and it is sent even while False.
        ''' </summary>
        Private dA11ExportiertField As Boolean
        
        '''<remarks/>
        Public Property AufmassNrID() As Integer
            Get
                Return Me.aufmassNrIDField
            End Get
            Set
                Me.aufmassNrIDField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property fkAufmassKopfID() As Integer
            Get
                Return Me.fkAufmassKopfIDField
            End Get
            Set
                Me.fkAufmassKopfIDField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Nummer() As Integer
            Get
                Return Me.nummerField
            End Get
            Set
                Me.nummerField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Text() As String
            Get
                Return Me.textField
            End Get
            Set
                Me.textField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property GeaendertVon() As String
            Get
                Return Me.geaendertVonField
            End Get
            Set
                Me.geaendertVonField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property GeaendertAm() As Date
            Get
                Return Me.geaendertAmField
            End Get
            Set
                Me.geaendertAmField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ErstelltVon() As String
            Get
                Return Me.erstelltVonField
            End Get
            Set
                Me.erstelltVonField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ErstelltAm() As Date
            Get
                Return Me.erstelltAmField
            End Get
            Set
                Me.erstelltAmField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property GeprueftVon() As String
            Get
                Return Me.geprueftVonField
            End Get
            Set
                Me.geprueftVonField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property GeprueftAm() As Date
            Get
                Return Me.geprueftAmField
            End Get
            Set
                Me.geprueftAmField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Benutzer1() As String
            Get
                Return Me.benutzer1Field
            End Get
            Set
                Me.benutzer1Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Benutzer2() As String
            Get
                Return Me.benutzer2Field
            End Get
            Set
                Me.benutzer2Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Benutzer3() As String
            Get
                Return Me.benutzer3Field
            End Get
            Set
                Me.benutzer3Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Benutzer4() As String
            Get
                Return Me.benutzer4Field
            End Get
            Set
                Me.benutzer4Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Benutzer5() As String
            Get
                Return Me.benutzer5Field
            End Get
            Set
                Me.benutzer5Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Benutzer6() As String
            Get
                Return Me.benutzer6Field
            End Get
            Set
                Me.benutzer6Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Benutzer7() As String
            Get
                Return Me.benutzer7Field
            End Get
            Set
                Me.benutzer7Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Benutzer8() As String
            Get
                Return Me.benutzer8Field
            End Get
            Set
                Me.benutzer8Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Benutzer9() As String
            Get
                Return Me.benutzer9Field
            End Get
            Set
                Me.benutzer9Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Benutzer10() As String
            Get
                Return Me.benutzer10Field
            End Get
            Set
                Me.benutzer10Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property DA11Exportiert() As Boolean
            Get
                Return Me.dA11ExportiertField
            End Get
            Set
                Me.dA11ExportiertField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.velvoro.de/MobService2")>  _
    Public Class MobProjektPosMat
        
        ''' <summary>
        ''' MobProjektPosMat keeps PosKey and ProjNr as Strings and PosMatID as an Integer key that
        ''' starts at 0. It holds no reference to a position object, so it is linked to other
        ''' records only by values a caller compares. PosArt and SatzSZ are free Strings with no
        ''' allowed set defined here.
        ''' </summary>
        Private posKeyField As String
        
        Private artNrField As String
        
        Private posArtField As String
        
        ''' <summary>
        ''' Menge and MengeNetto are separate Doubles. MengeNetto is not derived from Menge, and a
        ''' MengeNetto larger than Menge is accepted. NettoMat and NettoRohst are Decimal, so a
        ''' product such as Menge * NettoMat is computed in Double unless Menge is first converted
        ''' with CDec.
        ''' </summary>
        Private mengeField As Double
        
        Private mengeNettoField As Double
        
        Private nettoMatField As Decimal
        
        Private nettoRohstField As Decimal
        
        Private satzSZField As String
        
        Private koArtField As Integer
        
        Private projNrField As String
        
        ''' <summary>
        ''' Einheit is a free String with no check against any list of allowed values.
        ''' </summary>
        Private einheitField As String
        
        Private posMatIDField As Integer
        
        '''<remarks/>
        Public Property PosKey() As String
            Get
                Return Me.posKeyField
            End Get
            Set
                Me.posKeyField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ArtNr() As String
            Get
                Return Me.artNrField
            End Get
            Set
                Me.artNrField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property PosArt() As String
            Get
                Return Me.posArtField
            End Get
            Set
                Me.posArtField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Menge() As Double
            Get
                Return Me.mengeField
            End Get
            Set
                Me.mengeField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property MengeNetto() As Double
            Get
                Return Me.mengeNettoField
            End Get
            Set
                Me.mengeNettoField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property NettoMat() As Decimal
            Get
                Return Me.nettoMatField
            End Get
            Set
                Me.nettoMatField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property NettoRohst() As Decimal
            Get
                Return Me.nettoRohstField
            End Get
            Set
                Me.nettoRohstField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property SatzSZ() As String
            Get
                Return Me.satzSZField
            End Get
            Set
                Me.satzSZField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property KoArt() As Integer
            Get
                Return Me.koArtField
            End Get
            Set
                Me.koArtField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ProjNr() As String
            Get
                Return Me.projNrField
            End Get
            Set
                Me.projNrField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Einheit() As String
            Get
                Return Me.einheitField
            End Get
            Set
                Me.einheitField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property PosMatID() As Integer
            Get
                Return Me.posMatIDField
            End Get
            Set
                Me.posMatIDField = value
            End Set
        End Property
    End Class
    
End Namespace
