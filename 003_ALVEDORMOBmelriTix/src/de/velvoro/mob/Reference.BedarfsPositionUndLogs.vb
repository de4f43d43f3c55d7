' Defines data-transfer classes that the XmlSerializer maps to and from XML elements in one shared
' XML namespace: MobBedarfsPosition, two transfer logs, MobTerminVerschiebungMM, two check logs,
' MobAnsprechpartner and MobKontakt. Each class is only private backing fields behind public
' read/write properties, with no logic, validation or cross-field rules, so whatever a caller sets
' is stored and serialized as given. The only type-level link is that
' MobTerminVerschiebungCheckLog carries an array of MobTerminVerschiebungMM records; other
' relations, such as AdrNrGes or AnsprechpartnerID matching between the contact classes, exist
' only as equal values. XmlSerializer takes element names from property names and element order
' from declaration order, so renaming or reordering members changes the XML both sides exchange.
' Option Strict Off lets implicit narrowing conversions and late binding compile anywhere in the
' file, while Option Explicit On still requires every variable to be declared.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace de.velvoro.mob
    
    ''' <summary>
    ''' MobBedarfsPosition holds one flat record of independent values with no computed members.
    ''' Serializable lets runtime formatters copy the private fields, so renaming a field breaks
    ''' data stored that way; XmlType places the type's elements in the service namespace, which
    ''' must stay equal to what the other side expects; DebuggerStepThrough makes the debugger step
    ''' over the trivial accessors; DesignerCategory code keeps the IDE from opening the class in a
    ''' designer. The other classes in the file carry the same set of attributes for the same
    ''' reasons.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.velvoro.de/MobService2")>  _
    Public Class MobBedarfsPosition
        Inherits Object
        
        Private idField As Integer
        
        ''' <summary>
        ''' An Integer value type: XmlSerializer always writes it, and reading XML that lacks the
        ''' element leaves it at 0, so a receiver cannot tell 0 from a missing value. No member in
        ''' the file has a matching Specified flag, so this holds for every Integer, Double,
        ''' Decimal, Boolean and Date member here.
        ''' </summary>
        Private fk_IDBedarfsmeldungField As Integer
        
        ''' <summary>
        ''' Strings start as Nothing; XmlSerializer omits a Nothing string from the output, and
        ''' reading XML without the element leaves it Nothing, so code that reads any String member
        ''' here has to allow for Nothing and not only for empty text.
        ''' </summary>
        Private katalogField As String
        
        Private artNrField As String
        
        Private kurztext1Field As String
        
        Private kurztext2Field As String
        
        Private langtextField As String
        
        ''' <summary>
        ''' Double members are binary floating point, so decimal fractions are held approximately;
        ''' for example 0.1 + 0.2 gives 0.30000000000000004, and comparisons of such values with =
        ''' can fail where the decimal figures look equal.
        ''' </summary>
        Private rohstoffField As Double
        
        ''' <summary>
        ''' The one Decimal member in this class, so it keeps exact base-10 digits while the other
        ''' amounts here are Double; under Option Strict Off a Double assigned to it converts
        ''' implicitly, carrying over any binary rounding already in that Double.
        ''' </summary>
        Private epField As Decimal
        
        Private ehField As String
        
        ''' <summary>
        ''' Integer while the other amounts in the class are Double or Decimal, so only whole
        ''' numbers fit; a fractional value is rounded on assignment, as the setter below shows.
        ''' </summary>
        Private preisEHField As Integer
        
        ''' <summary>
        ''' Bedarf, BestMenge and Lagerentnahme are three separate Double fields; nothing here keeps
        ''' them consistent with each other, so any sum or difference the caller expects must be
        ''' checked by the caller.
        ''' </summary>
        Private bedarfField As Double
        
        Private bestMengeField As Double
        
        Private lagerentnahmeField As Double
        
        ''' <summary>
        ''' BestKatalog and BestArtNr are stored apart from Katalog and ArtNr; no member copies one
        ''' pair into the other, so both pairs go over the wire exactly as set, even when they
        ''' differ.
        ''' </summary>
        Private bestKatalogField As String
        
        Private bestArtNrField As String
        
        Private lieferantField As String
        
        Private artField As String
        
        ''' <summary>
        ''' Boolean fields default to False, so an instance built without setting Direkt serializes
        ''' as false rather than leaving the element out.
        ''' </summary>
        Private direktField As Boolean
        
        Private vorgangsArtField As Integer
        
        Private vorgangsNrField As String
        
        Private wAnlagenNrField As String
        
        Private lVPosField As String
        
        ''' <summary>
        ''' Held as String and not Date, so XmlSerializer passes the text through without parsing or
        ''' checking any date format, and no date arithmetic or comparison is possible without
        ''' converting it first.
        ''' </summary>
        Private lieferterminField As String
        
        Private bestellKEYField As String
        
        ''' <summary>
        ''' Uebergeben and the later IDBstLagerBuchungUebergeben, PosKeyUebergeben and
        ''' VorgangsArtUebergeben members are independent fields; setting one never sets or clears
        ''' the others.
        ''' </summary>
        Private uebergebenField As Boolean
        
        Private kaField As Integer
        
        Private zuschlagSatzField As String
        
        ''' <summary>
        ''' Not derived from the Decimal price or the Rabatt values; no member computes it, so it
        ''' holds only what was assigned or read from XML.
        ''' </summary>
        Private bruttoPreisField As Double
        
        Private zInfoField As String
        
        Private lieferTerminInfoField As String
        
        Private ansprechpartnerField As String
        
        Private positionsTypField As Integer
        
        ''' <summary>
        ''' Three Rabatt value and memo pairs are laid out as separate members rather than an array,
        ''' so each appears as its own named XML element; a fourth pair would need new properties
        ''' here and matching elements on the other side.
        ''' </summary>
        Private rabatt1Field As Double
        
        Private rabattMemo1Field As String
        
        Private rabatt2Field As Double
        
        Private rabattMemo2Field As String
        
        Private rabatt3Field As Double
        
        Private rabattMemo3Field As String
        
        ''' <summary>
        ''' Typed String although most other ID-like members are Integer, so it is carried as text
        ''' and never parsed as a number here; numeric checks on it would have to happen elsewhere.
        ''' </summary>
        Private iDPSPositionenField As String
        
        ''' <summary>
        ''' A plain Integer; the class neither sorts records by it nor checks it for gaps or
        ''' duplicates across instances.
        ''' </summary>
        Private orderIndexField As Integer
        
        Private herkunftField As Integer
        
        Private iDBstLagerBuchungUebergebenField As Integer
        
        Private posKeyUebergebenField As String
        
        Private vorgangsArtUebergebenField As Integer
        
        ''' <summary>
        ''' Integer with no enumeration or range attached, so any value, including negatives, is
        ''' accepted and serialized.
        ''' </summary>
        Private fi_BestellStatusField As Integer
        
        '''<remarks/>
        Public Property ID() As Integer
            Get
                ' Getters return the backing field directly; no property in the file computes,
                ' caches or converts anything on read.
                Return Me.idField
            End Get
            Set
                ' Setters store the value without validation, so zero, negative numbers and values
                ' duplicated across instances are all accepted as they are.
                Me.idField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property fk_IDBedarfsmeldung() As Integer
            Get
                Return Me.fk_IDBedarfsmeldungField
            End Get
            Set
                Me.fk_IDBedarfsmeldungField = value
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
        Public Property Langtext() As String
            Get
                Return Me.langtextField
            End Get
            Set
                Me.langtextField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Rohstoff() As Double
            Get
                Return Me.rohstoffField
            End Get
            Set
                ' Accepts any Double including NaN and infinities; XmlSerializer writes those as
                ' NaN and INF, which the receiving parser must also understand.
                Me.rohstoffField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property EP() As Decimal
            Get
                Return Me.epField
            End Get
            Set
                ' Under Option Strict Off a String assigned here converts implicitly: numeric text
                ' converts, while non-numeric text throws InvalidCastException at the assignment,
                ' not at serialization.
                Me.epField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property EH() As String
            Get
                Return Me.ehField
            End Get
            Set
                Me.ehField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property PreisEH() As Integer
            Get
                Return Me.preisEHField
            End Get
            Set
                ' Under Option Strict Off a Double assigned here rounds to even on .5: 2.5 stores
                ' 2 and 3.5 stores 4, and a value beyond the Integer range throws
                ' OverflowException.
                Me.preisEHField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Bedarf() As Double
            Get
                Return Me.bedarfField
            End Get
            Set
                Me.bedarfField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property BestMenge() As Double
            Get
                Return Me.bestMengeField
            End Get
            Set
                Me.bestMengeField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Lagerentnahme() As Double
            Get
                Return Me.lagerentnahmeField
            End Get
            Set
                Me.lagerentnahmeField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property BestKatalog() As String
            Get
                Return Me.bestKatalogField
            End Get
            Set
                Me.bestKatalogField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property BestArtNr() As String
            Get
                Return Me.bestArtNrField
            End Get
            Set
                Me.bestArtNrField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Lieferant() As String
            Get
                Return Me.lieferantField
            End Get
            Set
                Me.lieferantField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Art() As String
            Get
                Return Me.artField
            End Get
            Set
                Me.artField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Direkt() As Boolean
            Get
                Return Me.direktField
            End Get
            Set
                Me.direktField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property VorgangsArt() As Integer
            Get
                Return Me.vorgangsArtField
            End Get
            Set
                ' Implicit conversion applies here too: assigning the String "12" stores 12, while
                ' "abc" throws InvalidCastException because Option Strict Off defers the check to
                ' run time.
                Me.vorgangsArtField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property VorgangsNr() As String
            Get
                Return Me.vorgangsNrField
            End Get
            Set
                Me.vorgangsNrField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property WAnlagenNr() As String
            Get
                Return Me.wAnlagenNrField
            End Get
            Set
                Me.wAnlagenNrField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property LVPos() As String
            Get
                Return Me.lVPosField
            End Get
            Set
                Me.lVPosField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Liefertermin() As String
            Get
                Return Me.lieferterminField
            End Get
            Set
                Me.lieferterminField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property BestellKEY() As String
            Get
                Return Me.bestellKEYField
            End Get
            Set
                Me.bestellKEYField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Uebergeben() As Boolean
            Get
                Return Me.uebergebenField
            End Get
            Set
                ' Setting this flag triggers nothing else; no event is raised and no related field
                ' changes.
                Me.uebergebenField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property KA() As Integer
            Get
                Return Me.kaField
            End Get
            Set
                Me.kaField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ZuschlagSatz() As String
            Get
                Return Me.zuschlagSatzField
            End Get
            Set
                Me.zuschlagSatzField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property BruttoPreis() As Double
            Get
                Return Me.bruttoPreisField
            End Get
            Set
                ' Setting BruttoPreis leaves the Decimal price and the Rabatt members untouched,
                ' and changing those never recalculates this value.
                Me.bruttoPreisField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ZInfo() As String
            Get
                Return Me.zInfoField
            End Get
            Set
                Me.zInfoField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property LieferTerminInfo() As String
            Get
                Return Me.lieferTerminInfoField
            End Get
            Set
                Me.lieferTerminInfoField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Ansprechpartner() As String
            Get
                Return Me.ansprechpartnerField
            End Get
            Set
                Me.ansprechpartnerField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property PositionsTyp() As Integer
            Get
                Return Me.positionsTypField
            End Get
            Set
                Me.positionsTypField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Rabatt1() As Double
            Get
                Return Me.rabatt1Field
            End Get
            Set
                ' No range check: 150 and -5 are stored just like 10, so whatever scale the Rabatt
                ' values use is not enforced here.
                Me.rabatt1Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property RabattMemo1() As String
            Get
                Return Me.rabattMemo1Field
            End Get
            Set
                Me.rabattMemo1Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Rabatt2() As Double
            Get
                Return Me.rabatt2Field
            End Get
            Set
                Me.rabatt2Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property RabattMemo2() As String
            Get
                Return Me.rabattMemo2Field
            End Get
            Set
                Me.rabattMemo2Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Rabatt3() As Double
            Get
                Return Me.rabatt3Field
            End Get
            Set
                Me.rabatt3Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property RabattMemo3() As String
            Get
                Return Me.rabattMemo3Field
            End Get
            Set
                Me.rabattMemo3Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property IDPSPositionen() As String
            Get
                Return Me.iDPSPositionenField
            End Get
            Set
                Me.iDPSPositionenField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property OrderIndex() As Integer
            Get
                Return Me.orderIndexField
            End Get
            Set
                ' Order is not maintained by the class; changing OrderIndex does not move the
                ' instance within any array or list holding it.
                Me.orderIndexField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Herkunft() As Integer
            Get
                Return Me.herkunftField
            End Get
            Set
                Me.herkunftField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property IDBstLagerBuchungUebergeben() As Integer
            Get
                Return Me.iDBstLagerBuchungUebergebenField
            End Get
            Set
                Me.iDBstLagerBuchungUebergebenField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property PosKeyUebergeben() As String
            Get
                Return Me.posKeyUebergebenField
            End Get
            Set
                Me.posKeyUebergebenField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property VorgangsArtUebergeben() As Integer
            Get
                Return Me.vorgangsArtUebergebenField
            End Get
            Set
                Me.vorgangsArtUebergebenField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property fi_BestellStatus() As Integer
            Get
                Return Me.fi_BestellStatusField
            End Get
            Set
                ' As with the other Integer members, unset means 0 and that 0 is written to the
                ' XML.
                Me.fi_BestellStatusField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.velvoro.de/MobService2")>  _
    Public Class MobBedarfsMeldungTransferLog
        Inherits Object
        
        ''' <summary>
        ''' MobBedarfsMeldungTransferLog reports the outcome of one transfer as a success flag, a
        ''' message, a current status value and step results; the flag and the step results are
        ''' independent fields, so TransferSuccess True implies nothing about the _01_ flag or the
        ''' _02_ count unless the code filling them keeps them in step.
        ''' </summary>
        Private mobileIDField As Integer
        
        Private bedarfsmeldungIDField As Integer
        
        Private bedarfsmeldungsnummerField As String
        
        ''' <summary>
        ''' Defaults to False, so an instance created but never filled in reports failure when
        ''' serialized.
        ''' </summary>
        Private transferSuccessField As Boolean
        
        ''' <summary>
        ''' Nothing when no message was set, in which case the element is left out of the XML
        ''' entirely.
        ''' </summary>
        Private transferMessageField As String
        
        Private mobStatusAktuellField As Integer
        
        ''' <summary>
        ''' XmlSerializer uses the property name, including the leading underscore and number, as
        ''' the element name, so changing the prefix or the spelling renames the element on the
        ''' wire.
        ''' </summary>
        Private _01_BedarfsmeldugsdatenEingefuegtField As Boolean
        
        ''' <summary>
        ''' A count of positions stored as a plain Integer; nothing here ties it to the length of
        ''' any array, and 0 is both the default and a real result.
        ''' </summary>
        Private _02_EingefuegtePositionenField As Integer
        
        '''<remarks/>
        Public Property MobileID() As Integer
            Get
                Return Me.mobileIDField
            End Get
            Set
                ' Stores the value as given; the class does not check that the same MobileID is
                ' used only once.
                Me.mobileIDField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property BedarfsmeldungID() As Integer
            Get
                Return Me.bedarfsmeldungIDField
            End Get
            Set
                Me.bedarfsmeldungIDField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Bedarfsmeldungsnummer() As String
            Get
                Return Me.bedarfsmeldungsnummerField
            End Get
            Set
                Me.bedarfsmeldungsnummerField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property TransferSuccess() As Boolean
            Get
                Return Me.transferSuccessField
            End Get
            Set
                ' A plain store; it does not fill TransferMessage, which must be set separately
                ' when text is wanted.
                Me.transferSuccessField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property TransferMessage() As String
            Get
                Return Me.transferMessageField
            End Get
            Set
                Me.transferMessageField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property MobStatusAktuell() As Integer
            Get
                Return Me.mobStatusAktuellField
            End Get
            Set
                Me.mobStatusAktuellField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property _01_BedarfsmeldugsdatenEingefuegt() As Boolean
            Get
                Return Me._01_BedarfsmeldugsdatenEingefuegtField
            End Get
            Set
                Me._01_BedarfsmeldugsdatenEingefuegtField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property _02_EingefuegtePositionen() As Integer
            Get
                Return Me._02_EingefuegtePositionenField
            End Get
            Set
                Me._02_EingefuegtePositionenField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.velvoro.de/MobService2")>  _
    Public Class MobTerminVerschiebungMM
        Inherits Object
        
        ''' <summary>
        ''' MobTerminVerschiebungMM holds pairs of old and new Von and Bis Date values plus create
        ''' and edit user and date fields; no property checks that a Von value precedes its Bis
        ''' value or that the new range differs from the old one.
        ''' </summary>
        Private autoIDField As Integer
        
        Private fkTerminIDField As Integer
        
        Private createuserField As String
        
        ''' <summary>
        ''' Date is a value type, so it is never Nothing: an unset Createdate holds Date.MinValue
        ''' and is still written to the XML as that minimum date.
        ''' </summary>
        Private createdateField As Date
        
        Private edituserField As String
        
        Private editdateField As Date
        
        ''' <summary>
        ''' The four range Date members are stored one by one, so an instance may hold a new Von
        ''' with an old Bis until both are set.
        ''' </summary>
        Private terminVonAltField As Date
        
        Private terminBisAltField As Date
        
        Private terminVonNeuField As Date
        
        Private terminBisNeuField As Date
        
        Private beschreibungField As String
        
        ''' <summary>
        ''' MMSync and MMSyncAm are not linked; setting MMSync to True does not stamp MMSyncAm,
        ''' which stays at Date.MinValue until assigned.
        ''' </summary>
        Private mMSyncField As Boolean
        
        Private mMSyncAmField As Date
        
        ''' <summary>
        ''' An Integer with no enumeration attached; any value is stored and serialized, and the
        ''' meaning of each value is not defined here.
        ''' </summary>
        Private actionKeyField As Integer
        
        ''' <summary>
        ''' Links to other records by value only; nothing ensures a matching entry exists, for
        ''' example in the MontJournIDs array of the check log classes.
        ''' </summary>
        Private fkMontJournIDField As Integer
        
        Private hauptmonteurField As Integer
        
        ''' <summary>
        ''' MMAenderungAkzeptiert and MMAenderungBemerkung are independent; a remark can be present
        ''' whether the flag is True or False.
        ''' </summary>
        Private mMAenderungAkzeptiertField As Boolean
        
        Private mMAenderungBemerkungField As String
        
        '''<remarks/>
        Public Property AutoID() As Integer
            Get
                Return Me.autoIDField
            End Get
            Set
                Me.autoIDField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property fkTerminID() As Integer
            Get
                Return Me.fkTerminIDField
            End Get
            Set
                Me.fkTerminIDField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Createuser() As String
            Get
                Return Me.createuserField
            End Get
            Set
                Me.createuserField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Createdate() As Date
            Get
                Return Me.createdateField
            End Get
            Set
                ' Under Option Strict Off a String assigned here is converted with the current
                ' culture's date rules, so the same text can parse differently on machines with
                ' other settings, and unparseable text throws InvalidCastException.
                Me.createdateField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Edituser() As String
            Get
                Return Me.edituserField
            End Get
            Set
                Me.edituserField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Editdate() As Date
            Get
                Return Me.editdateField
            End Get
            Set
                Me.editdateField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property TerminVonAlt() As Date
            Get
                Return Me.terminVonAltField
            End Get
            Set
                Me.terminVonAltField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property TerminBisAlt() As Date
            Get
                Return Me.terminBisAltField
            End Get
            Set
                Me.terminBisAltField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property TerminVonNeu() As Date
            Get
                Return Me.terminVonNeuField
            End Get
            Set
                ' Setting TerminVonNeu does not adjust TerminBisNeu; a caller moving a range must
                ' set both to keep the span it wants.
                Me.terminVonNeuField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property TerminBisNeu() As Date
            Get
                Return Me.terminBisNeuField
            End Get
            Set
                Me.terminBisNeuField = value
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
        
        '''<remarks/>
        Public Property MMSync() As Boolean
            Get
                Return Me.mMSyncField
            End Get
            Set
                Me.mMSyncField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property MMSyncAm() As Date
            Get
                Return Me.mMSyncAmField
            End Get
            Set
                ' Stores the Date as given without any time zone adjustment; the DateTimeKind of
                ' the value affects how XmlSerializer writes it.
                Me.mMSyncAmField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ActionKey() As Integer
            Get
                Return Me.actionKeyField
            End Get
            Set
                Me.actionKeyField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property fkMontJournID() As Integer
            Get
                Return Me.fkMontJournIDField
            End Get
            Set
                Me.fkMontJournIDField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Hauptmonteur() As Integer
            Get
                Return Me.hauptmonteurField
            End Get
            Set
                Me.hauptmonteurField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property MMAenderungAkzeptiert() As Boolean
            Get
                Return Me.mMAenderungAkzeptiertField
            End Get
            Set
                Me.mMAenderungAkzeptiertField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property MMAenderungBemerkung() As String
            Get
                Return Me.mMAenderungBemerkungField
            End Get
            Set
                Me.mMAenderungBemerkungField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.velvoro.de/MobService2")>  _
    Public Class MobTerminVerschiebungCheckLog
        Inherits Object
        
        ''' <summary>
        ''' MobTerminVerschiebungCheckLog carries three arrays; XmlSerializer writes an Integer
        ''' array as a wrapper element containing one int element per entry, leaves the wrapper out
        ''' when the array is Nothing, and reads a missing wrapper back as Nothing.
        ''' </summary>
        Private terminIDsField() As Integer
        
        Private montJournIDsField() As Integer
        
        ''' <summary>
        ''' The three arrays are not tied together by index or length; entries at the same position
        ''' need not belong together unless whoever fills them keeps them aligned.
        ''' </summary>
        Private montStrgTerminVerschiebungenMMField() As MobTerminVerschiebungMM
        
        '''<remarks/>
        Public Property TerminIDs() As Integer()
            Get
                ' Returns the stored array itself, not a copy, so a caller changing its entries
                ' changes this object's state too.
                Return Me.terminIDsField
            End Get
            Set
                ' Stores the caller's array reference, so later changes the caller makes to that
                ' array also show up here and in anything serialized afterwards.
                Me.terminIDsField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property MontJournIDs() As Integer()
            Get
                Return Me.montJournIDsField
            End Get
            Set
                Me.montJournIDsField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property MontStrgTerminVerschiebungenMM() As MobTerminVerschiebungMM()
            Get
                ' Returns the array as stored; it may be Nothing after reading XML without this
                ' element, so callers must check before looping.
                Return Me.montStrgTerminVerschiebungenMMField
            End Get
            Set
                Me.montStrgTerminVerschiebungenMMField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.velvoro.de/MobService2")>  _
    Public Class MobAuftragCheckLog
        Inherits Object
        
        ''' <summary>
        ''' MobAuftragCheckLog keeps three separate Integer arrays; nothing prevents the same ID
        ''' from appearing in more than one of them or more than once in one array.
        ''' </summary>
        Private montJournIDsField() As Integer
        
        Private montJournIDsEntzogenField() As Integer
        
        Private montJournIDsGeloeschtField() As Integer
        
        '''<remarks/>
        Public Property MontJournIDs() As Integer()
            Get
                ' May be Nothing or empty: an empty array serializes as an empty wrapper element,
                ' while Nothing omits the element.
                Return Me.montJournIDsField
            End Get
            Set
                ' Assigning shares the caller's array; the class keeps no copy of its own.
                Me.montJournIDsField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property MontJournIDsEntzogen() As Integer()
            Get
                Return Me.montJournIDsEntzogenField
            End Get
            Set
                ' Stored by reference like the other arrays; no sorting or deduplication happens
                ' here.
                Me.montJournIDsEntzogenField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property MontJournIDsGeloescht() As Integer()
            Get
                Return Me.montJournIDsGeloeschtField
            End Get
            Set
                Me.montJournIDsGeloeschtField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.velvoro.de/MobService2")>  _
    Public Class MobAuftragTransferLog
        Inherits Object
        
        ''' <summary>
        ''' MobAuftragTransferLog records a transfer result as success flag, message and status,
        ''' followed by numbered step results; as in the other transfer log, the flag and the step
        ''' fields are set independently and nothing enforces agreement between them.
        ''' </summary>
        Private mobileIDField As Integer
        
        Private montJournIDField As Integer
        
        Private montageauftragsnummerField As String
        
        Private transferSuccessField As Boolean
        
        Private transferMessageField As String
        
        Private mobStatusAktuellField As Integer
        
        ''' <summary>
        ''' _01_ and _02_ are Boolean step flags that default to False, so steps never reached
        ''' serialize as false.
        ''' </summary>
        Private _01_AuftragsdatenEingefuegtField As Boolean
        
        Private _02_TermindatenAktualisiertField As Boolean
        
        ''' <summary>
        ''' Step counters are Integer and default to 0; no member sums them or compares them with
        ''' TransferSuccess.
        ''' </summary>
        Private _03_EingefuegtePositionenField As Integer
        
        ''' <summary>
        ''' The letter suffix in _03a_ and similar names is only part of the element name;
        ''' XmlSerializer orders elements by declaration, not by prefix, so moving a member changes
        ''' the output order even if its prefix stays.
        ''' </summary>
        Private _03a_EingefuegtePositionLagerbuchungField As Integer
        
        Private _04_EingefuegteArbeitszeitenField As Integer
        
        Private _05_EingefuegteLogeintraegeField As Integer
        
        ''' <summary>
        ''' A count only; the items themselves are not held in this class.
        ''' </summary>
        Private _06_EingefuegteBase64ItemsField As Integer
        
        ''' <summary>
        ''' INSERT and UPDATE counters are kept in separate fields, so a total across them has to be
        ''' computed by the reader.
        ''' </summary>
        Private _07_EingefuegteWartMessdatenINSERTsField As Integer
        
        Private _08_EingefuegteWartGeraeteINSERTsField As Integer
        
        Private _08a_EingefuegteWartGeraeteGruppenINSERTsField As Integer
        
        Private _08b_EingefuegteWartGeraeteEbenenINSERTsField As Integer
        
        Private _09_EingefuegteWartGeraeteUPDATEsField As Integer
        
        Private _09b_EingefuegteWartAnlagenUPDATEsField As Integer
        
        ''' <summary>
        ''' The last step counter; adding later steps means new members after it to keep the
        ''' existing element order unchanged.
        ''' </summary>
        Private _10_EingefuegteAufmasszeilenField As Integer
        
        '''<remarks/>
        Public Property MobileID() As Integer
            Get
                Return Me.mobileIDField
            End Get
            Set
                Me.mobileIDField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property MontJournID() As Integer
            Get
                Return Me.montJournIDField
            End Get
            Set
                Me.montJournIDField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Montageauftragsnummer() As String
            Get
                Return Me.montageauftragsnummerField
            End Get
            Set
                Me.montageauftragsnummerField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property TransferSuccess() As Boolean
            Get
                Return Me.transferSuccessField
            End Get
            Set
                ' Nothing else changes when this is set; TransferMessage and the step fields stay
                ' as they were.
                Me.transferSuccessField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property TransferMessage() As String
            Get
                Return Me.transferMessageField
            End Get
            Set
                Me.transferMessageField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property MobStatusAktuell() As Integer
            Get
                Return Me.mobStatusAktuellField
            End Get
            Set
                Me.mobStatusAktuellField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property _01_AuftragsdatenEingefuegt() As Boolean
            Get
                Return Me._01_AuftragsdatenEingefuegtField
            End Get
            Set
                Me._01_AuftragsdatenEingefuegtField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property _02_TermindatenAktualisiert() As Boolean
            Get
                Return Me._02_TermindatenAktualisiertField
            End Get
            Set
                Me._02_TermindatenAktualisiertField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property _03_EingefuegtePositionen() As Integer
            Get
                Return Me._03_EingefuegtePositionenField
            End Get
            Set
                ' There is no increment method; callers add by reading and writing back, as in
                ' log._03_EingefuegtePositionen = log._03_EingefuegtePositionen + 1, which is not
                ' atomic if several threads share one instance.
                Me._03_EingefuegtePositionenField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property _03a_EingefuegtePositionLagerbuchung() As Integer
            Get
                Return Me._03a_EingefuegtePositionLagerbuchungField
            End Get
            Set
                Me._03a_EingefuegtePositionLagerbuchungField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property _04_EingefuegteArbeitszeiten() As Integer
            Get
                Return Me._04_EingefuegteArbeitszeitenField
            End Get
            Set
                Me._04_EingefuegteArbeitszeitenField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property _05_EingefuegteLogeintraege() As Integer
            Get
                Return Me._05_EingefuegteLogeintraegeField
            End Get
            Set
                Me._05_EingefuegteLogeintraegeField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property _06_EingefuegteBase64Items() As Integer
            Get
                Return Me._06_EingefuegteBase64ItemsField
            End Get
            Set
                Me._06_EingefuegteBase64ItemsField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property _07_EingefuegteWartMessdatenINSERTs() As Integer
            Get
                Return Me._07_EingefuegteWartMessdatenINSERTsField
            End Get
            Set
                Me._07_EingefuegteWartMessdatenINSERTsField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property _08_EingefuegteWartGeraeteINSERTs() As Integer
            Get
                Return Me._08_EingefuegteWartGeraeteINSERTsField
            End Get
            Set
                Me._08_EingefuegteWartGeraeteINSERTsField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property _08a_EingefuegteWartGeraeteGruppenINSERTs() As Integer
            Get
                Return Me._08a_EingefuegteWartGeraeteGruppenINSERTsField
            End Get
            Set
                Me._08a_EingefuegteWartGeraeteGruppenINSERTsField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property _08b_EingefuegteWartGeraeteEbenenINSERTs() As Integer
            Get
                Return Me._08b_EingefuegteWartGeraeteEbenenINSERTsField
            End Get
            Set
                Me._08b_EingefuegteWartGeraeteEbenenINSERTsField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property _09_EingefuegteWartGeraeteUPDATEs() As Integer
            Get
                Return Me._09_EingefuegteWartGeraeteUPDATEsField
            End Get
            Set
                Me._09_EingefuegteWartGeraeteUPDATEsField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property _09b_EingefuegteWartAnlagenUPDATEs() As Integer
            Get
                Return Me._09b_EingefuegteWartAnlagenUPDATEsField
            End Get
            Set
                Me._09b_EingefuegteWartAnlagenUPDATEsField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property _10_EingefuegteAufmasszeilen() As Integer
            Get
                Return Me._10_EingefuegteAufmasszeilenField
            End Get
            Set
                Me._10_EingefuegteAufmasszeilenField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.velvoro.de/MobService2")>  _
    Public Class MobAnsprechpartner
        Inherits Object
        
        ''' <summary>
        ''' MobAnsprechpartner holds one record with name parts, free text and five BenutzerFeld
        ''' strings; all members are independent and none is required by the class.
        ''' </summary>
        Private ansprechpartnerIDField As Integer
        
        ''' <summary>
        ''' A String key that MobKontakt also carries; the two classes are related only by equal
        ''' text, so any difference in case or spacing breaks a match made by comparison.
        ''' </summary>
        Private adrNrGesField As String
        
        ''' <summary>
        ''' Integer without an enumeration, so any value is stored; 0 is both the default and a
        ''' possible real value.
        ''' </summary>
        Private anredeField As Integer
        
        Private nachnameField As String
        
        Private vornameField As String
        
        Private zusatzField As String
        
        Private bemerkungField As String
        
        ''' <summary>
        ''' A String, so any binary content has to be carried as text; the class neither encodes nor
        ''' decodes it.
        ''' </summary>
        Private fotoField As String
        
        ''' <summary>
        ''' Non-nullable Date: an unknown value cannot be represented as missing and appears as
        ''' Date.MinValue in the XML.
        ''' </summary>
        Private geburtstagField As Date
        
        ''' <summary>
        ''' Five numbered String members instead of an array, each serialized as its own element
        ''' only when not Nothing.
        ''' </summary>
        Private benutzerFeld1Field As String
        
        Private benutzerFeld2Field As String
        
        Private benutzerFeld3Field As String
        
        Private benutzerFeld4Field As String
        
        Private benutzerFeld5Field As String
        
        '''<remarks/>
        Public Property AnsprechpartnerID() As Integer
            Get
                Return Me.ansprechpartnerIDField
            End Get
            Set
                ' Stores the ID as given; uniqueness across instances is not checked here.
                Me.ansprechpartnerIDField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property AdrNrGes() As String
            Get
                Return Me.adrNrGesField
            End Get
            Set
                Me.adrNrGesField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Anrede() As Integer
            Get
                Return Me.anredeField
            End Get
            Set
                Me.anredeField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Nachname() As String
            Get
                Return Me.nachnameField
            End Get
            Set
                Me.nachnameField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Vorname() As String
            Get
                Return Me.vornameField
            End Get
            Set
                Me.vornameField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Zusatz() As String
            Get
                Return Me.zusatzField
            End Get
            Set
                Me.zusatzField = value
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
        Public Property Foto() As String
            Get
                Return Me.fotoField
            End Get
            Set
                Me.fotoField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Geburtstag() As Date
            Get
                Return Me.geburtstagField
            End Get
            Set
                Me.geburtstagField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property BenutzerFeld1() As String
            Get
                Return Me.benutzerFeld1Field
            End Get
            Set
                Me.benutzerFeld1Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property BenutzerFeld2() As String
            Get
                Return Me.benutzerFeld2Field
            End Get
            Set
                Me.benutzerFeld2Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property BenutzerFeld3() As String
            Get
                Return Me.benutzerFeld3Field
            End Get
            Set
                Me.benutzerFeld3Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property BenutzerFeld4() As String
            Get
                Return Me.benutzerFeld4Field
            End Get
            Set
                Me.benutzerFeld4Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property BenutzerFeld5() As String
            Get
                Return Me.benutzerFeld5Field
            End Get
            Set
                Me.benutzerFeld5Field = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.velvoro.de/MobService2")>  _
    Public Class MobKontakt
        Inherits Object
        
        ''' <summary>
        ''' MobKontakt holds one contact entry tied to an address by AdrNrGes and optionally to a
        ''' MobAnsprechpartner by AnsprechpartnerID, both by value only, with no object reference
        ''' between the classes.
        ''' </summary>
        Private adrNrGesField As String
        
        Private kontaktIdField As Integer
        
        ''' <summary>
        ''' KontaktArt and KontaktArtTyp are separate Integers; setting one does not derive or check
        ''' the other.
        ''' </summary>
        Private kontaktArtField As Integer
        
        Private kontaktField As String
        
        Private kontaktNameField As String
        
        Private bemerkungField As String
        
        ''' <summary>
        ''' Stored apart from Kontakt; no member strips or copies digits from Kontakt into this
        ''' field, so the two can disagree.
        ''' </summary>
        Private telefonNrZahlenField As String
        
        ''' <summary>
        ''' Defaults to 0 when unset or absent from the XML, so 0 serves as the value when no
        ''' MobAnsprechpartner is linked, unless real IDs can also be 0.
        ''' </summary>
        Private ansprechpartnerIDField As Integer
        
        Private kontaktArtTypField As Integer
        
        '''<remarks/>
        Public Property AdrNrGes() As String
            Get
                Return Me.adrNrGesField
            End Get
            Set
                Me.adrNrGesField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property KontaktId() As Integer
            Get
                ' Plain store; duplicates across instances are accepted.
                Return Me.kontaktIdField
            End Get
            Set
                Me.kontaktIdField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property KontaktArt() As Integer
            Get
                Return Me.kontaktArtField
            End Get
            Set
                Me.kontaktArtField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Kontakt() As String
            Get
                Return Me.kontaktField
            End Get
            Set
                Me.kontaktField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property KontaktName() As String
            Get
                Return Me.kontaktNameField
            End Get
            Set
                Me.kontaktNameField = value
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
        Public Property TelefonNrZahlen() As String
            Get
                Return Me.telefonNrZahlenField
            End Get
            Set
                Me.telefonNrZahlenField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property AnsprechpartnerID() As Integer
            Get
                Return Me.ansprechpartnerIDField
            End Get
            Set
                ' Assigning an ID does not check that a MobAnsprechpartner with that
                ' AnsprechpartnerID exists.
                Me.ansprechpartnerIDField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property KontaktArtTyp() As Integer
            Get
                Return Me.kontaktArtTypField
            End Get
            Set
                Me.kontaktArtTypField = value
            End Set
        End Property
    End Class
    
End Namespace
