Option Strict Off
Option Explicit On

Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace DaltaRex
    
    Partial Public Class DaltaRex
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        '''<remarks/>
        Public Event CurrentAirportIndexCompleted As CurrentAirportIndexCompletedEventHandler
        
        '''<remarks/>
        Public Event CurrentEnrouteChartIndexCompleted As CurrentEnrouteChartIndexCompletedEventHandler
        
        '''<remarks/>
        Public Event CurrentVideoIndexCompleted As CurrentVideoIndexCompletedEventHandler
        
        '''<remarks/>
        Public Event GetFavoritesByLoginSourceCompleted As GetFavoritesByLoginSourceCompletedEventHandler
        
        '''<remarks/>
        Public Event SetFavoritesByLoginSourceCompleted As SetFavoritesByLoginSourceCompletedEventHandler
        
        '''<remarks/>
        Public Event GetChartClipByLoginSourceCompleted As GetChartClipByLoginSourceCompletedEventHandler
        
        '''<remarks/>
        Public Event SetChartClipByLoginSourceCompleted As SetChartClipByLoginSourceCompletedEventHandler
        
        '''<remarks/>
        Public Event GetUserFMSAccessBySessionTokenCompleted As GetUserFMSAccessBySessionTokenCompletedEventHandler
        
        '''<remarks/>
        Public Event GetUserFMSAccessBySessionTokenLegacyCompleted As GetUserFMSAccessBySessionTokenLegacyCompletedEventHandler
        
        '''<remarks/>
        Public Event LoginUserWithSourceCompleted As LoginUserWithSourceCompletedEventHandler
        
        '''<remarks/>
        Public Event GetSupportedPluginsCompleted As GetSupportedPluginsCompletedEventHandler
        
        '''<remarks/>
        Public Event GetUserRankBySessionTokenStringCompleted As GetUserRankBySessionTokenStringCompletedEventHandler
        
        '''<remarks/>
        Public Event GetUserKeyForFMSClientCompleted As GetUserKeyForFMSClientCompletedEventHandler
        
        '''<remarks/>
        Public Event LoginUserWithUserKeyForFMSCompleted As LoginUserWithUserKeyForFMSCompletedEventHandler
        
        '''<remarks/>
        Public Event GetFMSClientRevisionCompleted As GetFMSClientRevisionCompletedEventHandler
        
        '''<remarks/>
        Public Event GetFMSDownloadLinkCompleted As GetFMSDownloadLinkCompletedEventHandler
        
        '''<remarks/>
        Public Event GetFMSDownloadLinkLegacyCompleted As GetFMSDownloadLinkLegacyCompletedEventHandler
        
        '''<remarks/>
        Public Event GetAvailableFMSAccessCodeBySessionTokenCompleted As GetAvailableFMSAccessCodeBySessionTokenCompletedEventHandler
        
        '''<remarks/>
        Public Event GetAvailableFMSAccessCodeBySessionTokenLegacyCompleted As GetAvailableFMSAccessCodeBySessionTokenLegacyCompletedEventHandler
        
        '''<remarks/>
        Public Event GetFMSIndexCompleted As GetFMSIndexCompletedEventHandler
        
        '''<remarks/>
        Public Event GetCurrentPublishedAIRACCycleCompleted As GetCurrentPublishedAIRACCycleCompletedEventHandler
        
        '''<remarks/>
        Public Event GetPurchasedItemsCompleted As GetPurchasedItemsCompletedEventHandler
        
        '''<remarks/>
        Public Event AuthorizeDownloadCompleted As AuthorizeDownloadCompletedEventHandler
        
        '''<remarks/>
        Public Event GetShoppingCartCompleted As GetShoppingCartCompletedEventHandler
        
        '''<remarks/>
        Public Event GetUserBalanceRemainingCompleted As GetUserBalanceRemainingCompletedEventHandler
        
        '''<remarks/>
        Public Event VerifyPaymentStatusCompleted As VerifyPaymentStatusCompletedEventHandler
        
        '''<remarks/>
        Public Event GetUserAccountStatusCompleted As GetUserAccountStatusCompletedEventHandler
        
        '''<remarks/>
        Public Event UpdateShoppingCartCompleted As UpdateShoppingCartCompletedEventHandler
        
        '''<remarks/>
        Public Event RemoveShoppingCartItemCompleted As RemoveShoppingCartItemCompletedEventHandler
        
        '''<remarks/>
        Public Event AddShoppingCartItemCompleted As AddShoppingCartItemCompletedEventHandler
        
        '''<remarks/>
        Public Event LogOutCompleted As LogOutCompletedEventHandler
        
        '''<remarks/>
        Public Event SendActivationEmailToUserCompleted As SendActivationEmailToUserCompletedEventHandler
        
        '''<remarks/>
        Public Event SendActivationEmailToUser2Completed As SendActivationEmailToUser2CompletedEventHandler
        
        '''<remarks/>
        Public Event SendPasswordToUserCompleted As SendPasswordToUserCompletedEventHandler
        
        '''<remarks/>
        Public Event SendUsernameToUserCompleted As SendUsernameToUserCompletedEventHandler
        
        '''<remarks/>
        Public Event SendLoginDetailsToUserCompleted As SendLoginDetailsToUserCompletedEventHandler
        
        '''<remarks/>
        Public Event GetExpiryDateCompleted As GetExpiryDateCompletedEventHandler
        
        '''<remarks/>
        Public Event SetPasswordsCompleted As SetPasswordsCompletedEventHandler
        
        '''<remarks/>
        Public Event LoginExtendedLoggingCompleted As LoginExtendedLoggingCompletedEventHandler
        
        '''<remarks/>
        Public Event VerifyAccessCodeCompleted As VerifyAccessCodeCompletedEventHandler
        
        '''<remarks/>
        Public Event ValidateDownloadCompleted As ValidateDownloadCompletedEventHandler
        
        '''<remarks/>
        Public Event GetAccountDataCompleted As GetAccountDataCompletedEventHandler
        
        '''<remarks/>
        Public Event LogInWithUserKeyCompleted As LogInWithUserKeyCompletedEventHandler
        
        '''<remarks/>
        Public Event GetCouponBalanceWebCallCompleted As GetCouponBalanceWebCallCompletedEventHandler
        
        '''<remarks/>
        Public Event LoginUserCompleted As LoginUserCompletedEventHandler
        
        '''<remarks/>
        Public Event GetUserCompleted As GetUserCompletedEventHandler
        
        '''<remarks/>
        Public Event GetUserKeyCompleted As GetUserKeyCompletedEventHandler
        
        '''<remarks/>
        Public Event GetUserBySessionTokenCompleted As GetUserBySessionTokenCompletedEventHandler
        
        '''<remarks/>
        Public Event GetVideoIndexCompleted As GetVideoIndexCompletedEventHandler
        
        '''<remarks/>
        Public Event GetSystemMessageCompleted As GetSystemMessageCompletedEventHandler
        
        '''<remarks/>
        Public Event GetUserMessageCompleted As GetUserMessageCompletedEventHandler
        
        '''<remarks/>
        Public Event GetSystemStatusCompleted As GetSystemStatusCompletedEventHandler
        
        '''<remarks/>
        Public Event GetSessionTokenCompleted As GetSessionTokenCompletedEventHandler
        
        '''<remarks/>
        Public Event GetTransactionOriginCreditPointCompleted As GetTransactionOriginCreditPointCompletedEventHandler
        
        '''<remarks/>
        Public Event CheckCreditLogExternalIDCompleted As CheckCreditLogExternalIDCompletedEventHandler
        
        '''<remarks/>
        Public Event GetChartsSupportedCountriesCompleted As GetChartsSupportedCountriesCompletedEventHandler
        
        '''<remarks/>
        Public Event GetAllAirportsCompleted As GetAllAirportsCompletedEventHandler
        
        '''<remarks/>
        Public Event GetAirportIcaoByCountryCodeCompleted As GetAirportIcaoByCountryCodeCompletedEventHandler
        
        '''<remarks/>
        Public Event GetChartsBatchByICAOCompleted As GetChartsBatchByICAOCompletedEventHandler
        
        '''<remarks/>
        Public Event GetFavoritesCompleted As GetFavoritesCompletedEventHandler
        
        '''<remarks/>
        Public Event AddToFavoriteCompleted As AddToFavoriteCompletedEventHandler
        
    End Class
    
End Namespace
