Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace de.velvoro.mob
    
    '''<remarks/>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.velvoro.de/MobService2")>  _
    Public Class MobAdresse
        
        ''' <summary>
        ''' Only the public read-write properties below are exchanged as XML; the private fields are
        ''' not. Each property becomes a child element named exactly after the property, in the
        ''' service namespace given by XmlTypeAttribute. Renaming a property therefore changes what
        ''' goes over the wire. Elements are written in the order the properties are declared.
        ''' </summary>
        Private adrNrGesField As String
        
        ''' <summary>
        ''' AdrNrA is a String while AdrNrN is an Integer, so the same digits travel differently:
        ''' "007" assigned here is sent and read back as "007", but as AdrNrN it would come back as
        ''' 7. No code in this class builds AdrNrGes from these two or checks that the three agree,
        ''' so each one must be set on its own.
        ''' </summary>
        Private adrNrAField As String
        
        ''' <summary>
        ''' For Integer properties, a missing element and an explicit 0 both read as 0.
        ''' </summary>
        Private adrNrNField As Integer
        
        ''' <summary>
        ''' No constructor is declared in MobAdresse, so XmlSerializer uses the implicit public
        ''' parameterless one when it reads a record. If a constructor with parameters is added, an
        ''' explicit parameterless one must be added too, or deserialization fails. The class is
        ''' also marked Serializable, so serializers that work on fields rather than properties
        ''' store these private field names. Renaming a field can therefore matter to them, even
        ''' though the XML element names come only from the properties.
        ''' </summary>
        Private adressArtField As Integer
        
        ''' <summary>
        ''' AnredeId and Anrede are stored apart in the same way as OrtId and Ort. A caller that
        ''' changes one must change the other itself if the two are to match.
        ''' </summary>
        Private anredeIdField As Integer
        
        Private anredeField As String
        
        Private nameField As String
        
        Private vornameField As String
        
        Private zusatzField As String
        
        ''' <summary>
        ''' Strasse and StrassePstf are independent strings. Filling one neither clears nor copies
        ''' the other, so a record may carry both or neither, and each is written only when it is
        ''' not Nothing.
        ''' </summary>
        Private strasseField As String
        
        Private strassePstfField As String
        
        ''' <summary>
        ''' OrtId and Ort are kept separately. Setting one never updates the other, and the same
        ''' holds for OrtPstfId and OrtPstf.
        ''' </summary>
        Private ortIdField As Integer
        
        Private ortField As String
        
        ''' <summary>
        ''' PLZ is kept as text, so a leading zero survives the round trip: "0123" goes out and
        ''' comes back as "0123", where an Integer would turn it into 123. Letters and spaces are
        ''' kept as well, since nothing parses the value.
        ''' </summary>
        Private pLZField As String
        
        ''' <summary>
        ''' Land is free text. No list of codes is checked here, and the value is sent exactly as it
        ''' was assigned.
        ''' </summary>
        Private landField As String
        
        Private ortPstfIdField As Integer
        
        Private ortPstfField As String
        
        Private pLZPstfField As String
        
        ''' <summary>
        ''' SperrVermerk and SperrVermerkText change independently. This class allows a nonzero
        ''' SperrVermerk with SperrVermerkText left as Nothing, and in that case only the Integer
        ''' element is written.
        ''' </summary>
        Private sperrVermerkField As Integer
        
        Private sperrVermerkTextField As String
        
        Private hinweisField As String
        
        ''' <summary>
        ''' Selekt1Id with Selekt1 and Selekt2Id with Selekt2 form two pairs of a number and a text.
        ''' As with OrtId and Ort, neither half of a pair is derived from the other.
        ''' </summary>
        Private selekt1IdField As Integer
        
        Private selekt1Field As String
        
        Private selekt2IdField As Integer
        
        Private selekt2Field As String
        
        ''' <summary>
        ''' A missing element reads as False, and False is also sent when the value was never set.
        ''' </summary>
        Private mahnSperreField As Boolean
        
        ''' <summary>
        ''' DebitKreditNr is a String, so its content is never parsed or range-checked here. A value
        ''' such as "12 34" is stored and sent with the space in it.
        ''' </summary>
        Private debitKreditNrField As String
        
        Private kSTField As String
        
        ''' <summary>
        ''' SonderFaktor and GenerellerNachlass hold whole numbers only. Under Option Strict Off a
        ''' Double or Decimal can be assigned to them, and VB rounds a tie to the nearest even whole
        ''' number, so 2.5 is stored as 2 and 3.5 as 4.
        ''' </summary>
        Private sonderFaktorField As Integer
        
        Private generellerNachlassField As Integer
        
        Private zahlungsKonditionField As Integer
        
        ''' <summary>
        ''' UmsatzSteuerID is kept as text with no format check, so spaces or lowercase letters
        ''' assigned here reach the service unchanged.
        ''' </summary>
        Private umsatzSteuerIDField As String
        
        Private eigeneKundenNrField As String
        
        Private infoTextField As String
        
        ''' <summary>
        ''' Benutzerfeld1 to Benutzerfeld5 are five fixed string slots, not an array. Each one has
        ''' its own element name, and a slot left as Nothing is skipped without shifting the others,
        ''' so Benutzerfeld3 can be sent while 1 and 2 are absent.
        ''' </summary>
        Private benutzerfeld1Field As String
        
        Private benutzerfeld2Field As String
        
        Private benutzerfeld3Field As String
        
        Private benutzerfeld4Field As String
        
        Private benutzerfeld5Field As String
        
        ''' <summary>
        ''' UserErfasst and DatumErfasst are separate members. Setting the user does not stamp the
        ''' current time, and setting the date does not fill in a user, so callers that want both
        ''' must set both.
        ''' </summary>
        Private userErfasstField As String
        
        ''' <summary>
        ''' Date is a value type, so XmlSerializer always writes it. A missing element reads as
        ''' Date.MinValue, 0001-01-01T00:00:00. How the time zone appears in the XML depends on the
        ''' Kind of the value assigned: Local adds the local offset, Utc adds Z, and Unspecified
        ''' adds neither.
        ''' </summary>
        Private datumErfasstField As Date
        
        Private userAenderungField As String
        
        ''' <summary>
        ''' The same Date rules apply as for DatumErfasst: the value is always written, and
        ''' Date.MinValue stands in when nothing was sent.
        ''' </summary>
        Private datumAenderungField As Date
        
        ''' <summary>
        ''' UserLetzterZugriff and DatumLetzterZugriff are paired the same way as UserErfasst and
        ''' DatumErfasst: two members with no link between them.
        ''' </summary>
        Private userLetzterZugriffField As String
        
        Private datumLetzterZugriffField As Date
        
        ''' <summary>
        ''' AbteilungsNr here and AbtNr in MobAuftrag are different elements with different names. A
        ''' value set on a MobAdresse is not copied into the orders held in
        ''' MontJournHistoryItemsContainer.
        ''' </summary>
        Private abteilungsNrField As Integer
        
        ''' <summary>
        ''' Decimal keeps the exact decimal digits that were received, with no binary rounding. For
        ''' example, 48.1371 stays 48.1371 after a round trip. A missing element reads as 0, which
        ''' cannot be told apart from a real coordinate of 0.
        ''' </summary>
        Private latitudeField As Decimal
        
        ''' <summary>
        ''' Longitude behaves like Latitude as a Decimal. Decimal also keeps its scale, so 11.50 is
        ''' written as 11.50 rather than 11.5. When reading, xs:decimal text has no exponent form,
        ''' so an element holding 1E1 makes deserialization fail. No range is checked, so a value
        ''' such as 200 is kept and sent.
        ''' </summary>
        Private longitudeField As Decimal
        
        ''' <summary>
        ''' Kontakt1Id to Kontakt3Id are plain integers, and nothing here checks them against
        ''' KontakteItemsContainer.
        ''' </summary>
        Private kontakt1IdField As Integer
        
        Private kontakt2IdField As Integer
        
        Private kontakt3IdField As Integer
        
        ''' <summary>
        ''' A Nothing array writes no element at all, and a missing element reads back as Nothing.
        ''' An empty array writes an empty element and reads back as a zero-length array. Code that
        ''' loops over these containers must check for Nothing first, because a For Each over
        ''' Nothing throws NullReferenceException.
        ''' </summary>
        Private kontakteItemsContainerField() As MobKontakt
        
        ''' <summary>
        ''' AnsprechpartnerItemsContainer follows the same rules for Nothing and empty arrays as
        ''' KontakteItemsContainer. Inside its element, each entry is written as a child element
        ''' named MobAnsprechpartner, after its type.
        ''' </summary>
        Private ansprechpartnerItemsContainerField() As MobAnsprechpartner
        
        ''' <summary>
        ''' Each order in this history carries its own copies of address fields such as AdrNrGes,
        ''' Name and Ort. Changing this record's Name does not touch them. XmlSerializer keeps no
        ''' object identity, so one MobAuftrag instance placed in two lists is written twice and
        ''' read back as two separate objects.
        ''' </summary>
        Private montJournHistoryItemsContainerField() As MobAuftrag
        
        '''<remarks/>
        Public Property AdrNrGes() As String
            Get
                ' The field is returned as is. A string the service never sent reads as Nothing,
                ' not as an empty string.
                Return Me.adrNrGesField
            End Get
            Set
                ' No trimming, length check or validation happens here. Whatever is assigned is
                ' sent unchanged.
                Me.adrNrGesField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property AdrNrA() As String
            Get
                ' The class carries DebuggerStepThroughAttribute, so the debugger steps over these
                ' accessors rather than into them. Watching the property shows its value without
                ' stepping.
                Return Me.adrNrAField
            End Get
            Set
                Me.adrNrAField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property AdrNrN() As Integer
            Get
                Return Me.adrNrNField
            End Get
            Set
                ' Under Option Strict Off a String can be assigned here, and it is converted at
                ' run time: "42" stores 42, while "4a" throws InvalidCastException and the field
                ' keeps its old value. The same holds for every Integer property in this file.
                Me.adrNrNField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property AdressArt() As Integer
            Get
                ' Reading a record and sending it back adds elements. Every Integer, Boolean,
                ' Decimal and Date member that the service left out goes back as 0, False or
                ' Date.MinValue, and the receiver cannot tell these from real values.
                Return Me.adressArtField
            End Get
            Set
                Me.adressArtField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property AnredeId() As Integer
            Get
                Return Me.anredeIdField
            End Get
            Set
                Me.anredeIdField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Anrede() As String
            Get
                Return Me.anredeField
            End Get
            Set
                Me.anredeField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Name() As String
            Get
                Return Me.nameField
            End Get
            Set
                ' An empty string and Nothing are written differently. An empty string gives an
                ' empty Name element, which the receiver sees as present, while Nothing writes no
                ' Name element at all.
                Me.nameField = value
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
        Public Property Strasse() As String
            Get
                Return Me.strasseField
            End Get
            Set
                Me.strasseField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property StrassePstf() As String
            Get
                Return Me.strassePstfField
            End Get
            Set
                Me.strassePstfField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property OrtId() As Integer
            Get
                Return Me.ortIdField
            End Get
            Set
                Me.ortIdField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Ort() As String
            Get
                Return Me.ortField
            End Get
            Set
                Me.ortField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property PLZ() As String
            Get
                Return Me.pLZField
            End Get
            Set
                Me.pLZField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Land() As String
            Get
                Return Me.landField
            End Get
            Set
                Me.landField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property OrtPstfId() As Integer
            Get
                Return Me.ortPstfIdField
            End Get
            Set
                Me.ortPstfIdField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property OrtPstf() As String
            Get
                Return Me.ortPstfField
            End Get
            Set
                Me.ortPstfField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property PLZPstf() As String
            Get
                Return Me.pLZPstfField
            End Get
            Set
                ' PLZPstf is independent of PLZ. Setting PLZ to Nothing leaves PLZPstf as it was,
                ' and the two may hold different values.
                Me.pLZPstfField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property SperrVermerk() As Integer
            Get
                Return Me.sperrVermerkField
            End Get
            Set
                Me.sperrVermerkField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property SperrVermerkText() As String
            Get
                Return Me.sperrVermerkTextField
            End Get
            Set
                Me.sperrVermerkTextField = value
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
        Public Property Selekt1Id() As Integer
            Get
                Return Me.selekt1IdField
            End Get
            Set
                Me.selekt1IdField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Selekt1() As String
            Get
                Return Me.selekt1Field
            End Get
            Set
                Me.selekt1Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Selekt2Id() As Integer
            Get
                Return Me.selekt2IdField
            End Get
            Set
                Me.selekt2IdField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Selekt2() As String
            Get
                Return Me.selekt2Field
            End Get
            Set
                Me.selekt2Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property MahnSperre() As Boolean
            Get
                Return Me.mahnSperreField
            End Get
            Set
                ' When a record is read, the MahnSperre element text must be true, false, 1 or 0,
                ' in lowercase. Text such as True with a capital letter makes deserialization of
                ' the whole record fail.
                Me.mahnSperreField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property DebitKreditNr() As String
            Get
                Return Me.debitKreditNrField
            End Get
            Set
                Me.debitKreditNrField = value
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
        Public Property SonderFaktor() As Integer
            Get
                ' Nothing in these classes converts between SonderFaktor and GenerellerNachlass or
                ' applies either one to an amount. Both values are only carried.
                Return Me.sonderFaktorField
            End Get
            Set
                Me.sonderFaktorField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property GenerellerNachlass() As Integer
            Get
                Return Me.generellerNachlassField
            End Get
            Set
                Me.generellerNachlassField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ZahlungsKondition() As Integer
            Get
                Return Me.zahlungsKonditionField
            End Get
            Set
                Me.zahlungsKonditionField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property UmsatzSteuerID() As String
            Get
                Return Me.umsatzSteuerIDField
            End Get
            Set
                Me.umsatzSteuerIDField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property EigeneKundenNr() As String
            Get
                Return Me.eigeneKundenNrField
            End Get
            Set
                Me.eigeneKundenNrField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property InfoText() As String
            Get
                ' InfoText may contain characters such as < and &. The serializer escapes them
                ' when writing and restores them when reading, so callers assign plain text, and
                ' any XML placed in the string is sent as text, not as markup.
                Return Me.infoTextField
            End Get
            Set
                Me.infoTextField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Benutzerfeld1() As String
            Get
                Return Me.benutzerfeld1Field
            End Get
            Set
                Me.benutzerfeld1Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Benutzerfeld2() As String
            Get
                Return Me.benutzerfeld2Field
            End Get
            Set
                Me.benutzerfeld2Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Benutzerfeld3() As String
            Get
                Return Me.benutzerfeld3Field
            End Get
            Set
                Me.benutzerfeld3Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Benutzerfeld4() As String
            Get
                Return Me.benutzerfeld4Field
            End Get
            Set
                Me.benutzerfeld4Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Benutzerfeld5() As String
            Get
                Return Me.benutzerfeld5Field
            End Get
            Set
                Me.benutzerfeld5Field = value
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
                ' The Kind of the returned value is whatever deserialization produced. Text ending
                ' in Z gives Utc, text with an offset is converted to local time with Kind Local,
                ' and text with neither gives Unspecified. Date comparisons ignore Kind, so
                ' comparing a Utc value with DateTime.Now is off by the local offset.
                Return Me.datumErfasstField
            End Get
            Set
                ' Assigning Nothing stores Date.MinValue, the same value as never assigning, so
                ' this element can neither be sent empty nor left out.
                Me.datumErfasstField = value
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
        Public Property DatumAenderung() As Date
            Get
                ' No check keeps DatumAenderung at or after DatumErfasst. Both are stored as
                ' given.
                Return Me.datumAenderungField
            End Get
            Set
                Me.datumAenderungField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property UserLetzterZugriff() As String
            Get
                Return Me.userLetzterZugriffField
            End Get
            Set
                Me.userLetzterZugriffField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property DatumLetzterZugriff() As Date
            Get
                ' DatumLetzterZugriff follows the same Date rules as DatumErfasst, so a record
                ' that never carried this element reports Date.MinValue here.
                Return Me.datumLetzterZugriffField
            End Get
            Set
                Me.datumLetzterZugriffField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property AbteilungsNr() As Integer
            Get
                Return Me.abteilungsNrField
            End Get
            Set
                Me.abteilungsNrField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Latitude() As Decimal
            Get
                Return Me.latitudeField
            End Get
            Set
                ' Under Option Strict Off a Double can be assigned here, and it is converted to
                ' Decimal at run time. That conversion keeps at most 15 significant digits, so any
                ' further digits of the Double are lost, and Double.NaN or an infinity throws
                ' OverflowException.
                Me.latitudeField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Longitude() As Decimal
            Get
                Return Me.longitudeField
            End Get
            Set
                Me.longitudeField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Kontakt1Id() As Integer
            Get
                Return Me.kontakt1IdField
            End Get
            Set
                Me.kontakt1IdField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Kontakt2Id() As Integer
            Get
                Return Me.kontakt2IdField
            End Get
            Set
                Me.kontakt2IdField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Kontakt3Id() As Integer
            Get
                Return Me.kontakt3IdField
            End Get
            Set
                Me.kontakt3IdField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property KontakteItemsContainer() As MobKontakt()
            Get
                ' The array itself is returned, not a copy. Replacing an entry through the
                ' returned array changes this record directly.
                Return Me.kontakteItemsContainerField
            End Get
            Set
                ' The caller's array is stored as is. If the caller changes it later, those
                ' changes show up here and in the next serialization.
                Me.kontakteItemsContainerField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property AnsprechpartnerItemsContainer() As MobAnsprechpartner()
            Get
                Return Me.ansprechpartnerItemsContainerField
            End Get
            Set
                ' A VB array cannot grow in place. To add an entry, copy the array into a longer
                ' one, for example with ReDim Preserve on a local variable, and assign the result
                ' back here. Resizing only the local variable that holds the returned array leaves
                ' this record holding the old array.
                Me.ansprechpartnerItemsContainerField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property MontJournHistoryItemsContainer() As MobAuftrag()
            Get
                Return Me.montJournHistoryItemsContainerField
            End Get
            Set
                ' The same array can be assigned to several MobAdresse records, and they then
                ' share it: a change made through one shows in all of them until one is given a
                ' new array. MobAuftrag has no member of type MobAdresse, so this history never
                ' leads back to its owner.
                Me.montJournHistoryItemsContainerField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.velvoro.de/MobService2")>  _
    Public Class MobAuftrag
        
        ''' <summary>
        ''' This record follows the same XML rules as MobAdresse. Integer, Boolean, Double and Date
        ''' properties are always written, and a missing element reads as 0, False, 0.0 or
        ''' Date.MinValue, so absence and a real zero look the same. String properties left as
        ''' Nothing are not written.
        ''' </summary>
        Private mobileIDField As Integer
        
        ''' <summary>
        ''' MobAuftrag also declares no constructor, so XmlSerializer uses the implicit
        ''' parameterless one, as in MobAdresse. MontJournID and MobileID are two separate Integers,
        ''' and neither is derived from the other. Both read as 0 when missing, so on the reading
        ''' side 0 alone cannot tell a new order from one whose element was not sent.
        ''' </summary>
        Private montJournIDField As Integer
        
        ''' <summary>
        ''' Montageauftragsnummer is a String, so leading zeros and letters are kept. No code here
        ''' ties it to MontJournID or ExtAuftragsNummer.
        ''' </summary>
        Private montageauftragsnummerField As String
        
        Private vorgangsNrField As String
        
        Private vorgangsArtField As Integer
        
        Private betreffField As String
        
        ''' <summary>
        ''' TerminId is stored apart from Termin and TerminBis, and changing either date leaves it
        ''' as it was.
        ''' </summary>
        Private terminIdField As Integer
        
        ''' <summary>
        ''' Termin and TerminBis are stored independently. Nothing here checks that one comes before
        ''' the other, so any pair is kept and sent exactly as given.
        ''' </summary>
        Private terminField As Date
        
        ''' <summary>
        ''' A Date cannot be empty, so TerminBis reads as Date.MinValue when the element is absent,
        ''' which is earlier than any real Termin. Code that computes TerminBis minus Termin then
        ''' gets a large negative TimeSpan rather than zero, so it should check for Date.MinValue
        ''' first.
        ''' </summary>
        Private terminBisField As Date
        
        ''' <summary>
        ''' This order keeps its own AdrNrGes text. Nothing here looks it up in a MobAdresse or
        ''' checks that such an address exists.
        ''' </summary>
        Private adrNrGesField As String
        
        Private nameField As String
        
        Private vornameField As String
        
        Private zusatzField As String
        
        Private strasseField As String
        
        Private pLZField As String
        
        Private ortField As String
        
        ''' <summary>
        ''' Kontakt1 to Kontakt3 are Strings here, while MobAdresse holds Kontakt1Id to Kontakt3Id
        ''' as Integers. These classes do not convert between the two forms, so the text here and
        ''' the ids there can disagree.
        ''' </summary>
        Private kontakt1Field As String
        
        Private kontakt2Field As String
        
        Private kontakt3Field As String
        
        Private auftrGeberField As String
        
        Private intBemField As String
        
        Private kategorieField As String
        
        Private regieZuProjektField As String
        
        Private abtNrField As Integer
        
        Private wAnlagenNrField As String
        
        Private bemerkungField As String
        
        Private statusField As Integer
        
        Private auftrErledigtField As Integer
        
        Private auftrErledigtZusatzField As String
        
        Private auftrAusgefArbField As String
        
        ''' <summary>
        ''' CreateUser with CreateDate and EditUser with EditDate are set separately. Nothing here
        ''' fills in the dates or keeps EditDate later than CreateDate.
        ''' </summary>
        Private createUserField As String
        
        Private createDateField As Date
        
        Private editUserField As String
        
        Private editDateField As Date
        
        ''' <summary>
        ''' The lowercase first letter is part of the element name, and XML names are
        ''' case-sensitive. Renaming this to AnStderfUeberg would make the service's element go
        ''' unmatched, so the value would always read as False.
        ''' </summary>
        Private anStderfUebergField As Boolean
        
        ''' <summary>
        ''' No "no date" state exists for a Date. A missing element comes back as Date.MinValue, and
        ''' an unset value is sent as that same date.
        ''' </summary>
        Private wiedervorlageField As Date
        
        ''' <summary>
        ''' MOBStatus is matched with this exact casing because XML element names are
        ''' case-sensitive. An element named MobStatus would leave this field at 0.
        ''' </summary>
        Private mOBStatusField As Integer
        
        ''' <summary>
        ''' The capital ART at the end of MontageauftragsART is also part of the element name and
        ''' must stay as it is.
        ''' </summary>
        Private montageauftragsARTField As Integer
        
        ''' <summary>
        ''' Double is written as xs:double, and fractions are held in binary floating point. For
        ''' example, 0.1 + 0.2 gives 0.30000000000000004, not 0.3. Comparing such values exactly can
        ''' therefore fail, and sums should be compared with a tolerance.
        ''' </summary>
        Private planStundenField As Double
        
        ''' <summary>
        ''' The Rech fields are a separate set of strings. Setting them does not read or change
        ''' AdrNrGes, Name or the other address fields of this order.
        ''' </summary>
        Private rechAdrNrGesField As String
        
        Private rechNameField As String
        
        Private rechVornameField As String
        
        Private rechZusatzField As String
        
        Private rechStrasseField As String
        
        Private rechPLZField As String
        
        Private rechOrtField As String
        
        Private extAuftragsNummerField As String
        
        Private unterzeichnerField As String
        
        Private zustellungsartField As Integer
        
        Private hauptmonteurField As Integer
        
        Private qualifikationField As String
        
        ''' <summary>
        ''' The lowercase first letter is part of the element name, as with anStderfUeberg. It must
        ''' stay as it is to match the service.
        ''' </summary>
        Private mobBedarfsmeldungField As Integer
        
        ''' <summary>
        ''' This Double has the same binary-fraction behaviour as PlanStunden.
        ''' </summary>
        Private folgeauftragPlanstundenField As Double
        
        Private folgeauftragBeschreibungField As String
        
        Private folgeauftragField As Integer
        
        ''' <summary>
        ''' TerminISTVon and TerminISTBis follow the Date rules: MinValue when absent, and no
        ''' ordering between them is checked.
        ''' </summary>
        Private terminISTVonField As Date
        
        Private terminISTBisField As Date
        
        ''' <summary>
        ''' Both fk properties keep their lowercase first letter for the same reason as
        ''' anStderfUeberg.
        ''' </summary>
        Private fkAnsprechpartnerIDRechAdrField As Integer
        
        ''' <summary>
        ''' fkAnsprechpartnerIDLieferAdr is a plain Integer. Nothing here checks it against any
        ''' MobAnsprechpartner list, and a missing element gives 0.
        ''' </summary>
        Private fkAnsprechpartnerIDLieferAdrField As Integer
        
        ''' <summary>
        ''' NachunternehmerAdrKuerzel has a lowercase u after Nach, while the two properties below
        ''' it write NachUnternehmer with a capital U. Each spelling is part of its own element
        ''' name, so making them match would break matching with the service.
        ''' </summary>
        Private nachunternehmerAdrKuerzelField As String
        
        Private nachUnternehmerLeistungstextField As String
        
        Private nachUnternehmerKonditionstextField As String
        
        ''' <summary>
        ''' A Boolean is always written. A missing element reads as False.
        ''' </summary>
        Private ampelKennzeichenMobMonteurField As Boolean
        
        Private anlagenartField As Integer
        
        Private unterstatusIdField As Integer
        
        Private infoFuerMonteurField As String
        
        '''<remarks/>
        Public Property MobileID() As Integer
            Get
                ' A missing MobileID element and an explicit 0 both read as 0.
                Return Me.mobileIDField
            End Get
            Set
                ' Under Option Strict Off a Long can be assigned here. It is narrowed at run time,
                ' and a value above 2147483647 throws OverflowException before the field changes.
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
        Public Property VorgangsNr() As String
            Get
                Return Me.vorgangsNrField
            End Get
            Set
                Me.vorgangsNrField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property VorgangsArt() As Integer
            Get
                Return Me.vorgangsArtField
            End Get
            Set
                Me.vorgangsArtField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Betreff() As String
            Get
                Return Me.betreffField
            End Get
            Set
                Me.betreffField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property TerminId() As Integer
            Get
                Return Me.terminIdField
            End Get
            Set
                Me.terminIdField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Termin() As Date
            Get
                ' The serializer writes a full date and time, so a value that holds only a date is
                ' sent with a midnight time part, and the receiver sees a time as well.
                Return Me.terminField
            End Get
            Set
                ' The Kind of the assigned value travels with it, as described for DatumErfasst in
                ' MobAdresse. Date arithmetic ignores Kind, so mixing a Utc Termin with a Local
                ' TerminBis makes a plain subtraction off by the local offset.
                Me.terminField = value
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
        Public Property AdrNrGes() As String
            Get
                Return Me.adrNrGesField
            End Get
            Set
                Me.adrNrGesField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Name() As String
            Get
                ' This returns the order's own copy of the name. It is not read from any
                ' MobAdresse, so it may differ from the Name of the address that holds this order
                ' in its history.
                Return Me.nameField
            End Get
            Set
                Me.nameField = value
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
        Public Property Strasse() As String
            Get
                Return Me.strasseField
            End Get
            Set
                Me.strasseField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property PLZ() As String
            Get
                Return Me.pLZField
            End Get
            Set
                Me.pLZField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Ort() As String
            Get
                Return Me.ortField
            End Get
            Set
                Me.ortField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Kontakt1() As String
            Get
                Return Me.kontakt1Field
            End Get
            Set
                Me.kontakt1Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Kontakt2() As String
            Get
                Return Me.kontakt2Field
            End Get
            Set
                Me.kontakt2Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Kontakt3() As String
            Get
                Return Me.kontakt3Field
            End Get
            Set
                Me.kontakt3Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property AuftrGeber() As String
            Get
                Return Me.auftrGeberField
            End Get
            Set
                Me.auftrGeberField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property IntBem() As String
            Get
                Return Me.intBemField
            End Get
            Set
                Me.intBemField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Kategorie() As String
            Get
                Return Me.kategorieField
            End Get
            Set
                Me.kategorieField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property RegieZuProjekt() As String
            Get
                Return Me.regieZuProjektField
            End Get
            Set
                Me.regieZuProjektField = value
            End Set
        End Property
        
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
        Public Property WAnlagenNr() As String
            Get
                Return Me.wAnlagenNrField
            End Get
            Set
                Me.wAnlagenNrField = value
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
        Public Property Status() As Integer
            Get
                ' Status, MOBStatus and UnterstatusId are three independent integers. Setting one
                ' changes none of the others.
                Return Me.statusField
            End Get
            Set
                ' Any Integer is accepted. No list of allowed values is checked in this class, so
                ' a value the service does not know is still sent.
                Me.statusField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property AuftrErledigt() As Integer
            Get
                ' This integer is independent of AuftrErledigtZusatz, and no link between them is
                ' enforced.
                Return Me.auftrErledigtField
            End Get
            Set
                Me.auftrErledigtField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property AuftrErledigtZusatz() As String
            Get
                Return Me.auftrErledigtZusatzField
            End Get
            Set
                Me.auftrErledigtZusatzField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property AuftrAusgefArb() As String
            Get
                Return Me.auftrAusgefArbField
            End Get
            Set
                Me.auftrAusgefArbField = value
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
                ' Date.MinValue here means either that the element was missing or that it carried
                ' that very date, and no separate flag records which.
                Return Me.createDateField
            End Get
            Set
                Me.createDateField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property EditUser() As String
            Get
                Return Me.editUserField
            End Get
            Set
                Me.editUserField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property EditDate() As Date
            Get
                Return Me.editDateField
            End Get
            Set
                Me.editDateField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property anStderfUeberg() As Boolean
            Get
                ' On reading, the element text must be true, false, 1 or 0, as with MahnSperre in
                ' MobAdresse. Any other text makes deserialization fail.
                Return Me.anStderfUebergField
            End Get
            Set
                Me.anStderfUebergField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Wiedervorlage() As Date
            Get
                ' A test for an unset Wiedervorlage must compare with Date.MinValue, because the
                ' property can never be Nothing. In VB, Wiedervorlage = Nothing compares against
                ' that same default value, so it works as the test.
                Return Me.wiedervorlageField
            End Get
            Set
                Me.wiedervorlageField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property MOBStatus() As Integer
            Get
                Return Me.mOBStatusField
            End Get
            Set
                Me.mOBStatusField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property MontageauftragsART() As Integer
            Get
                Return Me.montageauftragsARTField
            End Get
            Set
                Me.montageauftragsARTField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property PlanStunden() As Double
            Get
                ' The serializer writes a Double in a form that reads back to the same binary
                ' value, tiny remainders included. NaN and the infinities are written as NaN, INF
                ' and -INF. NaN never equals itself, so PlanStunden = Double.NaN is always False;
                ' use Double.IsNaN instead.
                Return Me.planStundenField
            End Get
            Set
                ' Under Option Strict Off a String can be assigned here, and VB converts it using
                ' the current culture. "1,5" gives 1.5 where the comma is the decimal separator
                ' but a different number where it is not, so such assignments depend on the
                ' machine's settings.
                Me.planStundenField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property RechAdrNrGes() As String
            Get
                Return Me.rechAdrNrGesField
            End Get
            Set
                Me.rechAdrNrGesField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property RechName() As String
            Get
                ' RechName may be Nothing while Name is set. Nothing here falls back from one to
                ' the other in either direction.
                Return Me.rechNameField
            End Get
            Set
                Me.rechNameField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property RechVorname() As String
            Get
                Return Me.rechVornameField
            End Get
            Set
                Me.rechVornameField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property RechZusatz() As String
            Get
                Return Me.rechZusatzField
            End Get
            Set
                Me.rechZusatzField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property RechStrasse() As String
            Get
                Return Me.rechStrasseField
            End Get
            Set
                Me.rechStrasseField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property RechPLZ() As String
            Get
                Return Me.rechPLZField
            End Get
            Set
                Me.rechPLZField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property RechOrt() As String
            Get
                Return Me.rechOrtField
            End Get
            Set
                Me.rechOrtField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ExtAuftragsNummer() As String
            Get
                Return Me.extAuftragsNummerField
            End Get
            Set
                Me.extAuftragsNummerField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Unterzeichner() As String
            Get
                Return Me.unterzeichnerField
            End Get
            Set
                Me.unterzeichnerField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Zustellungsart() As Integer
            Get
                Return Me.zustellungsartField
            End Get
            Set
                Me.zustellungsartField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Hauptmonteur() As Integer
            Get
                ' This is stored as an Integer, unlike the string fields around it, and reads as 0
                ' when missing.
                Return Me.hauptmonteurField
            End Get
            Set
                Me.hauptmonteurField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Qualifikation() As String
            Get
                Return Me.qualifikationField
            End Get
            Set
                Me.qualifikationField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property mobBedarfsmeldung() As Integer
            Get
                Return Me.mobBedarfsmeldungField
            End Get
            Set
                Me.mobBedarfsmeldungField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property FolgeauftragPlanstunden() As Double
            Get
                ' Summing this with PlanStunden follows the same binary rules. Rounding with
                ' Math.Round(sum, 2) before comparing removes stray digits, but Math.Round rounds
                ' ties to even by default, so 2.125 becomes 2.12, not 2.13.
                Return Me.folgeauftragPlanstundenField
            End Get
            Set
                Me.folgeauftragPlanstundenField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property FolgeauftragBeschreibung() As String
            Get
                Return Me.folgeauftragBeschreibungField
            End Get
            Set
                Me.folgeauftragBeschreibungField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Folgeauftrag() As Integer
            Get
                ' Folgeauftrag, FolgeauftragPlanstunden and FolgeauftragBeschreibung are set
                ' separately. No check ties them together.
                Return Me.folgeauftragField
            End Get
            Set
                Me.folgeauftragField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property TerminISTVon() As Date
            Get
                ' If only TerminISTVon is set, TerminISTBis stays Date.MinValue, so a duration
                ' computed as TerminISTBis minus TerminISTVon comes out negative rather than zero.
                Return Me.terminISTVonField
            End Get
            Set
                Me.terminISTVonField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property TerminISTBis() As Date
            Get
                Return Me.terminISTBisField
            End Get
            Set
                Me.terminISTBisField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property fkAnsprechpartnerIDRechAdr() As Integer
            Get
                Return Me.fkAnsprechpartnerIDRechAdrField
            End Get
            Set
                Me.fkAnsprechpartnerIDRechAdrField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property fkAnsprechpartnerIDLieferAdr() As Integer
            Get
                Return Me.fkAnsprechpartnerIDLieferAdrField
            End Get
            Set
                Me.fkAnsprechpartnerIDLieferAdrField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property NachunternehmerAdrKuerzel() As String
            Get
                Return Me.nachunternehmerAdrKuerzelField
            End Get
            Set
                Me.nachunternehmerAdrKuerzelField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property NachUnternehmerLeistungstext() As String
            Get
                Return Me.nachUnternehmerLeistungstextField
            End Get
            Set
                Me.nachUnternehmerLeistungstextField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property NachUnternehmerKonditionstext() As String
            Get
                Return Me.nachUnternehmerKonditionstextField
            End Get
            Set
                Me.nachUnternehmerKonditionstextField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property AmpelKennzeichenMobMonteur() As Boolean
            Get
                Return Me.ampelKennzeichenMobMonteurField
            End Get
            Set
                Me.ampelKennzeichenMobMonteurField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Anlagenart() As Integer
            Get
                ' A missing element reads as 0.
                Return Me.anlagenartField
            End Get
            Set
                Me.anlagenartField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property UnterstatusId() As Integer
            Get
                Return Me.unterstatusIdField
            End Get
            Set
                Me.unterstatusIdField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property InfoFuerMonteur() As String
            Get
                ' The text is returned as plain characters. Markup characters that were escaped in
                ' the XML arrive here unescaped.
                Return Me.infoFuerMonteurField
            End Get
            Set
                Me.infoFuerMonteurField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.velvoro.de/MobService2")>  _
    Public Class MobAdressen
        
        ''' <summary>
        ''' This is a wrapper that lets a list of addresses travel as one object. The same rules
        ''' apply as for the containers in MobAdresse: Nothing means no element is written, and a
        ''' missing element reads back as Nothing rather than an empty array. Each entry is written
        ''' as a child element named after its type.
        ''' </summary>
        Private itemsContainerField() As MobAdresse
        
        '''<remarks/>
        Public Property ItemsContainer() As MobAdresse()
            Get
                ' The stored array is returned without copying, as with the containers in
                ' MobAdresse.
                Return Me.itemsContainerField
            End Get
            Set
                ' A list to send can be turned into this array with ToArray on a List(Of
                ' MobAdresse). The wrapper keeps only that array reference, so later changes to
                ' the MobAdresse objects in it still appear when it is serialized.
                Me.itemsContainerField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.velvoro.de/MobService2")>  _
    Public Class MobW2AntrittsPrioritaet
        
        ''' <summary>
        ''' Kennziffer and Farbe are Integers: they are always written, and a missing element reads
        ''' as 0. Nothing here enforces that Kennziffer values are unique across a list.
        ''' </summary>
        Private kennzifferField As Integer
        
        Private beschreibungField As String
        
        Private farbeField As Integer
        
        '''<remarks/>
        Public Property Kennziffer() As Integer
            Get
                ' The value is returned as stored, or 0 if it was never received.
                Return Me.kennzifferField
            End Get
            Set
                ' Kennziffer values are not kept unique, so turning a list of these into a
                ' Dictionary keyed by Kennziffer with ToDictionary throws ArgumentException at the
                ' first duplicate.
                Me.kennzifferField = value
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
        Public Property Farbe() As Integer
            Get
                ' The value is returned as stored. Negative values are kept, since no range is
                ' checked.
                Return Me.farbeField
            End Get
            Set
                Me.farbeField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.velvoro.de/MobService2")>  _
    Public Class MobW2LogbuchArt
        
        ''' <summary>
        ''' This is a plain Id and Art pair. Id reads as 0 when missing, and no uniqueness is
        ''' checked.
        ''' </summary>
        Private idField As Integer
        
        ''' <summary>
        ''' MobW2LogbuchArt and MobW2MessdatenArten both have an Integer Id and a String Art, but
        ''' they share no base class or interface here, so code written for one type cannot take the
        ''' other.
        ''' </summary>
        Private artField As String
        
        '''<remarks/>
        Public Property Id() As Integer
            Get
                Return Me.idField
            End Get
            Set
                Me.idField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Art() As String
            Get
                ' Nothing comes back when the Art element was absent, while an empty element gives
                ' a zero-length string. The two cases can be told apart here, which Id does not
                ' allow.
                Return Me.artField
            End Get
            Set
                Me.artField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.velvoro.de/MobService2")>  _
    Public Class MobW2MessdatenArten
        
        ''' <summary>
        ''' This type holds exactly fifty separate string slots, MesswertTyp01 to MesswertTyp50,
        ''' with two-digit zero-padded numbers in the element names. Slots left as Nothing are not
        ''' written. There is no indexer, so reaching a slot by number means picking the property by
        ''' name.
        ''' </summary>
        Private idField As Integer
        
        ''' <summary>
        ''' Id and Art come first in the XML, followed by the fifty slots in order, because elements
        ''' follow the order in which the properties are declared.
        ''' </summary>
        Private artField As String
        
        ''' <summary>
        ''' Each slot stands alone. Filling slot 03 while 01 and 02 stay Nothing is accepted and
        ''' written as given.
        ''' </summary>
        Private messwertTyp01Field As String
        
        ''' <summary>
        ''' To reach slot n by number, build the property name and pass it to CallByName. For n = 7,
        ''' CallByName(obj, "MesswertTyp" &amp; n.ToString("00"), CallType.Get) reads MesswertTyp07.
        ''' </summary>
        Private messwertTyp02Field As String
        
        Private messwertTyp03Field As String
        
        Private messwertTyp04Field As String
        
        Private messwertTyp05Field As String
        
        Private messwertTyp06Field As String
        
        Private messwertTyp07Field As String
        
        Private messwertTyp08Field As String
        
        Private messwertTyp09Field As String
        
        Private messwertTyp10Field As String
        
        Private messwertTyp11Field As String
        
        Private messwertTyp12Field As String
        
        Private messwertTyp13Field As String
        
        Private messwertTyp14Field As String
        
        Private messwertTyp15Field As String
        
        Private messwertTyp16Field As String
        
        Private messwertTyp17Field As String
        
        Private messwertTyp18Field As String
        
        Private messwertTyp19Field As String
        
        Private messwertTyp20Field As String
        
        Private messwertTyp21Field As String
        
        Private messwertTyp22Field As String
        
        Private messwertTyp23Field As String
        
        Private messwertTyp24Field As String
        
        ''' <summary>
        ''' The "00" format matters. Without it, n = 7 gives MesswertTyp7, which matches no
        ''' property, so CallByName throws MissingMemberException. The same happens for any n above
        ''' 50.
        ''' </summary>
        Private messwertTyp25Field As String
        
        Private messwertTyp26Field As String
        
        Private messwertTyp27Field As String
        
        Private messwertTyp28Field As String
        
        Private messwertTyp29Field As String
        
        Private messwertTyp30Field As String
        
        Private messwertTyp31Field As String
        
        Private messwertTyp32Field As String
        
        Private messwertTyp33Field As String
        
        Private messwertTyp34Field As String
        
        Private messwertTyp35Field As String
        
        Private messwertTyp36Field As String
        
        Private messwertTyp37Field As String
        
        Private messwertTyp38Field As String
        
        Private messwertTyp39Field As String
        
        Private messwertTyp40Field As String
        
        Private messwertTyp41Field As String
        
        Private messwertTyp42Field As String
        
        Private messwertTyp43Field As String
        
        Private messwertTyp44Field As String
        
        Private messwertTyp45Field As String
        
        Private messwertTyp46Field As String
        
        Private messwertTyp47Field As String
        
        Private messwertTyp48Field As String
        
        Private messwertTyp49Field As String
        
        ''' <summary>
        ''' Fifty is the last slot. A further slot would need a new property whose element name also
        ''' matches the service.
        ''' </summary>
        Private messwertTyp50Field As String
        
        '''<remarks/>
        Public Property Id() As Integer
            Get
                ' Id reads as 0 when the element was absent, as every Integer in these classes
                ' does.
                Return Me.idField
            End Get
            Set
                Me.idField = value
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
        Public Property MesswertTyp01() As String
            Get
                ' This returns Nothing when the slot was not sent.
                Return Me.messwertTyp01Field
            End Get
            Set
                ' An empty string assigned here writes an empty MesswertTyp01 element, which a
                ' receiver sees as present, while Nothing leaves the element out.
                Me.messwertTyp01Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property MesswertTyp02() As String
            Get
                Return Me.messwertTyp02Field
            End Get
            Set
                Me.messwertTyp02Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property MesswertTyp03() As String
            Get
                Return Me.messwertTyp03Field
            End Get
            Set
                Me.messwertTyp03Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property MesswertTyp04() As String
            Get
                Return Me.messwertTyp04Field
            End Get
            Set
                Me.messwertTyp04Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property MesswertTyp05() As String
            Get
                Return Me.messwertTyp05Field
            End Get
            Set
                Me.messwertTyp05Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property MesswertTyp06() As String
            Get
                Return Me.messwertTyp06Field
            End Get
            Set
                Me.messwertTyp06Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property MesswertTyp07() As String
            Get
                Return Me.messwertTyp07Field
            End Get
            Set
                Me.messwertTyp07Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property MesswertTyp08() As String
            Get
                Return Me.messwertTyp08Field
            End Get
            Set
                Me.messwertTyp08Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property MesswertTyp09() As String
            Get
                Return Me.messwertTyp09Field
            End Get
            Set
                Me.messwertTyp09Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property MesswertTyp10() As String
            Get
                Return Me.messwertTyp10Field
            End Get
            Set
                Me.messwertTyp10Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property MesswertTyp11() As String
            Get
                Return Me.messwertTyp11Field
            End Get
            Set
                Me.messwertTyp11Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property MesswertTyp12() As String
            Get
                Return Me.messwertTyp12Field
            End Get
            Set
                Me.messwertTyp12Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property MesswertTyp13() As String
            Get
                Return Me.messwertTyp13Field
            End Get
            Set
                Me.messwertTyp13Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property MesswertTyp14() As String
            Get
                Return Me.messwertTyp14Field
            End Get
            Set
                Me.messwertTyp14Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property MesswertTyp15() As String
            Get
                Return Me.messwertTyp15Field
            End Get
            Set
                Me.messwertTyp15Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property MesswertTyp16() As String
            Get
                Return Me.messwertTyp16Field
            End Get
            Set
                Me.messwertTyp16Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property MesswertTyp17() As String
            Get
                Return Me.messwertTyp17Field
            End Get
            Set
                Me.messwertTyp17Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property MesswertTyp18() As String
            Get
                Return Me.messwertTyp18Field
            End Get
            Set
                Me.messwertTyp18Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property MesswertTyp19() As String
            Get
                Return Me.messwertTyp19Field
            End Get
            Set
                Me.messwertTyp19Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property MesswertTyp20() As String
            Get
                ' Each getter returns only its own field. No getter falls back to a neighbouring
                ' slot when its own is Nothing.
                Return Me.messwertTyp20Field
            End Get
            Set
                Me.messwertTyp20Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property MesswertTyp21() As String
            Get
                Return Me.messwertTyp21Field
            End Get
            Set
                Me.messwertTyp21Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property MesswertTyp22() As String
            Get
                Return Me.messwertTyp22Field
            End Get
            Set
                Me.messwertTyp22Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property MesswertTyp23() As String
            Get
                Return Me.messwertTyp23Field
            End Get
            Set
                Me.messwertTyp23Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property MesswertTyp24() As String
            Get
                Return Me.messwertTyp24Field
            End Get
            Set
                Me.messwertTyp24Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property MesswertTyp25() As String
            Get
                Return Me.messwertTyp25Field
            End Get
            Set
                Me.messwertTyp25Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property MesswertTyp26() As String
            Get
                Return Me.messwertTyp26Field
            End Get
            Set
                Me.messwertTyp26Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property MesswertTyp27() As String
            Get
                Return Me.messwertTyp27Field
            End Get
            Set
                Me.messwertTyp27Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property MesswertTyp28() As String
            Get
                Return Me.messwertTyp28Field
            End Get
            Set
                Me.messwertTyp28Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property MesswertTyp29() As String
            Get
                Return Me.messwertTyp29Field
            End Get
            Set
                Me.messwertTyp29Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property MesswertTyp30() As String
            Get
                Return Me.messwertTyp30Field
            End Get
            Set
                Me.messwertTyp30Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property MesswertTyp31() As String
            Get
                Return Me.messwertTyp31Field
            End Get
            Set
                Me.messwertTyp31Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property MesswertTyp32() As String
            Get
                Return Me.messwertTyp32Field
            End Get
            Set
                Me.messwertTyp32Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property MesswertTyp33() As String
            Get
                Return Me.messwertTyp33Field
            End Get
            Set
                Me.messwertTyp33Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property MesswertTyp34() As String
            Get
                Return Me.messwertTyp34Field
            End Get
            Set
                Me.messwertTyp34Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property MesswertTyp35() As String
            Get
                Return Me.messwertTyp35Field
            End Get
            Set
                Me.messwertTyp35Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property MesswertTyp36() As String
            Get
                Return Me.messwertTyp36Field
            End Get
            Set
                Me.messwertTyp36Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property MesswertTyp37() As String
            Get
                Return Me.messwertTyp37Field
            End Get
            Set
                Me.messwertTyp37Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property MesswertTyp38() As String
            Get
                Return Me.messwertTyp38Field
            End Get
            Set
                Me.messwertTyp38Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property MesswertTyp39() As String
            Get
                Return Me.messwertTyp39Field
            End Get
            Set
                Me.messwertTyp39Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property MesswertTyp40() As String
            Get
                Return Me.messwertTyp40Field
            End Get
            Set
                Me.messwertTyp40Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property MesswertTyp41() As String
            Get
                Return Me.messwertTyp41Field
            End Get
            Set
                Me.messwertTyp41Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property MesswertTyp42() As String
            Get
                Return Me.messwertTyp42Field
            End Get
            Set
                Me.messwertTyp42Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property MesswertTyp43() As String
            Get
                Return Me.messwertTyp43Field
            End Get
            Set
                Me.messwertTyp43Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property MesswertTyp44() As String
            Get
                Return Me.messwertTyp44Field
            End Get
            Set
                Me.messwertTyp44Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property MesswertTyp45() As String
            Get
                Return Me.messwertTyp45Field
            End Get
            Set
                Me.messwertTyp45Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property MesswertTyp46() As String
            Get
                Return Me.messwertTyp46Field
            End Get
            Set
                Me.messwertTyp46Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property MesswertTyp47() As String
            Get
                Return Me.messwertTyp47Field
            End Get
            Set
                Me.messwertTyp47Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property MesswertTyp48() As String
            Get
                Return Me.messwertTyp48Field
            End Get
            Set
                Me.messwertTyp48Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property MesswertTyp49() As String
            Get
                Return Me.messwertTyp49Field
            End Get
            Set
                Me.messwertTyp49Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property MesswertTyp50() As String
            Get
                Return Me.messwertTyp50Field
            End Get
            Set
                ' Setting slot 50 to Nothing removes its element from the next write, and the
                ' other slots are left as they are.
                Me.messwertTyp50Field = value
            End Set
        End Property
    End Class
    
End Namespace
