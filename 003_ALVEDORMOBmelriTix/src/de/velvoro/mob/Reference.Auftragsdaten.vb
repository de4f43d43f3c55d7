' Defines seven data classes that carry records to and from XML in one service namespace:
' MobAufmass, MobBase64Item, MobAuftragLog, MobArbeitszeit, MobTerminPers, MobTermin and
' MobPositionLager. Each class is a set of private fields behind public read/write properties with
' no logic, so XmlSerializer can map every property to an element with the same name. Values pass
' through unchanged, because no setter validates, converts or derives anything; any rule about
' ranges or consistency belongs to the callers. The types are linked only by shared names. Four
' classes carry an integer fk_MontAuftragID, three carry a PosKey-style string, and MobTermin
' nests an array of MobTerminPers.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace de.velvoro.mob
    
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.velvoro.de/MobService2")>  _
    Partial Public Class MobAufmass
        
        Inherits Object
        
        ''' <summary>
        ''' Integer fields start at 0. XmlSerializer always writes value-type properties, so an ID
        ''' that was never assigned goes out as 0 instead of being left out, and the receiver cannot
        ''' tell "unset" from a real 0.
        ''' </summary>
        Private idField As Integer
        
        ''' <summary>
        ''' MobBase64Item, MobAuftragLog and MobArbeitszeit have a property with this same name and
        ''' type, so records of all four classes can be matched on this number. Nothing here checks
        ''' that the number refers to an existing record.
        ''' </summary>
        Private fk_MontAuftragIDField As Integer
        
        ''' <summary>
        ''' String fields start as Nothing. On write, XmlSerializer leaves out a Nothing member
        ''' entirely, and on read an absent element leaves the field Nothing. Callers therefore have
        ''' to handle both Nothing and an empty string.
        ''' </summary>
        Private aufmassKeyField As String
        
        Private projektNrField As String
        
        ''' <summary>
        ''' Nummer, Blatt and ZwBlatt are stored as separate integers, and no code here orders or
        ''' limits them. Negative values and duplicates across records are accepted as given.
        ''' </summary>
        Private nummerField As Integer
        
        Private blattField As Integer
        
        Private zwBlattField As Integer
        
        ''' <summary>
        ''' Menge, Ergebnis and Summe are Doubles. Binary floating point cannot hold most decimal
        ''' fractions exactly: 0.1 plus 0.2 yields 0.30000000000000004. Compare these values with a
        ''' tolerance rather than with equality.
        ''' </summary>
        Private mengeField As Double
        
        ''' <summary>
        ''' Ergebnis is not computed from Menge, RechenAnsatz or Formel in this class. Whatever
        ''' fills the record must keep the three consistent, and changing Menge alone leaves
        ''' Ergebnis stale.
        ''' </summary>
        Private ergebnisField As Double
        
        ''' <summary>
        ''' Date is a value type with no null, so an unassigned ErstDatum holds Date.MinValue. It is
        ''' serialized like any other date, so the receiver sees a real-looking value rather than a
        ''' missing element.
        ''' </summary>
        Private erstDatumField As Date
        
        ''' <summary>
        ''' AendDatum is independent of ErstDatum. No rule here makes it later than or equal to
        ''' ErstDatum, and setting other properties does not update it.
        ''' </summary>
        Private aendDatumField As Date
        
        ''' <summary>
        ''' Summe is stored, not aggregated. No code sums Menge or Ergebnis over several MobAufmass
        ''' records, so a caller that changes one line must recompute any Summe it relies on.
        ''' </summary>
        Private summeField As Double
        
        ''' <summary>
        ''' PosKey has the same name and type as MobArbeitszeit.PosKey and resembles
        ''' MobPositionLager.fk_PosKey. These are plain strings, so matching them is case- and
        ''' whitespace-sensitive unless callers normalize them.
        ''' </summary>
        Private posKeyField As String
        
        ''' <summary>
        ''' Zeile is text, while ZeileInt further down holds an Integer. The two are never
        ''' synchronized, so a change to one does not change the other.
        ''' </summary>
        Private zeileField As String
        
        Private headerMKField As String
        
        Private posAnzeigeField As String
        
        Private titelField As String
        
        Private positionField As String
        
        Private uPositionField As String
        
        Private erlaeuterungField As String
        
        ''' <summary>
        ''' RechenAnsatz and Formel are only carried as text. Nothing here parses or evaluates them,
        ''' and an invalid expression is stored without complaint.
        ''' </summary>
        Private rechenAnsatzField As String
        
        Private formelField As String
        
        Private textNrKeyField As String
        
        Private textNrField As String
        
        Private textField As String
        
        Private kennungField As String
        
        Private bearbeiterErstField As String
        
        Private bearbeiterAendField As String
        
        Private grunddatenField As String
        
        ''' <summary>
        ''' Uebertragen and UebertragenDatum are set independently. Setting Uebertragen to True does
        ''' not stamp a date, and a record can be True with UebertragenDatum still at Date.MinValue.
        ''' </summary>
        Private uebertragenField As Boolean
        
        Private uebertragenDatumField As Date
        
        ''' <summary>
        ''' ZeileInt defaults to 0 whether or not Zeile holds text. Converting Zeile to fill it is
        ''' left to callers, and with Option Strict Off elsewhere such a conversion could fail only
        ''' at run time.
        ''' </summary>
        Private zeileIntField As Integer
        
        '''<remarks/>
        Public Property ID() As Integer
            Get
                ' DebuggerStepThrough on the class makes the debugger priravo these accessors
                ' rather than into them.
                Return Me.idField
            End Get
            Set
                ' Like every setter in this file, this stores the incoming value with no check.
                ' Zero, negative or repeated IDs pass straight through to the XML.
                Me.idField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property fk_MontAuftragID() As Integer
            Get
                Return Me.fk_MontAuftragIDField
            End Get
            Set
                Me.fk_MontAuftragIDField = value
            End Set
        End Property
        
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
                ' Assigning Ergebnis triggers no recalculation of Summe or any other member.
                ' Properties here are plain storage, so the order in which callers set them does
                ' not matter.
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
                ' Position and UPosition are separate strings. No code builds PosAnzeige from
                ' them, so a display value must be kept in step by whoever edits these parts.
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
        
        '''<remarks/>
        Public Property Uebertragen() As Boolean
            Get
                Return Me.uebertragenField
            End Get
            Set
                Me.uebertragenField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property UebertragenDatum() As Date
            Get
                Return Me.uebertragenDatumField
            End Get
            Set
                Me.uebertragenDatumField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ZeileInt() As Integer
            Get
                Return Me.zeileIntField
            End Get
            Set
                ' Setting ZeileInt does not touch Zeile. Each accessor pair here owns exactly one
                ' field.
                Me.zeileIntField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.velvoro.de/MobService2")>  _
    Partial Public Class MobBase64Item
        
        Inherits Object
        
        ''' <summary>
        ''' The ID of a MobBase64Item starts at 0 and is written even when unset, in the same way as
        ''' the ID of MobAufmass.
        ''' </summary>
        Private idField As Integer
        
        Private fk_MontAuftragIDField As Integer
        
        ''' <summary>
        ''' Art is a bare integer code with no enumeration or range check. 0 is both the default and
        ''' a value a caller might mean, so the two cannot be told apart in the XML.
        ''' </summary>
        Private artField As Integer
        
        ''' <summary>
        ''' The payload is held as base64 text, not bytes. Every 3 input bytes become 4 characters,
        ''' so a 300,000-byte file becomes a 400,000-character string kept in memory and written
        ''' into the XML body.
        ''' </summary>
        Private itemBase64Field As String
        
        ''' <summary>
        ''' ItemInkBase64 is a second, independent base64 string. Either it or ItemBase64 may be
        ''' Nothing, and nothing here requires both or checks that either is valid base64.
        ''' </summary>
        Private itemInkBase64Field As String
        
        ''' <summary>
        ''' ItemDateiname and ItemEndung are kept apart, and no code joins them. Whether the
        ''' extension includes a leading dot is not fixed by this class, so callers building a path
        ''' must agree on it.
        ''' </summary>
        Private itemDateinameField As String
        
        Private itemEndungField As String
        
        Private itemBeschreibungField As String
        
        ''' <summary>
        ''' CreateUser and CreateDate use this casing. MobArbeitszeit and MobTermin spell theirs
        ''' Createuser and Createdate, and because XML element names are case-sensitive the elements
        ''' of these classes are not interchangeable.
        ''' </summary>
        Private createUserField As String
        
        Private createDateField As Date
        
        ''' <summary>
        ''' UebertragungsArt is another unchecked integer code. Like Art, it defaults to 0 and is
        ''' always serialized.
        ''' </summary>
        Private uebertragungsArtField As Integer
        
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
        Public Property fk_MontAuftragID() As Integer
            Get
                Return Me.fk_MontAuftragIDField
            End Get
            Set
                Me.fk_MontAuftragIDField = value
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
        
        '''<remarks/>
        Public Property ItemBase64() As String
            Get
                Return Me.itemBase64Field
            End Get
            Set
                ' The string is stored by reference as given. Large payloads are not copied here,
                ' but they remain in memory for as long as this object is referenced.
                Me.itemBase64Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ItemInkBase64() As String
            Get
                Return Me.itemInkBase64Field
            End Get
            Set
                Me.itemInkBase64Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ItemDateiname() As String
            Get
                Return Me.itemDateinameField
            End Get
            Set
                Me.itemDateinameField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ItemEndung() As String
            Get
                Return Me.itemEndungField
            End Get
            Set
                Me.itemEndungField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ItemBeschreibung() As String
            Get
                Return Me.itemBeschreibungField
            End Get
            Set
                Me.itemBeschreibungField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property CreateUser() As String
            Get
                Return Me.createUserField
            End Get
            Set
                Me.createUserField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property CreateDate() As Date
            Get
                Return Me.createDateField
            End Get
            Set
                Me.createDateField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property UebertragungsArt() As Integer
            Get
                Return Me.uebertragungsArtField
            End Get
            Set
                Me.uebertragungsArtField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.velvoro.de/MobService2")>  _
    Partial Public Class MobAuftragLog
        
        Inherits Object
        
        ''' <summary>
        ''' The ID of a log entry defaults to 0 and is always written. The class does not number
        ''' entries itself.
        ''' </summary>
        Private idField As Integer
        
        Private fk_MontAuftragIDField As Integer
        
        ''' <summary>
        ''' Zeitpunkt is a plain Date. The class does not set its Kind or convert time zones, so
        ''' local and universal times from different callers can end up mixed.
        ''' </summary>
        Private zeitpunktField As Date
        
        Private benutzerField As String
        
        ''' <summary>
        ''' LogEintrag is free text of any length. It may be Nothing, in which case the element is
        ''' left out of the XML.
        ''' </summary>
        Private logEintragField As String
        
        ''' <summary>
        ''' The before and after status values are independent integers. Nothing requires them to
        ''' differ, so an entry with equal values, or with both at the default 0, is accepted.
        ''' </summary>
        Private logMOBStatusVorherField As Integer
        
        Private logMOBStatusNachherField As Integer
        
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
        Public Property fk_MontAuftragID() As Integer
            Get
                Return Me.fk_MontAuftragIDField
            End Get
            Set
                Me.fk_MontAuftragIDField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Zeitpunkt() As Date
            Get
                Return Me.zeitpunktField
            End Get
            Set
                Me.zeitpunktField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Benutzer() As String
            Get
                Return Me.benutzerField
            End Get
            Set
                Me.benutzerField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property LogEintrag() As String
            Get
                Return Me.logEintragField
            End Get
            Set
                Me.logEintragField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property LogMOBStatusVorher() As Integer
            Get
                Return Me.logMOBStatusVorherField
            End Get
            Set
                Me.logMOBStatusVorherField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property LogMOBStatusNachher() As Integer
            Get
                Return Me.logMOBStatusNachherField
            End Get
            Set
                Me.logMOBStatusNachherField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.velvoro.de/MobService2")>  _
    Partial Public Class MobArbeitszeit
        
        Inherits Object
        
        ''' <summary>
        ''' Every field of MobArbeitszeit is stored on its own. The class computes nothing from
        ''' hours, rates or coordinates.
        ''' </summary>
        Private idField As Integer
        
        Private fk_MontAuftragIDField As Integer
        
        Private datumField As Date
        
        ''' <summary>
        ''' PersonalNr is an Integer here, while MobTerminPers.PersNr is a String. Matching the two
        ''' needs a conversion, and converting "007" gives 7, so leading zeros are lost.
        ''' </summary>
        Private personalNrField As Integer
        
        Private nameField As String
        
        ''' <summary>
        ''' StdBzwAnzahl is a Decimal, which keeps base-10 fractions exact: 7.5 plus 0.1 stays
        ''' exactly 7.6. The Doubles in MobAufmass can drift in the last digit under the same
        ''' arithmetic.
        ''' </summary>
        Private stdBzwAnzahlField As Decimal
        
        ''' <summary>
        ''' Lohnart and KoArt are unchecked integer codes that default to 0. This class holds no
        ''' list of valid values.
        ''' </summary>
        Private lohnartField As Integer
        
        Private bemerkungField As String
        
        Private kTRField As String
        
        Private kSTField As String
        
        Private koArtField As Integer
        
        ''' <summary>
        ''' KM and EntfWO are Decimals with no sign or upper-bound rule, so negative distances pass
        ''' through unchanged.
        ''' </summary>
        Private kmField As Decimal
        
        Private entfWOField As Decimal
        
        Private abwWOField As Integer
        
        Private lohnMerkerField As String
        
        Private fixBetragField As Decimal
        
        ''' <summary>
        ''' Lohn, BewertLohn and ErmBetrag sit side by side, and none is derived from StdBzwAnzahl,
        ''' FixBetrag or another field. The code that fills them owns their consistency.
        ''' </summary>
        Private lohnField As Decimal
        
        Private bewertLohnField As Decimal
        
        Private ermBetragField As Decimal
        
        ''' <summary>
        ''' PosKey carries the same name as the PosKey of MobAufmass, so a working-time entry can be
        ''' matched to those records by string comparison.
        ''' </summary>
        Private posKeyField As String
        
        ''' <summary>
        ''' The latitude and longitude values default to 0. An entry without coordinates therefore
        ''' serializes as 0 and 0, which the XML cannot tell apart from a real reading at that
        ''' point.
        ''' </summary>
        Private lATstartField As Double
        
        Private lONstartField As Double
        
        Private lATstopField As Double
        
        Private lONstopField As Double
        
        ''' <summary>
        ''' Von and Bis are free text, not Date. They are not parsed here, and no check puts Von
        ''' before Bis, unlike AutoLogDatumVon and AutoLogDatumBis, which are typed dates.
        ''' </summary>
        Private vonField As String
        
        Private bisField As String
        
        ''' <summary>
        ''' AutoLogIDVon and AutoLogIDBis are independent integers. No rule requires Von to be at
        ''' most Bis, and both stay 0 when unused.
        ''' </summary>
        Private autoLogIDVonField As Integer
        
        Private autoLogIDBisField As Integer
        
        Private autoLogDatumVonField As Date
        
        Private autoLogDatumBisField As Date
        
        ''' <summary>
        ''' XmlSerializer takes the element name from the property name. erfasstTyp therefore
        ''' appears in the XML with a lower-case first letter, and renaming the property would
        ''' change the wire format the other side expects.
        ''' </summary>
        Private erfasstTypField As Integer
        
        Private bemerkungInternField As String
        
        ''' <summary>
        ''' fkTaetigkeitenId and fkMontJournStdVeredlungId are integer references that default to 0.
        ''' Nothing here checks that the referenced records exist.
        ''' </summary>
        Private fkTaetigkeitenIdField As Integer
        
        Private ausZeitAppField As Integer
        
        Private fkMontJournStdVeredlungIdField As Integer
        
        ''' <summary>
        ''' Createuser, Createdate, Edituser and Editdate are not maintained by the class. Editing
        ''' another property does not update Edituser or Editdate.
        ''' </summary>
        Private createuserField As String
        
        Private createdateField As Date
        
        Private edituserField As String
        
        Private editdateField As Date
        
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
        Public Property fk_MontAuftragID() As Integer
            Get
                Return Me.fk_MontAuftragIDField
            End Get
            Set
                Me.fk_MontAuftragIDField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Datum() As Date
            Get
                Return Me.datumField
            End Get
            Set
                Me.datumField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property PersonalNr() As Integer
            Get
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
        Public Property StdBzwAnzahl() As Decimal
            Get
                Return Me.stdBzwAnzahlField
            End Get
            Set
                Me.stdBzwAnzahlField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Lohnart() As Integer
            Get
                Return Me.lohnartField
            End Get
            Set
                Me.lohnartField = value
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
        Public Property KTR() As String
            Get
                Return Me.kTRField
            End Get
            Set
                Me.kTRField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property KST() As String
            Get
                Return Me.kSTField
            End Get
            Set
                Me.kSTField = value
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
        Public Property KM() As Decimal
            Get
                Return Me.kmField
            End Get
            Set
                Me.kmField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property EntfWO() As Decimal
            Get
                Return Me.entfWOField
            End Get
            Set
                Me.entfWOField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property AbwWO() As Integer
            Get
                Return Me.abwWOField
            End Get
            Set
                Me.abwWOField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property LohnMerker() As String
            Get
                Return Me.lohnMerkerField
            End Get
            Set
                Me.lohnMerkerField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property FixBetrag() As Decimal
            Get
                Return Me.fixBetragField
            End Get
            Set
                Me.fixBetragField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Lohn() As Decimal
            Get
                Return Me.lohnField
            End Get
            Set
                Me.lohnField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property BewertLohn() As Decimal
            Get
                Return Me.bewertLohnField
            End Get
            Set
                Me.bewertLohnField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ErmBetrag() As Decimal
            Get
                Return Me.ermBetragField
            End Get
            Set
                Me.ermBetragField = value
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
        Public Property LATstart() As Double
            Get
                Return Me.lATstartField
            End Get
            Set
                Me.lATstartField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property LONstart() As Double
            Get
                Return Me.lONstartField
            End Get
            Set
                Me.lONstartField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property LATstop() As Double
            Get
                Return Me.lATstopField
            End Get
            Set
                Me.lATstopField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property LONstop() As Double
            Get
                Return Me.lONstopField
            End Get
            Set
                Me.lONstopField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Von() As String
            Get
                Return Me.vonField
            End Get
            Set
                Me.vonField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Bis() As String
            Get
                Return Me.bisField
            End Get
            Set
                Me.bisField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property AutoLogIDVon() As Integer
            Get
                Return Me.autoLogIDVonField
            End Get
            Set
                Me.autoLogIDVonField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property AutoLogIDBis() As Integer
            Get
                Return Me.autoLogIDBisField
            End Get
            Set
                Me.autoLogIDBisField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property AutoLogDatumVon() As Date
            Get
                Return Me.autoLogDatumVonField
            End Get
            Set
                Me.autoLogDatumVonField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property AutoLogDatumBis() As Date
            Get
                Return Me.autoLogDatumBisField
            End Get
            Set
                Me.autoLogDatumBisField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property erfasstTyp() As Integer
            Get
                Return Me.erfasstTypField
            End Get
            Set
                ' As with every setter here, any Integer is accepted. A value the receiver does
                ' not recognize is only noticed by the receiver.
                Me.erfasstTypField = value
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
        Public Property fkTaetigkeitenId() As Integer
            Get
                Return Me.fkTaetigkeitenIdField
            End Get
            Set
                Me.fkTaetigkeitenIdField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property AusZeitApp() As Integer
            Get
                Return Me.ausZeitAppField
            End Get
            Set
                Me.ausZeitAppField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property fkMontJournStdVeredlungId() As Integer
            Get
                Return Me.fkMontJournStdVeredlungIdField
            End Get
            Set
                Me.fkMontJournStdVeredlungIdField = value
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
                ' Editdate keeps Date.MinValue until something assigns it, so an entry that was
                ' never edited still carries a value in the XML.
                Me.editdateField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.velvoro.de/MobService2")>  _
    Partial Public Class MobTerminPers
        
        Inherits Object
        
        ''' <summary>
        ''' MobTerminPers is the item type of the TerminPersItemContainer array in MobTermin. Its ID
        ''' defaults to 0 for items created in code.
        ''' </summary>
        Private idField As Integer
        
        ''' <summary>
        ''' fkTerminId matches MobTermin.TerminID by name and type. An item placed in a MobTermin
        ''' array is not forced to carry that appointment's TerminID, so callers must keep the two
        ''' equal.
        ''' </summary>
        Private fkTerminIdField As Integer
        
        ''' <summary>
        ''' PersNr is a String, so values such as "007" keep their leading zeros. Comparing PersNr
        ''' with the Integer PersonalNr of MobArbeitszeit requires an explicit conversion.
        ''' </summary>
        Private persNrField As String
        
        ''' <summary>
        ''' PersArt is an unchecked integer code with the usual default of 0.
        ''' </summary>
        Private persArtField As Integer
        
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
        Public Property fkTerminId() As Integer
            Get
                Return Me.fkTerminIdField
            End Get
            Set
                Me.fkTerminIdField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property PersNr() As String
            Get
                Return Me.persNrField
            End Get
            Set
                Me.persNrField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property PersArt() As Integer
            Get
                Return Me.persArtField
            End Get
            Set
                Me.persArtField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.velvoro.de/MobService2")>  _
    Partial Public Class MobTermin
        
        Inherits Object
        
        ''' <summary>
        ''' TerminID defaults to 0. Items in TerminPersItemContainer refer to this value through
        ''' their fkTerminId.
        ''' </summary>
        Private terminIDField As Integer
        
        ''' <summary>
        ''' Art, Typ, Status and TerminArt are string codes, each stored next to a separate
        ''' description string. No lookup fills the description from the code, so the two can
        ''' disagree.
        ''' </summary>
        Private artField As String
        
        Private typField As String
        
        Private typNrField As String
        
        Private typBezeichnungField As String
        
        Private statusField As String
        
        Private statusBezeichnungField As String
        
        Private terminArtField As String
        
        Private terminArtBezeichnungField As String
        
        ''' <summary>
        ''' WV and WVDatum are independent. Setting WV to True supplies no date, and a WVDatum can
        ''' be present while WV is False.
        ''' </summary>
        Private wvField As Boolean
        
        Private kurzbezeichnungField As String
        
        Private beschreibungField As String
        
        ''' <summary>
        ''' TerminDauertermin is a String, not a Boolean. Whatever values mark it are defined by the
        ''' other side, and this class accepts any text.
        ''' </summary>
        Private terminDauerterminField As String
        
        Private adresseField As String
        
        ''' <summary>
        ''' WartMK and WartTerminNr are stored separately as an Integer and a String. No code links
        ''' them or checks that both are filled together.
        ''' </summary>
        Private wartMKField As Integer
        
        Private wartTerminNrField As String
        
        ''' <summary>
        ''' TerminVon and TerminBis carry no ordering rule. A range where TerminBis is earlier than
        ''' TerminVon, or both are Date.MinValue, is stored and serialized as given.
        ''' </summary>
        Private terminVonField As Date
        
        Private terminBisField As Date
        
        Private wVDatumField As Date
        
        ''' <summary>
        ''' Privat and InternExtern default to False and are always written. An unset flag is
        ''' therefore sent as an explicit False.
        ''' </summary>
        Private privatField As Boolean
        
        Private internExternField As Boolean
        
        ''' <summary>
        ''' BStatus and BTyp are integers held alongside the Status and Typ strings. They are never
        ''' derived from each other.
        ''' </summary>
        Private bStatusField As Integer
        
        Private bTypField As Integer
        
        ''' <summary>
        ''' TerminSerieID defaults to 0. Appointments from different series can share this value
        ''' only if callers assign it that way, since nothing here enforces uniqueness.
        ''' </summary>
        Private terminSerieIDField As Integer
        
        Private createuserField As String
        
        Private createdateField As Date
        
        Private edituserField As String
        
        Private editdateField As Date
        
        ''' <summary>
        ''' The array starts as Nothing. XmlSerializer writes no element for Nothing but writes an
        ''' empty wrapper for a zero-length array, with each entry as a MobTerminPers child element.
        ''' On read, an empty wrapper gives a zero-length array and an absent one leaves Nothing.
        ''' </summary>
        Private terminPersItemContainerField() As MobTerminPers
        
        '''<remarks/>
        Public Property TerminID() As Integer
            Get
                Return Me.terminIDField
            End Get
            Set
                Me.terminIDField = value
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
        Public Property Typ() As String
            Get
                Return Me.typField
            End Get
            Set
                Me.typField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property TypNr() As String
            Get
                Return Me.typNrField
            End Get
            Set
                Me.typNrField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property TypBezeichnung() As String
            Get
                Return Me.typBezeichnungField
            End Get
            Set
                Me.typBezeichnungField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Status() As String
            Get
                Return Me.statusField
            End Get
            Set
                Me.statusField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property StatusBezeichnung() As String
            Get
                Return Me.statusBezeichnungField
            End Get
            Set
                Me.statusBezeichnungField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property TerminArt() As String
            Get
                Return Me.terminArtField
            End Get
            Set
                Me.terminArtField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property TerminArtBezeichnung() As String
            Get
                Return Me.terminArtBezeichnungField
            End Get
            Set
                Me.terminArtBezeichnungField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property WV() As Boolean
            Get
                Return Me.wvField
            End Get
            Set
                Me.wvField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Kurzbezeichnung() As String
            Get
                Return Me.kurzbezeichnungField
            End Get
            Set
                Me.kurzbezeichnungField = value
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
        Public Property TerminDauertermin() As String
            Get
                Return Me.terminDauerterminField
            End Get
            Set
                Me.terminDauerterminField = value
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
        Public Property WartMK() As Integer
            Get
                Return Me.wartMKField
            End Get
            Set
                Me.wartMKField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property WartTerminNr() As String
            Get
                Return Me.wartTerminNrField
            End Get
            Set
                Me.wartTerminNrField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property TerminVon() As Date
            Get
                Return Me.terminVonField
            End Get
            Set
                Me.terminVonField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property TerminBis() As Date
            Get
                Return Me.terminBisField
            End Get
            Set
                Me.terminBisField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property WVDatum() As Date
            Get
                Return Me.wVDatumField
            End Get
            Set
                Me.wVDatumField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Privat() As Boolean
            Get
                Return Me.privatField
            End Get
            Set
                Me.privatField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property InternExtern() As Boolean
            Get
                Return Me.internExternField
            End Get
            Set
                Me.internExternField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property BStatus() As Integer
            Get
                Return Me.bStatusField
            End Get
            Set
                Me.bStatusField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property BTyp() As Integer
            Get
                Return Me.bTypField
            End Get
            Set
                Me.bTypField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property TerminSerieID() As Integer
            Get
                Return Me.terminSerieIDField
            End Get
            Set
                Me.terminSerieIDField = value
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
        Public Property TerminPersItemContainer() As MobTerminPers()
            Get
                ' The getter returns the stored array itself, so changing an element through the
                ' returned reference changes this appointment's contents directly.
                Return Me.terminPersItemContainerField
            End Get
            Set
                ' Only the reference is stored, not a copy. Later edits the caller makes to the
                ' same array show up in this object, and the array can hold Nothing entries or
                ' duplicates.
                Me.terminPersItemContainerField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.velvoro.de/MobService2")>  _
    Partial Public Class MobPositionLager
        
        Inherits Object
        
        ''' <summary>
        ''' The ID of a stock booking defaults to 0 and is always serialized.
        ''' </summary>
        Private idField As Integer
        
        ''' <summary>
        ''' fk_PosKey is a plain string with the same role of name as PosKey in MobAufmass and
        ''' MobArbeitszeit. Matching it to them is exact string comparison unless callers normalize
        ''' it.
        ''' </summary>
        Private fk_PosKeyField As String
        
        Private posProjField As String
        
        ''' <summary>
        ''' BuchungsArt is an unchecked integer code. 0 is both the default and a value the XML will
        ''' carry.
        ''' </summary>
        Private buchungsArtField As Integer
        
        ''' <summary>
        ''' BuchungsMenge is a Decimal with no sign rule, so negative and zero quantities are
        ''' accepted unchanged. Whether a sign or BuchungsArt expresses direction is decided outside
        ''' this class.
        ''' </summary>
        Private buchungsMengeField As Decimal
        
        Private bstLagerProjektBelegField As String
        
        ''' <summary>
        ''' BstLagerBuchungID and BstLagerProjektBeleg are independent. Either can be set without
        ''' the other.
        ''' </summary>
        Private bstLagerBuchungIDField As Integer
        
        ''' <summary>
        ''' BstLagerBuchungUebertragen is an Integer, unlike the Boolean Uebertragen of MobAufmass.
        ''' It accepts any integer, not just 0 and 1, and code mapping between the two must handle
        ''' values outside that pair.
        ''' </summary>
        Private bstLagerBuchungUebertragenField As Integer
        
        Private bemerkungField As String
        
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
        Public Property fk_PosKey() As String
            Get
                Return Me.fk_PosKeyField
            End Get
            Set
                Me.fk_PosKeyField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property PosProj() As String
            Get
                Return Me.posProjField
            End Get
            Set
                Me.posProjField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property BuchungsArt() As Integer
            Get
                Return Me.buchungsArtField
            End Get
            Set
                Me.buchungsArtField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property BuchungsMenge() As Decimal
            Get
                Return Me.buchungsMengeField
            End Get
            Set
                Me.buchungsMengeField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property BstLagerProjektBeleg() As String
            Get
                Return Me.bstLagerProjektBelegField
            End Get
            Set
                Me.bstLagerProjektBelegField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property BstLagerBuchungID() As Integer
            Get
                Return Me.bstLagerBuchungIDField
            End Get
            Set
                Me.bstLagerBuchungIDField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property BstLagerBuchungUebertragen() As Integer
            Get
                Return Me.bstLagerBuchungUebertragenField
            End Get
            Set
                Me.bstLagerBuchungUebertragenField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Bemerkung() As String
            Get
                Return Me.bemerkungField
            End Get
            Set
                ' Bemerkung is stored as given. Nothing here trims or shortens it, and a Nothing
                ' value leaves the element out of the XML.
                Me.bemerkungField = value
            End Set
        End Property
    End Class
    
End Namespace
