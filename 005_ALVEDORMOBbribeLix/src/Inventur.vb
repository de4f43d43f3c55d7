' Defines four data classes that XmlSerializer turns into XML and back. Each holds string
' identifiers, a Decimal Buchungsmenge, a BenutzerKuerzel string and a nested ProtokollType
' element. The classes share no state and contain no logic: every property reads or writes only
' its own backing field, so any validation, defaulting or order of filling lies with the calling
' code. The classes differ only in their identifier fields: BuchungSchwundType adds BelegNr,
' UmBuchungHauptlagerNebenlagerType replaces Lager with VonLager and AufLager, and
' BuchungHauptlagerAufVorgangType adds VorgangsNr and BelegNr.
Imports System.Xml.Serialization

''' <summary>
''' Serializable allows binary serialization of instances, and XmlType gives the XML type the
''' namespace named here. The Unqualified element form used on each property below writes the child
''' elements without that namespace. DebuggerStepThrough makes the debugger step over these
''' accessors instead of into them.
''' </summary>
<Serializable(),
System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.18020"),
System.Diagnostics.DebuggerStepThroughAttribute(),
System.ComponentModel.DesignerCategoryAttribute("code"),
System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.alvedor-info.de")>
Public Class InventurType
    Inherits Object

    ''' <summary>
    ''' String fields stay Nothing when their element is absent from the XML being read. A Nothing
    ''' value is left out when writing, so a round trip keeps the element missing rather than empty.
    ''' </summary>
    Private buchungsNrField As String

    ''' <summary>
    ''' As a value type this is always written, and it reads back as 0 when the element is missing,
    ''' so a missing quantity cannot be told apart from an explicit zero. XmlSerializer writes it in
    ''' invariant xsd:decimal form, so 12,5 entered under a German locale appears as 12.5 in the
    ''' XML.
    ''' </summary>
    Private buchungsmengeField As Decimal

    Private lagerField As String

    Private benutzerKuerzelField As String


    ''' <summary>
    ''' Serialized as a nested element through ProtokollType's own XML mapping; nothing here fills
    ''' it, so callers must set it before writing if the element is expected.
    ''' </summary>
    Private protokollField As ProtokollType

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
    Public Property BuchungsNr() As String
        Get
            Return Me.buchungsNrField
        End Get
        Set(ByVal value As String)
            Me.buchungsNrField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
    Public Property Buchungsmenge() As Decimal
        Get
            Return Me.buchungsmengeField
        End Get
        Set(ByVal value As Decimal)
            ' Any Decimal is stored as given, including zero and negative amounts; no range is
            ' enforced at this level.
            Me.buchungsmengeField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
    Public Property Lager() As String
        Get
            Return Me.lagerField
        End Get
        Set(ByVal value As String)
            Me.lagerField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
    Public Property BenutzerKuerzel() As String
        Get
            Return Me.benutzerKuerzelField
        End Get
        Set(ByVal value As String)
            Me.benutzerKuerzelField = value
        End Set
    End Property


    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
    Public Property Protokoll() As ProtokollType
        Get
            Return Me.protokollField
        End Get
        Set(ByVal value As ProtokollType)
            Me.protokollField = value
        End Set
    End Property

End Class

''' <summary>
''' Same mapping as InventurType plus BelegNr. Nothing is shared through a base class, so a change
''' to a common field has to be repeated in each of the four classes.
''' </summary>
<Serializable(),
System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.18020"),
System.Diagnostics.DebuggerStepThroughAttribute(),
System.ComponentModel.DesignerCategoryAttribute("code"),
System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.alvedor-info.de")>
Public Class BuchungSchwundType
    Inherits Object

    Private buchungsNrField As String

    Private buchungsmengeField As Decimal

    Private lagerField As String

    Private benutzerKuerzelField As String

    ''' <summary>
    ''' Only this class and BuchungHauptlagerAufVorgangType carry a BelegNr element.
    ''' </summary>
    Private belegNrField As String


    Private protokollField As ProtokollType

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
    Public Property BuchungsNr() As String
        Get
            Return Me.buchungsNrField
        End Get
        Set(ByVal value As String)
            Me.buchungsNrField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
    Public Property Buchungsmenge() As Decimal
        Get
            Return Me.buchungsmengeField
        End Get
        Set(ByVal value As Decimal)
            ' As in InventurType, the setter stores the value unchecked, and a missing element
            ' reads back as 0.
            Me.buchungsmengeField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
    Public Property Lager() As String
        Get
            Return Me.lagerField
        End Get
        Set(ByVal value As String)
            Me.lagerField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
    Public Property BenutzerKuerzel() As String
        Get
            Return Me.benutzerKuerzelField
        End Get
        Set(ByVal value As String)
            Me.benutzerKuerzelField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
    Public Property BelegNr() As String
        Get
            Return Me.belegNrField
        End Get
        Set(ByVal value As String)
            Me.belegNrField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
    Public Property Protokoll() As ProtokollType
        Get
            Return Me.protokollField
        End Get
        Set(ByVal value As ProtokollType)
            Me.protokollField = value
        End Set
    End Property

End Class

''' <summary>
''' Holds two Lager values, VonLager and AufLager, where the other classes hold one. The code does
''' not require them to differ, nor the quantity to be positive.
''' </summary>
<Serializable(),
System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.18020"),
System.Diagnostics.DebuggerStepThroughAttribute(),
System.ComponentModel.DesignerCategoryAttribute("code"),
System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.alvedor-info.de")>
Public Class UmBuchungHauptlagerNebenlagerType
    Inherits Object

    Private buchungsNrField As String

    Private buchungsmengeField As Decimal

    ''' <summary>
    ''' VonLager and AufLager are stored independently; nothing links one to the other or to
    ''' Buchungsmenge.
    ''' </summary>
    Private vonLagerField As String

    Private aufLagerField As String

    Private benutzerKuerzelField As String


    Private protokollField As ProtokollType

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
    Public Property BuchungsNr() As String
        Get
            Return Me.buchungsNrField
        End Get
        Set(ByVal value As String)
            Me.buchungsNrField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
    Public Property Buchungsmenge() As Decimal
        Get
            Return Me.buchungsmengeField
        End Get
        Set(ByVal value As Decimal)
            Me.buchungsmengeField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
    Public Property VonLager() As String
        Get
            Return Me.vonLagerField
        End Get
        Set(ByVal value As String)
            Me.vonLagerField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
    Public Property AufLager() As String
        Get
            Return Me.aufLagerField
        End Get
        Set(ByVal value As String)
            Me.aufLagerField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
    Public Property BenutzerKuerzel() As String
        Get
            Return Me.benutzerKuerzelField
        End Get
        Set(ByVal value As String)
            Me.benutzerKuerzelField = value
        End Set
    End Property


    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
    Public Property Protokoll() As ProtokollType
        Get
            Return Me.protokollField
        End Get
        Set(ByVal value As ProtokollType)
            Me.protokollField = value
        End Set
    End Property

End Class

''' <summary>
''' Extends the InventurType field set with VorgangsNr and BelegNr, again with no required fields
''' and no checks.
''' </summary>
<Serializable(),
System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.18020"),
System.Diagnostics.DebuggerStepThroughAttribute(),
System.ComponentModel.DesignerCategoryAttribute("code"),
System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.alvedor-info.de")>
Public Class BuchungHauptlagerAufVorgangType
    Inherits Object

    ''' <summary>
    ''' No link between VorgangsNr, BuchungsNr and BelegNr is kept here; any consistency among them
    ''' is the caller's job.
    ''' </summary>
    Private vorgangsNrField As String

    Private buchungsNrField As String

    Private belegNrField As String

    Private buchungsmengeField As Decimal

    Private lagerField As String

    Private benutzerKuerzelField As String


    Private protokollField As ProtokollType

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
    Public Property VorgangsNr() As String
        Get
            Return Me.vorgangsNrField
        End Get
        Set(ByVal value As String)
            Me.vorgangsNrField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
    Public Property BuchungsNr() As String
        Get
            Return Me.buchungsNrField
        End Get
        Set(ByVal value As String)
            Me.buchungsNrField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
    Public Property BelegNr() As String
        Get
            Return Me.belegNrField
        End Get
        Set(ByVal value As String)
            Me.belegNrField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
    Public Property Buchungsmenge() As Decimal
        Get
            Return Me.buchungsmengeField
        End Get
        Set(ByVal value As Decimal)
            Me.buchungsmengeField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
    Public Property Lager() As String
        Get
            Return Me.lagerField
        End Get
        Set(ByVal value As String)
            Me.lagerField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
    Public Property BenutzerKuerzel() As String
        Get
            Return Me.benutzerKuerzelField
        End Get
        Set(ByVal value As String)
            Me.benutzerKuerzelField = value
        End Set
    End Property


    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
    Public Property Protokoll() As ProtokollType
        Get
            ' Returns whatever was last assigned, or the field's default if nothing was, so
            ' readers should not assume a Protokoll is present after deserializing incomplete XML.
            Return Me.protokollField
        End Get
        Set(ByVal value As ProtokollType)
            Me.protokollField = value
        End Set
    End Property

End Class
