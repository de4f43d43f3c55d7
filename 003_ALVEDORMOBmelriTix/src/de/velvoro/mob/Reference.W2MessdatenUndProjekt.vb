Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace de.velvoro.mob
    
    ''' <summary>
    ''' Proxy type for the service message. XmlSerializer maps each public read/write property to a
    ''' child element named exactly like the property. Elements are written in declaration order,
    ''' inside the namespace set by XmlTypeAttribute. Renaming, reordering or retyping a property
    ''' changes the XML the service receives, so this type has to match the service's schema.
    ''' Regenerating the web reference rewrites this file. DebuggerStepThrough makes the debugger
    ''' priravo the accessors.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.velvoro.de/MobService2")>  _
    Public Class MobW2Messdaten
        
        ''' <summary>
        ''' Integer is a value type, so it is always written. An unset Id goes out as 0 and cannot
        ''' be told apart from an explicit 0. XmlSerializer reads the properties, not these private
        ''' fields. The field names only matter to formatters that rely on SerializableAttribute.
        ''' </summary>
        Private idField As Integer
        
        ''' <summary>
        ''' A string member left as Nothing is omitted from the XML. An empty string is written as
        ''' an empty element. The service therefore sees these two cases differently.
        ''' </summary>
        Private fkAnlagenNrField As String
        
        ''' <summary>
        ''' Art is free text. No list of allowed values is checked here, so a misspelled type is
        ''' sent to the service unchanged. Setting it to "" writes an empty Art element, while
        ''' leaving it Nothing drops the element from the message.
        ''' </summary>
        Private artField As String
        
        ''' <summary>
        ''' Date is a value type and is always written. An unset value goes out as DateTime.MinValue
        ''' instead of being left out. The Kind of the value decides whether an offset, a Z or no
        ''' zone is written.
        ''' </summary>
        Private datumField As Date
        
        ''' <summary>
        ''' Benutzer is separate from ErfasstUser and GeaendertUser further down. None of the
        ''' setters copies one into another, so a caller who wants the same name in all three
        ''' members has to set each one.
        ''' </summary>
        Private benutzerField As String
        
        ''' <summary>
        ''' Beschreibung may hold any text. Characters that have a meaning in XML are escaped on
        ''' writing and restored on reading. For example, "a&lt;b &amp; c" goes out as a&amp;lt;b
        ''' &amp;amp; c and reads back as the original text.
        ''' </summary>
        Private beschreibungField As String
        
        ''' <summary>
        ''' Herkunft and HerkunftId are set independently, and neither setter checks the other. A
        ''' message can therefore carry a source id without a source, or a source without an id.
        ''' Only the members that are not Nothing become elements.
        ''' </summary>
        Private herkunftField As String
        
        ''' <summary>
        ''' HerkunftId is a String, not an Integer, so leading zeros survive. A value of "007" is
        ''' written as 007. An Integer member set from the same text would hold 7 and write 7.
        ''' </summary>
        Private herkunftIdField As String
        
        ''' <summary>
        ''' Slots 01 to 10 have three members each: type, value and previous value.
        ''' </summary>
        Private messwertTyp01Field As String
        
        ''' <summary>
        ''' Values are strings, so the decimal separator is whatever the caller puts in. "1,5" and
        ''' "1.5" are both sent as given. No conversion happens between them, and the
        ''' invariant-culture formatting that applies to Double members does not apply here.
        ''' </summary>
        Private messwert01Field As String
        
        ''' <summary>
        ''' Holds text just like Messwert01. When a caller fills only the current value, this member
        ''' stays Nothing and its element is omitted, so the service receives no previous value for
        ''' slot 01.
        ''' </summary>
        Private messwertZuvor01Field As String
        
        ''' <summary>
        ''' Slot numbers in member names always have two digits. Code that builds a property name
        ''' from a slot number has to pad it: slot 2 is MesswertTyp02, and a name such as
        ''' MesswertTyp2 matches no member of this class.
        ''' </summary>
        Private messwertTyp02Field As String
        
        Private messwert02Field As String
        
        Private messwertZuvor02Field As String
        
        ''' <summary>
        ''' Slots are not packed together. If slots 03 and 05 are filled and 04 is left Nothing, the
        ''' message has elements for 03 and 05 and none for 04. Nothing here shifts later slots down
        ''' to close the gap.
        ''' </summary>
        Private messwertTyp03Field As String
        
        Private messwert03Field As String
        
        Private messwertZuvor03Field As String
        
        ''' <summary>
        ''' Nothing stops the same type text from appearing in more than one slot. If MesswertTyp04
        ''' and MesswertTyp05 hold the same text, both elements are sent, and this class makes no
        ''' choice between them.
        ''' </summary>
        Private messwertTyp04Field As String
        
        Private messwert04Field As String
        
        Private messwertZuvor04Field As String
        
        ''' <summary>
        ''' A slot may carry a type without a value, or a value without a type. With MesswertTyp05
        ''' set and Messwert05 left Nothing, only the type element for slot 05 is written.
        ''' </summary>
        Private messwertTyp05Field As String
        
        Private messwert05Field As String
        
        Private messwertZuvor05Field As String
        
        ''' <summary>
        ''' The setters store text exactly as given, whitespace included. A value of " 5 " is stored
        ''' and sent with its spaces. Any trimming has to happen before assignment.
        ''' </summary>
        Private messwertTyp06Field As String
        
        Private messwert06Field As String
        
        Private messwertZuvor06Field As String
        
        ''' <summary>
        ''' There is no indexer or array over the slots. Filling slot n means naming its properties
        ''' directly; for example, slot 7 is reached only through MesswertTyp07, Messwert07 and
        ''' MesswertZuvor07.
        ''' </summary>
        Private messwertTyp07Field As String
        
        Private messwert07Field As String
        
        Private messwertZuvor07Field As String
        
        ''' <summary>
        ''' Within a slot, the XML order is type, value, then previous value, following the property
        ''' order. Moving the MesswertZuvor08 property above Messwert08 in this class would swap
        ''' those two elements in the output.
        ''' </summary>
        Private messwertTyp08Field As String
        
        Private messwert08Field As String
        
        Private messwertZuvor08Field As String
        
        ''' <summary>
        ''' When a response is read into this type, a slot element that is absent leaves its member
        ''' at Nothing. A reader should treat Nothing as "not sent" rather than as an empty reading.
        ''' </summary>
        Private messwertTyp09Field As String
        
        Private messwert09Field As String
        
        Private messwertZuvor09Field As String
        
        ''' <summary>
        ''' Slot 10 is the last slot with three members. A reading with a previous value that is
        ''' placed in slot 11 or later loses the previous value, because those slots only have type
        ''' and value.
        ''' </summary>
        Private messwertTyp10Field As String
        
        Private messwert10Field As String
        
        Private messwertZuvor10Field As String
        
        ''' <summary>
        ''' From slot 11 on there is only type and value. A previous value for slots 11 to 50 has no
        ''' member to go into.
        ''' </summary>
        Private messwertTyp11Field As String
        
        ''' <summary>
        ''' In the XML, Messwert11 follows MesswertTyp11 directly. No previous-value element sits
        ''' between it and MesswertTyp12.
        ''' </summary>
        Private messwert11Field As String
        
        Private messwertTyp12Field As String
        
        Private messwert12Field As String
        
        Private messwertTyp13Field As String
        
        Private messwert13Field As String
        
        Private messwertTyp14Field As String
        
        Private messwert14Field As String
        
        Private messwertTyp15Field As String
        
        Private messwert15Field As String
        
        Private messwertTyp16Field As String
        
        Private messwert16Field As String
        
        Private messwertTyp17Field As String
        
        Private messwert17Field As String
        
        Private messwertTyp18Field As String
        
        Private messwert18Field As String
        
        Private messwertTyp19Field As String
        
        Private messwert19Field As String
        
        Private messwertTyp20Field As String
        
        Private messwert20Field As String
        
        Private messwertTyp21Field As String
        
        Private messwert21Field As String
        
        Private messwertTyp22Field As String
        
        Private messwert22Field As String
        
        Private messwertTyp23Field As String
        
        Private messwert23Field As String
        
        Private messwertTyp24Field As String
        
        Private messwert24Field As String
        
        Private messwertTyp25Field As String
        
        Private messwert25Field As String
        
        Private messwertTyp26Field As String
        
        Private messwert26Field As String
        
        Private messwertTyp27Field As String
        
        Private messwert27Field As String
        
        Private messwertTyp28Field As String
        
        Private messwert28Field As String
        
        Private messwertTyp29Field As String
        
        Private messwert29Field As String
        
        Private messwertTyp30Field As String
        
        ''' <summary>
        ''' The measurement members add up to at most 110 elements. Slots 01 to 10 give 10 × 3 = 30,
        ''' and slots 11 to 50 give 40 × 2 = 80. Only members that are not Nothing are written.
        ''' </summary>
        Private messwert30Field As String
        
        Private messwertTyp31Field As String
        
        Private messwert31Field As String
        
        Private messwertTyp32Field As String
        
        Private messwert32Field As String
        
        Private messwertTyp33Field As String
        
        Private messwert33Field As String
        
        Private messwertTyp34Field As String
        
        Private messwert34Field As String
        
        Private messwertTyp35Field As String
        
        Private messwert35Field As String
        
        Private messwertTyp36Field As String
        
        Private messwert36Field As String
        
        Private messwertTyp37Field As String
        
        Private messwert37Field As String
        
        Private messwertTyp38Field As String
        
        Private messwert38Field As String
        
        Private messwertTyp39Field As String
        
        Private messwert39Field As String
        
        Private messwertTyp40Field As String
        
        ''' <summary>
        ''' Empty slots cost nothing on the wire. With only slot 40 filled, the message contains two
        ''' measurement elements, MesswertTyp40 and Messwert40, and nothing for the other 49 slots.
        ''' </summary>
        Private messwert40Field As String
        
        Private messwertTyp41Field As String
        
        Private messwert41Field As String
        
        Private messwertTyp42Field As String
        
        Private messwert42Field As String
        
        Private messwertTyp43Field As String
        
        Private messwert43Field As String
        
        Private messwertTyp44Field As String
        
        Private messwert44Field As String
        
        Private messwertTyp45Field As String
        
        Private messwert45Field As String
        
        Private messwertTyp46Field As String
        
        Private messwert46Field As String
        
        Private messwertTyp47Field As String
        
        Private messwert47Field As String
        
        Private messwertTyp48Field As String
        
        Private messwert48Field As String
        
        Private messwertTyp49Field As String
        
        Private messwert49Field As String
        
        Private messwertTyp50Field As String
        
        ''' <summary>
        ''' This is the last measurement field. The audit members follow it, so in the XML
        ''' ErfasstUser comes directly after Messwert50, or after the last slot element that is
        ''' present.
        ''' </summary>
        Private messwert50Field As String
        
        ''' <summary>
        ''' Audit members. The user strings are omitted when Nothing, but ErfasstDatum and
        ''' GeaendertDatum are always written, as DateTime.MinValue if never set.
        ''' </summary>
        Private erfasstUserField As String
        
        ''' <summary>
        ''' ErfasstDatum and GeaendertDatum are never compared. A change time earlier than the
        ''' capture time, or two equal times, are sent exactly as set.
        ''' </summary>
        Private erfasstDatumField As Date
        
        Private geaendertUserField As String
        
        ''' <summary>
        ''' GeaendertDatum is not updated by any setter in this class. Changing other properties
        ''' leaves it at whatever the caller last assigned.
        ''' </summary>
        Private geaendertDatumField As Date
        
        ''' <summary>
        ''' The element is named after the property (Id), not the field (idField). Renaming the
        ''' field does not change the XML, but renaming the property does.
        ''' </summary>
        Public Property Id() As Integer
            Get
                ' Returns the stored value with no defaulting logic. A new instance returns 0
                ' until the setter runs.
                Return Me.idField
            End Get
            Set
                ' Any Integer is accepted, including negatives and 0. Converting a larger number
                ' such as 3000000000 into this property throws OverflowException in the caller's
                ' conversion, because Integer stops at 2147483647.
                Me.idField = value
            End Set
        End Property
        
        ''' <summary>
        ''' The element name comes from the property name, including its lower-case first letter.
        ''' XML names are case-sensitive, so changing the casing here renames the element on the
        ''' wire.
        ''' </summary>
        Public Property fkAnlagenNr() As String
            Get
                ' Returns the stored string reference. Strings are immutable, so a caller holding
                ' the returned value cannot change what this object stores.
                Return Me.fkAnlagenNrField
            End Get
            Set
                ' fkAnlagenNr here and AnlagenNr in MobW2AnlagenUpdate are unrelated members of
                ' different types. Setting one has no effect on the other.
                Me.fkAnlagenNrField = value
            End Set
        End Property
        
        ''' <summary>
        ''' XmlSerializer only writes public properties that have both Get and Set, apart from
        ''' collections. Making this setter private or removing it would drop the Art element from
        ''' the message.
        ''' </summary>
        Public Property Art() As String
            Get
                Return Me.artField
            End Get
            Set
                Me.artField = value
            End Set
        End Property
        
        ''' <summary>
        ''' When a message is read, text that is not a valid xs:dateTime makes deserialization fail.
        ''' Datum is not left at its default in that case.
        ''' </summary>
        Public Property Datum() As Date
            Get
                Return Me.datumField
            End Get
            Set
                ' The setter keeps the Kind of the assigned value unchanged. Any conversion to
                ' local time or UTC is left to the caller.
                Me.datumField = value
            End Set
        End Property
        
        Public Property Benutzer() As String
            Get
                Return Me.benutzerField
            End Get
            Set
                Me.benutzerField = value
            End Set
        End Property
        
        ''' <summary>
        ''' No length limit is applied. A very long description is stored and written in full.
        ''' </summary>
        Public Property Beschreibung() As String
            Get
                Return Me.beschreibungField
            End Get
            Set
                Me.beschreibungField = value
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
        
        Public Property HerkunftId() As String
            Get
                Return Me.herkunftIdField
            End Get
            Set
                Me.herkunftIdField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Type, value and previous value are all plain strings. This type does no parsing, unit
        ''' handling or number formatting, so the text goes out exactly as the caller sets it.
        ''' </summary>
        Public Property MesswertTyp01() As String
            Get
                Return Me.messwertTyp01Field
            End Get
            Set
                Me.messwertTyp01Field = value
            End Set
        End Property
        
        ''' <summary>
        ''' An empty Messwert01 and a missing one differ on the wire. Messwert01 = "" writes an
        ''' empty slot-01 value element, which a reader can tell apart from a slot that was left
        ''' out.
        ''' </summary>
        Public Property Messwert01() As String
            Get
                Return Me.messwert01Field
            End Get
            Set
                Me.messwert01Field = value
            End Set
        End Property
        
        ''' <summary>
        ''' The previous-value member exists only for slots 01 to 10. Nothing here links it to
        ''' Messwert01, so both can be set or left empty independently.
        ''' </summary>
        Public Property MesswertZuvor01() As String
            Get
                Return Me.messwertZuvor01Field
            End Get
            Set
                ' The previous value is stored as given, with no comparison to Messwert01. Equal
                ' texts in both members are sent twice.
                Me.messwertZuvor01Field = value
            End Set
        End Property
        
        Public Property MesswertTyp02() As String
            Get
                Return Me.messwertTyp02Field
            End Get
            Set
                Me.messwertTyp02Field = value
            End Set
        End Property
        
        Public Property Messwert02() As String
            Get
                Return Me.messwert02Field
            End Get
            Set
                Me.messwert02Field = value
            End Set
        End Property
        
        Public Property MesswertZuvor02() As String
            Get
                Return Me.messwertZuvor02Field
            End Get
            Set
                Me.messwertZuvor02Field = value
            End Set
        End Property
        
        Public Property MesswertTyp03() As String
            Get
                Return Me.messwertTyp03Field
            End Get
            Set
                Me.messwertTyp03Field = value
            End Set
        End Property
        
        Public Property Messwert03() As String
            Get
                Return Me.messwert03Field
            End Get
            Set
                Me.messwert03Field = value
            End Set
        End Property
        
        Public Property MesswertZuvor03() As String
            Get
                Return Me.messwertZuvor03Field
            End Get
            Set
                Me.messwertZuvor03Field = value
            End Set
        End Property
        
        Public Property MesswertTyp04() As String
            Get
                Return Me.messwertTyp04Field
            End Get
            Set
                Me.messwertTyp04Field = value
            End Set
        End Property
        
        Public Property Messwert04() As String
            Get
                Return Me.messwert04Field
            End Get
            Set
                Me.messwert04Field = value
            End Set
        End Property
        
        Public Property MesswertZuvor04() As String
            Get
                Return Me.messwertZuvor04Field
            End Get
            Set
                Me.messwertZuvor04Field = value
            End Set
        End Property
        
        Public Property MesswertTyp05() As String
            Get
                Return Me.messwertTyp05Field
            End Get
            Set
                Me.messwertTyp05Field = value
            End Set
        End Property
        
        Public Property Messwert05() As String
            Get
                Return Me.messwert05Field
            End Get
            Set
                Me.messwert05Field = value
            End Set
        End Property
        
        Public Property MesswertZuvor05() As String
            Get
                Return Me.messwertZuvor05Field
            End Get
            Set
                Me.messwertZuvor05Field = value
            End Set
        End Property
        
        Public Property MesswertTyp06() As String
            Get
                Return Me.messwertTyp06Field
            End Get
            Set
                Me.messwertTyp06Field = value
            End Set
        End Property
        
        Public Property Messwert06() As String
            Get
                Return Me.messwert06Field
            End Get
            Set
                Me.messwert06Field = value
            End Set
        End Property
        
        Public Property MesswertZuvor06() As String
            Get
                Return Me.messwertZuvor06Field
            End Get
            Set
                Me.messwertZuvor06Field = value
            End Set
        End Property
        
        Public Property MesswertTyp07() As String
            Get
                Return Me.messwertTyp07Field
            End Get
            Set
                Me.messwertTyp07Field = value
            End Set
        End Property
        
        Public Property Messwert07() As String
            Get
                Return Me.messwert07Field
            End Get
            Set
                Me.messwert07Field = value
            End Set
        End Property
        
        Public Property MesswertZuvor07() As String
            Get
                Return Me.messwertZuvor07Field
            End Get
            Set
                Me.messwertZuvor07Field = value
            End Set
        End Property
        
        Public Property MesswertTyp08() As String
            Get
                Return Me.messwertTyp08Field
            End Get
            Set
                Me.messwertTyp08Field = value
            End Set
        End Property
        
        Public Property Messwert08() As String
            Get
                Return Me.messwert08Field
            End Get
            Set
                Me.messwert08Field = value
            End Set
        End Property
        
        Public Property MesswertZuvor08() As String
            Get
                Return Me.messwertZuvor08Field
            End Get
            Set
                Me.messwertZuvor08Field = value
            End Set
        End Property
        
        Public Property MesswertTyp09() As String
            Get
                Return Me.messwertTyp09Field
            End Get
            Set
                Me.messwertTyp09Field = value
            End Set
        End Property
        
        Public Property Messwert09() As String
            Get
                Return Me.messwert09Field
            End Get
            Set
                Me.messwert09Field = value
            End Set
        End Property
        
        Public Property MesswertZuvor09() As String
            Get
                Return Me.messwertZuvor09Field
            End Get
            Set
                Me.messwertZuvor09Field = value
            End Set
        End Property
        
        Public Property MesswertTyp10() As String
            Get
                Return Me.messwertTyp10Field
            End Get
            Set
                Me.messwertTyp10Field = value
            End Set
        End Property
        
        Public Property Messwert10() As String
            Get
                Return Me.messwert10Field
            End Get
            Set
                Me.messwert10Field = value
            End Set
        End Property
        
        Public Property MesswertZuvor10() As String
            Get
                Return Me.messwertZuvor10Field
            End Get
            Set
                Me.messwertZuvor10Field = value
            End Set
        End Property
        
        ''' <summary>
        ''' MesswertTyp11 is the first member after the three-member block. In the XML it directly
        ''' follows MesswertZuvor10 when both are present.
        ''' </summary>
        Public Property MesswertTyp11() As String
            Get
                Return Me.messwertTyp11Field
            End Get
            Set
                Me.messwertTyp11Field = value
            End Set
        End Property
        
        Public Property Messwert11() As String
            Get
                Return Me.messwert11Field
            End Get
            Set
                Me.messwert11Field = value
            End Set
        End Property
        
        Public Property MesswertTyp12() As String
            Get
                Return Me.messwertTyp12Field
            End Get
            Set
                Me.messwertTyp12Field = value
            End Set
        End Property
        
        Public Property Messwert12() As String
            Get
                Return Me.messwert12Field
            End Get
            Set
                Me.messwert12Field = value
            End Set
        End Property
        
        Public Property MesswertTyp13() As String
            Get
                Return Me.messwertTyp13Field
            End Get
            Set
                Me.messwertTyp13Field = value
            End Set
        End Property
        
        Public Property Messwert13() As String
            Get
                Return Me.messwert13Field
            End Get
            Set
                Me.messwert13Field = value
            End Set
        End Property
        
        Public Property MesswertTyp14() As String
            Get
                Return Me.messwertTyp14Field
            End Get
            Set
                Me.messwertTyp14Field = value
            End Set
        End Property
        
        Public Property Messwert14() As String
            Get
                Return Me.messwert14Field
            End Get
            Set
                Me.messwert14Field = value
            End Set
        End Property
        
        Public Property MesswertTyp15() As String
            Get
                Return Me.messwertTyp15Field
            End Get
            Set
                Me.messwertTyp15Field = value
            End Set
        End Property
        
        Public Property Messwert15() As String
            Get
                Return Me.messwert15Field
            End Get
            Set
                Me.messwert15Field = value
            End Set
        End Property
        
        Public Property MesswertTyp16() As String
            Get
                Return Me.messwertTyp16Field
            End Get
            Set
                Me.messwertTyp16Field = value
            End Set
        End Property
        
        Public Property Messwert16() As String
            Get
                Return Me.messwert16Field
            End Get
            Set
                Me.messwert16Field = value
            End Set
        End Property
        
        Public Property MesswertTyp17() As String
            Get
                Return Me.messwertTyp17Field
            End Get
            Set
                Me.messwertTyp17Field = value
            End Set
        End Property
        
        Public Property Messwert17() As String
            Get
                Return Me.messwert17Field
            End Get
            Set
                Me.messwert17Field = value
            End Set
        End Property
        
        Public Property MesswertTyp18() As String
            Get
                Return Me.messwertTyp18Field
            End Get
            Set
                Me.messwertTyp18Field = value
            End Set
        End Property
        
        Public Property Messwert18() As String
            Get
                Return Me.messwert18Field
            End Get
            Set
                Me.messwert18Field = value
            End Set
        End Property
        
        Public Property MesswertTyp19() As String
            Get
                Return Me.messwertTyp19Field
            End Get
            Set
                Me.messwertTyp19Field = value
            End Set
        End Property
        
        Public Property Messwert19() As String
            Get
                Return Me.messwert19Field
            End Get
            Set
                Me.messwert19Field = value
            End Set
        End Property
        
        ''' <summary>
        ''' The properties read and write plain fields with no locking. If one thread fills slots
        ''' while another serializes the same instance, the message can mix old and new slot values.
        ''' </summary>
        Public Property MesswertTyp20() As String
            Get
                Return Me.messwertTyp20Field
            End Get
            Set
                Me.messwertTyp20Field = value
            End Set
        End Property
        
        Public Property Messwert20() As String
            Get
                Return Me.messwert20Field
            End Get
            Set
                Me.messwert20Field = value
            End Set
        End Property
        
        Public Property MesswertTyp21() As String
            Get
                Return Me.messwertTyp21Field
            End Get
            Set
                Me.messwertTyp21Field = value
            End Set
        End Property
        
        Public Property Messwert21() As String
            Get
                Return Me.messwert21Field
            End Get
            Set
                Me.messwert21Field = value
            End Set
        End Property
        
        Public Property MesswertTyp22() As String
            Get
                Return Me.messwertTyp22Field
            End Get
            Set
                Me.messwertTyp22Field = value
            End Set
        End Property
        
        Public Property Messwert22() As String
            Get
                Return Me.messwert22Field
            End Get
            Set
                Me.messwert22Field = value
            End Set
        End Property
        
        Public Property MesswertTyp23() As String
            Get
                Return Me.messwertTyp23Field
            End Get
            Set
                Me.messwertTyp23Field = value
            End Set
        End Property
        
        Public Property Messwert23() As String
            Get
                Return Me.messwert23Field
            End Get
            Set
                Me.messwert23Field = value
            End Set
        End Property
        
        Public Property MesswertTyp24() As String
            Get
                Return Me.messwertTyp24Field
            End Get
            Set
                Me.messwertTyp24Field = value
            End Set
        End Property
        
        Public Property Messwert24() As String
            Get
                Return Me.messwert24Field
            End Get
            Set
                Me.messwert24Field = value
            End Set
        End Property
        
        Public Property MesswertTyp25() As String
            Get
                Return Me.messwertTyp25Field
            End Get
            Set
                Me.messwertTyp25Field = value
            End Set
        End Property
        
        Public Property Messwert25() As String
            Get
                Return Me.messwert25Field
            End Get
            Set
                Me.messwert25Field = value
            End Set
        End Property
        
        Public Property MesswertTyp26() As String
            Get
                Return Me.messwertTyp26Field
            End Get
            Set
                Me.messwertTyp26Field = value
            End Set
        End Property
        
        Public Property Messwert26() As String
            Get
                Return Me.messwert26Field
            End Get
            Set
                Me.messwert26Field = value
            End Set
        End Property
        
        Public Property MesswertTyp27() As String
            Get
                Return Me.messwertTyp27Field
            End Get
            Set
                Me.messwertTyp27Field = value
            End Set
        End Property
        
        Public Property Messwert27() As String
            Get
                Return Me.messwert27Field
            End Get
            Set
                Me.messwert27Field = value
            End Set
        End Property
        
        Public Property MesswertTyp28() As String
            Get
                Return Me.messwertTyp28Field
            End Get
            Set
                Me.messwertTyp28Field = value
            End Set
        End Property
        
        Public Property Messwert28() As String
            Get
                Return Me.messwert28Field
            End Get
            Set
                Me.messwert28Field = value
            End Set
        End Property
        
        Public Property MesswertTyp29() As String
            Get
                Return Me.messwertTyp29Field
            End Get
            Set
                Me.messwertTyp29Field = value
            End Set
        End Property
        
        Public Property Messwert29() As String
            Get
                Return Me.messwert29Field
            End Get
            Set
                Me.messwert29Field = value
            End Set
        End Property
        
        Public Property MesswertTyp30() As String
            Get
                Return Me.messwertTyp30Field
            End Get
            Set
                Me.messwertTyp30Field = value
            End Set
        End Property
        
        ''' <summary>
        ''' The class has no clone or copy method, and SerializableAttribute adds none. Copying a
        ''' reading to another instance means assigning each property in turn.
        ''' </summary>
        Public Property Messwert30() As String
            Get
                Return Me.messwert30Field
            End Get
            Set
                Me.messwert30Field = value
            End Set
        End Property
        
        Public Property MesswertTyp31() As String
            Get
                Return Me.messwertTyp31Field
            End Get
            Set
                Me.messwertTyp31Field = value
            End Set
        End Property
        
        Public Property Messwert31() As String
            Get
                Return Me.messwert31Field
            End Get
            Set
                Me.messwert31Field = value
            End Set
        End Property
        
        Public Property MesswertTyp32() As String
            Get
                Return Me.messwertTyp32Field
            End Get
            Set
                Me.messwertTyp32Field = value
            End Set
        End Property
        
        Public Property Messwert32() As String
            Get
                Return Me.messwert32Field
            End Get
            Set
                Me.messwert32Field = value
            End Set
        End Property
        
        Public Property MesswertTyp33() As String
            Get
                Return Me.messwertTyp33Field
            End Get
            Set
                Me.messwertTyp33Field = value
            End Set
        End Property
        
        Public Property Messwert33() As String
            Get
                Return Me.messwert33Field
            End Get
            Set
                Me.messwert33Field = value
            End Set
        End Property
        
        Public Property MesswertTyp34() As String
            Get
                Return Me.messwertTyp34Field
            End Get
            Set
                Me.messwertTyp34Field = value
            End Set
        End Property
        
        Public Property Messwert34() As String
            Get
                Return Me.messwert34Field
            End Get
            Set
                Me.messwert34Field = value
            End Set
        End Property
        
        Public Property MesswertTyp35() As String
            Get
                Return Me.messwertTyp35Field
            End Get
            Set
                Me.messwertTyp35Field = value
            End Set
        End Property
        
        Public Property Messwert35() As String
            Get
                Return Me.messwert35Field
            End Get
            Set
                Me.messwert35Field = value
            End Set
        End Property
        
        Public Property MesswertTyp36() As String
            Get
                Return Me.messwertTyp36Field
            End Get
            Set
                Me.messwertTyp36Field = value
            End Set
        End Property
        
        Public Property Messwert36() As String
            Get
                Return Me.messwert36Field
            End Get
            Set
                Me.messwert36Field = value
            End Set
        End Property
        
        Public Property MesswertTyp37() As String
            Get
                Return Me.messwertTyp37Field
            End Get
            Set
                Me.messwertTyp37Field = value
            End Set
        End Property
        
        Public Property Messwert37() As String
            Get
                Return Me.messwert37Field
            End Get
            Set
                Me.messwert37Field = value
            End Set
        End Property
        
        Public Property MesswertTyp38() As String
            Get
                Return Me.messwertTyp38Field
            End Get
            Set
                Me.messwertTyp38Field = value
            End Set
        End Property
        
        Public Property Messwert38() As String
            Get
                Return Me.messwert38Field
            End Get
            Set
                Me.messwert38Field = value
            End Set
        End Property
        
        Public Property MesswertTyp39() As String
            Get
                Return Me.messwertTyp39Field
            End Get
            Set
                Me.messwertTyp39Field = value
            End Set
        End Property
        
        Public Property Messwert39() As String
            Get
                Return Me.messwert39Field
            End Get
            Set
                Me.messwert39Field = value
            End Set
        End Property
        
        ''' <summary>
        ''' Resetting a slot means setting its members back to Nothing. Setting them to "" still
        ''' sends empty elements for the slot.
        ''' </summary>
        Public Property MesswertTyp40() As String
            Get
                Return Me.messwertTyp40Field
            End Get
            Set
                Me.messwertTyp40Field = value
            End Set
        End Property
        
        Public Property Messwert40() As String
            Get
                Return Me.messwert40Field
            End Get
            Set
                Me.messwert40Field = value
            End Set
        End Property
        
        Public Property MesswertTyp41() As String
            Get
                Return Me.messwertTyp41Field
            End Get
            Set
                Me.messwertTyp41Field = value
            End Set
        End Property
        
        Public Property Messwert41() As String
            Get
                Return Me.messwert41Field
            End Get
            Set
                Me.messwert41Field = value
            End Set
        End Property
        
        Public Property MesswertTyp42() As String
            Get
                Return Me.messwertTyp42Field
            End Get
            Set
                Me.messwertTyp42Field = value
            End Set
        End Property
        
        Public Property Messwert42() As String
            Get
                Return Me.messwert42Field
            End Get
            Set
                Me.messwert42Field = value
            End Set
        End Property
        
        Public Property MesswertTyp43() As String
            Get
                Return Me.messwertTyp43Field
            End Get
            Set
                Me.messwertTyp43Field = value
            End Set
        End Property
        
        Public Property Messwert43() As String
            Get
                Return Me.messwert43Field
            End Get
            Set
                Me.messwert43Field = value
            End Set
        End Property
        
        Public Property MesswertTyp44() As String
            Get
                Return Me.messwertTyp44Field
            End Get
            Set
                Me.messwertTyp44Field = value
            End Set
        End Property
        
        Public Property Messwert44() As String
            Get
                Return Me.messwert44Field
            End Get
            Set
                Me.messwert44Field = value
            End Set
        End Property
        
        Public Property MesswertTyp45() As String
            Get
                Return Me.messwertTyp45Field
            End Get
            Set
                Me.messwertTyp45Field = value
            End Set
        End Property
        
        Public Property Messwert45() As String
            Get
                Return Me.messwert45Field
            End Get
            Set
                Me.messwert45Field = value
            End Set
        End Property
        
        Public Property MesswertTyp46() As String
            Get
                Return Me.messwertTyp46Field
            End Get
            Set
                Me.messwertTyp46Field = value
            End Set
        End Property
        
        Public Property Messwert46() As String
            Get
                Return Me.messwert46Field
            End Get
            Set
                Me.messwert46Field = value
            End Set
        End Property
        
        Public Property MesswertTyp47() As String
            Get
                Return Me.messwertTyp47Field
            End Get
            Set
                Me.messwertTyp47Field = value
            End Set
        End Property
        
        Public Property Messwert47() As String
            Get
                Return Me.messwert47Field
            End Get
            Set
                Me.messwert47Field = value
            End Set
        End Property
        
        Public Property MesswertTyp48() As String
            Get
                Return Me.messwertTyp48Field
            End Get
            Set
                Me.messwertTyp48Field = value
            End Set
        End Property
        
        Public Property Messwert48() As String
            Get
                Return Me.messwert48Field
            End Get
            Set
                Me.messwert48Field = value
            End Set
        End Property
        
        Public Property MesswertTyp49() As String
            Get
                Return Me.messwertTyp49Field
            End Get
            Set
                Me.messwertTyp49Field = value
            End Set
        End Property
        
        Public Property Messwert49() As String
            Get
                Return Me.messwert49Field
            End Get
            Set
                Me.messwert49Field = value
            End Set
        End Property
        
        ''' <summary>
        ''' Setting MesswertTyp50 without Messwert50 sends a type for the final slot with no value
        ''' element.
        ''' </summary>
        Public Property MesswertTyp50() As String
            Get
                Return Me.messwertTyp50Field
            End Get
            Set
                Me.messwertTyp50Field = value
            End Set
        End Property
        
        ''' <summary>
        ''' Slot 50 is the last slot. A reading with more than fifty values does not fit into one
        ''' record.
        ''' </summary>
        Public Property Messwert50() As String
            Get
                Return Me.messwert50Field
            End Get
            Set
                Me.messwert50Field = value
            End Set
        End Property
        
        ''' <summary>
        ''' The class does not fill ErfasstUser automatically. It stays Nothing, and is therefore
        ''' omitted, until a caller assigns it.
        ''' </summary>
        Public Property ErfasstUser() As String
            Get
                Return Me.erfasstUserField
            End Get
            Set
                Me.erfasstUserField = value
            End Set
        End Property
        
        ''' <summary>
        ''' On reading, the Kind of the result follows the text. A trailing Z gives Utc, an offset
        ''' is converted to a Local value, and text with no zone gives Unspecified.
        ''' </summary>
        Public Property ErfasstDatum() As Date
            Get
                Return Me.erfasstDatumField
            End Get
            Set
                Me.erfasstDatumField = value
            End Set
        End Property
        
        Public Property GeaendertUser() As String
            Get
                Return Me.geaendertUserField
            End Get
            Set
                Me.geaendertUserField = value
            End Set
        End Property
        
        Public Property GeaendertDatum() As Date
            Get
                Return Me.geaendertDatumField
            End Get
            Set
                ' Stored as assigned. No setter in this class refreshes it when other members
                ' change.
                Me.geaendertDatumField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Project master data, mapped by the same rules. Element names are the property names, and
    ''' order is declaration order. Every Date, Integer, Double and Boolean member is always present
    ''' in the XML, whether or not the caller set it.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.velvoro.de/MobService2")>  _
    Public Class MobProjekt
        
        ''' <summary>
        ''' ProjNr is a string, so letters and leading zeros are kept as given. It is the first
        ''' element of a serialized project.
        ''' </summary>
        Private projNrField As String
        
        ''' <summary>
        ''' ProjAnlage and the other Date members all use the same writing rule. A project that is
        ''' created but not filled in still sends a value for each of them.
        ''' </summary>
        Private projAnlageField As Date
        
        Private projBezeichnungField As String
        
        ''' <summary>
        ''' Each address is a single string with no sub-elements. Any split into name, street or
        ''' city has to be encoded in the text by the caller.
        ''' </summary>
        Private projAdrField As String
        
        Private rechAdrField As String
        
        Private archAdrField As String
        
        Private bauHrAdrField As String
        
        Private koArtField As String
        
        ''' <summary>
        ''' RohstPr is a string, while FestPreisMaterial is a Double. "12,50" stays exactly 12,50
        ''' here, but a Double set to 12.5 is written as 12.5 under invariant formatting.
        ''' </summary>
        Private rohstPrField As String
        
        Private lohnVorgField As String
        
        Private verarbVoreinstField As String
        
        ''' <summary>
        ''' Sperrvermerk is a string, not a flag. A Nothing value omits the element, while any text,
        ''' even "0", is sent as given.
        ''' </summary>
        Private sperrvermerkField As String
        
        Private beginnField As Date
        
        ''' <summary>
        ''' Beginn and FertigStellung are separate Date members. No order between them is enforced
        ''' here, and either goes out as DateTime.MinValue when unset.
        ''' </summary>
        Private fertigStellungField As Date
        
        ''' <summary>
        ''' Plain Integer with no enum or range check. Any value, including 0 when unset, is passed
        ''' through unchanged.
        ''' </summary>
        Private auftragStatusField As Integer
        
        ''' <summary>
        ''' CheckDate has no relation enforced to Beginn, FertigStellung or ProjAnlage. Each Date
        ''' member is written independently.
        ''' </summary>
        Private checkDateField As Date
        
        ''' <summary>
        ''' AbtNr is an Integer and carries no range check. Reading a response whose AbtNr text is
        ''' not a whole number makes deserialization fail.
        ''' </summary>
        Private abtNrField As Integer
        
        ''' <summary>
        ''' Waehrung is free text with no code check. FestPreisMaterial and FestPreisLohn are
        ''' neither converted nor tagged by it, so the amounts go out as plain numbers.
        ''' </summary>
        Private waehrungField As String
        
        ''' <summary>
        ''' AuftragsNr and ProjNr are separate strings. Nothing here derives one from the other or
        ''' checks that they match.
        ''' </summary>
        Private auftragsNrField As String
        
        Private sachBearbField As String
        
        ''' <summary>
        ''' CheckOut is an Integer, not a Boolean. Values other than 0 and 1, such as 2 or -1, are
        ''' sent as given.
        ''' </summary>
        Private checkOutField As Integer
        
        Private eCheckField As String
        
        ''' <summary>
        ''' Booleans serialize as true or false and are always present. An unset flag is therefore
        ''' sent as false and cannot be told apart from an explicit false.
        ''' </summary>
        Private doPositionField As Boolean
        
        ''' <summary>
        ''' The four do flags are independent Booleans. A new instance has all of them false, and
        ''' each one is written as its own element.
        ''' </summary>
        Private doAufmassField As Boolean
        
        Private doBstLagerField As Boolean
        
        Private doPosMatField As Boolean
        
        ''' <summary>
        ''' FestPreis and the two amounts below are independent members. Nothing here ties the
        ''' amounts to the flag, so they are serialized even when FestPreis is False.
        ''' </summary>
        Private festPreisField As Boolean
        
        ''' <summary>
        ''' Double is written with invariant-culture formatting, using a dot as the decimal
        ''' separator, so the client's locale does not change the XML. Binary floating point cannot
        ''' hold some amounts exactly; 0.1 is stored only approximately.
        ''' </summary>
        Private festPreisMaterialField As Double
        
        ''' <summary>
        ''' Special Double values are still written. NaN becomes NaN, and positive and negative
        ''' infinity become INF and -INF. A caller's 1.0 / 0 therefore arrives as INF.
        ''' </summary>
        Private festPreisLohnField As Double
        
        ''' <summary>
        ''' SubProjekt is a plain flag. No member here names a parent project, so any link has to be
        ''' carried in other fields.
        ''' </summary>
        Private subProjektField As Boolean
        
        ''' <summary>
        ''' MittelLohn is a string, while FestPreisLohn is a Double. A wage written into MittelLohn
        ''' keeps the caller's formatting, whereas FestPreisLohn uses invariant formatting.
        ''' </summary>
        Private mittelLohnField As String
        
        ''' <summary>
        ''' Info1, Info2 and Info3 are three separate free-text elements. They are written in that
        ''' order, and each one is omitted when Nothing.
        ''' </summary>
        Private info1Field As String
        
        Private info2Field As String
        
        Private info3Field As String
        
        Private auftraggeberField As String
        
        ''' <summary>
        ''' Kategorie is free text, not an enum. Any value, including an empty string, is sent as
        ''' given.
        ''' </summary>
        Private kategorieField As String
        
        ''' <summary>
        ''' Serialized like every other string member: as a text element of the message, or omitted
        ''' when Nothing.
        ''' </summary>
        Private passwortField As String
        
        Public Property ProjNr() As String
            Get
                Return Me.projNrField
            End Get
            Set
                Me.projNrField = value
            End Set
        End Property
        
        Public Property ProjAnlage() As Date
            Get
                Return Me.projAnlageField
            End Get
            Set
                Me.projAnlageField = value
            End Set
        End Property
        
        Public Property ProjBezeichnung() As String
            Get
                Return Me.projBezeichnungField
            End Get
            Set
                Me.projBezeichnungField = value
            End Set
        End Property
        
        Public Property ProjAdr() As String
            Get
                Return Me.projAdrField
            End Get
            Set
                Me.projAdrField = value
            End Set
        End Property
        
        Public Property RechAdr() As String
            Get
                Return Me.rechAdrField
            End Get
            Set
                Me.rechAdrField = value
            End Set
        End Property
        
        Public Property ArchAdr() As String
            Get
                Return Me.archAdrField
            End Get
            Set
                Me.archAdrField = value
            End Set
        End Property
        
        Public Property BauHrAdr() As String
            Get
                Return Me.bauHrAdrField
            End Get
            Set
                Me.bauHrAdrField = value
            End Set
        End Property
        
        Public Property KoArt() As String
            Get
                Return Me.koArtField
            End Get
            Set
                Me.koArtField = value
            End Set
        End Property
        
        Public Property RohstPr() As String
            Get
                Return Me.rohstPrField
            End Get
            Set
                Me.rohstPrField = value
            End Set
        End Property
        
        Public Property LohnVorg() As String
            Get
                Return Me.lohnVorgField
            End Get
            Set
                Me.lohnVorgField = value
            End Set
        End Property
        
        Public Property VerarbVoreinst() As String
            Get
                Return Me.verarbVoreinstField
            End Get
            Set
                Me.verarbVoreinstField = value
            End Set
        End Property
        
        Public Property Sperrvermerk() As String
            Get
                Return Me.sperrvermerkField
            End Get
            Set
                Me.sperrvermerkField = value
            End Set
        End Property
        
        Public Property Beginn() As Date
            Get
                Return Me.beginnField
            End Get
            Set
                Me.beginnField = value
            End Set
        End Property
        
        Public Property FertigStellung() As Date
            Get
                Return Me.fertigStellungField
            End Get
            Set
                Me.fertigStellungField = value
            End Set
        End Property
        
        Public Property AuftragStatus() As Integer
            Get
                Return Me.auftragStatusField
            End Get
            Set
                ' Stores the value as given, with no lookup or conversion.
                Me.auftragStatusField = value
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
        
        Public Property AbtNr() As Integer
            Get
                Return Me.abtNrField
            End Get
            Set
                Me.abtNrField = value
            End Set
        End Property
        
        Public Property Waehrung() As String
            Get
                Return Me.waehrungField
            End Get
            Set
                Me.waehrungField = value
            End Set
        End Property
        
        Public Property AuftragsNr() As String
            Get
                Return Me.auftragsNrField
            End Get
            Set
                Me.auftragsNrField = value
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
        
        Public Property CheckOut() As Integer
            Get
                Return Me.checkOutField
            End Get
            Set
                Me.checkOutField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Lower-case first letter is part of the element name, as with doPosition, doAufmass,
        ''' doBstLager and doPosMat below. Changing the casing renames the element.
        ''' </summary>
        Public Property eCheck() As String
            Get
                Return Me.eCheckField
            End Get
            Set
                ' The setter accepts Nothing, which omits the eCheck element. It also accepts an
                ' empty string, which writes an empty one.
                Me.eCheckField = value
            End Set
        End Property
        
        Public Property doPosition() As Boolean
            Get
                Return Me.doPositionField
            End Get
            Set
                Me.doPositionField = value
            End Set
        End Property
        
        Public Property doAufmass() As Boolean
            Get
                Return Me.doAufmassField
            End Get
            Set
                Me.doAufmassField = value
            End Set
        End Property
        
        Public Property doBstLager() As Boolean
            Get
                Return Me.doBstLagerField
            End Get
            Set
                Me.doBstLagerField = value
            End Set
        End Property
        
        Public Property doPosMat() As Boolean
            Get
                Return Me.doPosMatField
            End Get
            Set
                Me.doPosMatField = value
            End Set
        End Property
        
        Public Property FestPreis() As Boolean
            Get
                Return Me.festPreisField
            End Get
            Set
                Me.festPreisField = value
            End Set
        End Property
        
        ''' <summary>
        ''' The Double is written with enough digits to read back the same value. 0.1 + 0.2 is
        ''' therefore sent as 0.30000000000000004, not 0.3.
        ''' </summary>
        Public Property FestPreisMaterial() As Double
            Get
                Return Me.festPreisMaterialField
            End Get
            Set
                ' FestPreisMaterial can be set while FestPreis is False, and the value is still
                ' sent.
                Me.festPreisMaterialField = value
            End Set
        End Property
        
        Public Property FestPreisLohn() As Double
            Get
                Return Me.festPreisLohnField
            End Get
            Set
                Me.festPreisLohnField = value
            End Set
        End Property
        
        Public Property SubProjekt() As Boolean
            Get
                Return Me.subProjektField
            End Get
            Set
                Me.subProjektField = value
            End Set
        End Property
        
        Public Property MittelLohn() As String
            Get
                Return Me.mittelLohnField
            End Get
            Set
                Me.mittelLohnField = value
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
        
        Public Property Auftraggeber() As String
            Get
                Return Me.auftraggeberField
            End Get
            Set
                Me.auftraggeberField = value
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
        
        Public Property Passwort() As String
            Get
                ' The getter returns the stored text unchanged, with no masking. Any code that
                ' reads the property receives the full value.
                Return Me.passwortField
            End Get
            Set
                Me.passwortField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Each instance carries a single field change for an installation. FieldParam3, FieldParam4
    ''' and FieldParam5 are value types and are always sent. When unset they go out as 0, false and
    ''' 0, whether or not the service uses them for the given field.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.velvoro.de/MobService2")>  _
    Public Class MobW2AnlagenUpdate
        
        ''' <summary>
        ''' Held as a string, so no format check happens here. Any text is sent as given, and
        ''' Nothing omits the element.
        ''' </summary>
        Private gUIDField As String
        
        ''' <summary>
        ''' AnlagenNr is a string and is not checked against any other member. Nothing requires it
        ''' to be set alongside GUID or Montageauftragsnummer.
        ''' </summary>
        Private anlagenNrField As String
        
        ''' <summary>
        ''' Montageauftragsnummer is a string, so leading zeros and letters are sent exactly as set.
        ''' </summary>
        Private montageauftragsnummerField As String
        
        ''' <summary>
        ''' Integer, so an unset FieldId is sent as 0, not omitted.
        ''' </summary>
        Private fieldIdField As Integer
        
        ''' <summary>
        ''' FieldName and FieldId are independent members. Nothing checks that they name the same
        ''' field, and both are sent.
        ''' </summary>
        Private fieldNameField As String
        
        ''' <summary>
        ''' FieldVal carries the new value as text, whatever the field's type. A number such as 12.5
        ''' has to be formatted by the caller, and the separator it chooses is what gets sent.
        ''' </summary>
        Private fieldValField As String
        
        ''' <summary>
        ''' FieldParam1 and FieldParam2 are optional strings. Unlike FieldParam3 to FieldParam5,
        ''' they disappear from the XML when left Nothing.
        ''' </summary>
        Private fieldParam1Field As String
        
        Private fieldParam2Field As String
        
        ''' <summary>
        ''' An unset FieldParam3 is written as 0, so a service reading it cannot tell "not given"
        ''' from an explicit 0.
        ''' </summary>
        Private fieldParam3Field As Integer
        
        ''' <summary>
        ''' An unset FieldParam4 is written as false, exactly like an explicit False.
        ''' </summary>
        Private fieldParam4Field As Boolean
        
        ''' <summary>
        ''' Decimal keeps exact base-10 values, unlike the Double amounts in MobProjekt. It is
        ''' written in invariant culture and keeps its scale, so 12.50 goes out as 12.50.
        ''' </summary>
        Private fieldParam5Field As Decimal
        
        ''' <summary>
        ''' GeaendertVon is optional text, while GeaendertAm beside it is always written. An update
        ''' can therefore carry a change time with no author.
        ''' </summary>
        Private geaendertVonField As String
        
        ''' <summary>
        ''' Always written. An update built without setting it carries DateTime.MinValue as its
        ''' change time.
        ''' </summary>
        Private geaendertAmField As Date
        
        ''' <summary>
        ''' The element name is the property name, GUID in upper case. The field name gUIDField has
        ''' no effect on the XML.
        ''' </summary>
        Public Property GUID() As String
            Get
                Return Me.gUIDField
            End Get
            Set
                ' The setter does no normalization. Upper- or lower-case text, with or without
                ' braces, is stored and sent as given, so two updates for the same id can differ
                ' in their text.
                Me.gUIDField = value
            End Set
        End Property
        
        Public Property AnlagenNr() As String
            Get
                Return Me.anlagenNrField
            End Get
            Set
                Me.anlagenNrField = value
            End Set
        End Property
        
        Public Property Montageauftragsnummer() As String
            Get
                Return Me.montageauftragsnummerField
            End Get
            Set
                Me.montageauftragsnummerField = value
            End Set
        End Property
        
        Public Property FieldId() As Integer
            Get
                Return Me.fieldIdField
            End Get
            Set
                ' Any Integer is stored, including negative ids. FieldId is written even when
                ' FieldName already identifies the field.
                Me.fieldIdField = value
            End Set
        End Property
        
        Public Property FieldName() As String
            Get
                Return Me.fieldNameField
            End Get
            Set
                Me.fieldNameField = value
            End Set
        End Property
        
        Public Property FieldVal() As String
            Get
                Return Me.fieldValField
            End Get
            Set
                ' Stored without trimming or escaping. Characters with a meaning in XML are
                ' escaped only when the message is written.
                Me.fieldValField = value
            End Set
        End Property
        
        Public Property FieldParam1() As String
            Get
                Return Me.fieldParam1Field
            End Get
            Set
                Me.fieldParam1Field = value
            End Set
        End Property
        
        Public Property FieldParam2() As String
            Get
                Return Me.fieldParam2Field
            End Get
            Set
                Me.fieldParam2Field = value
            End Set
        End Property
        
        Public Property FieldParam3() As Integer
            Get
                Return Me.fieldParam3Field
            End Get
            Set
                Me.fieldParam3Field = value
            End Set
        End Property
        
        Public Property FieldParam4() As Boolean
            Get
                Return Me.fieldParam4Field
            End Get
            Set
                Me.fieldParam4Field = value
            End Set
        End Property
        
        Public Property FieldParam5() As Decimal
            Get
                Return Me.fieldParam5Field
            End Get
            Set
                ' Decimal holds values up to about 7.9 × 10^28 in magnitude and up to 28 decimal
                ' places. A larger number cannot be converted into this property, and the
                ' conversion fails in the caller's code.
                Me.fieldParam5Field = value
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
                ' The setter keeps the Kind of the assigned value. A Utc value is written with a
                ' trailing Z and a Local value with its offset, so the same moment can look
                ' different in the XML.
                Me.geaendertAmField = value
            End Set
        End Property
    End Class
    
End Namespace
