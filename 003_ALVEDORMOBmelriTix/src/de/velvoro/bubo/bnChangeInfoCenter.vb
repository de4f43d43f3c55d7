' Holds the data records exchanged with a web service under one fixed XML namespace, and the
' event-argument types through which asynchronous calls hand those records back. Each record class
' keeps private fields behind plain get/set properties with no validation, so XmlSerializer reads
' and writes the public properties as they stand. Each *CompletedEventArgs class keeps an Object
' array: slot 0 is the call's main result, slot 1 a MobStateInfo, and slot 2, where present, a
' returned record. Every accessor on those classes first rethrows any stored error or
' cancellation. MobStateInfo nests a MobStatusAbgleich, so one state reply can carry the whole
' status record.
Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace de.velvoro.bubo

<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.velvoro.de/BuBoService")>  _
Partial Public Class MobCredentials
    
    ''' <summary>
    ''' MobCredentials groups five strings that travel together; Partial lets another file add
    ''' members to the same type. All five start as Nothing, and XmlSerializer leaves a Nothing
    ''' string out of the output instead of writing an empty element, so an unset field and an empty
    ''' string reach the receiver differently.
    ''' </summary>
    Private usernameField As String
    
    ''' <summary>
    ''' Password is an ordinary string field like the other four, and SerializableAttribute means
    ''' serializing this object writes it out the same way as them.
    ''' </summary>
    Private passwordField As String
    
    Private keyphraseField As String
    
    Private deviceIdField As String
    
    Private devicePassportField As String
    
    Public Property Username() As String
        Get
            Return Me.usernameField
        End Get
        Set
            ' Setters in this class store the value unchanged, with no trimming, length check or
            ' null check, so any format rule has to be applied before the value is assigned.
            Me.usernameField = value
        End Set
    End Property
    
    Public Property Password() As String
        Get
            Return Me.passwordField
        End Get
        Set
            Me.passwordField = value
        End Set
    End Property
    
    Public Property Keyphrase() As String
        Get
            Return Me.keyphraseField
        End Get
        Set
            Me.keyphraseField = value
        End Set
    End Property
    
    Public Property DeviceId() As String
        Get
            Return Me.deviceIdField
        End Get
        Set
            ' DeviceId and DevicePassport are independent fields; nothing here requires that both
            ' are set or that they belong together.
            Me.deviceIdField = value
        End Set
    End Property
    
    Public Property DevicePassport() As String
        Get
            Return Me.devicePassportField
        End Get
        Set
            Me.devicePassportField = value
        End Set
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.velvoro.de/BuBoService")>  _
Partial Public Class BuBoUserAboAktiv
    
    ''' <summary>
    ''' BuBoUserAboAktiv is the element type of the arrays returned through getBuboUserAbosByBuBo
    ''' and getBuboUserAbosByUser, and the single record returned by insertBuBoUserAbo. ID is a
    ''' System.Guid value type, so an unset ID holds the Guid default instead of Nothing and is
    ''' still serialized; "not set" can't be told apart from that default.
    ''' </summary>
    Private idField As System.Guid
    
    ''' <summary>
    ''' fk_BuBoID has the same type as BuBo.ID; nothing in this class checks that it matches any
    ''' existing BuBo.
    ''' </summary>
    Private fk_BuBoIDField As System.Guid
    
    Private firmen_IDField As String
    
    Private userNameField As String
    
    Private userKZField As String
    
    ''' <summary>
    ''' UserNotification is an unconstrained Integer; an unset value is 0 and is serialized as 0,
    ''' the same as an explicit 0.
    ''' </summary>
    Private userNotificationField As Integer
    
    ''' <summary>
    ''' UserNotificationEmail is stored exactly as given; no address format is checked here, and it
    ''' is kept even when UserNotification is 0.
    ''' </summary>
    Private userNotificationEmailField As String
    
    ''' <summary>
    ''' Date fields default to Date.MinValue when never set, and XmlSerializer writes that value, so
    ''' a receiver sees a real timestamp rather than a missing one.
    ''' </summary>
    Private erstelltAmField As Date
    
    Private erstelltVonField As String
    
    ''' <summary>
    ''' ErstelltVon and ErstelltVonKZ are separate strings; nothing keeps them consistent with each
    ''' other.
    ''' </summary>
    Private erstelltVonKZField As String
    
    ''' <summary>
    ''' GeaendertAm is set independently of ErstelltAm; no rule here keeps it at or after
    ''' ErstelltAm.
    ''' </summary>
    Private geaendertAmField As Date
    
    Private geaendertVonField As String
    
    Private geaendertVonKZField As String
    
    Public Property ID() As System.Guid
        Get
            Return Me.idField
        End Get
        Set
            Me.idField = value
        End Set
    End Property
    
    Public Property fk_BuBoID() As System.Guid
        Get
            Return Me.fk_BuBoIDField
        End Get
        Set
            Me.fk_BuBoIDField = value
        End Set
    End Property
    
    Public Property Firmen_ID() As String
        Get
            Return Me.firmen_IDField
        End Get
        Set
            Me.firmen_IDField = value
        End Set
    End Property
    
    Public Property UserName() As String
        Get
            Return Me.userNameField
        End Get
        Set
            Me.userNameField = value
        End Set
    End Property
    
    Public Property UserKZ() As String
        Get
            Return Me.userKZField
        End Get
        Set
            Me.userKZField = value
        End Set
    End Property
    
    Public Property UserNotification() As Integer
        Get
            Return Me.userNotificationField
        End Get
        Set
            Me.userNotificationField = value
        End Set
    End Property
    
    Public Property UserNotificationEmail() As String
        Get
            Return Me.userNotificationEmailField
        End Get
        Set
            Me.userNotificationEmailField = value
        End Set
    End Property
    
    Public Property ErstelltAm() As Date
        Get
            Return Me.erstelltAmField
        End Get
        Set
            Me.erstelltAmField = value
        End Set
    End Property
    
    Public Property ErstelltVon() As String
        Get
            Return Me.erstelltVonField
        End Get
        Set
            Me.erstelltVonField = value
        End Set
    End Property
    
    Public Property ErstelltVonKZ() As String
        Get
            Return Me.erstelltVonKZField
        End Get
        Set
            Me.erstelltVonKZField = value
        End Set
    End Property
    
    Public Property GeaendertAm() As Date
        Get
            Return Me.geaendertAmField
        End Get
        Set
            Me.geaendertAmField = value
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
    
    Public Property GeaendertVonKZ() As String
        Get
            Return Me.geaendertVonKZField
        End Get
        Set
            Me.geaendertVonKZField = value
        End Set
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.velvoro.de/BuBoService")>  _
Partial Public Class BuBoEintrag
    
    ''' <summary>
    ''' BuBoEintrag is the element type returned by getBuboEintraege and the record returned by
    ''' insertBuBoEintragTextnachricht. It holds a text field and a set of file fields side by side;
    ''' each is settable on its own, so nothing forces the file fields to be filled or left empty
    ''' together.
    ''' </summary>
    Private idField As System.Guid
    
    Private fk_BuBoIDField As System.Guid
    
    Private firmen_IDField As String
    
    ''' <summary>
    ''' Type carries no meaning inside this class; an unset Type serializes as 0.
    ''' </summary>
    Private typeField As Integer
    
    Private nachrichtenTextField As String
    
    Private fileStorageIDField As Integer
    
    ''' <summary>
    ''' FileID is a separate Guid from ID and fk_BuBoID; the three are never compared here.
    ''' </summary>
    Private fileIDField As System.Guid
    
    ''' <summary>
    ''' FileExtension and FileName are kept apart; nothing checks that the extension matches the end
    ''' of the name.
    ''' </summary>
    Private fileExtensionField As String
    
    Private fileNameField As String
    
    ''' <summary>
    ''' FileSizeKB is Decimal, so a value such as 1.5 round-trips exactly, where a Double could pick
    ''' up binary rounding.
    ''' </summary>
    Private fileSizeKBField As Decimal
    
    ''' <summary>
    ''' Height and width default to 0, so an entry without a picture and a picture whose dimensions
    ''' were never filled in look the same.
    ''' </summary>
    Private fileImageHeightPxField As Integer
    
    Private fileImageWidthPxField As Integer
    
    Private erstelltAmField As Date
    
    Private erstelltVonField As String
    
    Private erstelltVonKZField As String
    
    Private geaendertAmField As Date
    
    Private geaendertVonField As String
    
    Private geaendertVonKZField As String
    
    Public Property ID() As System.Guid
        Get
            Return Me.idField
        End Get
        Set
            Me.idField = value
        End Set
    End Property
    
    Public Property fk_BuBoID() As System.Guid
        Get
            Return Me.fk_BuBoIDField
        End Get
        Set
            Me.fk_BuBoIDField = value
        End Set
    End Property
    
    Public Property Firmen_ID() As String
        Get
            Return Me.firmen_IDField
        End Get
        Set
            Me.firmen_IDField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Inside this class the bare name Type resolves to this property, so code added to the partial
    ''' class that needs System.Type must write it fully qualified.
    ''' </summary>
    Public Property Type() As Integer
        Get
            Return Me.typeField
        End Get
        Set
            Me.typeField = value
        End Set
    End Property
    
    ''' <summary>
    ''' NachrichtenText has no length limit here; whatever is assigned is serialized as is.
    ''' </summary>
    Public Property NachrichtenText() As String
        Get
            Return Me.nachrichtenTextField
        End Get
        Set
            Me.nachrichtenTextField = value
        End Set
    End Property
    
    Public Property FileStorageID() As Integer
        Get
            Return Me.fileStorageIDField
        End Get
        Set
            Me.fileStorageIDField = value
        End Set
    End Property
    
    Public Property FileID() As System.Guid
        Get
            Return Me.fileIDField
        End Get
        Set
            Me.fileIDField = value
        End Set
    End Property
    
    Public Property FileExtension() As String
        Get
            Return Me.fileExtensionField
        End Get
        Set
            Me.fileExtensionField = value
        End Set
    End Property
    
    Public Property FileName() As String
        Get
            Return Me.fileNameField
        End Get
        Set
            Me.fileNameField = value
        End Set
    End Property
    
    Public Property FileSizeKB() As Decimal
        Get
            Return Me.fileSizeKBField
        End Get
        Set
            Me.fileSizeKBField = value
        End Set
    End Property
    
    Public Property FileImageHeightPx() As Integer
        Get
            Return Me.fileImageHeightPxField
        End Get
        Set
            Me.fileImageHeightPxField = value
        End Set
    End Property
    
    Public Property FileImageWidthPx() As Integer
        Get
            Return Me.fileImageWidthPxField
        End Get
        Set
            Me.fileImageWidthPxField = value
        End Set
    End Property
    
    Public Property ErstelltAm() As Date
        Get
            Return Me.erstelltAmField
        End Get
        Set
            Me.erstelltAmField = value
        End Set
    End Property
    
    Public Property ErstelltVon() As String
        Get
            Return Me.erstelltVonField
        End Get
        Set
            Me.erstelltVonField = value
        End Set
    End Property
    
    Public Property ErstelltVonKZ() As String
        Get
            Return Me.erstelltVonKZField
        End Get
        Set
            Me.erstelltVonKZField = value
        End Set
    End Property
    
    Public Property GeaendertAm() As Date
        Get
            Return Me.geaendertAmField
        End Get
        Set
            Me.geaendertAmField = value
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
    
    Public Property GeaendertVonKZ() As String
        Get
            Return Me.geaendertVonKZField
        End Get
        Set
            Me.geaendertVonKZField = value
        End Set
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.velvoro.de/BuBoService")>  _
Partial Public Class BuBo
    
    ''' <summary>
    ''' BuBo is the record returned by getBuboByVorgang, getBuboByGuid and insertBuBo. Its ID is the
    ''' Guid type that BuBoEintrag and BuBoUserAboAktiv carry in fk_BuBoID.
    ''' </summary>
    Private idField As System.Guid
    
    Private firmen_IDField As String
    
    ''' <summary>
    ''' VorgangsArt is an unconstrained Integer, 0 when unset.
    ''' </summary>
    Private vorgangsArtField As Integer
    
    ''' <summary>
    ''' VorgangsNr is a String, so a value like "00123" keeps its leading zeros, which an Integer
    ''' would drop.
    ''' </summary>
    Private vorgangsNrField As String
    
    Private bezeichnungField As String
    
    ''' <summary>
    ''' AdrNrGes is likewise kept as a String and passed through unchanged.
    ''' </summary>
    Private adrNrGesField As String
    
    Private erstelltAmField As Date
    
    Private erstelltVonField As String
    
    Private erstelltVonKZField As String
    
    Private geaendertAmField As Date
    
    Private geaendertVonField As String
    
    Private geaendertVonKZField As String
    
    Public Property ID() As System.Guid
        Get
            Return Me.idField
        End Get
        Set
            Me.idField = value
        End Set
    End Property
    
    Public Property Firmen_ID() As String
        Get
            Return Me.firmen_IDField
        End Get
        Set
            Me.firmen_IDField = value
        End Set
    End Property
    
    Public Property VorgangsArt() As Integer
        Get
            Return Me.vorgangsArtField
        End Get
        Set
            Me.vorgangsArtField = value
        End Set
    End Property
    
    Public Property VorgangsNr() As String
        Get
            Return Me.vorgangsNrField
        End Get
        Set
            Me.vorgangsNrField = value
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
    
    Public Property AdrNrGes() As String
        Get
            Return Me.adrNrGesField
        End Get
        Set
            Me.adrNrGesField = value
        End Set
    End Property
    
    Public Property ErstelltAm() As Date
        Get
            Return Me.erstelltAmField
        End Get
        Set
            Me.erstelltAmField = value
        End Set
    End Property
    
    Public Property ErstelltVon() As String
        Get
            Return Me.erstelltVonField
        End Get
        Set
            Me.erstelltVonField = value
        End Set
    End Property
    
    Public Property ErstelltVonKZ() As String
        Get
            Return Me.erstelltVonKZField
        End Get
        Set
            Me.erstelltVonKZField = value
        End Set
    End Property
    
    Public Property GeaendertAm() As Date
        Get
            Return Me.geaendertAmField
        End Get
        Set
            Me.geaendertAmField = value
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
    
    Public Property GeaendertVonKZ() As String
        Get
            Return Me.geaendertVonKZField
        End Get
        Set
            Me.geaendertVonKZField = value
        End Set
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.velvoro.de/BuBoService")>  _
Partial Public Class MobStatusAbgleich
    
    ''' <summary>
    ''' MobStatusAbgleich groups its fields by prefix: Mob* fields, Allg* fields and Acc* fields.
    ''' The class only stores them and compares nothing, so any check of one group against another
    ''' happens wherever the object is read.
    ''' </summary>
    Private mobUserField As String
    
    Private mobDeviceIdField As String
    
    Private mobAccountField As String
    
    ''' <summary>
    ''' Versions are held as strings, so a plain string comparison would put "1.10" before "1.9";
    ''' comparing them numerically needs parsing first.
    ''' </summary>
    Private mobAktuelleVersionField As String
    
    ''' <summary>
    ''' Each of these four Mob* dates is Date.MinValue when never set, which a reader has to treat
    ''' as "never happened" rather than as a real time.
    ''' </summary>
    Private mobLetzteEinstPruefungField As Date
    
    Private mobLetzteKatalogAktualisierungField As Date
    
    Private mobLetzterDatenabgleichMAField As Date
    
    Private mobLetzterStatusabgleichMAField As Date
    
    Private allgOffizielleVersionField As String
    
    ''' <summary>
    ''' Download links are stored as given; no URI check is made here, and a Nothing link is left
    ''' out of the XML.
    ''' </summary>
    Private allgOffizielleVersionDownloadLinkField As String
    
    ''' <summary>
    ''' AllgNachricht is a free text string with no length limit.
    ''' </summary>
    Private allgNachrichtField As String
    
    Private accFreigegebeneVersionField As String
    
    Private accFreigegebeneVersionDownloadLinkField As String
    
    Private accBenachrichtigungField As String
    
    ''' <summary>
    ''' AccBenachrichtigungBis is stored separately from AccBenachrichtigung; this class applies
    ''' neither one to the other.
    ''' </summary>
    Private accBenachrichtigungBisField As Date
    
    Private accLetzteEinstAenderungField As Date
    
    ''' <summary>
    ''' AccLetzteKatalogAktualisierung and MobLetzteKatalogAktualisierung are two independent Date
    ''' fields; nothing here sets one from the other.
    ''' </summary>
    Private accLetzteKatalogAktualisierungField As Date
    
    Public Property MobUser() As String
        Get
            Return Me.mobUserField
        End Get
        Set
            Me.mobUserField = value
        End Set
    End Property
    
    Public Property MobDeviceId() As String
        Get
            Return Me.mobDeviceIdField
        End Get
        Set
            Me.mobDeviceIdField = value
        End Set
    End Property
    
    Public Property MobAccount() As String
        Get
            Return Me.mobAccountField
        End Get
        Set
            Me.mobAccountField = value
        End Set
    End Property
    
    Public Property MobAktuelleVersion() As String
        Get
            Return Me.mobAktuelleVersionField
        End Get
        Set
            Me.mobAktuelleVersionField = value
        End Set
    End Property
    
    Public Property MobLetzteEinstPruefung() As Date
        Get
            Return Me.mobLetzteEinstPruefungField
        End Get
        Set
            Me.mobLetzteEinstPruefungField = value
        End Set
    End Property
    
    Public Property MobLetzteKatalogAktualisierung() As Date
        Get
            Return Me.mobLetzteKatalogAktualisierungField
        End Get
        Set
            Me.mobLetzteKatalogAktualisierungField = value
        End Set
    End Property
    
    Public Property MobLetzterDatenabgleichMA() As Date
        Get
            Return Me.mobLetzterDatenabgleichMAField
        End Get
        Set
            Me.mobLetzterDatenabgleichMAField = value
        End Set
    End Property
    
    Public Property MobLetzterStatusabgleichMA() As Date
        Get
            Return Me.mobLetzterStatusabgleichMAField
        End Get
        Set
            Me.mobLetzterStatusabgleichMAField = value
        End Set
    End Property
    
    Public Property AllgOffizielleVersion() As String
        Get
            Return Me.allgOffizielleVersionField
        End Get
        Set
            Me.allgOffizielleVersionField = value
        End Set
    End Property
    
    Public Property AllgOffizielleVersionDownloadLink() As String
        Get
            Return Me.allgOffizielleVersionDownloadLinkField
        End Get
        Set
            Me.allgOffizielleVersionDownloadLinkField = value
        End Set
    End Property
    
    Public Property AllgNachricht() As String
        Get
            Return Me.allgNachrichtField
        End Get
        Set
            Me.allgNachrichtField = value
        End Set
    End Property
    
    Public Property AccFreigegebeneVersion() As String
        Get
            Return Me.accFreigegebeneVersionField
        End Get
        Set
            Me.accFreigegebeneVersionField = value
        End Set
    End Property
    
    Public Property AccFreigegebeneVersionDownloadLink() As String
        Get
            Return Me.accFreigegebeneVersionDownloadLinkField
        End Get
        Set
            Me.accFreigegebeneVersionDownloadLinkField = value
        End Set
    End Property
    
    Public Property AccBenachrichtigung() As String
        Get
            Return Me.accBenachrichtigungField
        End Get
        Set
            Me.accBenachrichtigungField = value
        End Set
    End Property
    
    Public Property AccBenachrichtigungBis() As Date
        Get
            Return Me.accBenachrichtigungBisField
        End Get
        Set
            Me.accBenachrichtigungBisField = value
        End Set
    End Property
    
    Public Property AccLetzteEinstAenderung() As Date
        Get
            Return Me.accLetzteEinstAenderungField
        End Get
        Set
            Me.accLetzteEinstAenderungField = value
        End Set
    End Property
    
    Public Property AccLetzteKatalogAktualisierung() As Date
        Get
            Return Me.accLetzteKatalogAktualisierungField
        End Get
        Set
            Me.accLetzteKatalogAktualisierungField = value
        End Set
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.velvoro.de/BuBoService")>  _
Partial Public Class MobStateInfo
    
    ''' <summary>
    ''' MobStateInfo is what every event-args class in this file returns from results(1). The state
    ''' field is a Boolean, so an unset state reads as False.
    ''' </summary>
    Private stateField As Boolean
    
    Private messageField As String
    
    ''' <summary>
    ''' ServerTimeStamp is a Date, Date.MinValue when unset.
    ''' </summary>
    Private serverTimeStampField As Date
    
    ''' <summary>
    ''' oStatusAbgleich is a reference and may be Nothing; XmlSerializer omits it in that case, so
    ''' readers must check for Nothing before touching its fields.
    ''' </summary>
    Private oStatusAbgleichField As MobStatusAbgleich
    
    ''' <summary>
    ''' The property name is lower-case state, unlike the other members, and XmlSerializer uses that
    ''' spelling for the element name unless told otherwise.
    ''' </summary>
    Public Property state() As Boolean
        Get
            Return Me.stateField
        End Get
        Set
            Me.stateField = value
        End Set
    End Property
    
    Public Property Message() As String
        Get
            Return Me.messageField
        End Get
        Set
            Me.messageField = value
        End Set
    End Property
    
    Public Property ServerTimeStamp() As Date
        Get
            Return Me.serverTimeStampField
        End Get
        Set
            Me.serverTimeStampField = value
        End Set
    End Property
    
    Public Property oStatusAbgleich() As MobStatusAbgleich
        Get
            Return Me.oStatusAbgleichField
        End Get
        Set
            Me.oStatusAbgleichField = value
        End Set
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Partial Public Class getBuboByVorgangCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    ''' <summary>
    ''' results is the array handed to the constructor; slot 0 backs Result and slot 1 backs
    ''' oStateInfo, so it needs at least two elements in that order.
    ''' </summary>
    Private results() As Object
    
    ''' <summary>
    ''' Friend limits construction to code in this assembly. exception, cancelled and userState go
    ''' to AsyncCompletedEventArgs, which exposes them as Error, Cancelled and UserState.
    ''' </summary>
    Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        MyBase.New(exception, cancelled, userState)
        Me.results = results
    End Sub
    
    Public ReadOnly Property Result() As BuBo
        Get
            ' RaiseExceptionIfNecessary throws a TargetInvocationException wrapping Error when
            ' Error is set, or an InvalidOperationException when Cancelled is True, before the
            ' array is read. It runs on every access, so each read after a failed call throws
            ' again. Example: results = {buBo, info} with no error and not cancelled gives Result
            ' buBo and oStateInfo info.
            Me.RaiseExceptionIfNecessary
            ' CType to a class returns Nothing for a Nothing slot and throws InvalidCastException
            ' if the slot holds another type.
            Return CType(Me.results(0),BuBo)
        End Get
    End Property
    
    Public ReadOnly Property oStateInfo() As MobStateInfo
        Get
            Me.RaiseExceptionIfNecessary
            ' Slot 1 is read only after the same exception check, so oStateInfo is unavailable
            ' after a failed or cancelled call even if the array holds it.
            Return CType(Me.results(1),MobStateInfo)
        End Get
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Partial Public Class getBuboByGuidCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    Private results() As Object
    
    Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        MyBase.New(exception, cancelled, userState)
        ' Same layout as getBuboByVorgangCompletedEventArgs; a separate class gives each
        ' operation's Completed handler its own typed argument.
        Me.results = results
    End Sub
    
    Public ReadOnly Property Result() As BuBo
        Get
            Me.RaiseExceptionIfNecessary
            ' Slot 0 must hold a BuBo or Nothing.
            Return CType(Me.results(0),BuBo)
        End Get
    End Property
    
    Public ReadOnly Property oStateInfo() As MobStateInfo
        Get
            Me.RaiseExceptionIfNecessary
            Return CType(Me.results(1),MobStateInfo)
        End Get
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Partial Public Class getBuboEintraegeCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    Private results() As Object
    
    Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        MyBase.New(exception, cancelled, userState)
        Me.results = results
    End Sub
    
    ''' <summary>
    ''' Result is an array of BuBoEintrag; a Nothing slot yields Nothing, which differs from an
    ''' empty array, so callers should check for both.
    ''' </summary>
    Public ReadOnly Property Result() As BuBoEintrag()
        Get
            Me.RaiseExceptionIfNecessary
            ' The cast is to the array type, so slot 0 must hold a BuBoEintrag() rather than a
            ' list or other collection.
            Return CType(Me.results(0),BuBoEintrag())
        End Get
    End Property
    
    Public ReadOnly Property oStateInfo() As MobStateInfo
        Get
            Me.RaiseExceptionIfNecessary
            Return CType(Me.results(1),MobStateInfo)
        End Get
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Partial Public Class getBuboUserAbosByBuBoCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    Private results() As Object
    
    Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        MyBase.New(exception, cancelled, userState)
        Me.results = results
    End Sub
    
    ''' <summary>
    ''' Result is a BuBoUserAboAktiv array and may be Nothing as well as empty.
    ''' </summary>
    Public ReadOnly Property Result() As BuBoUserAboAktiv()
        Get
            Me.RaiseExceptionIfNecessary
            ' A slot holding a single BuBoUserAboAktiv instead of an array fails this cast with
            ' InvalidCastException.
            Return CType(Me.results(0),BuBoUserAboAktiv())
        End Get
    End Property
    
    Public ReadOnly Property oStateInfo() As MobStateInfo
        Get
            Me.RaiseExceptionIfNecessary
            Return CType(Me.results(1),MobStateInfo)
        End Get
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Partial Public Class getBuboUserAbosByUserCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    Private results() As Object
    
    Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        MyBase.New(exception, cancelled, userState)
        Me.results = results
    End Sub
    
    ''' <summary>
    ''' Returns the same element type as getBuboUserAbosByBuBoCompletedEventArgs; only the operation
    ''' it belongs to differs.
    ''' </summary>
    Public ReadOnly Property Result() As BuBoUserAboAktiv()
        Get
            Me.RaiseExceptionIfNecessary
            Return CType(Me.results(0),BuBoUserAboAktiv())
        End Get
    End Property
    
    Public ReadOnly Property oStateInfo() As MobStateInfo
        Get
            Me.RaiseExceptionIfNecessary
            Return CType(Me.results(1),MobStateInfo)
        End Get
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Partial Public Class insertBuBoCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    ''' <summary>
    ''' Insert results use three slots: 0 the Boolean result, 1 the MobStateInfo, 2 the inserted
    ''' BuBo.
    ''' </summary>
    Private results() As Object
    
    Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        MyBase.New(exception, cancelled, userState)
        Me.results = results
    End Sub
    
    Public ReadOnly Property Result() As Boolean
        Get
            Me.RaiseExceptionIfNecessary
            ' CType(Nothing, Boolean) yields False, so a Nothing in slot 0 reads the same as a
            ' returned False. Example: results = {Nothing, info, Nothing} gives Result False,
            ' oStateInfo info and oBuBo Nothing with no error.
            Return CType(Me.results(0),Boolean)
        End Get
    End Property
    
    Public ReadOnly Property oStateInfo() As MobStateInfo
        Get
            Me.RaiseExceptionIfNecessary
            Return CType(Me.results(1),MobStateInfo)
        End Get
    End Property
    
    ''' <summary>
    ''' oBuBo is the only accessor that reads slot 2; with a two-element array it throws
    ''' IndexOutOfRangeException, but only when read.
    ''' </summary>
    Public ReadOnly Property oBuBo() As BuBo
        Get
            Me.RaiseExceptionIfNecessary
            Return CType(Me.results(2),BuBo)
        End Get
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Partial Public Class insertBuBoEintragTextnachrichtCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    ''' <summary>
    ''' Same three-slot layout as insertBuBoCompletedEventArgs, with a BuBoEintrag in slot 2.
    ''' </summary>
    Private results() As Object
    
    Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        MyBase.New(exception, cancelled, userState)
        Me.results = results
    End Sub
    
    Public ReadOnly Property Result() As Boolean
        Get
            Me.RaiseExceptionIfNecessary
            ' A Boolean Result of False does not by itself say why; oStateInfo in slot 1 is read
            ' separately.
            Return CType(Me.results(0),Boolean)
        End Get
    End Property
    
    Public ReadOnly Property oStateInfo() As MobStateInfo
        Get
            Me.RaiseExceptionIfNecessary
            Return CType(Me.results(1),MobStateInfo)
        End Get
    End Property
    
    Public ReadOnly Property oBuBoEintrag() As BuBoEintrag
        Get
            Me.RaiseExceptionIfNecessary
            ' Slot 2 must hold a BuBoEintrag or Nothing; reading it needs at least three elements.
            Return CType(Me.results(2),BuBoEintrag)
        End Get
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Partial Public Class insertBuBoUserAboCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    ''' <summary>
    ''' Same three-slot layout again, with a BuBoUserAboAktiv in slot 2.
    ''' </summary>
    Private results() As Object
    
    Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        MyBase.New(exception, cancelled, userState)
        Me.results = results
    End Sub
    
    Public ReadOnly Property Result() As Boolean
        Get
            Me.RaiseExceptionIfNecessary
            Return CType(Me.results(0),Boolean)
        End Get
    End Property
    
    Public ReadOnly Property oStateInfo() As MobStateInfo
        Get
            Me.RaiseExceptionIfNecessary
            Return CType(Me.results(1),MobStateInfo)
        End Get
    End Property
    
    Public ReadOnly Property oBuboUserAboAktiv() As BuBoUserAboAktiv
        Get
            Me.RaiseExceptionIfNecessary
            ' Read only after the exception check, like every accessor in this file.
            Return CType(Me.results(2),BuBoUserAboAktiv)
        End Get
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Partial Public Class deleteBuBoUserAboCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    ''' <summary>
    ''' Delete uses only two slots, Result and oStateInfo; no record is read back.
    ''' </summary>
    Private results() As Object
    
    Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        MyBase.New(exception, cancelled, userState)
        Me.results = results
    End Sub
    
    Public ReadOnly Property Result() As Boolean
        Get
            Me.RaiseExceptionIfNecessary
            ' As with the insert results, a Nothing slot 0 reads as False.
            Return CType(Me.results(0),Boolean)
        End Get
    End Property
    
    Public ReadOnly Property oStateInfo() As MobStateInfo
        Get
            Me.RaiseExceptionIfNecessary
            ' Slot 1 carries the state reply for the delete, read after the same error and
            ' cancellation check.
            Return CType(Me.results(1),MobStateInfo)
        End Get
    End Property
End Class
End Namespace
