' Declares the XML data shapes exchanged with a service in the namespace given by each XmlType
' attribute, plus three completion-argument classes for asynchronous calls. In every data class,
' the public properties pass straight through to private fields, with no validation, conversion or
' computed values, so XmlSerializer fills and reads them by property name. MobGrunddaten is the
' aggregate: it holds arrays of seven of these classes plus Tätigkeit, and MobStateInfo nests one
' MobStatusAbgleich. Each event-argument class receives a positional Object array at construction,
' and each of its accessors first re-raises any stored error or cancellation, then casts one fixed
' index.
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
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.mobservice.example/MobService2")>  _
    Public Class RegelArbeitsZeit
        
        ''' <summary>
        ''' Plain storage for one record: an ID, a text, one Decimal total, and then seven groups
        ''' with the same layout, each made of three Von/Bis String pairs and one Decimal. That
        ''' gives 3 + 7 × 7 = 52 fields, each with exactly one pass-through property. Adding a slot
        ''' to one group therefore means adding a field and a property by hand, and repeating that
        ''' for the other six groups if they must stay alike.
        ''' </summary>
        Private idField As Integer
        
        ''' <summary>
        ''' Reads as Nothing when the XML omits the element and as an empty string when the element
        ''' is present but empty, so code that displays it has to handle both cases.
        ''' </summary>
        Private bezeichnungField As String
        
        ''' <summary>
        ''' Stored as sent; nothing here sums the seven per-group Decimals into it. If the groups
        ''' hold 8, 8, 8, 8, 6, 0 and 0, GesArbzt still returns whatever was set, which equals 38
        ''' only if the sender computed it that way. When the element is absent it reads as 0.
        ''' </summary>
        Private gesArbztField As Decimal
        
        ''' <summary>
        ''' The Von/Bis slots are text, not times, and no code here parses or checks them, so
        ''' Nothing, an empty string and a malformed value all survive. Compared as strings they
        ''' order character by character: "9:00" sorts after "10:00" because '9' is greater than
        ''' '1', so callers comparing slots must parse them first.
        ''' </summary>
        Private monVon1Field As String
        
        Private monBis1Field As String
        
        Private monVon2Field As String
        
        Private monBis2Field As String
        
        Private monVon3Field As String
        
        Private monBis3Field As String
        
        ''' <summary>
        ''' Kept separately from the three pairs above it. The class does not derive it from them,
        ''' so changing a Von or Bis slot leaves this value untouched.
        ''' </summary>
        Private monArbztField As Decimal
        
        ''' <summary>
        ''' The second group has the same layout as the first: three pairs, then a Decimal. Only the
        ''' field prefix differs, and nothing links a slot to its counterpart in another group.
        ''' </summary>
        Private dieVon1Field As String
        
        Private dieBis1Field As String
        
        Private dieVon2Field As String
        
        Private dieBis2Field As String
        
        Private dieVon3Field As String
        
        Private dieBis3Field As String
        
        Private dieArbztField As Decimal
        
        Private mitVon1Field As String
        
        Private mitBis1Field As String
        
        Private mitVon2Field As String
        
        Private mitBis2Field As String
        
        Private mitVon3Field As String
        
        Private mitBis3Field As String
        
        Private mitArbztField As Decimal
        
        Private donVon1Field As String
        
        Private donBis1Field As String
        
        Private donVon2Field As String
        
        Private donBis2Field As String
        
        Private donVon3Field As String
        
        Private donBis3Field As String
        
        Private donArbztField As Decimal
        
        Private freVon1Field As String
        
        Private freBis1Field As String
        
        Private freVon2Field As String
        
        Private freBis2Field As String
        
        Private freVon3Field As String
        
        Private freBis3Field As String
        
        Private freArbztField As Decimal
        
        Private samVon1Field As String
        
        Private samBis1Field As String
        
        Private samVon2Field As String
        
        Private samBis2Field As String
        
        Private samVon3Field As String
        
        Private samBis3Field As String
        
        Private samArbztField As Decimal
        
        ''' <summary>
        ''' This is the last of the seven groups. Slot 3 of a group may be unset while slot 1 is
        ''' filled. An unset String reads as Nothing, and an unset Decimal reads as 0, which cannot
        ''' be told apart from an explicit 0.
        ''' </summary>
        Private sonVon1Field As String
        
        Private sonBis1Field As String
        
        Private sonVon2Field As String
        
        Private sonBis2Field As String
        
        Private sonVon3Field As String
        
        Private sonBis3Field As String
        
        Private sonArbztField As Decimal
        
        '''<remarks/>
        Public Property ID() As Integer
            Get
                ' Integer with no Nothing state. A record whose ID element is missing reads as 0,
                ' the same as a record sent with ID 0. This matters when
                ' MobGrunddaten.RegelarbeitszeitEigeneID is matched against this value.
                Return Me.idField
            End Get
            Set
                Me.idField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Bezeichnung() As String
            Get
                Return Me.bezeichnungField
            End Get
            Set
                Me.bezeichnungField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property GesArbzt() As Decimal
            Get
                Return Me.gesArbztField
            End Get
            Set
                Me.gesArbztField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property MonVon1() As String
            Get
                ' Each getter returns the stored value and each setter assigns the value as given,
                ' with no trimming or validation; this holds for every property in the data
                ' classes of this namespace block.
                Return Me.monVon1Field
            End Get
            Set
                ' Assigning a slot changes only its own field. MonArbzt and GesArbzt are never
                ' recalculated when a time slot changes.
                Me.monVon1Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property MonBis1() As String
            Get
                Return Me.monBis1Field
            End Get
            Set
                Me.monBis1Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property MonVon2() As String
            Get
                Return Me.monVon2Field
            End Get
            Set
                Me.monVon2Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property MonBis2() As String
            Get
                Return Me.monBis2Field
            End Get
            Set
                Me.monBis2Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property MonVon3() As String
            Get
                Return Me.monVon3Field
            End Get
            Set
                Me.monVon3Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property MonBis3() As String
            Get
                Return Me.monBis3Field
            End Get
            Set
                Me.monBis3Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property MonArbzt() As Decimal
            Get
                Return Me.monArbztField
            End Get
            Set
                Me.monArbztField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property DieVon1() As String
            Get
                Return Me.dieVon1Field
            End Get
            Set
                Me.dieVon1Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property DieBis1() As String
            Get
                Return Me.dieBis1Field
            End Get
            Set
                Me.dieBis1Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property DieVon2() As String
            Get
                Return Me.dieVon2Field
            End Get
            Set
                Me.dieVon2Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property DieBis2() As String
            Get
                Return Me.dieBis2Field
            End Get
            Set
                Me.dieBis2Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property DieVon3() As String
            Get
                Return Me.dieVon3Field
            End Get
            Set
                Me.dieVon3Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property DieBis3() As String
            Get
                Return Me.dieBis3Field
            End Get
            Set
                Me.dieBis3Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property DieArbzt() As Decimal
            Get
                Return Me.dieArbztField
            End Get
            Set
                Me.dieArbztField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property MitVon1() As String
            Get
                Return Me.mitVon1Field
            End Get
            Set
                Me.mitVon1Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property MitBis1() As String
            Get
                Return Me.mitBis1Field
            End Get
            Set
                Me.mitBis1Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property MitVon2() As String
            Get
                Return Me.mitVon2Field
            End Get
            Set
                Me.mitVon2Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property MitBis2() As String
            Get
                Return Me.mitBis2Field
            End Get
            Set
                Me.mitBis2Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property MitVon3() As String
            Get
                Return Me.mitVon3Field
            End Get
            Set
                Me.mitVon3Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property MitBis3() As String
            Get
                Return Me.mitBis3Field
            End Get
            Set
                Me.mitBis3Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property MitArbzt() As Decimal
            Get
                Return Me.mitArbztField
            End Get
            Set
                Me.mitArbztField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property DonVon1() As String
            Get
                Return Me.donVon1Field
            End Get
            Set
                Me.donVon1Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property DonBis1() As String
            Get
                Return Me.donBis1Field
            End Get
            Set
                Me.donBis1Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property DonVon2() As String
            Get
                Return Me.donVon2Field
            End Get
            Set
                Me.donVon2Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property DonBis2() As String
            Get
                Return Me.donBis2Field
            End Get
            Set
                Me.donBis2Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property DonVon3() As String
            Get
                Return Me.donVon3Field
            End Get
            Set
                Me.donVon3Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property DonBis3() As String
            Get
                Return Me.donBis3Field
            End Get
            Set
                Me.donBis3Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property DonArbzt() As Decimal
            Get
                Return Me.donArbztField
            End Get
            Set
                Me.donArbztField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property FreVon1() As String
            Get
                Return Me.freVon1Field
            End Get
            Set
                Me.freVon1Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property FreBis1() As String
            Get
                Return Me.freBis1Field
            End Get
            Set
                Me.freBis1Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property FreVon2() As String
            Get
                Return Me.freVon2Field
            End Get
            Set
                Me.freVon2Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property FreBis2() As String
            Get
                Return Me.freBis2Field
            End Get
            Set
                Me.freBis2Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property FreVon3() As String
            Get
                Return Me.freVon3Field
            End Get
            Set
                Me.freVon3Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property FreBis3() As String
            Get
                Return Me.freBis3Field
            End Get
            Set
                Me.freBis3Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property FreArbzt() As Decimal
            Get
                Return Me.freArbztField
            End Get
            Set
                Me.freArbztField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property SamVon1() As String
            Get
                Return Me.samVon1Field
            End Get
            Set
                Me.samVon1Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property SamBis1() As String
            Get
                Return Me.samBis1Field
            End Get
            Set
                Me.samBis1Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property SamVon2() As String
            Get
                Return Me.samVon2Field
            End Get
            Set
                Me.samVon2Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property SamBis2() As String
            Get
                Return Me.samBis2Field
            End Get
            Set
                Me.samBis2Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property SamVon3() As String
            Get
                Return Me.samVon3Field
            End Get
            Set
                Me.samVon3Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property SamBis3() As String
            Get
                Return Me.samBis3Field
            End Get
            Set
                Me.samBis3Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property SamArbzt() As Decimal
            Get
                Return Me.samArbztField
            End Get
            Set
                Me.samArbztField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property SonVon1() As String
            Get
                Return Me.sonVon1Field
            End Get
            Set
                Me.sonVon1Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property SonBis1() As String
            Get
                Return Me.sonBis1Field
            End Get
            Set
                Me.sonBis1Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property SonVon2() As String
            Get
                Return Me.sonVon2Field
            End Get
            Set
                Me.sonVon2Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property SonBis2() As String
            Get
                Return Me.sonBis2Field
            End Get
            Set
                Me.sonBis2Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property SonVon3() As String
            Get
                Return Me.sonVon3Field
            End Get
            Set
                Me.sonVon3Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property SonBis3() As String
            Get
                Return Me.sonBis3Field
            End Get
            Set
                Me.sonBis3Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property SonArbzt() As Decimal
            Get
                Return Me.sonArbztField
            End Get
            Set
                Me.sonArbztField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.mobservice.example/MobService2")>  _
    Public Class Feiertag
        
        ''' <summary>
        ''' One record made of an ID, a date kept as text, a text label, two Date values and an
        ''' Integer. Datum and the two times use different types, so combining them needs an
        ''' explicit parse of Datum, and nothing here guarantees that Datum is parseable.
        ''' </summary>
        Private idField As Integer
        
        Private datumField As String
        
        Private bezeichnungField As String
        
        ''' <summary>
        ''' Date values carry a full date part even when only a time of day is meant. XmlSerializer
        ''' writes a Date as xs:dateTime by default, so the date portion travels too. When unset it
        ''' reads as Date.MinValue.
        ''' </summary>
        Private vonUhrzeitField As Date
        
        Private bisUhrzeitField As Date
        
        ''' <summary>
        ''' A plain Integer with no enumeration or range check. Any value received is kept, and an
        ''' absent element reads as 0.
        ''' </summary>
        Private artField As Integer
        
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
        Public Property Datum() As String
            Get
                ' Returned exactly as received. Its format is whatever the sender wrote, because
                ' no date parsing happens in this class.
                Return Me.datumField
            End Get
            Set
                Me.datumField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Bezeichnung() As String
            Get
                Return Me.bezeichnungField
            End Get
            Set
                Me.bezeichnungField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property vonUhrzeit() As Date
            Get
                ' The property name starts in lower case, and XmlSerializer uses property names as
                ' element names by default, so the element is matched exactly as vonUhrzeit.
                ' Capitalising the property would change the XML it reads and writes; the same
                ' applies to bisUhrzeit.
                Return Me.vonUhrzeitField
            End Get
            Set
                Me.vonUhrzeitField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property bisUhrzeit() As Date
            Get
                Return Me.bisUhrzeitField
            End Get
            Set
                Me.bisUhrzeitField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Art() As Integer
            Get
                Return Me.artField
            End Get
            Set
                Me.artField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.mobservice.example/MobService2")>  _
    Public Class ErlGrp
        
        ''' <summary>
        ''' A number paired with a text. Like every data class here it carries DebuggerStepThrough,
        ''' so stepping in the debugger passes over its accessors. AbtNr defaults to 0 and AbtText
        ''' to Nothing when their elements are missing.
        ''' </summary>
        Private abtNrField As Integer
        
        Private abtTextField As String
        
        '''<remarks/>
        Public Property AbtNr() As Integer
            Get
                Return Me.abtNrField
            End Get
            Set
                Me.abtNrField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property AbtText() As String
            Get
                Return Me.abtTextField
            End Get
            Set
                Me.abtTextField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.mobservice.example/MobService2")>  _
    Public Class Lohnart
       
        ''' <summary>
        ''' One record of an Integer ID, a label, an Integer with a text, a Double factor, a Decimal
        ''' amount and two flags. Its properties use explicit Set parameters instead of the implicit
        ''' value, which behaves identically.
        ''' </summary>
        Private lohnartIDField As Integer
        
        Private beschriftungField As String
        
        Private verarbMerkerField As Integer
        
        Private verarbBezField As String
        
        ''' <summary>
        ''' Double, unlike the Decimal FixBetrag, so a factor such as 0.1 is held only approximately
        ''' in binary. In VB, arithmetic that mixes it with FixBetrag produces a Double, so a result
        ''' meant to stay exact needs CDec applied to the factor first.
        ''' </summary>
        Private bewertungsFaktorField As Double

        Private fixBetragField As Decimal

        ''' <summary>
        ''' Both flags default to False when their elements are absent, so a record sent without
        ''' them looks the same as one sent with them set to False.
        ''' </summary>
        Private unproduktivField As Boolean
        Private inaktivField As Boolean

        Public Property LohnartID() As Integer
            Get
                Return Me.lohnartIDField
            End Get
            Set(value As Integer)
                Me.lohnartIDField = value
            End Set
        End Property

        Public Property Beschriftung() As String
            Get
                Return Me.beschriftungField
            End Get
            Set(value As String)
                Me.beschriftungField = value
            End Set
        End Property

        Public Property VerarbMerker() As Integer
            Get
                Return Me.verarbMerkerField
            End Get
            Set(value As Integer)
                Me.verarbMerkerField = value
            End Set
        End Property

        Public Property VerarbBez() As String
            Get
                Return Me.verarbBezField
            End Get
            Set(value As String)
                Me.verarbBezField = value
            End Set
        End Property

        Public Property BewertungsFaktor() As Double
            Get
                Return Me.bewertungsFaktorField
            End Get
            Set(value As Double)
                Me.bewertungsFaktorField = value
            End Set
        End Property

        Public Property FixBetrag() As Decimal
            Get
                Return Me.fixBetragField
            End Get
            Set(value As Decimal)
                ' Decimal, so amounts such as 0.10 stay exact. It defaults to 0, which cannot be
                ' told apart from an explicit zero amount.
                Me.fixBetragField = value
            End Set
        End Property

        Public Property Unproduktiv() As Boolean
            Get
                Return Me.unproduktivField
            End Get
            Set(value As Boolean)
                Me.unproduktivField = value
            End Set
        End Property

        Public Property Inaktiv() As Boolean
            Get
                Return Me.inaktivField
            End Get
            Set(value As Boolean)
                Me.inaktivField = value
            End Set
        End Property

    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.mobservice.example/MobService2")>  _
    Public Class Gerät
        
        ''' <summary>
        ''' Three strings only. Geraetenummer is text, so leading zeros and letters are kept and
        ''' "007" and "7" are different values; any numeric comparison needs a parse.
        ''' </summary>
        Private geraetenummerField As String
        
        Private geraetenameField As String
        
        Private kurztext2Field As String
        
        '''<remarks/>
        Public Property Geraetenummer() As String
            Get
                ' The XmlType attribute sets only the namespace, so the XML type name is taken
                ' from the class name Gerät, including its ä. Renaming the class changes that name
                ' on the wire.
                Return Me.geraetenummerField
            End Get
            Set
                Me.geraetenummerField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Geraetename() As String
            Get
                Return Me.geraetenameField
            End Get
            Set
                Me.geraetenameField = value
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
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.mobservice.example/MobService2")>  _
    Public Class Monteur
        
        ''' <summary>
        ''' Nine members: an Integer number, several strings and two Date values. Nothing here links
        ''' PersonalNr, BenutzerID or mobDeviceID to each other or to IxvilinUser records, so any
        ''' such matching is done by value in calling code.
        ''' </summary>
        Private personalNrField As Integer
        
        Private nameField As String
        
        Private adrKuerzelField As String
        
        ''' <summary>
        ''' Eintritt and Austritt are non-nullable Date values, so a missing element reads as
        ''' Date.MinValue. A test such as Austritt = Date.MinValue is the only way this type shows
        ''' an unset value, and it cannot be told apart from that date actually being sent.
        ''' </summary>
        Private eintrittField As Date
        
        Private austrittField As Date
        
        Private benutzerIDField As String
        
        Private persArtikelNrField As String
        
        ''' <summary>
        ''' The property is spelled mobDeviceID, while MobStatusAbgleich uses MobDeviceId. XML
        ''' element names are case-sensitive, so these are distinct elements and are not
        ''' interchangeable.
        ''' </summary>
        Private mobDeviceIDField As String
        
        Private mobMonteurLagerField As String
        
        '''<remarks/>
        Public Property PersonalNr() As Integer
            Get
                ' PersonalNr is an Integer while BenutzerID and PersArtikelNr are strings. Joining
                ' it to string keys needs a conversion such as PersonalNr.ToString(), and then 42
                ' and "042" still differ.
                Return Me.personalNrField
            End Get
            Set
                Me.personalNrField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Name() As String
            Get
                Return Me.nameField
            End Get
            Set
                Me.nameField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property AdrKuerzel() As String
            Get
                Return Me.adrKuerzelField
            End Get
            Set
                Me.adrKuerzelField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Eintritt() As Date
            Get
                Return Me.eintrittField
            End Get
            Set
                Me.eintrittField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Austritt() As Date
            Get
                Return Me.austrittField
            End Get
            Set
                Me.austrittField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property BenutzerID() As String
            Get
                Return Me.benutzerIDField
            End Get
            Set
                Me.benutzerIDField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property PersArtikelNr() As String
            Get
                Return Me.persArtikelNrField
            End Get
            Set
                Me.persArtikelNrField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property mobDeviceID() As String
            Get
                Return Me.mobDeviceIDField
            End Get
            Set
                Me.mobDeviceIDField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property MobMonteurLager() As String
            Get
                Return Me.mobMonteurLagerField
            End Get
            Set
                Me.mobMonteurLagerField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.mobservice.example/MobService2")>  _
    Public Class IxvilinUserGruppe
        
        ''' <summary>
        ''' Three members: an Integer ID, a name and a description. Instances appear inside the
        ''' group arrays of IxvilinUser.
        ''' </summary>
        Private idField As Integer
        
        Private gruppennameField As String
        
        Private beschreibungField As String
        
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
        Public Property Gruppenname() As String
            Get
                Return Me.gruppennameField
            End Get
            Set
                Me.gruppennameField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Beschreibung() As String
            Get
                Return Me.beschreibungField
            End Get
            Set
                Me.beschreibungField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.mobservice.example/MobService2")>  _
    Public Class IxvilinUser
        
        ''' <summary>
        ''' Six scalar members plus three arrays. UserRights and MemberIn are single strings; if
        ''' they carry several entries, splitting them is left to the caller, since nothing here
        ''' parses them.
        ''' </summary>
        Private idField As Integer
        
        Private userIDField As String
        
        Private userNameField As String
        
        Private userRightsField As String
        
        Private memberInField As String
        
        Private adresseField As String
        
        ''' <summary>
        ''' myUserGroups and myUserGroupsMOB share an element type but are separate arrays, and
        ''' myUserGroupsIDs is a third array of Integers. Nothing keeps the ID array in step with
        ''' the ID values inside the group arrays, so code relying on one of them cannot assume the
        ''' others agree.
        ''' </summary>
        Private myUserGroupsField() As IxvilinUserGruppe
        
        Private myUserGroupsMOBField() As IxvilinUserGruppe
        
        Private myUserGroupsIDsField() As Integer
        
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
        Public Property UserID() As String
            Get
                ' UserID is a String while ID is an Integer. They are separate values, and neither
                ' is derived from the other here.
                Return Me.userIDField
            End Get
            Set
                Me.userIDField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property UserName() As String
            Get
                Return Me.userNameField
            End Get
            Set
                Me.userNameField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property UserRights() As String
            Get
                Return Me.userRightsField
            End Get
            Set
                Me.userRightsField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property MemberIn() As String
            Get
                Return Me.memberInField
            End Get
            Set
                Me.memberInField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Adresse() As String
            Get
                Return Me.adresseField
            End Get
            Set
                Me.adresseField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property myUserGroups() As IxvilinUserGruppe()
            Get
                ' The getter hands out the stored array itself, not a copy, and the setter keeps
                ' the caller's array reference. Changing an element through either reference
                ' changes what this object holds: setting arr(0) = Nothing after assigning arr
                ' also empties slot 0 here.
                Return Me.myUserGroupsField
            End Get
            Set
                Me.myUserGroupsField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property myUserGroupsMOB() As IxvilinUserGruppe()
            Get
                Return Me.myUserGroupsMOBField
            End Get
            Set
                Me.myUserGroupsMOBField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property myUserGroupsIDs() As Integer()
            Get
                Return Me.myUserGroupsIDsField
            End Get
            Set
                Me.myUserGroupsIDsField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.mobservice.example/MobService2")>  _
    Public Class MobGrunddaten
        
        ''' <summary>
        ''' The aggregate holds three strings, three flags, two Integers, two single nested objects
        ''' and eight arrays. Each array may be Nothing or empty depending on what was received, and
        ''' the class does not substitute empty arrays, so loops over them need a Nothing test
        ''' first.
        ''' </summary>
        Private benutzernameField As String
        
        Private alveDorUserIdField As String
        
        Private firmenIdField As String
        
        ''' <summary>
        ''' The three MOB_ flags default to False when absent, and there is no separate state for
        ''' unknown.
        ''' </summary>
        Private mOB_MobMonteurField As Boolean
        
        Private mOB_MobZeitmeldungField As Boolean
        
        Private mOB_MobBedarfsmeldungField As Boolean
        
        ''' <summary>
        ''' A plain Integer taken as received; the class applies no range to it.
        ''' </summary>
        Private buBoDefinitionField As Integer
        
        ''' <summary>
        ''' Refers to a RegelArbeitsZeit in RegelarbeitszeitenItems by its ID, but nothing here
        ''' resolves it, so callers scan the array and compare ID values. Both sides default to 0,
        ''' so a missing value here matches any record whose ID is also 0.
        ''' </summary>
        Private regelarbeitszeitEigeneIDField As Integer
        
        ''' <summary>
        ''' EigenerIxviLinUser and EigenerMonteur are Nothing when absent. XmlSerializer builds a
        ''' separate object for each element, so even a user whose content matches an entry in
        ''' IxvilinBenutzerItems is a different instance, and reference comparison fails.
        ''' </summary>
        Private eigenerIxviLinUserField As IxvilinUser
        
        Private eigenerMonteurField As Monteur
        
        ''' <summary>
        ''' Like the arrays in IxvilinUser, each array property here returns and stores the
        ''' reference without copying.
        ''' </summary>
        Private ixvilinBenutzerItemsField() As IxvilinUser
        
        Private ixvilinMonteureItemsField() As Monteur
        
        ''' <summary>
        ''' The field and its property IxvilinGeräteItems contain an ä. Because the property name
        ''' becomes the XML element name, the element carries the ä too, and sender and receiver
        ''' must agree on that exact spelling.
        ''' </summary>
        Private ixvilinGeräteItemsField() As Gerät

        Private lohnartenItemsField() As Lohnart

        Private erlGrpItemsField() As ErlGrp

        Private feiertageItemsField() As Feiertag
        
        Private regelarbeitszeitenItemsField() As RegelArbeitsZeit
        
        ''' <summary>
        ''' TätigkeitenItems is also spelled with an ä, so the same element-name rule applies.
        ''' </summary>
        Private tätigkeitenItemsField() As Tätigkeit
        
        '''<remarks/>
        Public Property Benutzername() As String
            Get
                ' Stored as text. Nothing here checks that it matches EigenerIxviLinUser.UserName
                ' or any other member.
                Return Me.benutzernameField
            End Get
            Set
                Me.benutzernameField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ALVEDORUserId() As String
            Get
                ' The property is ALVEDORUserId while its field is alveDorUserIdField, and only
                ' the property name reaches the XML. Renaming the field leaves the XML untouched
                ' but changes what binary formatting under SerializableAttribute records, because
                ' that formatting works on field names.
                Return Me.alveDorUserIdField
            End Get
            Set
                Me.alveDorUserIdField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property FirmenId() As String
            Get
                Return Me.firmenIdField
            End Get
            Set
                Me.firmenIdField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property MOB_MobMonteur() As Boolean
            Get
                Return Me.mOB_MobMonteurField
            End Get
            Set
                Me.mOB_MobMonteurField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property MOB_MobZeitmeldung() As Boolean
            Get
                Return Me.mOB_MobZeitmeldungField
            End Get
            Set
                Me.mOB_MobZeitmeldungField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property MOB_MobBedarfsmeldung() As Boolean
            Get
                Return Me.mOB_MobBedarfsmeldungField
            End Get
            Set
                Me.mOB_MobBedarfsmeldungField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property BuBoDefinition() As Integer
            Get
                Return Me.buBoDefinitionField
            End Get
            Set
                Me.buBoDefinitionField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property RegelarbeitszeitEigeneID() As Integer
            Get
                Return Me.regelarbeitszeitEigeneIDField
            End Get
            Set
                Me.regelarbeitszeitEigeneIDField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property EigenerIxviLinUser() As IxvilinUser
            Get
                Return Me.eigenerIxviLinUserField
            End Get
            Set
                Me.eigenerIxviLinUserField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property EigenerMonteur() As Monteur
            Get
                Return Me.eigenerMonteurField
            End Get
            Set
                Me.eigenerMonteurField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property IxvilinBenutzerItems() As IxvilinUser()
            Get
                Return Me.ixvilinBenutzerItemsField
            End Get
            Set
                Me.ixvilinBenutzerItemsField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property IxvilinMonteureItems() As Monteur()
            Get
                Return Me.ixvilinMonteureItemsField
            End Get
            Set
                Me.ixvilinMonteureItemsField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property IxvilinGeräteItems() As Gerät()
            Get
                Return Me.ixvilinGeräteItemsField
            End Get
            Set
                Me.ixvilinGeräteItemsField = value
            End Set
        End Property

        Public Property LohnartenItems() As Lohnart()
            Get
                Return Me.lohnartenItemsField
            End Get
            Set(value As Lohnart())
                Me.lohnartenItemsField = value
            End Set
        End Property

        Public Property ErlGrpItems() As ErlGrp()
            Get
                Return Me.erlGrpItemsField
            End Get
            Set(value As ErlGrp())
                Me.erlGrpItemsField = value
            End Set
        End Property

        Public Property FeiertageItems() As Feiertag()
            Get
                Return Me.feiertageItemsField
            End Get
            Set(value As Feiertag())
                Me.feiertageItemsField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property RegelarbeitszeitenItems() As RegelArbeitsZeit()
            Get
                Return Me.regelarbeitszeitenItemsField
            End Get
            Set
                Me.regelarbeitszeitenItemsField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property TätigkeitenItems() As Tätigkeit()
            Get
                Return Me.tätigkeitenItemsField
            End Get
            Set
                Me.tätigkeitenItemsField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.mobservice.example/MobService2")>  _
    Public Class MobVersionsinfo
        
        ''' <summary>
        ''' Two groups of five members with identical shape, prefixed MM and DS: a number and a name
        ''' as text, a Date, and two more text fields. Version numbers are strings, so ordering them
        ''' as text misorders multi-digit parts: "10.0" sorts before "9.0".
        ''' </summary>
        Private mMVersionNummerField As String
        
        Private mMVersionNameField As String
        
        ''' <summary>
        ''' Defaults to Date.MinValue when absent, like DSVersionDatum further down.
        ''' </summary>
        Private mMVersionDatumField As Date
        
        Private mMVersionNeuerungenField As String
        
        Private mMVersionBemerkungField As String
        
        Private dSVersionNummerField As String
        
        Private dSVersionNameField As String
        
        Private dSVersionDatumField As Date
        
        Private dSVersionNeuerungenField As String
        
        Private dSVersionBemerkungField As String
        
        '''<remarks/>
        Public Property MMVersionNummer() As String
            Get
                Return Me.mMVersionNummerField
            End Get
            Set
                Me.mMVersionNummerField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property MMVersionName() As String
            Get
                Return Me.mMVersionNameField
            End Get
            Set
                Me.mMVersionNameField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property MMVersionDatum() As Date
            Get
                Return Me.mMVersionDatumField
            End Get
            Set
                Me.mMVersionDatumField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property MMVersionNeuerungen() As String
            Get
                Return Me.mMVersionNeuerungenField
            End Get
            Set
                Me.mMVersionNeuerungenField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property MMVersionBemerkung() As String
            Get
                Return Me.mMVersionBemerkungField
            End Get
            Set
                Me.mMVersionBemerkungField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property DSVersionNummer() As String
            Get
                Return Me.dSVersionNummerField
            End Get
            Set
                Me.dSVersionNummerField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property DSVersionName() As String
            Get
                Return Me.dSVersionNameField
            End Get
            Set
                Me.dSVersionNameField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property DSVersionDatum() As Date
            Get
                Return Me.dSVersionDatumField
            End Get
            Set
                Me.dSVersionDatumField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property DSVersionNeuerungen() As String
            Get
                Return Me.dSVersionNeuerungenField
            End Get
            Set
                Me.dSVersionNeuerungenField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property DSVersionBemerkung() As String
            Get
                Return Me.dSVersionBemerkungField
            End Get
            Set
                Me.dSVersionBemerkungField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.mobservice.example/MobService2")>  _
    Public Class MobStatusAbgleich
        
        ''' <summary>
        ''' Seventeen members in three prefix groups: eight Mob, three Allg and six Acc. All are
        ''' pass-through storage, and none is computed from another.
        ''' </summary>
        Private mobUserField As String
        
        Private mobDeviceIdField As String
        
        Private mobAccountField As String
        
        Private mobAktuelleVersionField As String
        
        ''' <summary>
        ''' Four Date stamps for the Mob group. DateTime comparison uses ticks alone and ignores
        ''' Kind, so a stamp read as local time and one read as UTC compare as though both were in
        ''' the same zone.
        ''' </summary>
        Private mobLetzteEinstPruefungField As Date
        
        Private mobLetzteKatalogAktualisierungField As Date
        
        Private mobLetzterDatenabgleichMAField As Date
        
        Private mobLetzterStatusabgleichMAField As Date
        
        Private allgOffizielleVersionField As String
        
        ''' <summary>
        ''' Download links are kept as plain strings. No URI parsing or check happens here, so a
        ''' malformed or empty value is passed on unchanged.
        ''' </summary>
        Private allgOffizielleVersionDownloadLinkField As String
        
        Private allgNachrichtField As String
        
        Private accFreigegebeneVersionField As String
        
        Private accFreigegebeneVersionDownloadLinkField As String
        
        Private accBenachrichtigungField As String
        
        ''' <summary>
        ''' The Acc dates share the Date.MinValue default, so AccBenachrichtigungBis read from a
        ''' message without it equals the earliest possible date and compares as earlier than any
        ''' real date.
        ''' </summary>
        Private accBenachrichtigungBisField As Date
        
        Private accLetzteEinstAenderungField As Date
        
        Private accLetzteKatalogAktualisierungField As Date
        
        '''<remarks/>
        Public Property MobUser() As String
            Get
                ' MobUser and MobDeviceId are free text, with no check against Monteur or
                ' IxvilinUser records.
                Return Me.mobUserField
            End Get
            Set
                Me.mobUserField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property MobDeviceId() As String
            Get
                Return Me.mobDeviceIdField
            End Get
            Set
                Me.mobDeviceIdField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property MobAccount() As String
            Get
                Return Me.mobAccountField
            End Get
            Set
                Me.mobAccountField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property MobAktuelleVersion() As String
            Get
                Return Me.mobAktuelleVersionField
            End Get
            Set
                Me.mobAktuelleVersionField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property MobLetzteEinstPruefung() As Date
            Get
                Return Me.mobLetzteEinstPruefungField
            End Get
            Set
                Me.mobLetzteEinstPruefungField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property MobLetzteKatalogAktualisierung() As Date
            Get
                Return Me.mobLetzteKatalogAktualisierungField
            End Get
            Set
                Me.mobLetzteKatalogAktualisierungField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property MobLetzterDatenabgleichMA() As Date
            Get
                Return Me.mobLetzterDatenabgleichMAField
            End Get
            Set
                Me.mobLetzterDatenabgleichMAField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property MobLetzterStatusabgleichMA() As Date
            Get
                Return Me.mobLetzterStatusabgleichMAField
            End Get
            Set
                Me.mobLetzterStatusabgleichMAField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property AllgOffizielleVersion() As String
            Get
                Return Me.allgOffizielleVersionField
            End Get
            Set
                Me.allgOffizielleVersionField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property AllgOffizielleVersionDownloadLink() As String
            Get
                Return Me.allgOffizielleVersionDownloadLinkField
            End Get
            Set
                Me.allgOffizielleVersionDownloadLinkField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property AllgNachricht() As String
            Get
                Return Me.allgNachrichtField
            End Get
            Set
                Me.allgNachrichtField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property AccFreigegebeneVersion() As String
            Get
                Return Me.accFreigegebeneVersionField
            End Get
            Set
                Me.accFreigegebeneVersionField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property AccFreigegebeneVersionDownloadLink() As String
            Get
                Return Me.accFreigegebeneVersionDownloadLinkField
            End Get
            Set
                Me.accFreigegebeneVersionDownloadLinkField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property AccBenachrichtigung() As String
            Get
                Return Me.accBenachrichtigungField
            End Get
            Set
                Me.accBenachrichtigungField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property AccBenachrichtigungBis() As Date
            Get
                Return Me.accBenachrichtigungBisField
            End Get
            Set
                Me.accBenachrichtigungBisField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property AccLetzteEinstAenderung() As Date
            Get
                Return Me.accLetzteEinstAenderungField
            End Get
            Set
                Me.accLetzteEinstAenderungField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property AccLetzteKatalogAktualisierung() As Date
            Get
                Return Me.accLetzteKatalogAktualisierungField
            End Get
            Set
                Me.accLetzteKatalogAktualisierungField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.mobservice.example/MobService2")>  _
    Public Class MobStateInfo
        
        ''' <summary>
        ''' Carries a Boolean, a message, a server time and one nested MobStatusAbgleich. The nested
        ''' object is a reference and is Nothing when its element is absent, so callers test
        ''' oStatusAbgleich before dereferencing it. ServerTimeStamp reads as Date.MinValue when
        ''' missing.
        ''' </summary>
        Private stateField As Boolean
        
        Private messageField As String
        
        Private serverTimeStampField As Date
        
        Private oStatusAbgleichField As MobStatusAbgleich
        
        '''<remarks/>
        Public Property state() As Boolean
            Get
                ' The property name starts in lower case, so its XML element is matched exactly as
                ' state, which is distinct from State.
                Return Me.stateField
            End Get
            Set
                Me.stateField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Message() As String
            Get
                Return Me.messageField
            End Get
            Set
                Me.messageField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ServerTimeStamp() As Date
            Get
                Return Me.serverTimeStampField
            End Get
            Set
                Me.serverTimeStampField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property oStatusAbgleich() As MobStatusAbgleich
            Get
                ' Returns the nested reference without copying, so edits made through it also
                ' change this MobStateInfo.
                Return Me.oStatusAbgleichField
            End Get
            Set
                Me.oStatusAbgleichField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class CheckAppKrzlAndServerForAccountCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' Holds the whole result array passed in, and the accessors below read it by fixed
        ''' position. The array must therefore be built with Result at 0, sAppKuerzel at 1,
        ''' sAppServer at 2 and oStateInfo at 3.
        ''' </summary>
        Private results() As Object

        ''' <summary>
        ''' Declared Friend, so only code in the same assembly can create these arguments. The base
        ''' constructor stores the error, the cancellation flag and the caller's state object, which
        ''' RaiseExceptionIfNecessary checks later.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' Me is required here because the parameter has the same name as the field. Without
            ' Me, the assignment would write the parameter to itself and leave the field Nothing.
            Me.results = results
        End Sub

        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' Runs on every read. If an error was stored it throws a TargetInvocationException
                ' with that error as the inner exception, and if the call was cancelled it throws
                ' InvalidOperationException. Because it runs before results is touched, a failed
                ' call reports its own error even when results is Nothing.
                Me.RaiseExceptionIfNecessary()
                ' CType from Object to String goes through the VB runtime conversion. A Nothing
                ' element yields Nothing, and a non-string element such as an Integer is converted
                ' to its text rather than rejected.
                Return CType(Me.results(0),String)
            End Get
        End Property

        '''<remarks/>
        Public ReadOnly Property sAppKuerzel() As String
            Get
                Me.RaiseExceptionIfNecessary()
                ' Reads index 1. An array with fewer than two elements throws
                ' IndexOutOfRangeException here, after the error check has passed.
                Return CType(Me.results(1),String)
            End Get
        End Property

        '''<remarks/>
        Public ReadOnly Property sAppServer() As String
            Get
                Me.RaiseExceptionIfNecessary()
                ' Reads index 2, with the same runtime string conversion as Result, so an array of
                ' exactly two elements fails here but not at the first two accessors.
                Return CType(Me.results(2),String)
            End Get
        End Property

        '''<remarks/>
        Public ReadOnly Property oStateInfo() As MobStateInfo
            Get
                Me.RaiseExceptionIfNecessary()
                ' Casts to the class type. An element of another type throws InvalidCastException,
                ' and Nothing comes back as Nothing.
                Return CType(Me.results(3),MobStateInfo)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class GetVersionsinfoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' Only two positions here: the MobVersionsinfo at 0 and the MobStateInfo at 1.
        ''' </summary>
        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' The same name collision as in the other argument classes; Me selects the field.
            Me.results = results
        End Sub

        '''<remarks/>
        Public ReadOnly Property Result() As MobVersionsinfo
            Get
                Me.RaiseExceptionIfNecessary()
                ' Re-raises any stored error or cancellation first, then casts position 0. Reading
                ' Result and then oStateInfo runs the check twice, so on a failed call both reads
                ' throw.
                Return CType(Me.results(0),MobVersionsinfo)
            End Get
        End Property

        '''<remarks/>
        Public ReadOnly Property oStateInfo() As MobStateInfo
            Get
                Me.RaiseExceptionIfNecessary()
                ' Position 1 holds the state info here, not position 3 as in the account-check
                ' arguments. Mixing up these layouts yields an InvalidCastException or the wrong
                ' object.
                Return CType(Me.results(1),MobStateInfo)
            End Get
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class GetDataServiceAddressCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' Two positions again, but position 0 holds a String here, so Result goes through the
        ''' runtime string conversion while oStateInfo is a class cast.
        ''' </summary>
        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' Keeps the caller's array reference rather than a copy, so a later change to that
            ' array shows through these accessors.
            Me.results = results
        End Sub

        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary()
                ' When an error or cancellation was stored, this throws before reading, so no
                ' partial String is returned.
                Return CType(Me.results(0),String)
            End Get
        End Property

        '''<remarks/>
        Public ReadOnly Property oStateInfo() As MobStateInfo
            Get
                Me.RaiseExceptionIfNecessary()
                ' Nothing at position 1 comes back as Nothing, so callers test oStateInfo before
                ' reading its members.
                Return CType(Me.results(1),MobStateInfo)
            End Get
        End Property
    End Class


End Namespace
