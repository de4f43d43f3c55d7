' Defines two plain data holders that are exchanged as XML in the MobService2 namespace: one for a
' measurement-data level and one for a maintenance contract. Each public property reads and writes
' exactly one private field and does no checks, conversion or computation, so any value set is the
' value later read or serialized. Neither class references the other. The implicit public
' parameterless constructor is what lets XmlSerializer create instances while reading.
' XmlSerializer writes the public read/write properties, while the Serializable attribute lets
' field-based serializers store the private fields by name.
Option Explicit On


Namespace de.velvoro.mob
    <System.SerializableAttribute(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.velvoro.de/MobService2"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code")> _
    Partial Public Class MobWartungMessdatenEbene
        ''' <summary>
        ''' These fields are the only state of the object and are reached only through the matching
        ''' property. Reference fields start as Nothing, Integer fields as 0 and Date fields as
        ''' Date.MinValue until a setter runs.
        ''' </summary>
        Private nameField As String
        Private kennungField As String
        Private beschreibungField As String
        Private spaltenDefField As String
        ''' <summary>
        ''' The Integer fields start at 0, so a reader cannot tell an explicit 0 from a value that
        ''' was never set.
        ''' </summary>
        Private zeilenHoeheField As Integer
        Private idWartGridMaskenField As Integer
        Private ebeneField As Integer
        Private ebeneBeschrField As String
        Private erfasstUserField As String
        ''' <summary>
        ''' An unset Date holds Date.MinValue, and because Date is a value type XmlSerializer still
        ''' writes it as an xs:dateTime element rather than leaving it out.
        ''' </summary>
        Private erfasstDatumField As Date
        Private geaendertUserField As String
        Private geaendertDatumField As Date
        ''' <summary>
        ''' With no XmlElement attribute, the XML element name is taken from the property name, so
        ''' renaming this or any other property changes the message format other endpoints expect.
        ''' </summary>
        Public Property Name() As String
            Get
                Return Me.nameField
            End Get
            Set(ByVal Value As String)
                Me.nameField = Value
            End Set
        End Property
        ''' <summary>
        ''' Strings are stored exactly as given; an empty string stays empty, and Nothing is stored
        ''' as Nothing, which XmlSerializer leaves out of the output because IsNullable is not set.
        ''' </summary>
        Public Property Kennung() As String
            Get
                Return Me.kennungField
            End Get
            Set(ByVal Value As String)
                Me.kennungField = Value
            End Set
        End Property
        Public Property Beschreibung() As String
            Get
                Return Me.beschreibungField
            End Get
            Set(ByVal Value As String)
                Me.beschreibungField = Value
            End Set
        End Property
        ''' <summary>
        ''' The text is held as one opaque string, and nothing in this class parses or checks its
        ''' contents.
        ''' </summary>
        Public Property SpaltenDef() As String
            Get
                Return Me.spaltenDefField
            End Get
            Set(ByVal Value As String)
                Me.spaltenDefField = Value
            End Set
        End Property
        ''' <summary>
        ''' No range check is made, so zero or negative values are kept and sent as they are.
        ''' </summary>
        Public Property ZeilenHoehe() As Integer
            Get
                Return Me.zeilenHoeheField
            End Get
            Set(ByVal Value As Integer)
                Me.zeilenHoeheField = Value
            End Set
        End Property
        ''' <summary>
        ''' This public name starts in lower case, unlike its neighbours; since it becomes the XML
        ''' element name as written, the casing must stay as it is to match the other side.
        ''' </summary>
        Public Property idWartGridMasken() As Integer
            Get
                Return Me.idWartGridMaskenField
            End Get
            Set(ByVal Value As Integer)
                Me.idWartGridMaskenField = Value
            End Set
        End Property
        Public Property Ebene() As Integer
            Get
                Return Me.ebeneField
            End Get
            Set(ByVal Value As Integer)
                Me.ebeneField = Value
            End Set
        End Property
        ''' <summary>
        ''' This text is stored apart from the Integer in Ebene; setting one never updates the
        ''' other.
        ''' </summary>
        Public Property EbeneBeschr() As String
            Get
                Return Me.ebeneBeschrField
            End Get
            Set(ByVal Value As String)
                Me.ebeneBeschrField = Value
            End Set
        End Property
        Public Property ErfasstUser() As String
            Get
                Return Me.erfasstUserField
            End Get
            Set(ByVal Value As String)
                Me.erfasstUserField = Value
            End Set
        End Property
        ''' <summary>
        ''' The setter keeps the Date unchanged, including its Kind, and the serializer writes it in
        ''' the form that Kind implies.
        ''' </summary>
        Public Property ErfasstDatum() As Date
            Get
                Return Me.erfasstDatumField
            End Get
            Set(ByVal Value As Date)
                Me.erfasstDatumField = Value
            End Set
        End Property
        Public Property GeaendertUser() As String
            Get
                Return Me.geaendertUserField
            End Get
            Set(ByVal Value As String)
                Me.geaendertUserField = Value
            End Set
        End Property
        Public Property GeaendertDatum() As Date
            Get
                Return Me.geaendertDatumField
            End Get
            Set(ByVal Value As Date)
                Me.geaendertDatumField = Value
            End Set
        End Property
    End Class
    <System.SerializableAttribute(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.velvoro.de/MobService2"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code")> _
    Partial Public Class MobWartungsvertrag
        ''' <summary>
        ''' Same backing-field pattern as the class above: one private field per public property,
        ''' with the defaults given by the field type.
        ''' </summary>
        Private anlagenNrField As String
        Private nummerField As String
        Private bezeichnungField As String
        Private textField As String
        Private datumField As Date
        Private beginnField As Date
        Private endeField As Date
        ''' <summary>
        ''' Amounts and factors are Double values with no rounding here, so they pass through
        ''' exactly as the caller set them.
        ''' </summary>
        Private betragField As Double
        Private betragZuvorField As Double
        Private datLetztePrAendField As Date
        Private datPreisErhoehungField As Date
        Private intervalErhoehungField As Integer
        Private erhoehungsArtField As Integer
        Private erhoehungField As Double
        ''' <summary>
        ''' Every Date field in this class starts as Date.MinValue, which is what gets written when
        ''' a caller never assigns it.
        ''' </summary>
        Private vertragGedrucktAmField As Date
        Private wiedervorlageField As Date
        Private vertragZurueckField As Integer
        ''' <summary>
        ''' Booleans default to False and are always written, so an unassigned flag and an explicit
        ''' False look the same on the receiving side.
        ''' </summary>
        Private wartungInclMaterialField As Boolean
        Private wartungInclMontageField As Boolean
        Private kalkStundenField As Double
        Private rechnungsmonatField As Integer
        Private rechnungszyklusField As Integer
        Private selektField As String
        Private rechTextNrField As String
        Private letzteRechnungField As Date
        Private abteilungsNrField As Integer
        Private anlageHptVertragField As String
        Private konditionField As Integer
        Private kuendigungsGrundField As String
        Private info1Field As String
        Private info2Field As String
        Private info3Field As String
        Private letzterLeistungsMonatField As Date
        Private erfasstUserField As String
        Private erfasstDatumField As Date
        Private geaendertUserField As String
        Private geaendertDatumField As Date
        Private kuendDatumField As Date
        ''' <summary>
        ''' These string keys are not checked for format or uniqueness; two objects may carry the
        ''' same value.
        ''' </summary>
        Public Property AnlagenNr() As String
            Get
                Return Me.anlagenNrField
            End Get
            Set(ByVal Value As String)
                Me.anlagenNrField = Value
            End Set
        End Property
        Public Property Nummer() As String
            Get
                Return Me.nummerField
            End Get
            Set(ByVal Value As String)
                Me.nummerField = Value
            End Set
        End Property
        Public Property Bezeichnung() As String
            Get
                Return Me.bezeichnungField
            End Get
            Set(ByVal Value As String)
                Me.bezeichnungField = Value
            End Set
        End Property
        Public Property Text() As String
            Get
                Return Me.textField
            End Get
            Set(ByVal Value As String)
                Me.textField = Value
            End Set
        End Property
        Public Property Datum() As Date
            Get
                Return Me.datumField
            End Get
            Set(ByVal Value As Date)
                Me.datumField = Value
            End Set
        End Property
        Public Property Beginn() As Date
            Get
                Return Me.beginnField
            End Get
            Set(ByVal Value As Date)
                Me.beginnField = Value
            End Set
        End Property
        Public Property Ende() As Date
            Get
                Return Me.endeField
            End Get
            Set(ByVal Value As Date)
                Me.endeField = Value
            End Set
        End Property
        ''' <summary>
        ''' Setting Betrag does not touch BetragZuvor or DatLetztePrAend; any link between the
        ''' current and previous amount has to be kept by the caller.
        ''' </summary>
        Public Property Betrag() As Double
            Get
                Return Me.betragField
            End Get
            Set(ByVal Value As Double)
                Me.betragField = Value
            End Set
        End Property
        Public Property BetragZuvor() As Double
            Get
                Return Me.betragZuvorField
            End Get
            Set(ByVal Value As Double)
                Me.betragZuvorField = Value
            End Set
        End Property
        ''' <summary>
        ''' This date and DatPreisErhoehung are independent fields; this class does not derive one
        ''' from the other.
        ''' </summary>
        Public Property DatLetztePrAend() As Date
            Get
                Return Me.datLetztePrAendField
            End Get
            Set(ByVal Value As Date)
                Me.datLetztePrAendField = Value
            End Set
        End Property
        Public Property DatPreisErhoehung() As Date
            Get
                Return Me.datPreisErhoehungField
            End Get
            Set(ByVal Value As Date)
                Me.datPreisErhoehungField = Value
            End Set
        End Property
        ''' <summary>
        ''' The interval is a bare Integer with no unit or range enforced here.
        ''' </summary>
        Public Property IntervalErhoehung() As Integer
            Get
                Return Me.intervalErhoehungField
            End Get
            Set(ByVal Value As Integer)
                Me.intervalErhoehungField = Value
            End Set
        End Property
        ''' <summary>
        ''' The allowed codes are not defined in this class; any Integer is accepted and round-trips
        ''' unchanged.
        ''' </summary>
        Public Property ErhoehungsArt() As Integer
            Get
                Return Me.erhoehungsArtField
            End Get
            Set(ByVal Value As Integer)
                Me.erhoehungsArtField = Value
            End Set
        End Property
        Public Property Erhoehung() As Double
            Get
                Return Me.erhoehungField
            End Get
            Set(ByVal Value As Double)
                Me.erhoehungField = Value
            End Set
        End Property
        Public Property VertragGedrucktAm() As Date
            Get
                Return Me.vertragGedrucktAmField
            End Get
            Set(ByVal Value As Date)
                Me.vertragGedrucktAmField = Value
            End Set
        End Property
        Public Property Wiedervorlage() As Date
            Get
                Return Me.wiedervorlageField
            End Get
            Set(ByVal Value As Date)
                Me.wiedervorlageField = Value
            End Set
        End Property
        ''' <summary>
        ''' Although other flags in this class are Boolean, this one is an Integer, so values other
        ''' than 0 and 1 are kept as they are.
        ''' </summary>
        Public Property VertragZurueck() As Integer
            Get
                Return Me.vertragZurueckField
            End Get
            Set(ByVal Value As Integer)
                Me.vertragZurueckField = Value
            End Set
        End Property
        Public Property WartungInclMaterial() As Boolean
            Get
                Return Me.wartungInclMaterialField
            End Get
            Set(ByVal Value As Boolean)
                Me.wartungInclMaterialField = Value
            End Set
        End Property
        Public Property WartungInclMontage() As Boolean
            Get
                Return Me.wartungInclMontageField
            End Get
            Set(ByVal Value As Boolean)
                Me.wartungInclMontageField = Value
            End Set
        End Property
        Public Property KalkStunden() As Double
            Get
                Return Me.kalkStundenField
            End Get
            Set(ByVal Value As Double)
                Me.kalkStundenField = Value
            End Set
        End Property
        ''' <summary>
        ''' No check limits this to a calendar month range; a value such as 13 or 0 is stored and
        ''' serialized unchanged.
        ''' </summary>
        Public Property Rechnungsmonat() As Integer
            Get
                Return Me.rechnungsmonatField
            End Get
            Set(ByVal Value As Integer)
                Me.rechnungsmonatField = Value
            End Set
        End Property
        ''' <summary>
        ''' This cycle is stored on its own, and nothing here combines it with Rechnungsmonat or
        ''' LetzteRechnung.
        ''' </summary>
        Public Property Rechnungszyklus() As Integer
            Get
                Return Me.rechnungszyklusField
            End Get
            Set(ByVal Value As Integer)
                Me.rechnungszyklusField = Value
            End Set
        End Property
        Public Property Selekt() As String
            Get
                Return Me.selektField
            End Get
            Set(ByVal Value As String)
                Me.selektField = Value
            End Set
        End Property
        Public Property RechTextNr() As String
            Get
                Return Me.rechTextNrField
            End Get
            Set(ByVal Value As String)
                Me.rechTextNrField = Value
            End Set
        End Property
        ''' <summary>
        ''' Defaults to Date.MinValue like every other Date field here, so a contract never billed
        ''' still sends a date value.
        ''' </summary>
        Public Property LetzteRechnung() As Date
            Get
                Return Me.letzteRechnungField
            End Get
            Set(ByVal Value As Date)
                Me.letzteRechnungField = Value
            End Set
        End Property
        Public Property AbteilungsNr() As Integer
            Get
                Return Me.abteilungsNrField
            End Get
            Set(ByVal Value As Integer)
                Me.abteilungsNrField = Value
            End Set
        End Property
        ''' <summary>
        ''' This is a plain string; it is not checked against AnlagenNr or Nummer of any other
        ''' object.
        ''' </summary>
        Public Property AnlageHptVertrag() As String
            Get
                Return Me.anlageHptVertragField
            End Get
            Set(ByVal Value As String)
                Me.anlageHptVertragField = Value
            End Set
        End Property
        Public Property Kondition() As Integer
            Get
                Return Me.konditionField
            End Get
            Set(ByVal Value As Integer)
                Me.konditionField = Value
            End Set
        End Property
        ''' <summary>
        ''' This reason text and KuendDatum are separate fields; either can be set without the
        ''' other.
        ''' </summary>
        Public Property KuendigungsGrund() As String
            Get
                Return Me.kuendigungsGrundField
            End Get
            Set(ByVal Value As String)
                Me.kuendigungsGrundField = Value
            End Set
        End Property
        ''' <summary>
        ''' The three info strings are free text with no length limit applied here.
        ''' </summary>
        Public Property Info1() As String
            Get
                Return Me.info1Field
            End Get
            Set(ByVal Value As String)
                Me.info1Field = Value
            End Set
        End Property
        Public Property Info2() As String
            Get
                Return Me.info2Field
            End Get
            Set(ByVal Value As String)
                Me.info2Field = Value
            End Set
        End Property
        Public Property Info3() As String
            Get
                Return Me.info3Field
            End Get
            Set(ByVal Value As String)
                Me.info3Field = Value
            End Set
        End Property
        Public Property LetzterLeistungsMonat() As Date
            Get
                Return Me.letzterLeistungsMonatField
            End Get
            Set(ByVal Value As Date)
                Me.letzterLeistungsMonatField = Value
            End Set
        End Property
        ''' <summary>
        ''' These four audit properties repeat those of MobWartungMessdatenEbene but are separate
        ''' members; the two classes share no base type.
        ''' </summary>
        Public Property ErfasstUser() As String
            Get
                Return Me.erfasstUserField
            End Get
            Set(ByVal Value As String)
                Me.erfasstUserField = Value
            End Set
        End Property
        Public Property ErfasstDatum() As Date
            Get
                Return Me.erfasstDatumField
            End Get
            Set(ByVal Value As Date)
                Me.erfasstDatumField = Value
            End Set
        End Property
        Public Property GeaendertUser() As String
            Get
                Return Me.geaendertUserField
            End Get
            Set(ByVal Value As String)
                Me.geaendertUserField = Value
            End Set
        End Property
        Public Property GeaendertDatum() As Date
            Get
                Return Me.geaendertDatumField
            End Get
            Set(ByVal Value As Date)
                Me.geaendertDatumField = Value
            End Set
        End Property
        ''' <summary>
        ''' Last property of the contract; because no XmlElement Order is given, element order
        ''' follows the serializer's reflection over these members.
        ''' </summary>
        Public Property KuendDatum() As Date
            Get
                Return Me.kuendDatumField
            End Get
            Set(ByVal Value As Date)
                Me.kuendDatumField = Value
            End Set
        End Property
    End Class

End Namespace
