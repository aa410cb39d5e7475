Option Strict Off
Option Explicit On

Imports System.ComponentModel
Imports System.Xml.Serialization

Namespace DaltaRex

    ''' <summary>
    ''' The handler types of the proxy's Completed events, one per service operation. Each takes
    ''' the proxy as sender and the operation's event args; an operation without a reply value
    ''' hands over plain AsyncCompletedEventArgs.
    ''' </summary>
    Public Delegate Sub ActiveUserCompletedEventHandler(ByVal sender As Object, ByVal e As ActiveUserCompletedEventArgs)
    ''' <summary>
    ''' The sender parameter is typed Object, so a handler that needs the object that raised the
    ''' event has to cast it first. The e parameter's type fixes which Result property, if any, the
    ''' handler can read.
    ''' </summary>
    Public Delegate Sub AddShoppingCartItemCompletedEventHandler(ByVal sender As Object, ByVal e As AddShoppingCartItemCompletedEventArgs)
    Public Delegate Sub AddToFavoriteCompletedEventHandler(ByVal sender As Object, ByVal e As AddToFavoriteCompletedEventArgs)
    Public Delegate Sub AuthorizeDownloadCompletedEventHandler(ByVal sender As Object, ByVal e As AuthorizeDownloadCompletedEventArgs)
    Public Delegate Sub CancelPaypalPreapprovalPaymentCompletedEventHandler(ByVal sender As Object, ByVal e As CancelPaypalPreapprovalPaymentCompletedEventArgs)
    Public Delegate Sub ChargeUserByShoppingCartByPaypalCompletedEventHandler(ByVal sender As Object, ByVal e As ChargeUserByShoppingCartByPaypalCompletedEventArgs)
    Public Delegate Sub CheckCreditLogExternalIDCompletedEventHandler(ByVal sender As Object, ByVal e As CheckCreditLogExternalIDCompletedEventArgs)
    Public Delegate Sub CreateShoppingCartCompletedEventHandler(ByVal sender As Object, ByVal e As CreateShoppingCartCompletedEventArgs)
    Public Delegate Sub CreateUserCompletedEventHandler(ByVal sender As Object, ByVal e As CreateUserCompletedEventArgs)
    Public Delegate Sub CurrentAirportIndexCompletedEventHandler(ByVal sender As Object, ByVal e As CurrentAirportIndexCompletedEventArgs)
    Public Delegate Sub CurrentEnrouteChartIndexCompletedEventHandler(ByVal sender As Object, ByVal e As CurrentEnrouteChartIndexCompletedEventArgs)
    Public Delegate Sub CurrentVideoIndexCompletedEventHandler(ByVal sender As Object, ByVal e As CurrentVideoIndexCompletedEventArgs)
    Public Delegate Sub GetAccountDataCompletedEventHandler(ByVal sender As Object, ByVal e As GetAccountDataCompletedEventArgs)
    Public Delegate Sub GetAccumulatedCreditCountCompletedEventHandler(ByVal sender As Object, ByVal e As GetAccumulatedCreditCountCompletedEventArgs)
    Public Delegate Sub GetAirportIcaoByCountryCodeCompletedEventHandler(ByVal sender As Object, ByVal e As GetAirportIcaoByCountryCodeCompletedEventArgs)
    Public Delegate Sub GetAllAirportsCompletedEventHandler(ByVal sender As Object, ByVal e As GetAllAirportsCompletedEventArgs)
    Public Delegate Sub GetAvailableFMSAccessCodeBySessionTokenCompletedEventHandler(ByVal sender As Object, ByVal e As GetAvailableFMSAccessCodeBySessionTokenCompletedEventArgs)
    Public Delegate Sub GetAvailableFMSAccessCodeBySessionTokenLegacyCompletedEventHandler(ByVal sender As Object, ByVal e As GetAvailableFMSAccessCodeBySessionTokenLegacyCompletedEventArgs)
    Public Delegate Sub GetAvailableVideosCompletedEventHandler(ByVal sender As Object, ByVal e As GetAvailableVideosCompletedEventArgs)
    Public Delegate Sub GetBannedDomainsCompletedEventHandler(ByVal sender As Object, ByVal e As GetBannedDomainsCompletedEventArgs)
    Public Delegate Sub GetChartClipByLoginSourceCompletedEventHandler(ByVal sender As Object, ByVal e As GetChartClipByLoginSourceCompletedEventArgs)
    Public Delegate Sub GetChartClipCompletedEventHandler(ByVal sender As Object, ByVal e As GetChartClipCompletedEventArgs)
    Public Delegate Sub GetChartPathCompletedEventHandler(ByVal sender As Object, ByVal e As GetChartPathCompletedEventArgs)
    Public Delegate Sub GetChartsBatchByICAOCompletedEventHandler(ByVal sender As Object, ByVal e As GetChartsBatchByICAOCompletedEventArgs)
    Public Delegate Sub GetChartsSupportedCountriesCompletedEventHandler(ByVal sender As Object, ByVal e As GetChartsSupportedCountriesCompletedEventArgs)
    Public Delegate Sub GetCouponBalanceWebCallCompletedEventHandler(ByVal sender As Object, ByVal e As GetCouponBalanceWebCallCompletedEventArgs)
    Public Delegate Sub GetCreditLogCompletedEventHandler(ByVal sender As Object, ByVal e As GetCreditLogCompletedEventArgs)
    Public Delegate Sub GetCurrentPublishedAIRACCycleCompletedEventHandler(ByVal sender As Object, ByVal e As GetCurrentPublishedAIRACCycleCompletedEventArgs)
    Public Delegate Sub GetDownloadHistoryCompletedEventHandler(ByVal sender As Object, ByVal e As GetDownloadHistoryCompletedEventArgs)
    Public Delegate Sub GetDownloadHistoryLegacyCompletedEventHandler(ByVal sender As Object, ByVal e As GetDownloadHistoryLegacyCompletedEventArgs)
    Public Delegate Sub GetDownloadHistoryWithAccessTokenCompletedEventHandler(ByVal sender As Object, ByVal e As GetDownloadHistoryWithAccessTokenCompletedEventArgs)
    Public Delegate Sub GetEnrouteChartDetailsCompletedEventHandler(ByVal sender As Object, ByVal e As GetEnrouteChartDetailsCompletedEventArgs)
    Public Delegate Sub GetEnrouteChartIndexCompletedEventHandler(ByVal sender As Object, ByVal e As GetEnrouteChartIndexCompletedEventArgs)
    Public Delegate Sub GetExpiryDateCompletedEventHandler(ByVal sender As Object, ByVal e As GetExpiryDateCompletedEventArgs)
    Public Delegate Sub GetFMSClientRevisionCompletedEventHandler(ByVal sender As Object, ByVal e As GetFMSClientRevisionCompletedEventArgs)
    Public Delegate Sub GetFMSDownloadLinkCompletedEventHandler(ByVal sender As Object, ByVal e As GetFMSDownloadLinkCompletedEventArgs)
    Public Delegate Sub GetFMSDownloadLinkLegacyCompletedEventHandler(ByVal sender As Object, ByVal e As GetFMSDownloadLinkLegacyCompletedEventArgs)
    Public Delegate Sub GetFMSIndexCompletedEventHandler(ByVal sender As Object, ByVal e As GetFMSIndexCompletedEventArgs)
    Public Delegate Sub GetFavoritesByLoginSourceCompletedEventHandler(ByVal sender As Object, ByVal e As GetFavoritesByLoginSourceCompletedEventArgs)
    Public Delegate Sub GetFavoritesCompletedEventHandler(ByVal sender As Object, ByVal e As GetFavoritesCompletedEventArgs)
    Public Delegate Sub GetMostEnrouteChartCycleByChartCodeCompletedEventHandler(ByVal sender As Object, ByVal e As GetMostEnrouteChartCycleByChartCodeCompletedEventArgs)
    Public Delegate Sub GetOtherDownloadsCompletedEventHandler(ByVal sender As Object, ByVal e As GetOtherDownloadsCompletedEventArgs)
    Public Delegate Sub GetPointCountCompletedEventHandler(ByVal sender As Object, ByVal e As GetPointCountCompletedEventArgs)
    Public Delegate Sub GetPurchasedItemsCompletedEventHandler(ByVal sender As Object, ByVal e As GetPurchasedItemsCompletedEventArgs)
    Public Delegate Sub GetSecureQuestionsByUsernameCompletedEventHandler(ByVal sender As Object, ByVal e As GetSecureQuestionsByUsernameCompletedEventArgs)
    Public Delegate Sub GetSessionTokenCompletedEventHandler(ByVal sender As Object, ByVal e As GetSessionTokenCompletedEventArgs)
    Public Delegate Sub GetShoppingCartCompletedEventHandler(ByVal sender As Object, ByVal e As GetShoppingCartCompletedEventArgs)
    Public Delegate Sub GetSupportedPluginsCompletedEventHandler(ByVal sender As Object, ByVal e As GetSupportedPluginsCompletedEventArgs)
    Public Delegate Sub GetSystemMessageCompletedEventHandler(ByVal sender As Object, ByVal e As GetSystemMessageCompletedEventArgs)
    Public Delegate Sub GetSystemStatusCompletedEventHandler(ByVal sender As Object, ByVal e As GetSystemStatusCompletedEventArgs)
    Public Delegate Sub GetTransactionOriginCreditPointCompletedEventHandler(ByVal sender As Object, ByVal e As GetTransactionOriginCreditPointCompletedEventArgs)
    Public Delegate Sub GetTransactionOriginDataCompletedEventHandler(ByVal sender As Object, ByVal e As GetTransactionOriginDataCompletedEventArgs)
    Public Delegate Sub GetUserAccountStatusCompletedEventHandler(ByVal sender As Object, ByVal e As GetUserAccountStatusCompletedEventArgs)
    Public Delegate Sub GetUserBalanceRemainingCompletedEventHandler(ByVal sender As Object, ByVal e As GetUserBalanceRemainingCompletedEventArgs)
    Public Delegate Sub GetUserBySessionTokenCompletedEventHandler(ByVal sender As Object, ByVal e As GetUserBySessionTokenCompletedEventArgs)
    Public Delegate Sub GetUserChartsSubscriptionAccessCompletedEventHandler(ByVal sender As Object, ByVal e As GetUserChartsSubscriptionAccessCompletedEventArgs)
    Public Delegate Sub GetUserChartsSubscriptionAccessLegacyCompletedEventHandler(ByVal sender As Object, ByVal e As GetUserChartsSubscriptionAccessLegacyCompletedEventArgs)
    Public Delegate Sub GetUserCompletedEventHandler(ByVal sender As Object, ByVal e As GetUserCompletedEventArgs)
    Public Delegate Sub GetUserFMSAccessBySessionTokenCompletedEventHandler(ByVal sender As Object, ByVal e As GetUserFMSAccessBySessionTokenCompletedEventArgs)
    Public Delegate Sub GetUserFMSAccessBySessionTokenLegacyCompletedEventHandler(ByVal sender As Object, ByVal e As GetUserFMSAccessBySessionTokenLegacyCompletedEventArgs)
    Public Delegate Sub GetUserKeyCompletedEventHandler(ByVal sender As Object, ByVal e As GetUserKeyCompletedEventArgs)
    Public Delegate Sub GetUserKeyForFMSClientCompletedEventHandler(ByVal sender As Object, ByVal e As GetUserKeyForFMSClientCompletedEventArgs)
    Public Delegate Sub GetUserMessageCompletedEventHandler(ByVal sender As Object, ByVal e As GetUserMessageCompletedEventArgs)
    ''' <summary>
    ''' Handlers of this type receive the GetUserRankBySessionTokenCompletedEventArgs defined below,
    ''' so e.Result is a UserRank.
    ''' </summary>
    Public Delegate Sub GetUserRankBySessionTokenCompletedEventHandler(ByVal sender As Object, ByVal e As GetUserRankBySessionTokenCompletedEventArgs)
    Public Delegate Sub GetUserRankBySessionTokenStringCompletedEventHandler(ByVal sender As Object, ByVal e As GetUserRankBySessionTokenStringCompletedEventArgs)
    Public Delegate Sub GetVideoIndexCompletedEventHandler(ByVal sender As Object, ByVal e As GetVideoIndexCompletedEventArgs)
    Public Delegate Sub InsertChartToClipCompletedEventHandler(ByVal sender As Object, ByVal e As InsertChartToClipCompletedEventArgs)
    ''' <summary>
    ''' AsyncCompletedEventArgs has no Result property. A handler of this type can read only Error,
    ''' Cancelled and UserState, so a failed call shows up only as a non-Nothing e.Error and never
    ''' as a thrown exception.
    ''' </summary>
    Public Delegate Sub InsertChartsDownloadEntryCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)
    Public Delegate Sub InsertChartsDownloadEntryTransitionCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)
    Public Delegate Sub IsUserEmailExistsCompletedEventHandler(ByVal sender As Object, ByVal e As IsUserEmailExistsCompletedEventArgs)
    Public Delegate Sub IsUsernameExistsCompletedEventHandler(ByVal sender As Object, ByVal e As IsUsernameExistsCompletedEventArgs)
    Public Delegate Sub LogInWithUserKeyCompletedEventHandler(ByVal sender As Object, ByVal e As LogInWithUserKeyCompletedEventArgs)
    Public Delegate Sub LogOutCompletedEventHandler(ByVal sender As Object, ByVal e As LogOutCompletedEventArgs)
    Public Delegate Sub LoginCompletedEventHandler(ByVal sender As Object, ByVal e As LoginCompletedEventArgs)
    Public Delegate Sub LoginExtendedLoggingCompletedEventHandler(ByVal sender As Object, ByVal e As LoginExtendedLoggingCompletedEventArgs)
    Public Delegate Sub LoginUserCompletedEventHandler(ByVal sender As Object, ByVal e As LoginUserCompletedEventArgs)
    Public Delegate Sub LoginUserWithSourceCompletedEventHandler(ByVal sender As Object, ByVal e As LoginUserWithSourceCompletedEventArgs)
    Public Delegate Sub LoginUserWithUserKeyForFMSCompletedEventHandler(ByVal sender As Object, ByVal e As LoginUserWithUserKeyForFMSCompletedEventArgs)
    Public Delegate Sub MD5CompletedEventHandler(ByVal sender As Object, ByVal e As MD5CompletedEventArgs)
    Public Delegate Sub RegisterWebChartsActivityCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)
    Public Delegate Sub RegisterWebChartsLoginCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)
    Public Delegate Sub RemoveChartClipCompletedEventHandler(ByVal sender As Object, ByVal e As RemoveChartClipCompletedEventArgs)
    Public Delegate Sub RemoveFavoriteCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)
    Public Delegate Sub RemoveShoppingCartItemCompletedEventHandler(ByVal sender As Object, ByVal e As RemoveShoppingCartItemCompletedEventArgs)
    Public Delegate Sub SendActivationEmailToUser2CompletedEventHandler(ByVal sender As Object, ByVal e As SendActivationEmailToUser2CompletedEventArgs)
    Public Delegate Sub SendActivationEmailToUserCompletedEventHandler(ByVal sender As Object, ByVal e As SendActivationEmailToUserCompletedEventArgs)
    Public Delegate Sub SendLoginDetailsToUserCompletedEventHandler(ByVal sender As Object, ByVal e As SendLoginDetailsToUserCompletedEventArgs)
    Public Delegate Sub SendPasswordToUserCompletedEventHandler(ByVal sender As Object, ByVal e As SendPasswordToUserCompletedEventArgs)
    Public Delegate Sub SendUsernameToUserCompletedEventHandler(ByVal sender As Object, ByVal e As SendUsernameToUserCompletedEventArgs)
    ''' <summary>
    ''' As with the other plain AsyncCompletedEventArgs handlers, success is known only from e.Error
    ''' being Nothing and e.Cancelled being False.
    ''' </summary>
    Public Delegate Sub SetChartClipByLoginSourceCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)
    Public Delegate Sub SetFavoritesByLoginSourceCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)
    Public Delegate Sub SetPasswordsCompletedEventHandler(ByVal sender As Object, ByVal e As SetPasswordsCompletedEventArgs)
    Public Delegate Sub SetTransactionBulkLegacyCompletedEventHandler(ByVal sender As Object, ByVal e As SetTransactionBulkLegacyCompletedEventArgs)
    Public Delegate Sub SetTransactionCompletedEventHandler(ByVal sender As Object, ByVal e As SetTransactionCompletedEventArgs)
    Public Delegate Sub SetupSecureQuestionCompletedEventHandler(ByVal sender As Object, ByVal e As SetupSecureQuestionCompletedEventArgs)
    Public Delegate Sub SubmitTransitionBySessionTokenCompletedEventHandler(ByVal sender As Object, ByVal e As SubmitTransitionBySessionTokenCompletedEventArgs)
    Public Delegate Sub UpdateShoppingCartCompletedEventHandler(ByVal sender As Object, ByVal e As UpdateShoppingCartCompletedEventArgs)
    Public Delegate Sub ValidateDownloadCompletedEventHandler(ByVal sender As Object, ByVal e As ValidateDownloadCompletedEventArgs)
    ''' <summary>
    ''' Handlers of this type receive the ValidatePromotionalCodeCompletedEventArgs defined below,
    ''' so e.Result is a Boolean.
    ''' </summary>
    Public Delegate Sub ValidatePromotionalCodeCompletedEventHandler(ByVal sender As Object, ByVal e As ValidatePromotionalCodeCompletedEventArgs)
    Public Delegate Sub VerifyAccessCodeCompletedEventHandler(ByVal sender As Object, ByVal e As VerifyAccessCodeCompletedEventArgs)
    Public Delegate Sub VerifyPaymentStatusCompletedEventHandler(ByVal sender As Object, ByVal e As VerifyPaymentStatusCompletedEventArgs)
    Public Delegate Sub VerifySessionTokenCompletedEventHandler(ByVal sender As Object, ByVal e As VerifySessionTokenCompletedEventArgs)

    ''' <summary>
    ''' Carries the rank returned by GetUserRankBySessionToken to its Completed handler.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.34209"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetUserRankBySessionTokenCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' The operation's return values are kept in the array exactly as they were handed to the
        ''' constructor. Result reads only the first slot, and nothing in this class writes to the
        ''' array after construction.
        ''' </summary>
        Private results() As Object

        ''' <summary>
        ''' The constructor is Friend, so only code in this assembly can build these args. The
        ''' exception, cancelled and userState values go to AsyncCompletedEventArgs, which exposes
        ''' them as Error, Cancelled and UserState.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' The base constructor must run first. RaiseExceptionIfNecessary in Result depends on
            ' the Error and Cancelled values stored here.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        '''<remarks/>
        Public ReadOnly Property Result() As UserRank
            Get
                ' If the call failed, this throws a TargetInvocationException that wraps Error. If
                ' the call was cancelled, it throws an InvalidOperationException. Either way no
                ' value is returned, so a handler should test e.Error and e.Cancelled before
                ' reading Result.
                Me.RaiseExceptionIfNecessary
                ' If results(0) is Nothing, the conversion yields the enum's zero value, which is
                ' UserRank.User, the only member. If the array itself is Nothing, the read throws
                ' NullReferenceException. If the array is empty, it throws
                ' IndexOutOfRangeException.
                Return CType(Me.results(0),UserRank)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Carries the Boolean returned by ValidatePromotionalCode to its Completed handler.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.34209"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ValidatePromotionalCodeCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' Works like the results field of GetUserRankBySessionTokenCompletedEventArgs: it is
        ''' filled once by the constructor and read at index 0 by Result.
        ''' </summary>
        Private results() As Object

        ''' <summary>
        ''' The exception, cancelled and userState values are passed unchanged to
        ''' AsyncCompletedEventArgs. Only the results array is kept by this class.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        '''<remarks/>
        Public ReadOnly Property Result() As Boolean
            Get
                ' A failed or cancelled call throws here rather than reporting False, so False
                ' from Result always means the service answered False.
                Me.RaiseExceptionIfNecessary
                ' With Option Strict Off, CType on an Object goes through the Visual Basic runtime
                ' conversion. A boxed True stays True, Nothing becomes False, a nonzero number
                ' such as 1 becomes True, and the string "False" becomes False.
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Enums of the service description; they travel as their member names. LoginSource names
    ''' this client (its REST client identifier is charts-desktop), PaymentSource follows the
    ''' ACCT_* account constants of Init, ProductCategory the program's three content types. No
    ''' operation this program calls returns any of them, so the others hold one member.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.lorravo.com/")>  _
    Public Enum LoginSource
        '''<remarks/>
        ChartsDesktop
    End Enum

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.lorravo.com/")>  _
    Public Enum UserRank
        '''<remarks/>
        User
    End Enum

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.lorravo.com/")>  _
    Public Enum PaymentSource
        '''<remarks/>
        Unlinked
        '''<remarks/>
        LinkedPP
        '''<remarks/>
        LinkedCC
        '''<remarks/>
        Outstanding
        '''<remarks/>
        Unknown
        '''<remarks/>
        MultiLogin
    End Enum

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.lorravo.com/")>  _
    Public Enum PaymentStatus
        '''<remarks/>
        Unpaid
    End Enum

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.lorravo.com/")>  _
    Public Enum ProductCategory
        '''<remarks/>
        Airport
        '''<remarks/>
        EnrouteChart
        '''<remarks/>
        Video
    End Enum

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.lorravo.com/")>  _
    Public Enum AccountType
        '''<remarks/>
        Standard
    End Enum

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.lorravo.com/")>  _
    Public Enum TransactionOriginID
        '''<remarks/>
        Subscription
    End Enum

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.lorravo.com/")>  _
    Public Enum FMSCyclePackage
        '''<remarks/>
        None
    End Enum

End Namespace
