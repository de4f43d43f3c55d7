' Six plain data classes that XmlSerializer writes to, and reads back from, elements qualified
' with the MobService2 namespace URI. Five hold only scalar values, and one, MobRegieAufträge,
' wraps an array of another type. No class has logic. Each getter returns its private backing
' field and each setter stores the incoming value unchanged, so whatever a caller assigns or a
' response carries passes through with no check. On reading, XmlSerializer builds each instance
' through its parameterless constructor and calls the setters element by element; on writing it
' reads every getter. No state is shared between instances or classes, and the only ordering need
' is that values are set before an instance is serialized.
Namespace de.velvoro.mob
    
    ''' <summary>
    ''' Links one maintenance interval to one device through two foreign-key integers. The
    ''' XmlSerializer maps each public read/write property to an element of the same name in the
    ''' MobService2 namespace. Property names, their case and their types therefore form the wire
    ''' contract: rename or retype one and the service no longer matches it. Updating the service
    ''' reference rewrites this file, so changes made here by hand are lost. XmlSerializer needs a
    ''' public parameterless constructor. The implicit one serves as long as no other constructor is
    ''' declared. DebuggerStepThrough makes the debugger priravo these accessors.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.velvoro.de/MobService2")>  _
    Public Class MobW2IntervalleGeraete
        Inherits Object
        
        ''' <summary>
        ''' Integer fields start at 0. Integer is a value type and this class has no IdSpecified
        ''' companion, so an instance that was never given a value still writes an Id element
        ''' containing 0 rather than leaving it out.
        ''' </summary>
        Private idField As Integer
        
        ''' <summary>
        ''' A plain Integer, not Nullable, so after deserialization a missing fkIntervallId element
        ''' and one that carried 0 look the same: both leave this field at 0.
        ''' </summary>
        Private fkIntervallIdField As Integer
        
        Private fkGeraeteIdField As Integer
        
        ''' <summary>
        ''' XML element names are case-sensitive. This element is Id, while the next two start with
        ''' a lowercase fk. By default XmlSerializer skips unknown elements without an exception, so
        ''' a response spelling one of them differently, such as ID, would leave the matching field
        ''' at 0 and raise no error.
        ''' </summary>
        Public Property Id() As Integer
            Get
                Return Me.idField
            End Get
            Set
                ' There is no range check. Negative or zero keys are stored and serialized exactly
                ' as assigned.
                Me.idField = value
            End Set
        End Property
        
        Public Property fkIntervallId() As Integer
            Get
                Return Me.fkIntervallIdField
            End Get
            Set
                Me.fkIntervallIdField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Nothing ties this value to fkIntervallId. The two keys are set independently, and the
        ''' class never checks that both are non-zero before serialization.
        ''' </summary>
        Public Property fkGeraeteId() As Integer
            Get
                Return Me.fkGeraeteIdField
            End Get
            Set
                Me.fkGeraeteIdField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Carries the same attribute set as the class above, so its elements share the MobService2
    ''' namespace. SerializableAttribute matters only to runtime serializers that copy private
    ''' fields by name, where renaming a backing field breaks stored data. XmlSerializer ignores
    ''' that attribute and uses the public properties.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.velvoro.de/MobService2")>  _
    Public Class MobW2Intervall
        Inherits Object
        
        ''' <summary>
        ''' Id and LinkId are separate Integer members. Each is written as its own element, and
        ''' nothing in this class derives one from the other or keeps them equal.
        ''' </summary>
        Private idField As Integer
        
        ''' <summary>
        ''' String fields start as Nothing. XmlSerializer omits the element for a Nothing string,
        ''' but writes an empty string as an empty element and reads that back as an empty string.
        ''' Nothing and an empty string therefore stay distinguishable on the wire.
        ''' </summary>
        Private fkAnlagenNrField As String
        
        ''' <summary>
        ''' Keys here come in two types. fkAnlagenNr is a String, while fkVertragsId and the other
        ''' fk members are Integer. Leading zeros survive only in the String one: a key typed as 007
        ''' becomes 7 once it is held in an Integer.
        ''' </summary>
        Private fkVertragsIdField As Integer
        
        Private monatKWField As Integer
        
        Private wartungsJahrField As Integer
        
        Private intervalField As Integer
        
        Private intervallArtField As Integer
        
        Private infoTextField As String
        
        Private selektField As String
        
        Private fkGruppeIdField As Integer
        
        Private fkEbeneIdField As Integer
        
        Private erfasstUserField As String
        
        ''' <summary>
        ''' Date fields start at DateTime.MinValue and are always written, because Date is a value
        ''' type. An unset date therefore travels as the minimum value rather than being absent. The
        ''' Kind also shapes the text: Local values carry their UTC offset, Utc values end in Z, and
        ''' Unspecified values carry no zone.
        ''' </summary>
        Private erfasstDatumField As Date
        
        Private geaendertUserField As String
        
        ''' <summary>
        ''' GeaendertDatum is separate from ErfasstDatum. The setters never copy one into the other,
        ''' so a caller who changes a record must assign each date it wants sent.
        ''' </summary>
        Private geaendertDatumField As Date
        
        Private kategorieField As String
        
        Private fkMontStrgTermineField As Integer
        
        Private hauptMonteurField As String
        
        ''' <summary>
        ''' Decimal is written in invariant form, so 12.5 goes out as 12.5 even when the current
        ''' culture uses a decimal comma. The default 0 is always written, because there is no
        ''' Specified companion.
        ''' </summary>
        Private planStundenField As Decimal
        
        Private qualifikationField As String
        
        ''' <summary>
        ''' The twenty Benutzerfeld strings are independent fields handled identically. Each maps to
        ''' its own element, and any left Nothing is omitted, so a record with only Benutzerfeld3
        ''' set writes one of the twenty elements.
        ''' </summary>
        Private benutzerfeld1Field As String
        
        Private benutzerfeld2Field As String
        
        Private benutzerfeld3Field As String
        
        Private benutzerfeld4Field As String
        
        Private benutzerfeld5Field As String
        
        Private benutzerfeld6Field As String
        
        Private benutzerfeld7Field As String
        
        Private benutzerfeld8Field As String
        
        Private benutzerfeld9Field As String
        
        Private benutzerfeld10Field As String
        
        Private benutzerfeld11Field As String
        
        Private benutzerfeld12Field As String
        
        Private benutzerfeld13Field As String
        
        Private benutzerfeld14Field As String
        
        Private benutzerfeld15Field As String
        
        Private benutzerfeld16Field As String
        
        Private benutzerfeld17Field As String
        
        Private benutzerfeld18Field As String
        
        Private benutzerfeld19Field As String
        
        Private benutzerfeld20Field As String
        
        Private nachunternehmerAdrKuerzelField As String
        
        Private nachunternehmerLeistungstextField As String
        
        Private nachunternehmerKonditionstextField As String
        
        ''' <summary>
        ''' Like the other Date fields, this one cannot hold "no date". Any code that wants to treat
        ''' an unset value specially has to compare against DateTime.MinValue.
        ''' </summary>
        Private naechsteWartungFaelligAmField As Date
        
        Private infoFuerMonteurField As String
        
        Private detailbeschreibungField As String
        
        ''' <summary>
        ''' Boolean starts as False and is written as lowercase true or false. When reading, the
        ''' xs:boolean rules also accept 1 and 0.
        ''' </summary>
        Private druckeVertrPauschField As Boolean
        
        Private linkIdField As Integer
        
        ''' <summary>
        ''' XmlSerializer parses Integer elements with XML number rules. An empty Id element, or
        ''' digits beyond the Int32 range such as 3000000000, makes Deserialize throw an
        ''' InvalidOperationException that wraps the parse error, rather than leaving the field at
        ''' 0.
        ''' </summary>
        Public Property Id() As Integer
            Get
                Return Me.idField
            End Get
            Set
                Me.idField = value
            End Set
        End Property
        
        Public Property fkAnlagenNr() As String
            Get
                Return Me.fkAnlagenNrField
            End Get
            Set
                Me.fkAnlagenNrField = value
            End Set
        End Property
        
        Public Property fkVertragsId() As Integer
            Get
                Return Me.fkVertragsIdField
            End Get
            Set
                Me.fkVertragsIdField = value
            End Set
        End Property
        
        ''' <summary>
        ''' There is no range check. Values such as 0, -1 or 99 are stored and sent unchanged, and
        ''' reading does not validate them either.
        ''' </summary>
        Public Property MonatKW() As Integer
            Get
                Return Me.monatKWField
            End Get
            Set
                Me.monatKWField = value
            End Set
        End Property
        
        Public Property WartungsJahr() As Integer
            Get
                Return Me.wartungsJahrField
            End Get
            Set
                Me.wartungsJahrField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Interval and IntervallArt are distinct elements whose spellings differ. Each must keep
        ''' exactly its present spelling to bind, because a near-miss spelling is skipped silently
        ''' as an unknown element.
        ''' </summary>
        Public Property Interval() As Integer
            Get
                Return Me.intervalField
            End Get
            Set
                Me.intervalField = value
            End Set
        End Property
        
        Public Property IntervallArt() As Integer
            Get
                Return Me.intervallArtField
            End Get
            Set
                Me.intervallArtField = value
            End Set
        End Property
        
        Public Property InfoText() As String
            Get
                Return Me.infoTextField
            End Get
            Set
                Me.infoTextField = value
            End Set
        End Property
        
        Public Property Selekt() As String
            Get
                Return Me.selektField
            End Get
            Set
                Me.selektField = value
            End Set
        End Property
        
        ''' <summary>
        ''' This and fkEbeneId are ordinary Integer members. The class does not resolve them to any
        ''' other object, so a caller that needs the referenced record must look it up separately.
        ''' </summary>
        Public Property fkGruppeId() As Integer
            Get
                Return Me.fkGruppeIdField
            End Get
            Set
                Me.fkGruppeIdField = value
            End Set
        End Property
        
        Public Property fkEbeneId() As Integer
            Get
                Return Me.fkEbeneIdField
            End Get
            Set
                Me.fkEbeneIdField = value
            End Set
        End Property
        
        Public Property ErfasstUser() As String
            Get
                Return Me.erfasstUserField
            End Get
            Set
                Me.erfasstUserField = value
            End Set
        End Property
        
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
                Me.geaendertDatumField = value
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
        
        Public Property fkMontStrgTermine() As Integer
            Get
                Return Me.fkMontStrgTermineField
            End Get
            Set
                Me.fkMontStrgTermineField = value
            End Set
        End Property
        
        Public Property HauptMonteur() As String
            Get
                Return Me.hauptMonteurField
            End Get
            Set
                Me.hauptMonteurField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Decimal holds base-10 values exactly, so adding 0.1 and 0.2 planned hours gives exactly
        ''' 0.3, with none of the rounding drift that Double would add when callers sum these
        ''' values.
        ''' </summary>
        Public Property PlanStunden() As Decimal
            Get
                Return Me.planStundenField
            End Get
            Set
                Me.planStundenField = value
            End Set
        End Property
        
        Public Property Qualifikation() As String
            Get
                Return Me.qualifikationField
            End Get
            Set
                Me.qualifikationField = value
            End Set
        End Property
        
        Public Property Benutzerfeld1() As String
            Get
                Return Me.benutzerfeld1Field
            End Get
            Set
                Me.benutzerfeld1Field = value
            End Set
        End Property
        
        Public Property Benutzerfeld2() As String
            Get
                Return Me.benutzerfeld2Field
            End Get
            Set
                Me.benutzerfeld2Field = value
            End Set
        End Property
        
        Public Property Benutzerfeld3() As String
            Get
                Return Me.benutzerfeld3Field
            End Get
            Set
                Me.benutzerfeld3Field = value
            End Set
        End Property
        
        Public Property Benutzerfeld4() As String
            Get
                Return Me.benutzerfeld4Field
            End Get
            Set
                Me.benutzerfeld4Field = value
            End Set
        End Property
        
        Public Property Benutzerfeld5() As String
            Get
                Return Me.benutzerfeld5Field
            End Get
            Set
                Me.benutzerfeld5Field = value
            End Set
        End Property
        
        Public Property Benutzerfeld6() As String
            Get
                Return Me.benutzerfeld6Field
            End Get
            Set
                Me.benutzerfeld6Field = value
            End Set
        End Property
        
        Public Property Benutzerfeld7() As String
            Get
                Return Me.benutzerfeld7Field
            End Get
            Set
                Me.benutzerfeld7Field = value
            End Set
        End Property
        
        Public Property Benutzerfeld8() As String
            Get
                Return Me.benutzerfeld8Field
            End Get
            Set
                Me.benutzerfeld8Field = value
            End Set
        End Property
        
        Public Property Benutzerfeld9() As String
            Get
                Return Me.benutzerfeld9Field
            End Get
            Set
                Me.benutzerfeld9Field = value
            End Set
        End Property
        
        Public Property Benutzerfeld10() As String
            Get
                Return Me.benutzerfeld10Field
            End Get
            Set
                Me.benutzerfeld10Field = value
            End Set
        End Property
        
        Public Property Benutzerfeld11() As String
            Get
                Return Me.benutzerfeld11Field
            End Get
            Set
                Me.benutzerfeld11Field = value
            End Set
        End Property
        
        Public Property Benutzerfeld12() As String
            Get
                Return Me.benutzerfeld12Field
            End Get
            Set
                Me.benutzerfeld12Field = value
            End Set
        End Property
        
        Public Property Benutzerfeld13() As String
            Get
                Return Me.benutzerfeld13Field
            End Get
            Set
                Me.benutzerfeld13Field = value
            End Set
        End Property
        
        Public Property Benutzerfeld14() As String
            Get
                Return Me.benutzerfeld14Field
            End Get
            Set
                Me.benutzerfeld14Field = value
            End Set
        End Property
        
        Public Property Benutzerfeld15() As String
            Get
                Return Me.benutzerfeld15Field
            End Get
            Set
                Me.benutzerfeld15Field = value
            End Set
        End Property
        
        Public Property Benutzerfeld16() As String
            Get
                Return Me.benutzerfeld16Field
            End Get
            Set
                Me.benutzerfeld16Field = value
            End Set
        End Property
        
        Public Property Benutzerfeld17() As String
            Get
                Return Me.benutzerfeld17Field
            End Get
            Set
                Me.benutzerfeld17Field = value
            End Set
        End Property
        
        Public Property Benutzerfeld18() As String
            Get
                Return Me.benutzerfeld18Field
            End Get
            Set
                Me.benutzerfeld18Field = value
            End Set
        End Property
        
        Public Property Benutzerfeld19() As String
            Get
                Return Me.benutzerfeld19Field
            End Get
            Set
                Me.benutzerfeld19Field = value
            End Set
        End Property
        
        Public Property Benutzerfeld20() As String
            Get
                Return Me.benutzerfeld20Field
            End Get
            Set
                Me.benutzerfeld20Field = value
            End Set
        End Property
        
        ''' <summary>
        ''' The three Nachunternehmer strings, like every string here, have no length limit,
        ''' trimming or encoding step in get or set. Whatever is assigned is written as escaped XML
        ''' text.
        ''' </summary>
        Public Property NachunternehmerAdrKuerzel() As String
            Get
                Return Me.nachunternehmerAdrKuerzelField
            End Get
            Set
                Me.nachunternehmerAdrKuerzelField = value
            End Set
        End Property
        
        Public Property NachunternehmerLeistungstext() As String
            Get
                Return Me.nachunternehmerLeistungstextField
            End Get
            Set
                Me.nachunternehmerLeistungstextField = value
            End Set
        End Property
        
        Public Property NachunternehmerKonditionstext() As String
            Get
                Return Me.nachunternehmerKonditionstextField
            End Get
            Set
                Me.nachunternehmerKonditionstextField = value
            End Set
        End Property
        
        ''' <summary>
        ''' After deserialization, a due date the service left out and one it sent as
        ''' DateTime.MinValue look the same, because both leave the field at its default.
        ''' </summary>
        Public Property NaechsteWartungFaelligAm() As Date
            Get
                Return Me.naechsteWartungFaelligAmField
            End Get
            Set
                Me.naechsteWartungFaelligAmField = value
            End Set
        End Property
        
        Public Property InfoFuerMonteur() As String
            Get
                Return Me.infoFuerMonteurField
            End Get
            Set
                Me.infoFuerMonteurField = value
            End Set
        End Property
        
        Public Property Detailbeschreibung() As String
            Get
                Return Me.detailbeschreibungField
            End Get
            Set
                Me.detailbeschreibungField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Defaults to False. A caller who never sets it therefore still sends false, not an absent
        ''' element.
        ''' </summary>
        Public Property DruckeVertrPausch() As Boolean
            Get
                Return Me.druckeVertrPauschField
            End Get
            Set
                Me.druckeVertrPauschField = value
            End Set
        End Property
        
        ''' <summary>
        ''' LinkId is the last property declared in this class. Like every member here, its element
        ''' is emitted because the property is public with both get and set; a get-only property
        ''' would not be serialized.
        ''' </summary>
        Public Property LinkId() As Integer
            Get
                Return Me.linkIdField
            End Get
            Set
                Me.linkIdField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Again the same attributes. Because of the XmlType namespace, an element with the right local
    ''' name but a different namespace is not bound to these properties and is skipped.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.velvoro.de/MobService2")>  _
    Public Class MobW2Logbuch
        Inherits Object
        
        Private idField As Integer
        
        Private fkAnlagenNrField As String
        
        ''' <summary>
        ''' Anlagenart is an Integer in this class and in MobW2Adresszuordnungen, but a String in
        ''' MobW2Vertrag. A value copied between those classes needs an explicit conversion, and a
        ''' non-numeric string cannot be carried here.
        ''' </summary>
        Private anlagenartField As Integer
        
        Private fkLogbuchArtField As Integer
        
        ''' <summary>
        ''' Datum follows the same Date rules as the audit dates below: it is always written,
        ''' defaults to DateTime.MinValue, and is shaped by its Kind.
        ''' </summary>
        Private datumField As Date
        
        Private benutzerField As String
        
        Private beschreibungField As String
        
        Private herkunftField As String
        
        ''' <summary>
        ''' HerkunftId is a String while Id is an Integer, so it can carry non-numeric keys. Neither
        ''' property converts or cross-checks the other.
        ''' </summary>
        Private herkunftIdField As String
        
        Private erfasstUserField As String
        
        Private erfasstDatumField As Date
        
        Private geaendertUserField As String
        
        Private geaendertDatumField As Date
        
        Public Property Id() As Integer
            Get
                Return Me.idField
            End Get
            Set
                Me.idField = value
            End Set
        End Property
        
        Public Property fkAnlagenNr() As String
            Get
                Return Me.fkAnlagenNrField
            End Get
            Set
                Me.fkAnlagenNrField = value
            End Set
        End Property
        
        Public Property Anlagenart() As Integer
            Get
                Return Me.anlagenartField
            End Get
            Set
                Me.anlagenartField = value
            End Set
        End Property
        
        Public Property fkLogbuchArt() As Integer
            Get
                Return Me.fkLogbuchArtField
            End Get
            Set
                Me.fkLogbuchArtField = value
            End Set
        End Property
        
        ''' <summary>
        ''' A Date that is read back keeps whatever Kind XmlSerializer assigns from the zone in the
        ''' text. Comparing it with a locally built Date of another Kind can therefore differ by the
        ''' UTC offset.
        ''' </summary>
        Public Property Datum() As Date
            Get
                Return Me.datumField
            End Get
            Set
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
        
        Public Property ErfasstUser() As String
            Get
                Return Me.erfasstUserField
            End Get
            Set
                Me.erfasstUserField = value
            End Set
        End Property
        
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
                Me.geaendertDatumField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Same attribute set. This class links an AnlagenNr string to a role Integer and an
    ''' fkAnsprechpartnerId Integer, all held as plain values with no lookup.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.velvoro.de/MobService2")>  _
    Public Class MobW2Adresszuordnungen
        Inherits Object
        
        Private idField As Integer
        
        ''' <summary>
        ''' The element here is AnlagenNr, without the fk prefix that MobW2Intervall, MobW2Logbuch
        ''' and MobW2Vertrag use. Code that maps between these classes has to match the names one by
        ''' one.
        ''' </summary>
        Private anlagenNrField As String
        
        Private anlagenartField As Integer
        
        Private adrNrGesField As String
        
        ''' <summary>
        ''' Rolle, RolleBezeichnung and RolleStandardRolle are stored independently. The class never
        ''' derives the text or the flag from the Integer, so they can disagree if a caller sets
        ''' only one.
        ''' </summary>
        Private rolleField As Integer
        
        Private fkAnsprechpartnerIdField As Integer
        
        Private rolleBezeichnungField As String
        
        ''' <summary>
        ''' Defaults to False. With no Specified companion, every serialized instance states this
        ''' flag, even when the caller never set it.
        ''' </summary>
        Private rolleStandardRolleField As Boolean
        
        Public Property Id() As Integer
            Get
                Return Me.idField
            End Get
            Set
                Me.idField = value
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
        
        Public Property Anlagenart() As Integer
            Get
                Return Me.anlagenartField
            End Get
            Set
                Me.anlagenartField = value
            End Set
        End Property
        
        Public Property AdrNrGes() As String
            Get
                Return Me.adrNrGesField
            End Get
            Set
                Me.adrNrGesField = value
            End Set
        End Property
        
        Public Property Rolle() As Integer
            Get
                Return Me.rolleField
            End Get
            Set
                Me.rolleField = value
            End Set
        End Property
        
        Public Property fkAnsprechpartnerId() As Integer
            Get
                Return Me.fkAnsprechpartnerIdField
            End Get
            Set
                Me.fkAnsprechpartnerIdField = value
            End Set
        End Property
        
        Public Property RolleBezeichnung() As String
            Get
                Return Me.rolleBezeichnungField
            End Get
            Set
                Me.rolleBezeichnungField = value
            End Set
        End Property
        
        Public Property RolleStandardRolle() As Boolean
            Get
                Return Me.rolleStandardRolleField
            End Get
            Set
                Me.rolleStandardRolleField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Same attribute set as the other classes. This is the widest class in the file. Every member
    ''' is a flat scalar or string, so the serialized record has no nested elements.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.velvoro.de/MobService2")>  _
    Public Class MobW2Vertrag
        Inherits Object
        
        Private idField As Integer
        
        Private vertragsNrField As String
        
        Private fkAnlagenNrField As String
        
        ''' <summary>
        ''' Here Anlagenart is a String, unlike the Integer of the same name in MobW2Logbuch and
        ''' MobW2Adresszuordnungen. A value such as "3" must be converted before it is assigned
        ''' across.
        ''' </summary>
        Private anlagenartField As String
        
        Private bezeichnungField As String
        
        Private beschreibungField As String
        
        Private textField As String
        
        Private datumField As Date
        
        Private beginnField As Date
        
        Private endeField As Date
        
        ''' <summary>
        ''' Betrag and BetragZuvor are plain stores. Setting Betrag to 120 on an object that holds
        ''' 100 does not move 100 into BetragZuvor; that property keeps whatever it held until a
        ''' caller assigns it.
        ''' </summary>
        Private betragField As Decimal
        
        Private betragZuvorField As Decimal
        
        Private letztePreisAenderungField As Date
        
        Private letztePreisErhoehungField As Date
        
        ''' <summary>
        ''' IntervalErhoehung, ErhoehungsArt and Erhoehung are three unrelated fields as far as this
        ''' class goes. No getter computes anything from them, and no setter checks them against one
        ''' another.
        ''' </summary>
        Private intervalErhoehungField As Integer
        
        Private erhoehungsArtField As Integer
        
        Private erhoehungField As Decimal
        
        Private vertragGedrucktAmField As Date
        
        Private vertragZurueckField As Boolean
        
        Private kalkStundenField As Decimal
        
        Private rechnungsmonatField As Integer
        
        Private rechnungszyklusField As Integer
        
        Private selektField As String
        
        Private rechTextNrField As String
        
        Private letzteRechnungField As Date
        
        Private abteilungsNrField As Integer
        
        Private konditionField As Integer
        
        Private kuendigungsGrundField As String
        
        Private kuendigungsDatumField As Date
        
        Private letzterLeistungsMonatField As Date
        
        ''' <summary>
        ''' This class has ten Benutzerfeld strings, whereas MobW2Intervall has twenty. Code that
        ''' copies user fields between the two must stop at ten.
        ''' </summary>
        Private benutzerfeld1Field As String
        
        Private benutzerfeld2Field As String
        
        Private benutzerfeld3Field As String
        
        Private benutzerfeld4Field As String
        
        Private benutzerfeld5Field As String
        
        Private benutzerfeld6Field As String
        
        Private benutzerfeld7Field As String
        
        Private benutzerfeld8Field As String
        
        Private benutzerfeld9Field As String
        
        Private benutzerfeld10Field As String
        
        Private abweichendeRechnungsAdresseField As String
        
        Private automatischeErhoehungAktivField As Boolean
        
        Private erfasstUserField As String
        
        Private erfasstDatumField As Date
        
        Private geaendertUserField As String
        
        Private geaendertDatumField As Date
        
        Private statusField As Integer
        
        Private abrechnungNachErbrachterLeistungField As Boolean
        
        Private auftragsnummerField As String
        
        Public Property Id() As Integer
            Get
                Return Me.idField
            End Get
            Set
                Me.idField = value
            End Set
        End Property
        
        Public Property VertragsNr() As String
            Get
                Return Me.vertragsNrField
            End Get
            Set
                Me.vertragsNrField = value
            End Set
        End Property
        
        Public Property fkAnlagenNr() As String
            Get
                Return Me.fkAnlagenNrField
            End Get
            Set
                Me.fkAnlagenNrField = value
            End Set
        End Property
        
        Public Property Anlagenart() As String
            Get
                Return Me.anlagenartField
            End Get
            Set
                Me.anlagenartField = value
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
        
        Public Property Beschreibung() As String
            Get
                Return Me.beschreibungField
            End Get
            Set
                Me.beschreibungField = value
            End Set
        End Property
        
        ''' <summary>
        ''' The property named Text is an ordinary child element named Text, not the text content of
        ''' the parent element, because it has no XmlText attribute.
        ''' </summary>
        Public Property Text() As String
            Get
                Return Me.textField
            End Get
            Set
                Me.textField = value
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
        
        ''' <summary>
        ''' The setters enforce no relation between Beginn and Ende. An Ende earlier than Beginn, or
        ''' both left at DateTime.MinValue, is stored and sent as is.
        ''' </summary>
        Public Property Beginn() As Date
            Get
                Return Me.beginnField
            End Get
            Set
                Me.beginnField = value
            End Set
        End Property
        
        Public Property Ende() As Date
            Get
                Return Me.endeField
            End Get
            Set
                Me.endeField = value
            End Set
        End Property
        
        Public Property Betrag() As Decimal
            Get
                Return Me.betragField
            End Get
            Set
                Me.betragField = value
            End Set
        End Property
        
        Public Property BetragZuvor() As Decimal
            Get
                Return Me.betragZuvorField
            End Get
            Set
                Me.betragZuvorField = value
            End Set
        End Property
        
        Public Property LetztePreisAenderung() As Date
            Get
                Return Me.letztePreisAenderungField
            End Get
            Set
                Me.letztePreisAenderungField = value
            End Set
        End Property
        
        Public Property LetztePreisErhoehung() As Date
            Get
                Return Me.letztePreisErhoehungField
            End Get
            Set
                Me.letztePreisErhoehungField = value
            End Set
        End Property
        
        Public Property IntervalErhoehung() As Integer
            Get
                Return Me.intervalErhoehungField
            End Get
            Set
                Me.intervalErhoehungField = value
            End Set
        End Property
        
        Public Property ErhoehungsArt() As Integer
            Get
                Return Me.erhoehungsArtField
            End Get
            Set
                Me.erhoehungsArtField = value
            End Set
        End Property
        
        Public Property Erhoehung() As Decimal
            Get
                Return Me.erhoehungField
            End Get
            Set
                Me.erhoehungField = value
            End Set
        End Property
        
        Public Property VertragGedrucktAm() As Date
            Get
                Return Me.vertragGedrucktAmField
            End Get
            Set
                Me.vertragGedrucktAmField = value
            End Set
        End Property
        
        ''' <summary>
        ''' A plain flag that defaults to False. Nothing in the class updates it when
        ''' VertragGedrucktAm or any other member changes.
        ''' </summary>
        Public Property VertragZurueck() As Boolean
            Get
                Return Me.vertragZurueckField
            End Get
            Set
                Me.vertragZurueckField = value
            End Set
        End Property
        
        Public Property KalkStunden() As Decimal
            Get
                Return Me.kalkStundenField
            End Get
            Set
                Me.kalkStundenField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Rechnungsmonat and Rechnungszyklus are Integers with no range check. Values such as -1
        ''' or 1000 are stored and serialized unchanged.
        ''' </summary>
        Public Property Rechnungsmonat() As Integer
            Get
                Return Me.rechnungsmonatField
            End Get
            Set
                Me.rechnungsmonatField = value
            End Set
        End Property
        
        Public Property Rechnungszyklus() As Integer
            Get
                Return Me.rechnungszyklusField
            End Get
            Set
                Me.rechnungszyklusField = value
            End Set
        End Property
        
        Public Property Selekt() As String
            Get
                Return Me.selektField
            End Get
            Set
                Me.selektField = value
            End Set
        End Property
        
        Public Property RechTextNr() As String
            Get
                Return Me.rechTextNrField
            End Get
            Set
                Me.rechTextNrField = value
            End Set
        End Property
        
        Public Property LetzteRechnung() As Date
            Get
                Return Me.letzteRechnungField
            End Get
            Set
                Me.letzteRechnungField = value
            End Set
        End Property
        
        Public Property AbteilungsNr() As Integer
            Get
                Return Me.abteilungsNrField
            End Get
            Set
                Me.abteilungsNrField = value
            End Set
        End Property
        
        Public Property Kondition() As Integer
            Get
                Return Me.konditionField
            End Get
            Set
                Me.konditionField = value
            End Set
        End Property
        
        Public Property KuendigungsGrund() As String
            Get
                Return Me.kuendigungsGrundField
            End Get
            Set
                Me.kuendigungsGrundField = value
            End Set
        End Property
        
        ''' <summary>
        ''' KuendigungsDatum and KuendigungsGrund are independent members. Setting a reason does not
        ''' set a date, and an unset date still goes out as DateTime.MinValue.
        ''' </summary>
        Public Property KuendigungsDatum() As Date
            Get
                Return Me.kuendigungsDatumField
            End Get
            Set
                Me.kuendigungsDatumField = value
            End Set
        End Property
        
        Public Property LetzterLeistungsMonat() As Date
            Get
                Return Me.letzterLeistungsMonatField
            End Get
            Set
                Me.letzterLeistungsMonatField = value
            End Set
        End Property
        
        Public Property Benutzerfeld1() As String
            Get
                Return Me.benutzerfeld1Field
            End Get
            Set
                Me.benutzerfeld1Field = value
            End Set
        End Property
        
        Public Property Benutzerfeld2() As String
            Get
                Return Me.benutzerfeld2Field
            End Get
            Set
                Me.benutzerfeld2Field = value
            End Set
        End Property
        
        Public Property Benutzerfeld3() As String
            Get
                Return Me.benutzerfeld3Field
            End Get
            Set
                Me.benutzerfeld3Field = value
            End Set
        End Property
        
        Public Property Benutzerfeld4() As String
            Get
                Return Me.benutzerfeld4Field
            End Get
            Set
                Me.benutzerfeld4Field = value
            End Set
        End Property
        
        Public Property Benutzerfeld5() As String
            Get
                Return Me.benutzerfeld5Field
            End Get
            Set
                Me.benutzerfeld5Field = value
            End Set
        End Property
        
        Public Property Benutzerfeld6() As String
            Get
                Return Me.benutzerfeld6Field
            End Get
            Set
                Me.benutzerfeld6Field = value
            End Set
        End Property
        
        Public Property Benutzerfeld7() As String
            Get
                Return Me.benutzerfeld7Field
            End Get
            Set
                Me.benutzerfeld7Field = value
            End Set
        End Property
        
        Public Property Benutzerfeld8() As String
            Get
                Return Me.benutzerfeld8Field
            End Get
            Set
                Me.benutzerfeld8Field = value
            End Set
        End Property
        
        Public Property Benutzerfeld9() As String
            Get
                Return Me.benutzerfeld9Field
            End Get
            Set
                Me.benutzerfeld9Field = value
            End Set
        End Property
        
        Public Property Benutzerfeld10() As String
            Get
                Return Me.benutzerfeld10Field
            End Get
            Set
                Me.benutzerfeld10Field = value
            End Set
        End Property
        
        Public Property AbweichendeRechnungsAdresse() As String
            Get
                Return Me.abweichendeRechnungsAdresseField
            End Get
            Set
                Me.abweichendeRechnungsAdresseField = value
            End Set
        End Property
        
        Public Property AutomatischeErhoehungAktiv() As Boolean
            Get
                Return Me.automatischeErhoehungAktivField
            End Get
            Set
                Me.automatischeErhoehungAktivField = value
            End Set
        End Property
        
        Public Property ErfasstUser() As String
            Get
                Return Me.erfasstUserField
            End Get
            Set
                Me.erfasstUserField = value
            End Set
        End Property
        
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
                Me.geaendertDatumField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Status accepts any Integer. The class defines no named values for it, so any meaning of
        ''' a given number lies outside this code.
        ''' </summary>
        Public Property Status() As Integer
            Get
                Return Me.statusField
            End Get
            Set
                Me.statusField = value
            End Set
        End Property
        
        Public Property AbrechnungNachErbrachterLeistung() As Boolean
            Get
                Return Me.abrechnungNachErbrachterLeistungField
            End Get
            Set
                Me.abrechnungNachErbrachterLeistungField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Auftragsnummer is a String, so a value with letters or leading zeros, such as 00042,
        ''' keeps its exact form. A Nothing value is left out of the output.
        ''' </summary>
        Public Property Auftragsnummer() As String
            Get
                Return Me.auftragsnummerField
            End Get
            Set
                Me.auftragsnummerField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' MobRegieAufträge is the only class here that holds a collection. Its name contains ä, which
    ''' is a legal XML name character, so XmlSerializer uses the class name unchanged as the XML
    ''' type name.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.velvoro.de/MobService2")>  _
    Public Class MobRegieAufträge
        Inherits Object
        
        ''' <summary>
        ''' Starts as Nothing rather than as an empty array. Callers must check for Nothing before
        ''' reading Length or looping over the items.
        ''' </summary>
        Private itemsContainerField() As MobRegieAuftrag
        
        ''' <summary>
        ''' With no XmlArray or XmlArrayItem attribute, XmlSerializer writes an ItemsContainer
        ''' wrapper element holding one child per entry, each named MobRegieAuftrag. A Nothing array
        ''' omits the wrapper, and a zero-length array writes it empty. When reading, a wrapper with
        ''' two children produces a new array of Length 2, and a missing wrapper leaves the property
        ''' Nothing.
        ''' </summary>
        Public Property ItemsContainer() As MobRegieAuftrag()
            Get
                Return Me.itemsContainerField
            End Get
            Set
                ' The setter keeps the caller's array reference without copying. Changing an entry
                ' in that array later changes what this object returns and what it serializes.
                Me.itemsContainerField = value
            End Set
        End Property
    End Class
    
End Namespace
