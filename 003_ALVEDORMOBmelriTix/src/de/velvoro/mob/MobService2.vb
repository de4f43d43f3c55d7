' Declares part of a SOAP client proxy class that inherits from SoapHttpClientProtocol, so the
' base class supplies the transport, the target URL, request and response serialization, and the
' Invoke and InvokeAsync machinery. For asynchronous calls, each remote operation pairs a private
' SendOrPostCallback field, which holds the completion delegate handed to InvokeAsync, with a
' public event of the same stem through which callers receive the outcome. Control runs from a
' caller's asynchronous call, through the base class, back into that callback, and then out
' through the event. The fields are per-instance state and stay Nothing until code in the class
' assigns them. Callers should attach handlers before starting a call, because raising an event
' with no handlers does nothing. Option Strict Off allows implicit narrowing conversions and late
' binding in this file, while Option Explicit On still requires every variable to be declared.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace de.velvoro.mob
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="MobService2Soap", [Namespace]:="http://www.velvoro.de/MobService2")>  _
    Partial Public Class MobService2
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Each field holds one delegate instance, so code that hands it to InvokeAsync must create
        ''' it while the field is still Nothing; after that, the same delegate can serve every later
        ''' asynchronous call of that operation on this proxy. Separate proxy instances never share
        ''' these fields.
        ''' </summary>
        Private CheckAppKrzlAndServerForAccountOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' InvokeAsync hands the callback to the asynchronous operation it creates for the call, so
        ''' the callback runs through the SynchronizationContext that was current when the call
        ''' began. From a Windows Forms or WPF UI thread it comes back on that thread; without a
        ''' context it runs on a thread-pool thread.
        ''' </summary>
        Private GetVersionsinfoOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetDataServiceAddressOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetGrunddatenOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetMobSettingsAndFormulareOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SetGrunddatenInfoPersVerwaltungOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetAccountUserInfoOperationCompleted As System.Threading.SendOrPostCallback
        
        Private DataServiceVersionOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' QuerySelectForDataSet and QueryDBSelectForDataSet keep separate fields, so the
        ''' completions of the two operations go through different callbacks and cannot be mixed up
        ''' even when both are in flight at once.
        ''' </summary>
        Private QuerySelectForDataSetOperationCompleted As System.Threading.SendOrPostCallback
        
        Private QueryDBSelectForDataSetOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' The plural operation and the "Next" variant below each have their own callback. A caller
        ''' that alternates between them gets each result only through the field and event that
        ''' match the operation actually started.
        ''' </summary>
        Private GetNewAufträgeOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetNewAuftragNextOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetAuftragByMontJournIDOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ConfirmNewAufträgeOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ConfirmNewAuftragOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ReturnAufträgeOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ReturnAuftragOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SynchAuftragOperationCompleted As System.Threading.SendOrPostCallback
        
        Private DelegiereAuftragOperationCompleted As System.Threading.SendOrPostCallback
        
        Private DelegiereAuftragNurOnlineOperationCompleted As System.Threading.SendOrPostCallback
        
        Private CheckAufträgeOperationCompleted As System.Threading.SendOrPostCallback
        
        Private CheckAufträgeInclPersNrOperationCompleted As System.Threading.SendOrPostCallback
        
        Private CheckTerminVerschiebungenOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ConfirmTerminVerschiebungenOperationCompleted As System.Threading.SendOrPostCallback
        
        Private CheckAuftragsAenderungenOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ConfirmAuftragsAenderungenOperationCompleted As System.Threading.SendOrPostCallback
        
        Private UpdateTermineOperationCompleted As System.Threading.SendOrPostCallback
        
        Private InsertTerminOperationCompleted As System.Threading.SendOrPostCallback
        
        Private UpdateAuftragMOBStatusOperationCompleted As System.Threading.SendOrPostCallback
        
        Private UpdateAuftragMOBKopfdatenOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' The V2 variant is a separate operation with its own callback, not an overload of the one
        ''' above. Adding another variant means adding another field and event pair with matching
        ''' names.
        ''' </summary>
        Private UpdateAuftragMOBKopfdatenV2OperationCompleted As System.Threading.SendOrPostCallback
        
        Private UpdateAuftragMOBKopfdatenBemerkungOperationCompleted As System.Threading.SendOrPostCallback
        
        Private InsertAuftragAndTerminOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ReturnBedarfsMeldungOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Numbered variants such as this one and those further down keep their own fields.
        ''' Changing the handling of one variant leaves the completion path of the other untouched.
        ''' </summary>
        Private ReturnBedarfsMeldung2OperationCompleted As System.Threading.SendOrPostCallback
        
        Private ConfirmNewBedarfsMeldungOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetBedarfsmeldungenCheckOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetBedarfsmeldungenCheck2OperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetBedarfsmeldungenFuerVorgangOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetBedarfsmeldungenFuerVorgang2OperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetLagerbestandinformationenOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetLagerinventurinfosOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetLagerartikelByTextsucheOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetLagerOrteOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ReturnBuchungsautomatXMLOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetGumvGruppenOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetGumvGeräteOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetGumvGeräteBySucheOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetGumvPruefungenOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SetStatusOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetArtikelkatalogeOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Nothing in this class orders GetLagerstrukturCount before GetLagerstruktur. A caller
        ''' that needs the count first must wait for its completion before starting the second call,
        ''' because the two callbacks can fire in either order.
        ''' </summary>
        Private GetLagerstrukturCountOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetLagerstrukturOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetAufträgeByStatusOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetAdressenOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetAdressenByAdrNrGesOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetAdresseByAdrNrGesOperationCompleted As System.Threading.SendOrPostCallback
        
        Private CheckW2AktivOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetWartungsanlagenOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetW2AnlagenOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetWartungsanlagenExaktOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetW2AnlagenExaktOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetWartungsanlageOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Operations with a W2 prefix and their unprefixed counterparts have independent
        ''' callbacks, so code that serves both must observe both completion paths.
        ''' </summary>
        Private GetW2AnlageOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetWartungsauftragOperationCompleted As System.Threading.SendOrPostCallback
        
        Private UpdateWartungsauftragAnlagenBezugOperationCompleted As System.Threading.SendOrPostCallback
        
        Private UpdateW2AuftragAnlagenBezugOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetRegieauftragOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetProjekteOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetProjekteListeOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetProjektOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetProjektExtendedOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetProjektExtended2OperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetProjektExtended3OperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetTerminOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetBstLagerBelegOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetBstLagerBelegeInclBuchungenOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' This field's name extends the one above it, but it is still a distinct operation with a
        ''' distinct callback. Renaming either field must keep the name stem in step with its event.
        ''' </summary>
        Private GetBstLagerBelegeInclBuchungenReturnQuittungOperationCompleted As System.Threading.SendOrPostCallback
        
        Private UpdateBstLagerBuchungWithPosNrOperationCompleted As System.Threading.SendOrPostCallback
        
        Private UpdateBstLagerBuchungWithPosNrAndSplitOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetBstLagerBelegBuchungenOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetBestellLieferavisProjektOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetBstLagerKommissionsavisProjektOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetZeitCachePersonOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetZeitCachePersonSonstigeOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetZeitCacheVorgangOperationCompleted As System.Threading.SendOrPostCallback
        
        Private CheckVerbindungstestOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' This is the last callback field; its event of the same stem is declared last among the
        ''' events below.
        ''' </summary>
        Private CheckVerbindungstestForAccountOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Each public event is declared with its own delegate type, so a handler's parameters must
        ''' fit that delegate. Attach handlers with AddHandler, or declare the proxy WithEvents and
        ''' use Handles. Only code inside this class can raise the events.
        ''' </summary>
        Public Event CheckAufträgeInclPersNrCompleted As CheckAufträgeInclPersNrCompletedEventHandler
        
        Public Event CheckTerminVerschiebungenCompleted As CheckTerminVerschiebungenCompletedEventHandler
        
        ''' <summary>
        ''' Check and Confirm operations have separate events. A handler on the Check event is not
        ''' called when the Confirm call completes; each needs its own subscription.
        ''' </summary>
        Public Event ConfirmTerminVerschiebungenCompleted As ConfirmTerminVerschiebungenCompletedEventHandler
        
        Public Event CheckAuftragsAenderungenCompleted As CheckAuftragsAenderungenCompletedEventHandler
        
        Public Event ConfirmAuftragsAenderungenCompleted As ConfirmAuftragsAenderungenCompletedEventHandler
        
        ''' <summary>
        ''' With several handlers attached, they run one after another in the order they were added.
        ''' If one throws, the handlers after it are not called for that completion.
        ''' </summary>
        Public Event UpdateTermineCompleted As UpdateTermineCompletedEventHandler
        
        Public Event InsertTerminCompleted As InsertTerminCompletedEventHandler
        
        Public Event UpdateAuftragMOBStatusCompleted As UpdateAuftragMOBStatusCompletedEventHandler
        
        ''' <summary>
        ''' Each Kopfdaten variant, plain, V2 and Bemerkung, raises its own event. Subscribing to
        ''' one does not report completions of the others.
        ''' </summary>
        Public Event UpdateAuftragMOBKopfdatenCompleted As UpdateAuftragMOBKopfdatenCompletedEventHandler
        
        Public Event UpdateAuftragMOBKopfdatenV2Completed As UpdateAuftragMOBKopfdatenV2CompletedEventHandler
        
        Public Event UpdateAuftragMOBKopfdatenBemerkungCompleted As UpdateAuftragMOBKopfdatenBemerkungCompletedEventHandler
        
        Public Event InsertAuftragAndTerminCompleted As InsertAuftragAndTerminCompletedEventHandler
        
        ''' <summary>
        ''' The unnumbered event and the event with a 2 suffix belong to different operations. Code
        ''' that switches to the numbered operation must also move its subscription.
        ''' </summary>
        Public Event ReturnBedarfsMeldungCompleted As ReturnBedarfsMeldungCompletedEventHandler
        
        Public Event ReturnBedarfsMeldung2Completed As ReturnBedarfsMeldung2CompletedEventHandler
        
        Public Event ConfirmNewBedarfsMeldungCompleted As ConfirmNewBedarfsMeldungCompletedEventHandler
        
        Public Event GetBedarfsmeldungenCheckCompleted As GetBedarfsmeldungenCheckCompletedEventHandler
        
        Public Event GetBedarfsmeldungenCheck2Completed As GetBedarfsmeldungenCheck2CompletedEventHandler
        
        Public Event GetBedarfsmeldungenFuerVorgangCompleted As GetBedarfsmeldungenFuerVorgangCompletedEventHandler
        
        Public Event GetBedarfsmeldungenFuerVorgang2Completed As GetBedarfsmeldungenFuerVorgang2CompletedEventHandler
        
        Public Event GetLagerbestandinformationenCompleted As GetLagerbestandinformationenCompletedEventHandler
        
        Public Event GetLagerinventurinfosCompleted As GetLagerinventurinfosCompletedEventHandler
        
        Public Event GetLagerartikelByTextsucheCompleted As GetLagerartikelByTextsucheCompletedEventHandler
        
        Public Event GetLagerOrteCompleted As GetLagerOrteCompletedEventHandler
        
        Public Event ReturnBuchungsautomatXMLCompleted As ReturnBuchungsautomatXMLCompletedEventHandler
        
        Public Event GetGumvGruppenCompleted As GetGumvGruppenCompletedEventHandler
        
        Public Event GetGumvGeräteCompleted As GetGumvGeräteCompletedEventHandler
        
        Public Event GetGumvGeräteBySucheCompleted As GetGumvGeräteBySucheCompletedEventHandler
        
        Public Event GetGumvPruefungenCompleted As GetGumvPruefungenCompletedEventHandler
        
        Public Event SetStatusCompleted As SetStatusCompletedEventHandler
        
        Public Event GetArtikelkatalogeCompleted As GetArtikelkatalogeCompletedEventHandler
        
        ''' <summary>
        ''' Because the count and structure events are independent, a handler that starts the
        ''' structure call from inside the count handler is one way to enforce their order.
        ''' </summary>
        Public Event GetLagerstrukturCountCompleted As GetLagerstrukturCountCompletedEventHandler
        
        Public Event GetLagerstrukturCompleted As GetLagerstrukturCompletedEventHandler
        
        ''' <summary>
        ''' Every attached handler keeps a reference to its target object, so a long-lived proxy
        ''' keeps its subscribers reachable until RemoveHandler is called.
        ''' </summary>
        Public Event GetAufträgeByStatusCompleted As GetAufträgeByStatusCompletedEventHandler
        
        Public Event GetAdressenCompleted As GetAdressenCompletedEventHandler
        
        Public Event GetAdressenByAdrNrGesCompleted As GetAdressenByAdrNrGesCompletedEventHandler
        
        Public Event GetAdresseByAdrNrGesCompleted As GetAdresseByAdrNrGesCompletedEventHandler
        
        Public Event CheckW2AktivCompleted As CheckW2AktivCompletedEventHandler
        
        ''' <summary>
        ''' W2 and unprefixed maintenance events pair with their separate callback fields. A screen
        ''' that handles both kinds needs a handler on each event.
        ''' </summary>
        Public Event GetWartungsanlagenCompleted As GetWartungsanlagenCompletedEventHandler
        
        Public Event GetW2AnlagenCompleted As GetW2AnlagenCompletedEventHandler
        
        Public Event GetWartungsanlagenExaktCompleted As GetWartungsanlagenExaktCompletedEventHandler
        
        Public Event GetW2AnlagenExaktCompleted As GetW2AnlagenExaktCompletedEventHandler
        
        Public Event GetWartungsanlageCompleted As GetWartungsanlageCompletedEventHandler
        
        Public Event GetW2AnlageCompleted As GetW2AnlageCompletedEventHandler
        
        Public Event GetWartungsauftragCompleted As GetWartungsauftragCompletedEventHandler
        
        Public Event UpdateWartungsauftragAnlagenBezugCompleted As UpdateWartungsauftragAnlagenBezugCompletedEventHandler
        
        Public Event UpdateW2AuftragAnlagenBezugCompleted As UpdateW2AuftragAnlagenBezugCompletedEventHandler
        
        Public Event GetRegieauftragCompleted As GetRegieauftragCompletedEventHandler
        
        Public Event GetProjekteCompleted As GetProjekteCompletedEventHandler
        
        Public Event GetProjekteListeCompleted As GetProjekteListeCompletedEventHandler
        
        Public Event GetProjektCompleted As GetProjektCompletedEventHandler
        
        Public Event GetProjektExtendedCompleted As GetProjektExtendedCompletedEventHandler
        
        ''' <summary>
        ''' Extended, Extended2 and Extended3 are three separate events, each fed by its own
        ''' callback field.
        ''' </summary>
        Public Event GetProjektExtended2Completed As GetProjektExtended2CompletedEventHandler
        
        Public Event GetProjektExtended3Completed As GetProjektExtended3CompletedEventHandler
        
        Public Event GetTerminCompleted As GetTerminCompletedEventHandler
        
        Public Event GetBstLagerBelegCompleted As GetBstLagerBelegCompletedEventHandler
        
        Public Event GetBstLagerBelegeInclBuchungenCompleted As GetBstLagerBelegeInclBuchungenCompletedEventHandler
        
        Public Event GetBstLagerBelegeInclBuchungenReturnQuittungCompleted As GetBstLagerBelegeInclBuchungenReturnQuittungCompletedEventHandler
        
        ''' <summary>
        ''' The plain and AndSplit update events both follow their own asynchronous calls. If both
        ''' calls are in flight, either event may arrive first.
        ''' </summary>
        Public Event UpdateBstLagerBuchungWithPosNrCompleted As UpdateBstLagerBuchungWithPosNrCompletedEventHandler
        
        Public Event UpdateBstLagerBuchungWithPosNrAndSplitCompleted As UpdateBstLagerBuchungWithPosNrAndSplitCompletedEventHandler
        
        Public Event GetBstLagerBelegBuchungenCompleted As GetBstLagerBelegBuchungenCompletedEventHandler
        
        Public Event GetBestellLieferavisProjektCompleted As GetBestellLieferavisProjektCompletedEventHandler
        
        Public Event GetBstLagerKommissionsavisProjektCompleted As GetBstLagerKommissionsavisProjektCompletedEventHandler
        
        ''' <summary>
        ''' The person, person-other and Vorgang cache events are independent. Waiting for all three
        ''' means tracking each completion separately.
        ''' </summary>
        Public Event GetZeitCachePersonCompleted As GetZeitCachePersonCompletedEventHandler
        
        Public Event GetZeitCachePersonSonstigeCompleted As GetZeitCachePersonSonstigeCompletedEventHandler
        
        Public Event GetZeitCacheVorgangCompleted As GetZeitCacheVorgangCompletedEventHandler
        
        Public Event CheckVerbindungstestCompleted As CheckVerbindungstestCompletedEventHandler
        
        ''' <summary>
        ''' This last event pairs with the final callback field. A handler attached after the call
        ''' has already completed is not invoked retroactively.
        ''' </summary>
        Public Event CheckVerbindungstestForAccountCompleted As CheckVerbindungstestForAccountCompletedEventHandler
        
    End Class
    
End Namespace
