' Holds three record types, MobW2Geraet, MobW2GeraeteEbene and MobW2GeraeteGruppe, whose public
' read/write properties XmlSerializer turns into XML elements and fills back from XML, under the
' namespace set in each class's XmlTypeAttribute. Each property is a pass-through over one private
' backing field, with no validation, defaulting or change notification, so whatever a caller or
' the deserializer supplies is stored unchanged. The three types share no state and call no code;
' they relate only through integer and string key values such as fkEbeneId, fkGruppeId and
' fkAnlagenNr, which nothing here checks against each other. Callers build an instance with the
' implicit parameterless constructor, set properties in any order, and hand it to the serializer.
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
    Public Class MobW2Geraet
        
        ''' <summary>
        ''' As an Integer with no nullable form, an id that was never set reads as 0 and
        ''' XmlSerializer still writes it, so a receiver cannot tell 0 from absent.
        ''' </summary>
        Private geraeteIdField As Integer
        
        ''' <summary>
        ''' String fields start as Nothing; XmlSerializer omits the element for a Nothing string and
        ''' writes an empty element for an empty one, and on reading an absent element leaves the
        ''' field Nothing.
        ''' </summary>
        Private bauteilField As String
        
        ''' <summary>
        ''' Plain integer key; nothing in this class checks it against a MobW2GeraeteGruppe.Id, so a
        ''' value matching no group is kept and sent unchanged.
        ''' </summary>
        Private fkGruppeIdField As Integer
        
        ''' <summary>
        ''' MobW2GeraeteGruppe carries its own fkEbeneId, and nothing keeps that value equal to this
        ''' one when a record here and a group are filled separately.
        ''' </summary>
        Private fkEbeneIdField As Integer
        
        Private herstellerField As String
        
        ''' <summary>
        ''' Free text; no list of allowed values is enforced, so two spellings of the same Typ are
        ''' two different values.
        ''' </summary>
        Private typField As String
        
        ''' <summary>
        ''' Leistung is text, not a number, so values such as a figure with a unit pass through
        ''' unparsed and cannot be compared numerically without conversion by the caller.
        ''' </summary>
        Private leistungField As String
        
        ''' <summary>
        ''' Any Integer is accepted, including 0 when unset and negatives; a Baujahr outside the
        ''' Integer range in incoming XML makes deserialization throw.
        ''' </summary>
        Private baujahrField As Integer
        
        Private seriennummerField As String
        
        ''' <summary>
        ''' Held as a String, so Wartungsminuten is neither parsed nor range-checked here; code that
        ''' adds or compares minutes must convert it and handle text that is not a number.
        ''' </summary>
        Private wartungsminutenField As String
        
        ''' <summary>
        ''' Integer, so like every value-type field here it is always present in the XML, as 0 when
        ''' never set.
        ''' </summary>
        Private raumzuordnungField As Integer
        
        ''' <summary>
        ''' Kept as an opaque string; no format or uniqueness is checked, so duplicate
        ''' HerkunftPosKey values across records are possible.
        ''' </summary>
        Private herkunftPosKeyField As String
        
        ''' <summary>
        ''' Boolean defaults to False and is always written; input XML that leaves Drucken out
        ''' therefore reads back as False, indistinguishable from an explicit False.
        ''' </summary>
        Private druckenField As Boolean
        
        Private fuehrungsArtikelField As String
        
        ''' <summary>
        ''' Info has no length limit or line-break handling in this class; text is stored as
        ''' received.
        ''' </summary>
        Private infoField As String
        
        ''' <summary>
        ''' ErfasstUser and ErfasstDatum are independent fields; setting one does not fill the
        ''' other.
        ''' </summary>
        Private erfasstUserField As String
        
        ''' <summary>
        ''' Date defaults to Date.MinValue; because it is a value type it is still serialized, so an
        ''' unset ErfasstDatum appears in the XML as the minimum date rather than being left out.
        ''' </summary>
        Private erfasstDatumField As Date
        
        Private geaendertUserField As String
        
        ''' <summary>
        ''' Same Date default applies; nothing here stamps GeaendertDatum on a change or checks that
        ''' it is not earlier than ErfasstDatum.
        ''' </summary>
        Private geaendertDatumField As Date
        
        ''' <summary>
        ''' Integer, so XML input beyond Integer.MaxValue or with a fraction makes deserialization
        ''' fail instead of rounding or clamping.
        ''' </summary>
        Private mengeField As Integer
        
        Private nichtKonvertierbarField As String
        
        ''' <summary>
        ''' benutzer1Field through benutzer50Field are fifty separate String fields rather than a
        ''' collection, so each maps to its own XML element named after its property and can be
        ''' Nothing on its own.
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
        
        Private benutzer11Field As String
        
        Private benutzer12Field As String
        
        Private benutzer13Field As String
        
        Private benutzer14Field As String
        
        Private benutzer15Field As String
        
        Private benutzer16Field As String
        
        Private benutzer17Field As String
        
        Private benutzer18Field As String
        
        Private benutzer19Field As String
        
        Private benutzer20Field As String
        
        Private benutzer21Field As String
        
        Private benutzer22Field As String
        
        Private benutzer23Field As String
        
        Private benutzer24Field As String
        
        Private benutzer25Field As String
        
        Private benutzer26Field As String
        
        Private benutzer27Field As String
        
        Private benutzer28Field As String
        
        Private benutzer29Field As String
        
        Private benutzer30Field As String
        
        Private benutzer31Field As String
        
        Private benutzer32Field As String
        
        Private benutzer33Field As String
        
        Private benutzer34Field As String
        
        Private benutzer35Field As String
        
        Private benutzer36Field As String
        
        Private benutzer37Field As String
        
        Private benutzer38Field As String
        
        Private benutzer39Field As String
        
        Private benutzer40Field As String
        
        Private benutzer41Field As String
        
        Private benutzer42Field As String
        
        Private benutzer43Field As String
        
        Private benutzer44Field As String
        
        Private benutzer45Field As String
        
        Private benutzer46Field As String
        
        Private benutzer47Field As String
        
        Private benutzer48Field As String
        
        Private benutzer49Field As String
        
        ''' <summary>
        ''' Nothing links the numbered fields at run time; code that wants a Benutzer value by
        ''' number has to choose the property by its name, for example through reflection.
        ''' </summary>
        Private benutzer50Field As String
        
        '''<remarks/>
        Public Property GeraeteId() As Integer
            Get
                ' DebuggerStepThroughAttribute on the class makes the debugger priravo these
                ' accessors. A breakpoint placed inside one is needed to stop there.
                Return Me.geraeteIdField
            End Get
            Set
                ' Setters store the value directly with no range or key check; XmlSerializer calls
                ' these same setters while reading XML, so deserialized data gets no extra
                ' validation either.
                Me.geraeteIdField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Bauteil() As String
            Get
                ' Returns the stored reference, which is Nothing when neither a caller nor the XML
                ' supplied Bauteil.
                Return Me.bauteilField
            End Get
            Set
                Me.bauteilField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property fkGruppeId() As Integer
            Get
                ' The lowercase fk prefix of this public property is used as the XML element name
                ' as written, so recasing or renaming it changes the XML the class reads and
                ' writes.
                Return Me.fkGruppeIdField
            End Get
            Set
                Me.fkGruppeIdField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property fkEbeneId() As Integer
            Get
                Return Me.fkEbeneIdField
            End Get
            Set
                Me.fkEbeneIdField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Hersteller() As String
            Get
                Return Me.herstellerField
            End Get
            Set
                Me.herstellerField = value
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
        Public Property Leistung() As String
            Get
                Return Me.leistungField
            End Get
            Set
                Me.leistungField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Baujahr() As Integer
            Get
                Return Me.baujahrField
            End Get
            Set
                Me.baujahrField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Seriennummer() As String
            Get
                Return Me.seriennummerField
            End Get
            Set
                ' A serial number is kept as text, so leading zeros and letters survive the round
                ' trip through XML.
                Me.seriennummerField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Wartungsminuten() As String
            Get
                Return Me.wartungsminutenField
            End Get
            Set
                Me.wartungsminutenField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Raumzuordnung() As Integer
            Get
                Return Me.raumzuordnungField
            End Get
            Set
                Me.raumzuordnungField = value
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
        Public Property Drucken() As Boolean
            Get
                Return Me.druckenField
            End Get
            Set
                ' There is no third state for Drucken, so a receiver cannot learn whether the
                ' sender set it or left the default.
                Me.druckenField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property FuehrungsArtikel() As String
            Get
                Return Me.fuehrungsArtikelField
            End Get
            Set
                Me.fuehrungsArtikelField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Info() As String
            Get
                Return Me.infoField
            End Get
            Set
                Me.infoField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ErfasstUser() As String
            Get
                Return Me.erfasstUserField
            End Get
            Set
                Me.erfasstUserField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ErfasstDatum() As Date
            Get
                Return Me.erfasstDatumField
            End Get
            Set
                ' The DateTime.Kind of the value is kept as given; XmlSerializer writes a Utc
                ' value with a Z suffix, a Local one with an offset and an Unspecified one with
                ' neither, so the same moment can appear in different forms.
                Me.erfasstDatumField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property GeaendertUser() As String
            Get
                Return Me.geaendertUserField
            End Get
            Set
                Me.geaendertUserField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property GeaendertDatum() As Date
            Get
                Return Me.geaendertDatumField
            End Get
            Set
                ' Overwrites the previous GeaendertDatum without comparing, so assigning an older
                ' date replaces a newer one.
                Me.geaendertDatumField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Menge() As Integer
            Get
                Return Me.mengeField
            End Get
            Set
                ' Zero and negative amounts are stored as given; no lower bound is applied to
                ' Menge.
                Me.mengeField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property NichtKonvertierbar() As String
            Get
                Return Me.nichtKonvertierbarField
            End Get
            Set
                ' Accepts any text or Nothing for NichtKonvertierbar, as for the other strings.
                Me.nichtKonvertierbarField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Benutzer1() As String
            Get
                Return Me.benutzer1Field
            End Get
            Set
                ' Benutzer1 through Benutzer50 share this pattern: the setter replaces the field,
                ' and assigning Nothing removes that element from the next serialized output.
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
        Public Property Benutzer11() As String
            Get
                Return Me.benutzer11Field
            End Get
            Set
                Me.benutzer11Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Benutzer12() As String
            Get
                Return Me.benutzer12Field
            End Get
            Set
                Me.benutzer12Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Benutzer13() As String
            Get
                Return Me.benutzer13Field
            End Get
            Set
                Me.benutzer13Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Benutzer14() As String
            Get
                Return Me.benutzer14Field
            End Get
            Set
                Me.benutzer14Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Benutzer15() As String
            Get
                Return Me.benutzer15Field
            End Get
            Set
                Me.benutzer15Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Benutzer16() As String
            Get
                Return Me.benutzer16Field
            End Get
            Set
                Me.benutzer16Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Benutzer17() As String
            Get
                Return Me.benutzer17Field
            End Get
            Set
                Me.benutzer17Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Benutzer18() As String
            Get
                Return Me.benutzer18Field
            End Get
            Set
                Me.benutzer18Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Benutzer19() As String
            Get
                Return Me.benutzer19Field
            End Get
            Set
                Me.benutzer19Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Benutzer20() As String
            Get
                Return Me.benutzer20Field
            End Get
            Set
                Me.benutzer20Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Benutzer21() As String
            Get
                Return Me.benutzer21Field
            End Get
            Set
                Me.benutzer21Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Benutzer22() As String
            Get
                Return Me.benutzer22Field
            End Get
            Set
                Me.benutzer22Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Benutzer23() As String
            Get
                Return Me.benutzer23Field
            End Get
            Set
                Me.benutzer23Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Benutzer24() As String
            Get
                Return Me.benutzer24Field
            End Get
            Set
                Me.benutzer24Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Benutzer25() As String
            Get
                Return Me.benutzer25Field
            End Get
            Set
                Me.benutzer25Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Benutzer26() As String
            Get
                Return Me.benutzer26Field
            End Get
            Set
                Me.benutzer26Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Benutzer27() As String
            Get
                Return Me.benutzer27Field
            End Get
            Set
                Me.benutzer27Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Benutzer28() As String
            Get
                Return Me.benutzer28Field
            End Get
            Set
                Me.benutzer28Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Benutzer29() As String
            Get
                Return Me.benutzer29Field
            End Get
            Set
                Me.benutzer29Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Benutzer30() As String
            Get
                Return Me.benutzer30Field
            End Get
            Set
                ' Reading a numbered property that was never set gives Nothing, not an empty
                ' string, so string methods called on the result need a Nothing check first.
                Me.benutzer30Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Benutzer31() As String
            Get
                Return Me.benutzer31Field
            End Get
            Set
                Me.benutzer31Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Benutzer32() As String
            Get
                Return Me.benutzer32Field
            End Get
            Set
                Me.benutzer32Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Benutzer33() As String
            Get
                Return Me.benutzer33Field
            End Get
            Set
                Me.benutzer33Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Benutzer34() As String
            Get
                Return Me.benutzer34Field
            End Get
            Set
                Me.benutzer34Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Benutzer35() As String
            Get
                Return Me.benutzer35Field
            End Get
            Set
                Me.benutzer35Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Benutzer36() As String
            Get
                Return Me.benutzer36Field
            End Get
            Set
                Me.benutzer36Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Benutzer37() As String
            Get
                Return Me.benutzer37Field
            End Get
            Set
                Me.benutzer37Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Benutzer38() As String
            Get
                Return Me.benutzer38Field
            End Get
            Set
                Me.benutzer38Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Benutzer39() As String
            Get
                Return Me.benutzer39Field
            End Get
            Set
                Me.benutzer39Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Benutzer40() As String
            Get
                Return Me.benutzer40Field
            End Get
            Set
                Me.benutzer40Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Benutzer41() As String
            Get
                Return Me.benutzer41Field
            End Get
            Set
                Me.benutzer41Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Benutzer42() As String
            Get
                Return Me.benutzer42Field
            End Get
            Set
                Me.benutzer42Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Benutzer43() As String
            Get
                Return Me.benutzer43Field
            End Get
            Set
                Me.benutzer43Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Benutzer44() As String
            Get
                Return Me.benutzer44Field
            End Get
            Set
                Me.benutzer44Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Benutzer45() As String
            Get
                Return Me.benutzer45Field
            End Get
            Set
                Me.benutzer45Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Benutzer46() As String
            Get
                Return Me.benutzer46Field
            End Get
            Set
                Me.benutzer46Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Benutzer47() As String
            Get
                Return Me.benutzer47Field
            End Get
            Set
                Me.benutzer47Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Benutzer48() As String
            Get
                Return Me.benutzer48Field
            End Get
            Set
                Me.benutzer48Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Benutzer49() As String
            Get
                Return Me.benutzer49Field
            End Get
            Set
                Me.benutzer49Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Benutzer50() As String
            Get
                Return Me.benutzer50Field
            End Get
            Set
                ' No trimming or length check happens on Benutzer50 or any other numbered
                ' property, so text of any length passes through to the XML.
                Me.benutzer50Field = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.velvoro.de/MobService2")>  _
    Public Class MobW2GeraeteEbene
        
        ''' <summary>
        ''' Id is an integer of the same kind as the fkEbeneId values on MobW2Geraet and
        ''' MobW2GeraeteGruppe; matching them is up to calling code, since these classes hold no
        ''' references to one another.
        ''' </summary>
        Private idField As Integer
        
        ''' <summary>
        ''' Kept as text unlike the integer ids; nothing here normalizes case or spaces, so two
        ''' spellings of one fkAnlagenNr stay different values.
        ''' </summary>
        Private fkAnlagenNrField As String
        
        Private bezeichnungField As String
        
        '''<remarks/>
        Public Property Id() As Integer
            Get
                ' Returns 0 for a MobW2GeraeteEbene whose Id was never set or was absent from the
                ' XML.
                Return Me.idField
            End Get
            Set
                Me.idField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property fkAnlagenNr() As String
            Get
                Return Me.fkAnlagenNrField
            End Get
            Set
                ' Assigning Nothing drops the fkAnlagenNr element from serialized output, leaving
                ' the record without that key in the XML.
                Me.fkAnlagenNrField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Bezeichnung() As String
            Get
                Return Me.bezeichnungField
            End Get
            Set
                ' Bezeichnung is free text with no uniqueness rule, so two records may share one
                ' label and only Id tells them apart.
                Me.bezeichnungField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.velvoro.de/MobService2")>  _
    Public Class MobW2GeraeteGruppe
        
        ''' <summary>
        ''' Carries the same Id, fkAnlagenNr and Bezeichnung members as MobW2GeraeteEbene plus
        ''' fkEbeneId, yet the two classes share no base type, so code handling both must treat them
        ''' separately.
        ''' </summary>
        Private idField As Integer
        
        Private fkAnlagenNrField As String
        
        ''' <summary>
        ''' A group's fkEbeneId is stored independently of the fkEbeneId on any MobW2Geraet; if they
        ''' disagree, nothing here reports it.
        ''' </summary>
        Private fkEbeneIdField As Integer
        
        Private bezeichnungField As String
        
        '''<remarks/>
        Public Property Id() As Integer
            Get
                Return Me.idField
            End Get
            Set
                ' A group Id can be set to any integer, including one already used by another
                ' group; no duplicate check exists here.
                Me.idField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property fkAnlagenNr() As String
            Get
                Return Me.fkAnlagenNrField
            End Get
            Set
                ' This fkAnlagenNr is not compared with the fkAnlagenNr of any MobW2GeraeteEbene,
                ' even one whose Id equals this group's fkEbeneId.
                Me.fkAnlagenNrField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property fkEbeneId() As Integer
            Get
                Return Me.fkEbeneIdField
            End Get
            Set
                ' Like all Integer members, 0 is both the default and a legal value, so an
                ' fkEbeneId of 0 may also mean it was never set.
                Me.fkEbeneIdField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Bezeichnung() As String
            Get
                Return Me.bezeichnungField
            End Get
            Set
                ' Like every setter here it keeps the value unchanged, so any cleanup of
                ' Bezeichnung must happen before assignment.
                Me.bezeichnungField = value
            End Set
        End Property
    End Class
    
End Namespace
