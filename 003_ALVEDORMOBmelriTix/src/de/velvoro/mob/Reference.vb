' Wraps SOAP HTTP calls to a mob service and takes its endpoint URL from application settings at
' construction. The Url and UseDefaultCredentials properties shadow the base ones and share the
' useDefaultCredentialsSetExplicitly flag. Default credentials that the constructor switches on
' for a local URL are switched off again when the URL moves elsewhere, unless a caller has set
' them. The class also declares one completion event for each operation name.
Imports System
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace de.velvoro.mob
    
    Partial Public Class MobService2
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' True once a caller has set UseDefaultCredentials, and false only while the constructor's
        ''' automatic setting for a local URL is in effect.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        Public Sub New()
            MyBase.New
            Me.Url = My.MySettings.Default.melriTix_de_velvoro_mob_MobService
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                ' This assignment runs the shadowed setter, which sets the flag to true, so the
                ' next line must come after it to mark the value as automatic rather than
                ' explicit.
                Me.UseDefaultCredentials = true
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' Example: if the object is constructed with a local URL and then given a remote
                ' one without UseDefaultCredentials being touched, default credentials change from
                ' true to false. If a caller set them in between, they stay as set.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    MyBase.UseDefaultCredentials = false
                End If
                MyBase.Url = value
            End Set
        End Property
        
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                ' Any assignment, even of the current value, counts as explicit and stops the Url
                ' setter from changing it later.
                MyBase.UseDefaultCredentials = value
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        ''' <summary>
        ''' Each event is typed by the delegate of the same name ending in EventHandler, so handlers
        ''' must match that delegate's signature.
        ''' </summary>
        Public Event CheckAppKrzlAndServerForAccountCompleted As CheckAppKrzlAndServerForAccountCompletedEventHandler
        
        Public Event GetVersionsinfoCompleted As GetVersionsinfoCompletedEventHandler
        
        Public Event GetDataServiceAddressCompleted As GetDataServiceAddressCompletedEventHandler
        
        Public Event GetGrunddatenCompleted As GetGrunddatenCompletedEventHandler
        
        Public Event GetMobSettingsAndFormulareCompleted As GetMobSettingsAndFormulareCompletedEventHandler
        
        Public Event SetGrunddatenInfoPersVerwaltungCompleted As SetGrunddatenInfoPersVerwaltungCompletedEventHandler
        
        Public Event GetAccountUserInfoCompleted As GetAccountUserInfoCompletedEventHandler
        
        Public Event DataServiceVersionCompleted As DataServiceVersionCompletedEventHandler
        
        Public Event QuerySelectForDataSetCompleted As QuerySelectForDataSetCompletedEventHandler
        
        Public Event QueryDBSelectForDataSetCompleted As QueryDBSelectForDataSetCompletedEventHandler
        
        Public Event GetNewAufträgeCompleted As GetNewAufträgeCompletedEventHandler
        
        Public Event GetNewAuftragNextCompleted As GetNewAuftragNextCompletedEventHandler
        
        Public Event GetAuftragByMontJournIDCompleted As GetAuftragByMontJournIDCompletedEventHandler
        
        Public Event ConfirmNewAufträgeCompleted As ConfirmNewAufträgeCompletedEventHandler
        
        Public Event ConfirmNewAuftragCompleted As ConfirmNewAuftragCompletedEventHandler
        
        Public Event ReturnAufträgeCompleted As ReturnAufträgeCompletedEventHandler
        
        Public Event ReturnAuftragCompleted As ReturnAuftragCompletedEventHandler
        
        Public Event SynchAuftragCompleted As SynchAuftragCompletedEventHandler
        
        Public Event DelegiereAuftragCompleted As DelegiereAuftragCompletedEventHandler
        
        Public Event DelegiereAuftragNurOnlineCompleted As DelegiereAuftragNurOnlineCompletedEventHandler
        
        Public Event CheckAufträgeCompleted As CheckAufträgeCompletedEventHandler
        
    End Class
    
End Namespace
