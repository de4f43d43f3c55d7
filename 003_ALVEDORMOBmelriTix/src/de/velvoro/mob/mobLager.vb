Option Explicit On

Namespace de.velvoro.mob
    <System.SerializableAttribute(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.velvoro.de/MobService2"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code")> _
    Partial Public Class cls_Referenzen
        ''' <summary>
        ''' One reference entry. LinkId and Typ are plain Integers with no lookup. This class does
        ''' not check that LinkId matches any other record.
        ''' </summary>
        Private nummerField As String
        ''' <summary>
        ''' LinkId starts at 0 and is sent as 0 when never set, so a reference that was never linked
        ''' looks the same in the XML as one linked to an ID of 0.
        ''' </summary>
        Private linkIdField As Integer
        ''' <summary>
        ''' Typ is just a number here. No enum or constant in this class maps its values, so a new
        ''' Typ value needs no change to this class.
        ''' </summary>
        Private typField As Integer
        ''' <summary>
        ''' Nummer is a String, so a value such as "007" keeps its leading zeros. A Nothing Nummer
        ''' drops the element, while an empty string sends an empty one.
        ''' </summary>
        Public Property Nummer() As String
            Get
                Return Me.nummerField
            End Get
            Set(ByVal Value As String)
                Me.nummerField = Value
            End Set
        End Property
        Public Property LinkId() As Integer
            Get
                Return Me.linkIdField
            End Get
            Set(ByVal Value As Integer)
                Me.linkIdField = Value
            End Set
        End Property
        Public Property Typ() As Integer
            Get
                Return Me.typField
            End Get
            Set(ByVal Value As Integer)
                Me.typField = Value
            End Set
        End Property
    End Class
    <System.SerializableAttribute(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.velvoro.de/MobService2"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code")> _
    Partial Public Class cls_LagerGewichtRohstoffe
        ''' <summary>
        ''' Unlike the Integer IDs of the other records in this file, RohstGewichtID is a String.
        ''' When it is Nothing, the element is left out of the XML entirely.
        ''' </summary>
        Private rohstGewichtIDField As String
        ''' <summary>
        ''' LagerNr is the text value shared with other records that carry a LagerNr, such as
        ''' cls_LagerBestand or cls_Lager2GH. Nothing here checks that a record with the same
        ''' LagerNr exists in the same MOBLagerstruktur.
        ''' </summary>
        Private lagerNrField As String
        ''' <summary>
        ''' Rohstoff is free text and is not checked against any list, so two spellings of the same
        ''' material are stored as two different values.
        ''' </summary>
        Private rohstoffField As String
        ''' <summary>
        ''' Gewicht accepts any Double, including negative values and zero.
        ''' </summary>
        Private gewichtField As Double
        ''' <summary>
        ''' Because RohstGewichtID is a String, an ID such as "0012" keeps its leading zeros, and
        ''' comparing it with the Integer IDs of other records needs a conversion by the caller.
        ''' </summary>
        Public Property RohstGewichtID() As String
            Get
                Return Me.rohstGewichtIDField
            End Get
            Set(ByVal Value As String)
                Me.rohstGewichtIDField = Value
            End Set
        End Property
        Public Property LagerNr() As String
            Get
                Return Me.lagerNrField
            End Get
            Set(ByVal Value As String)
                Me.lagerNrField = Value
            End Set
        End Property
        Public Property Rohstoff() As String
            Get
                Return Me.rohstoffField
            End Get
            Set(ByVal Value As String)
                Me.rohstoffField = Value
            End Set
        End Property
        ''' <summary>
        ''' XmlSerializer writes Gewicht in invariant culture, so 12.5 goes out as 12.5 with a dot
        ''' even on a machine set to a German culture. NaN and positive infinity go out as NaN and
        ''' INF.
        ''' </summary>
        Public Property Gewicht() As Double
            Get
                Return Me.gewichtField
            End Get
            Set(ByVal Value As Double)
                Me.gewichtField = Value
            End Set
        End Property
    End Class
    <System.SerializableAttribute(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.velvoro.de/MobService2"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code")> _
    Partial Public Class cls_LagerBestand
        ''' <summary>
        ''' Stock limits for one storage entry. No check keeps MinBestand at or below MaxBestand, so
        ''' any pair is stored and sent as set.
        ''' </summary>
        Private idField As Integer
        ''' <summary>
        ''' LagerID and LagerNr are two independent ways to name the storage entry. Setting one
        ''' never updates the other, so a record can carry a LagerID and a LagerNr that refer to
        ''' different entries.
        ''' </summary>
        Private lagerIDField As Integer
        Private lagerNrField As String
        Private minBestandField As Double
        ''' <summary>
        ''' For example, MinBestand 50 with MaxBestand 10 is accepted and sent as is, so a consumer
        ''' computing MaxBestand minus MinBestand gets -40. Any check on that difference has to be
        ''' done by the caller.
        ''' </summary>
        Private maxBestandField As Double
        ''' <summary>
        ''' ID is not generated here. A new record keeps ID 0 until the caller sets it, so several
        ''' new records in one LagerBestandItems array can all carry ID 0.
        ''' </summary>
        Public Property ID() As Integer
            Get
                Return Me.idField
            End Get
            Set(ByVal Value As Integer)
                Me.idField = Value
            End Set
        End Property
        Public Property LagerID() As Integer
            Get
                Return Me.lagerIDField
            End Get
            Set(ByVal Value As Integer)
                Me.lagerIDField = Value
            End Set
        End Property
        Public Property LagerNr() As String
            Get
                Return Me.lagerNrField
            End Get
            Set(ByVal Value As String)
                Me.lagerNrField = Value
            End Set
        End Property
        ''' <summary>
        ''' MinBestand and MaxBestand also appear in cls_LagerArtikelQualifikation. The two classes
        ''' keep separate copies, and setting one never changes the other.
        ''' </summary>
        Public Property MinBestand() As Double
            Get
                Return Me.minBestandField
            End Get
            Set(ByVal Value As Double)
                Me.minBestandField = Value
            End Set
        End Property
        Public Property MaxBestand() As Double
            Get
                Return Me.maxBestandField
            End Get
            Set(ByVal Value As Double)
                Me.maxBestandField = Value
            End Set
        End Property
    End Class
    <System.SerializableAttribute(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.velvoro.de/MobService2"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code")> _
    Partial Public Class cls_Lager2GH
        ''' <summary>
        ''' Links GHNr to LagerNr. SortID is only stored here, and nothing in this class sorts by it
        ''' or rejects duplicate SortID values.
        ''' </summary>
        Private gHNrField As String
        Private lagerNrField As String
        ''' <summary>
        ''' SortID defaults to 0, so records whose SortID was never set all share the value 0 and
        ''' come out in whatever order the array holds them.
        ''' </summary>
        Private sortIDField As Integer
        ''' <summary>
        ''' A pair where GHNr or LagerNr is Nothing is still sent. Only the element for the Nothing
        ''' side is left out, so a reader may see a cls_Lager2GH with just one of the two values.
        ''' </summary>
        Public Property GHNr() As String
            Get
                Return Me.gHNrField
            End Get
            Set(ByVal Value As String)
                Me.gHNrField = Value
            End Set
        End Property
        Public Property LagerNr() As String
            Get
                Return Me.lagerNrField
            End Get
            Set(ByVal Value As String)
                Me.lagerNrField = Value
            End Set
        End Property
        Public Property SortID() As Integer
            Get
                Return Me.sortIDField
            End Get
            Set(ByVal Value As Integer)
                Me.sortIDField = Value
            End Set
        End Property
    End Class
    <System.SerializableAttribute(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.velvoro.de/MobService2"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code")> _
    Partial Public Class MOBLagerstruktur
        ''' <summary>
        ''' Container sent as one message. Each array is written as a wrapper element named after
        ''' its property, with one child per item named after the item's XmlType, for example
        ''' cls_Lager2GH. A Nothing array produces no wrapper at all, while an empty array produces
        ''' an empty wrapper.
        ''' </summary>
        Private lager2GHItemsField() As cls_Lager2GH
        ''' <summary>
        ''' The arrays are independent of each other. The records relate through values such as
        ''' LagerNr rather than by nesting, and this class does not check that those values match
        ''' across arrays.
        ''' </summary>
        Private lagerArtikelQualifikationItemsField() As cls_LagerArtikelQualifikation
        ''' <summary>
        ''' On reading, an absent wrapper leaves the matching array Nothing, while an empty wrapper
        ''' yields a zero-length array. Code that walks these arrays must handle both cases before
        ''' using Length or For Each.
        ''' </summary>
        Private lagerArtikelQuantifikationItemsField() As cls_LagerArtikelQuantifikation
        Private lagerBestandItemsField() As cls_LagerBestand
        ''' <summary>
        ''' A message may fill any subset of the seven arrays. For example, sending only
        ''' LagerorteItems and leaving the other six Nothing produces a message with a single
        ''' wrapper element.
        ''' </summary>
        Private lagerGewichtRohstoffeItemsField() As cls_LagerGewichtRohstoffe
        Private lagerorteItemsField() As cls_Lagerorte
        Private referenzenItemsField() As cls_Referenzen
        ''' <summary>
        ''' The getters hand out the stored array itself, not a copy. Replacing an item through the
        ''' returned array changes this record.
        ''' </summary>
        Public Property Lager2GHItems() As cls_Lager2GH()
            Get
                Return lager2GHItemsField
            End Get
            Set(ByVal value As cls_Lager2GH())
                ' The setter keeps the caller's array reference, so later changes the caller makes
                ' to that array, such as replacing an element, also change this message. Assign a
                ' copy if the original must stay separate.
                lager2GHItemsField = value
            End Set
        End Property
        Public Property LagerArtikelQualifikationItems() As cls_LagerArtikelQualifikation()
            Get
                ' A getter on a property that was never set returns Nothing rather than an empty
                ' array, so a For Each over it throws a NullReferenceException.
                Return lagerArtikelQualifikationItemsField
            End Get
            Set(ByVal value As cls_LagerArtikelQualifikation())
                lagerArtikelQualifikationItemsField = value
            End Set
        End Property
        Public Property LagerArtikelQuantifikationItems() As cls_LagerArtikelQuantifikation()
            Get
                Return lagerArtikelQuantifikationItemsField
            End Get
            Set(ByVal value As cls_LagerArtikelQuantifikation())
                lagerArtikelQuantifikationItemsField = value
            End Set
        End Property
        ''' <summary>
        ''' Each setter replaces only its own array. Assigning LagerBestandItems, for example,
        ''' leaves the other six arrays as they were.
        ''' </summary>
        Public Property LagerBestandItems() As cls_LagerBestand()
            Get
                Return lagerBestandItemsField
            End Get
            Set(ByVal value As cls_LagerBestand())
                lagerBestandItemsField = value
            End Set
        End Property
        ''' <summary>
        ''' Like the other arrays, LagerGewichtRohstoffeItems may contain Nothing entries, because
        ''' neither the setter nor the getter inspects the items.
        ''' </summary>
        Public Property LagerGewichtRohstoffeItems() As cls_LagerGewichtRohstoffe()
            Get
                Return lagerGewichtRohstoffeItemsField
            End Get
            Set(ByVal value As cls_LagerGewichtRohstoffe())
                lagerGewichtRohstoffeItemsField = value
            End Set
        End Property
        Public Property LagerorteItems() As cls_Lagerorte()
            Get
                Return lagerorteItemsField
            End Get
            Set(ByVal value As cls_Lagerorte())
                lagerorteItemsField = value
            End Set
        End Property
        Public Property ReferenzenItems() As cls_Referenzen()
            Get
                Return referenzenItemsField
            End Get
            Set(ByVal value As cls_Referenzen())
                referenzenItemsField = value
            End Set
        End Property
    End Class
    <System.SerializableAttribute(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.velvoro.de/MobService2"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code")> _
    Partial Public Class cls_LagerArtikelQualifikation
        ''' <summary>
        ''' Article data keyed by LagerNr. AngelegtAm and GeaendertAm are declared as DateTime,
        ''' which is the same type as the VB Date used elsewhere, so they serialize identically.
        ''' </summary>
        Private lagerNrField As String
        ''' <summary>
        ''' No length limit is enforced on Kurztext1 or Kurztext2 in this class, so a long text is
        ''' stored and sent in full.
        ''' </summary>
        Private kurztext1Field As String
        Private kurztext2Field As String
        ''' <summary>
        ''' MengenEH is free text rather than a code checked against a list, so "Stk" and "stk" are
        ''' stored as two different values.
        ''' </summary>
        Private mengenEHField As String
        Private koArtField As Integer
        Private minBestandField As Double
        Private maxBestandField As Double
        Private infotextField As String
        ''' <summary>
        ''' DPreis is a Double, so decimal prices can carry binary rounding: 0.1 plus 0.2 is held as
        ''' 0.30000000000000004, and XmlSerializer writes that full value rather than a rounded 0.3.
        ''' </summary>
        Private dPreisField As Double
        ''' <summary>
        ''' UseSerienNrVerw is an Integer, so any value is stored and sent. The same applies to
        ''' KoArt and ZustandMK.
        ''' </summary>
        Private useSerienNrVerwField As Integer
        ''' <summary>
        ''' LagerHinweis is sent exactly as set. A Nothing value drops the element, while an empty
        ''' string sends an empty one.
        ''' </summary>
        Private lagerHinweisField As String
        ''' <summary>
        ''' AdresseGH is a plain string. Nothing here ties it to GHNr in cls_Lager2GH or checks its
        ''' format.
        ''' </summary>
        Private adresseGHField As String
        Private zustandMKField As Integer
        ''' <summary>
        ''' AngelegtAm and GeaendertAm are not stamped automatically. A record created in code keeps
        ''' the default value until the caller sets them, and no check keeps GeaendertAm at or after
        ''' AngelegtAm.
        ''' </summary>
        Private angelegtAmField As DateTime
        Private angelegtDurchField As String
        Private geaendertAmField As DateTime
        ''' <summary>
        ''' AngelegtDurch and GeaendertDurch are plain strings the caller fills. No setter here
        ''' copies a user name into them.
        ''' </summary>
        Private geaendertDurchField As String
        ''' <summary>
        ''' OptBestellmenge, MinBestand and MaxBestand are stored independently, with no check
        ''' relating them.
        ''' </summary>
        Private optBestellmengeField As Double
        ''' <summary>
        ''' tempLinkId defaults to 0, and nothing in this class assigns, generates or clears it.
        ''' </summary>
        Private tempLinkIdField As Integer
        Public Property LagerNr() As String
            Get
                Return Me.lagerNrField
            End Get
            Set(ByVal Value As String)
                Me.lagerNrField = Value
            End Set
        End Property
        Public Property Kurztext1() As String
            Get
                Return Me.kurztext1Field
            End Get
            Set(ByVal Value As String)
                Me.kurztext1Field = Value
            End Set
        End Property
        Public Property Kurztext2() As String
            Get
                Return Me.kurztext2Field
            End Get
            Set(ByVal Value As String)
                Me.kurztext2Field = Value
            End Set
        End Property
        Public Property MengenEH() As String
            Get
                Return Me.mengenEHField
            End Get
            Set(ByVal Value As String)
                Me.mengenEHField = Value
            End Set
        End Property
        Public Property KoArt() As Integer
            Get
                Return Me.koArtField
            End Get
            Set(ByVal Value As Integer)
                Me.koArtField = Value
            End Set
        End Property
        Public Property MinBestand() As Double
            Get
                Return Me.minBestandField
            End Get
            Set(ByVal Value As Double)
                Me.minBestandField = Value
            End Set
        End Property
        Public Property MaxBestand() As Double
            Get
                Return Me.maxBestandField
            End Get
            Set(ByVal Value As Double)
                Me.maxBestandField = Value
            End Set
        End Property
        Public Property Infotext() As String
            Get
                Return Me.infotextField
            End Get
            Set(ByVal Value As String)
                Me.infotextField = Value
            End Set
        End Property
        Public Property DPreis() As Double
            Get
                Return Me.dPreisField
            End Get
            Set(ByVal Value As Double)
                Me.dPreisField = Value
            End Set
        End Property
        Public Property UseSerienNrVerw() As Integer
            Get
                Return Me.useSerienNrVerwField
            End Get
            Set(ByVal Value As Integer)
                Me.useSerienNrVerwField = Value
            End Set
        End Property
        Public Property LagerHinweis() As String
            Get
                Return Me.lagerHinweisField
            End Get
            Set(ByVal Value As String)
                Me.lagerHinweisField = Value
            End Set
        End Property
        Public Property AdresseGH() As String
            Get
                Return Me.adresseGHField
            End Get
            Set(ByVal Value As String)
                Me.adresseGHField = Value
            End Set
        End Property
        Public Property ZustandMK() As Integer
            Get
                Return Me.zustandMKField
            End Get
            Set(ByVal Value As Integer)
                Me.zustandMKField = Value
            End Set
        End Property
        Public Property AngelegtAm() As DateTime
            Get
                Return Me.angelegtAmField
            End Get
            Set(ByVal Value As DateTime)
                Me.angelegtAmField = Value
            End Set
        End Property
        Public Property AngelegtDurch() As String
            Get
                Return Me.angelegtDurchField
            End Get
            Set(ByVal Value As String)
                Me.angelegtDurchField = Value
            End Set
        End Property
        Public Property GeaendertAm() As DateTime
            Get
                Return Me.geaendertAmField
            End Get
            Set(ByVal Value As DateTime)
                Me.geaendertAmField = Value
            End Set
        End Property
        Public Property GeaendertDurch() As String
            Get
                Return Me.geaendertDurchField
            End Get
            Set(ByVal Value As String)
                Me.geaendertDurchField = Value
            End Set
        End Property
        ''' <summary>
        ''' For example, MinBestand 20, MaxBestand 100 and OptBestellmenge 500 are accepted and sent
        ''' unchanged, even though OptBestellmenge is larger than MaxBestand.
        ''' </summary>
        Public Property OptBestellmenge() As Double
            Get
                Return Me.optBestellmengeField
            End Get
            Set(ByVal Value As Double)
                Me.optBestellmengeField = Value
            End Set
        End Property
        ''' <summary>
        ''' The lowercase t in tempLinkId is part of the element name the service matches against,
        ''' and XML names are case-sensitive.
        ''' </summary>
        Public Property tempLinkId() As Integer
            Get
                Return Me.tempLinkIdField
            End Get
            Set(ByVal Value As Integer)
                Me.tempLinkIdField = Value
            End Set
        End Property
    End Class
    <System.SerializableAttribute(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.velvoro.de/MobService2"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code")> _
    Partial Public Class cls_LagerArtikelQuantifikation
        ''' <summary>
        ''' Stock figures per storage location. LagerBestand, InventurBestand,
        ''' InventurBestandStichtag, BewertPreis and BuchWert are independent fields. This class
        ''' never computes one from another, so each holds only what was last set.
        ''' </summary>
        Private idField As Integer
        ''' <summary>
        ''' LagerortID is an Integer with no lookup here. Nothing checks it against the ID of any
        ''' cls_Lagerorte item in the same message, and it is sent as 0 when unset.
        ''' </summary>
        Private lagerortIDField As Integer
        Private lagerNrField As String
        ''' <summary>
        ''' TE is stored and sent as an Integer, 0 when unset, and no other field here is computed
        ''' from it.
        ''' </summary>
        Private teField As Integer
        ''' <summary>
        ''' LagerBestand accepts any Double, so a negative stock such as -3 is stored and sent as
        ''' is.
        ''' </summary>
        Private lagerBestandField As Double
        Private inventurBestandField As Double
        ''' <summary>
        ''' For example, LagerBestand 10 and BewertPreis 2.5 leave BuchWert at 0 if it was never
        ''' set. BuchWert holds 25 only if the caller computes and assigns it.
        ''' </summary>
        Private bewertPreisField As Double
        ''' <summary>
        ''' An unset DateLastIn, DateLastOut or InventurDatum is still serialized, as
        ''' 0001-01-01T00:00:00.
        ''' </summary>
        Private dateLastInField As DateTime
        Private dateLastOutField As DateTime
        ''' <summary>
        ''' A DateTime with Kind Local is written with the local UTC offset, so an InventurDatum set
        ''' on one machine and read on another may come back as a different clock time after
        ''' conversion to that machine's local time.
        ''' </summary>
        Private inventurDatumField As DateTime
        Private inventurBestandStichtagField As Double
        Private buchWertField As Double
        ''' <summary>
        ''' Info1, Info2 and Info3 are free-text fields with no fixed meaning in this class. A
        ''' Nothing value drops the element.
        ''' </summary>
        Private info1Field As String
        Private info2Field As String
        Private info3Field As String
        Public Property ID() As Integer
            Get
                Return Me.idField
            End Get
            Set(ByVal Value As Integer)
                Me.idField = Value
            End Set
        End Property
        Public Property LagerortID() As Integer
            Get
                Return Me.lagerortIDField
            End Get
            Set(ByVal Value As Integer)
                Me.lagerortIDField = Value
            End Set
        End Property
        Public Property LagerNr() As String
            Get
                Return Me.lagerNrField
            End Get
            Set(ByVal Value As String)
                Me.lagerNrField = Value
            End Set
        End Property
        Public Property TE() As Integer
            Get
                Return Me.teField
            End Get
            Set(ByVal Value As Integer)
                Me.teField = Value
            End Set
        End Property
        Public Property LagerBestand() As Double
            Get
                Return Me.lagerBestandField
            End Get
            Set(ByVal Value As Double)
                Me.lagerBestandField = Value
            End Set
        End Property
        Public Property InventurBestand() As Double
            Get
                Return Me.inventurBestandField
            End Get
            Set(ByVal Value As Double)
                Me.inventurBestandField = Value
            End Set
        End Property
        Public Property BewertPreis() As Double
            Get
                Return Me.bewertPreisField
            End Get
            Set(ByVal Value As Double)
                Me.bewertPreisField = Value
            End Set
        End Property
        ''' <summary>
        ''' DateLastIn and DateLastOut are set independently, and nothing rejects a DateLastOut that
        ''' is earlier than DateLastIn.
        ''' </summary>
        Public Property DateLastIn() As DateTime
            Get
                Return Me.dateLastInField
            End Get
            Set(ByVal Value As DateTime)
                Me.dateLastInField = Value
            End Set
        End Property
        Public Property DateLastOut() As DateTime
            Get
                Return Me.dateLastOutField
            End Get
            Set(ByVal Value As DateTime)
                Me.dateLastOutField = Value
            End Set
        End Property
        Public Property InventurDatum() As DateTime
            Get
                Return Me.inventurDatumField
            End Get
            Set(ByVal Value As DateTime)
                Me.inventurDatumField = Value
            End Set
        End Property
        Public Property InventurBestandStichtag() As Double
            Get
                Return Me.inventurBestandStichtagField
            End Get
            Set(ByVal Value As Double)
                Me.inventurBestandStichtagField = Value
            End Set
        End Property
        Public Property BuchWert() As Double
            Get
                Return Me.buchWertField
            End Get
            Set(ByVal Value As Double)
                Me.buchWertField = Value
            End Set
        End Property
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
    End Class
    <System.SerializableAttribute(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.velvoro.de/MobService2"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code")> _
    Partial Public Class cls_Lagerorte
        ''' <summary>
        ''' One storage location. PfadKomplett is stored as given and is not rebuilt from Lagername,
        ''' so the two can disagree.
        ''' </summary>
        Private idField As Integer
        ''' <summary>
        ''' Lagername has no uniqueness check, so two cls_Lagerorte items in one array may share a
        ''' name while differing in ID.
        ''' </summary>
        Private lagernameField As String
        ''' <summary>
        ''' TeilEinheiten is always written as true or false. When never set, it is sent as false.
        ''' </summary>
        Private teilEinheitenField As Boolean
        ''' <summary>
        ''' As in cls_LagerArtikelQualifikation, AngelegtAm and GeaendertAm here are not stamped by
        ''' the setters and keep their default until assigned.
        ''' </summary>
        Private angelegtAmField As DateTime
        Private angelegtDurchField As String
        Private geaendertAmField As DateTime
        Private geaendertDurchField As String
        ''' <summary>
        ''' Besitzer is an Integer that is sent as 0 when unset, and nothing here resolves it to
        ''' another record.
        ''' </summary>
        Private besitzerField As Integer
        Private pfadKomplettField As String
        ''' <summary>
        ''' ID is not generated here, so a new location keeps ID 0 until it is set. When this ID
        ''' changes, cls_LagerArtikelQuantifikation.LagerortID is not updated.
        ''' </summary>
        Public Property ID() As Integer
            Get
                Return Me.idField
            End Get
            Set(ByVal Value As Integer)
                Me.idField = Value
            End Set
        End Property
        Public Property Lagername() As String
            Get
                Return Me.lagernameField
            End Get
            Set(ByVal Value As String)
                Me.lagernameField = Value
            End Set
        End Property
        ''' <summary>
        ''' On reading, a missing TeilEinheiten element leaves the field at false, the same as an
        ''' explicit false.
        ''' </summary>
        Public Property TeilEinheiten() As Boolean
            Get
                Return Me.teilEinheitenField
            End Get
            Set(ByVal Value As Boolean)
                Me.teilEinheitenField = Value
            End Set
        End Property
        Public Property AngelegtAm() As DateTime
            Get
                Return Me.angelegtAmField
            End Get
            Set(ByVal Value As DateTime)
                Me.angelegtAmField = Value
            End Set
        End Property
        Public Property AngelegtDurch() As String
            Get
                Return Me.angelegtDurchField
            End Get
            Set(ByVal Value As String)
                Me.angelegtDurchField = Value
            End Set
        End Property
        Public Property GeaendertAm() As DateTime
            Get
                Return Me.geaendertAmField
            End Get
            Set(ByVal Value As DateTime)
                Me.geaendertAmField = Value
            End Set
        End Property
        Public Property GeaendertDurch() As String
            Get
                Return Me.geaendertDurchField
            End Get
            Set(ByVal Value As String)
                Me.geaendertDurchField = Value
            End Set
        End Property
        Public Property Besitzer() As Integer
            Get
                Return Me.besitzerField
            End Get
            Set(ByVal Value As Integer)
                Me.besitzerField = Value
            End Set
        End Property
        Public Property PfadKomplett() As String
            Get
                Return Me.pfadKomplettField
            End Get
            Set(ByVal Value As String)
                Me.pfadKomplettField = Value
            End Set
        End Property
    End Class
    <System.SerializableAttribute(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.velvoro.de/MobService2"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code")> _
    Partial Public Class MOBLagerstrukturCount
        ''' <summary>
        ''' Holds two counts as plain numbers. Nothing here ties them to the lengths of the arrays
        ''' in MOBLagerstruktur, so they stay whatever the caller sets.
        ''' </summary>
        Private iLagerorteCountField As Integer
        Private iReferenzenCountField As Integer
        ''' <summary>
        ''' The lowercase i is part of the element name. Renaming the property to ILagerorteCount
        ''' would produce an element called ILagerorteCount, which an XML reader treats as a
        ''' different name.
        ''' </summary>
        Public Property iLagerorteCount() As Integer
            Get
                Return Me.iLagerorteCountField
            End Get
            Set(ByVal Value As Integer)
                Me.iLagerorteCountField = Value
            End Set
        End Property
        ''' <summary>
        ''' On reading, a missing iReferenzenCount element leaves the count at 0, and negative
        ''' values are stored and sent as given.
        ''' </summary>
        Public Property iReferenzenCount() As Integer
            Get
                Return Me.iReferenzenCountField
            End Get
            Set(ByVal Value As Integer)
                Me.iReferenzenCountField = Value
            End Set
        End Property
    End Class
End Namespace
