' Acts as a client-side proxy for a SOAP web service reached over HTTP. The class inherits
' SoapHttpClientProtocol, which turns calls into SOAP messages and posts them to the address held
' in Url. The constructor reads that address from application settings, and when the helper
' IsLocalFileSystemWebService accepts the address, it switches on the current Windows credentials.
' The shadowed Url and UseDefaultCredentials properties share the private flag
' useDefaultCredentialsSetExplicitly. Because of that flag, a credential choice made automatically
' can be undone when the address moves elsewhere, while a choice the caller made stays in place.
' The SendOrPostCallback fields and the public Completed events are the per-operation pieces of
' the asynchronous call pattern.
Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace DaltaRex
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.34209"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="DaltaRexSoap", [Namespace]:="http://www.lorravo.com/"),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(AccountClass))>  _
    Partial Public Class DaltaRex
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Holds a completion callback for the GetCreditLog operation. SendOrPostCallback is the
        ''' delegate type that SoapHttpClientProtocol.InvokeAsync accepts as its completion
        ''' callback. The framework delivers that callback through an AsyncOperation, so it runs on
        ''' the synchronization context that started the call, such as a UI thread. The fields that
        ''' follow use the same type, one per operation name.
        ''' </summary>
        Private GetCreditLogOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetOtherDownloadsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetBannedDomainsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetAccumulatedCreditCountOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetPointCountOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetEnrouteChartIndexOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ActiveUserOperationCompleted As System.Threading.SendOrPostCallback
        
        Private LoginOperationCompleted As System.Threading.SendOrPostCallback
        
        Private CreateUserOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SetupSecureQuestionOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetTransactionOriginDataOperationCompleted As System.Threading.SendOrPostCallback
        
        Private VerifySessionTokenOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetDownloadHistoryLegacyOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetDownloadHistoryOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetDownloadHistoryWithAccessTokenOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SetTransactionBulkLegacyOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SetTransactionOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetUserChartsSubscriptionAccessOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetUserChartsSubscriptionAccessLegacyOperationCompleted As System.Threading.SendOrPostCallback
        
        Private InsertChartsDownloadEntryTransitionOperationCompleted As System.Threading.SendOrPostCallback
        
        Private InsertChartsDownloadEntryOperationCompleted As System.Threading.SendOrPostCallback
        
        Private CurrentAirportIndexOperationCompleted As System.Threading.SendOrPostCallback
        
        Private CurrentEnrouteChartIndexOperationCompleted As System.Threading.SendOrPostCallback
        
        Private CurrentVideoIndexOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetFavoritesByLoginSourceOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SetFavoritesByLoginSourceOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetChartClipByLoginSourceOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SetChartClipByLoginSourceOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetUserFMSAccessBySessionTokenOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetUserFMSAccessBySessionTokenLegacyOperationCompleted As System.Threading.SendOrPostCallback
        
        Private LoginUserWithSourceOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetSupportedPluginsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetUserRankBySessionTokenStringOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetUserKeyForFMSClientOperationCompleted As System.Threading.SendOrPostCallback
        
        Private LoginUserWithUserKeyForFMSOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetFMSClientRevisionOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetFMSDownloadLinkOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetFMSDownloadLinkLegacyOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetAvailableFMSAccessCodeBySessionTokenOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetAvailableFMSAccessCodeBySessionTokenLegacyOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetFMSIndexOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetCurrentPublishedAIRACCycleOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetPurchasedItemsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private AuthorizeDownloadOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetShoppingCartOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetUserBalanceRemainingOperationCompleted As System.Threading.SendOrPostCallback
        
        Private VerifyPaymentStatusOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetUserAccountStatusOperationCompleted As System.Threading.SendOrPostCallback
        
        Private UpdateShoppingCartOperationCompleted As System.Threading.SendOrPostCallback
        
        Private RemoveShoppingCartItemOperationCompleted As System.Threading.SendOrPostCallback
        
        Private AddShoppingCartItemOperationCompleted As System.Threading.SendOrPostCallback
        
        Private LogOutOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SendActivationEmailToUserOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SendActivationEmailToUser2OperationCompleted As System.Threading.SendOrPostCallback
        
        Private SendPasswordToUserOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SendUsernameToUserOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SendLoginDetailsToUserOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetExpiryDateOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SetPasswordsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private LoginExtendedLoggingOperationCompleted As System.Threading.SendOrPostCallback
        
        Private VerifyAccessCodeOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ValidateDownloadOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetAccountDataOperationCompleted As System.Threading.SendOrPostCallback
        
        Private LogInWithUserKeyOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetCouponBalanceWebCallOperationCompleted As System.Threading.SendOrPostCallback
        
        Private LoginUserOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetUserOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetUserKeyOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetUserBySessionTokenOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetVideoIndexOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetSystemMessageOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetUserMessageOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetSystemStatusOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetSessionTokenOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetTransactionOriginCreditPointOperationCompleted As System.Threading.SendOrPostCallback
        
        Private CheckCreditLogExternalIDOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetChartsSupportedCountriesOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetAllAirportsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetAirportIcaoByCountryCodeOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetChartsBatchByICAOOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetFavoritesOperationCompleted As System.Threading.SendOrPostCallback
        
        Private AddToFavoriteOperationCompleted As System.Threading.SendOrPostCallback
        
        Private RemoveFavoriteOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetEnrouteChartDetailsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetMostEnrouteChartCycleByChartCodeOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetAvailableVideosOperationCompleted As System.Threading.SendOrPostCallback
        
        Private RegisterWebChartsLoginOperationCompleted As System.Threading.SendOrPostCallback
        
        Private RegisterWebChartsActivityOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetChartPathOperationCompleted As System.Threading.SendOrPostCallback
        
        Private InsertChartToClipOperationCompleted As System.Threading.SendOrPostCallback
        
        Private RemoveChartClipOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetChartClipOperationCompleted As System.Threading.SendOrPostCallback
        
        Private IsUsernameExistsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private IsUserEmailExistsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetSecureQuestionsByUsernameOperationCompleted As System.Threading.SendOrPostCallback
        
        Private CancelPaypalPreapprovalPaymentOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ChargeUserByShoppingCartByPaypalOperationCompleted As System.Threading.SendOrPostCallback
        
        Private CreateShoppingCartOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SubmitTransitionBySessionTokenOperationCompleted As System.Threading.SendOrPostCallback
        
        Private MD5OperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetUserRankBySessionTokenOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ValidatePromotionalCodeOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Records whether the value of UseDefaultCredentials reflects a caller's decision (True)
        ''' or one the constructor made automatically for a local address (False). The Url setter
        ''' clears default credentials only while this flag is False. As a result, credentials set
        ''' by the caller are never overridden by a later address change.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        ''' <summary>
        ''' Builds the proxy pointed at the address stored in the application setting
        ''' nDAC_NGWebSvc_Old_DaltaRex, so changing that setting retargets every new instance
        ''' without touching code.
        ''' </summary>
        Public Sub New()
            MyBase.New
            ' Assigns through the shadowed Url setter. At this moment the flag is still False, so
            ' the setter's credential test runs against whatever address the base class starts
            ' with, before the new address is stored.
            Me.Url = Global.Charts.My.MySettings.Default.nDAC_NGWebSvc_Old_DaltaRex
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                ' Assigning through Me runs the shadowed setter, which marks the choice as
                ' explicit. That is why the reset on the next line must come after this assignment
                ' and not before it.
                Me.UseDefaultCredentials = true
                ' Resets the flag so the credential choice counts as automatic rather than the
                ' caller's. Without this reset, a later move to a non-local Url would keep sending
                ' the current Windows credentials.
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' For a non-local address nothing was chosen automatically, so the flag is set
                ' True. From then on the Url setter's test always fails, and UseDefaultCredentials
                ' changes only when a caller sets it.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' Shadows the base Url instead of overriding it, so the credential logic below runs only
        ''' when the property is reached through this class's type. Code holding a
        ''' SoapHttpClientProtocol reference sets the base property directly and skips the check.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' Trace: the constructor found a local address, turned on default credentials and
                ' left the flag False. A caller then assigns a non-local address, all three tests
                ' hold, and default credentials are switched off. If the caller had set
                ' UseDefaultCredentials at any point, or if the new address is also local,
                ' credentials are left as they are.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' Writes to MyBase rather than Me so the flag stays False. Going through the
                    ' shadowed property would wrongly mark this automatic reset as the caller's
                    ' own choice.
                    MyBase.UseDefaultCredentials = false
                End If
                ' Stored only after the test above, because that test needs the old address to
                ' still be in MyBase.Url when it runs.
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' Shadows the base property only to record that a caller chose a value. The value itself
        ''' is still kept and read by the base class.
        ''' </summary>
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                MyBase.UseDefaultCredentials = value
                ' Set after every assignment, whether the value is True or False, so the Url
                ' setter leaves credentials alone from then on. The one exception is the
                ' constructor, which clears the flag again right after its own assignment.
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        ''' <summary>
        ''' Lets callers subscribe to completion of the asynchronous form of the GetCreditLog
        ''' operation. The handler type fixes what arguments subscribers receive. Visual Basic
        ''' allows RaiseEvent only inside the declaring class, so this event and the ones below can
        ''' be fired only by code in this class.
        ''' </summary>
        Public Event GetCreditLogCompleted As GetCreditLogCompletedEventHandler
        
        Public Event GetOtherDownloadsCompleted As GetOtherDownloadsCompletedEventHandler
        
        Public Event GetBannedDomainsCompleted As GetBannedDomainsCompletedEventHandler
        
        Public Event GetAccumulatedCreditCountCompleted As GetAccumulatedCreditCountCompletedEventHandler
        
        Public Event GetPointCountCompleted As GetPointCountCompletedEventHandler
        
        Public Event GetEnrouteChartIndexCompleted As GetEnrouteChartIndexCompletedEventHandler
        
        Public Event ActiveUserCompleted As ActiveUserCompletedEventHandler
        
        Public Event LoginCompleted As LoginCompletedEventHandler
        
        Public Event CreateUserCompleted As CreateUserCompletedEventHandler
        
        Public Event SetupSecureQuestionCompleted As SetupSecureQuestionCompletedEventHandler
        
        Public Event GetTransactionOriginDataCompleted As GetTransactionOriginDataCompletedEventHandler
        
        Public Event VerifySessionTokenCompleted As VerifySessionTokenCompletedEventHandler
        
        ''' <summary>
        ''' The Legacy and non-Legacy forms of download history each have their own event. A
        ''' subscriber attached to one therefore is not notified when the other form of the call
        ''' completes.
        ''' </summary>
        Public Event GetDownloadHistoryLegacyCompleted As GetDownloadHistoryLegacyCompletedEventHandler
        
        Public Event GetDownloadHistoryCompleted As GetDownloadHistoryCompletedEventHandler
        
        Public Event GetDownloadHistoryWithAccessTokenCompleted As GetDownloadHistoryWithAccessTokenCompletedEventHandler
        
        Public Event SetTransactionBulkLegacyCompleted As SetTransactionBulkLegacyCompletedEventHandler
        
        Public Event SetTransactionCompleted As SetTransactionCompletedEventHandler
        
        Public Event GetUserChartsSubscriptionAccessCompleted As GetUserChartsSubscriptionAccessCompletedEventHandler
        
        Public Event GetUserChartsSubscriptionAccessLegacyCompleted As GetUserChartsSubscriptionAccessLegacyCompletedEventHandler
        
        ''' <summary>
        ''' The Transition variant of chart download entry insertion also has its own event,
        ''' separate from InsertChartsDownloadEntryCompleted below. Code that starts either call
        ''' must attach to the matching event to see its result.
        ''' </summary>
        Public Event InsertChartsDownloadEntryTransitionCompleted As InsertChartsDownloadEntryTransitionCompletedEventHandler
        
        Public Event InsertChartsDownloadEntryCompleted As InsertChartsDownloadEntryCompletedEventHandler
        
    End Class
    
End Namespace
