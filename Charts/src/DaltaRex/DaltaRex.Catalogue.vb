' Client-side SOAP proxy methods of the partial DaltaRex class, which inherits
' SoapHttpClientProtocol, for remote operations on supported countries, airports, chart batches,
' favorites, enroute chart cycles, videos, credit-log checks and login registration. Each
' operation is offered in up to three calling styles: a blocking call through Invoke, a Begin/End
' pair over BeginInvoke and EndInvoke, and event-based ...Async overloads over InvokeAsync. In the
' event-based style, a private completion handler raises a typed ...Completed event. In every
' style the arguments are packed positionally into an Object array, and element 0 of the returned
' Object array holds the return value, which is cast to the declared type. The event style keeps
' one lazily created completion delegate per operation in a field and reuses it on later calls.
' The operation name string handed to the base class must match the web method it names, so
' renaming a method means changing those strings too.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace DaltaRex
    
    Partial Public Class DaltaRex
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        '''<remarks/>
        Public Function BeginCheckCreditLogExternalID(ByVal sessionToken As String, ByVal externalID As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Starts CheckCreditLogExternalID without blocking; sessionToken goes first and
            ' externalID second, matching the operation's parameter order, and the returned
            ' IAsyncResult must later be passed to EndCheckCreditLogExternalID.
            Return Me.BeginInvoke("CheckCreditLogExternalID", New Object() {sessionToken, externalID}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndCheckCreditLogExternalID(ByVal asyncResult As System.IAsyncResult) As Integer
            ' EndInvoke waits if the request is still running and rethrows any exception raised
            ' during it, so a SOAP fault surfaces here rather than in the callback.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            ' Element 0 of the reply array is the operation's return value, unboxed here to
            ' Integer.
            Return CType(results(0),Integer)
        End Function
        
        '''<remarks/>
        Public Overloads Sub CheckCreditLogExternalIDAsync(ByVal sessionToken As String, ByVal externalID As String)
            ' With Nothing as userState, the completed event reports Nothing in UserState, so
            ' handlers cannot tell apart several calls started through this overload.
            Me.CheckCreditLogExternalIDAsync(sessionToken, externalID, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub CheckCreditLogExternalIDAsync(ByVal sessionToken As String, ByVal externalID As String, ByVal userState As Object)
            ' The completion delegate is created on first use and kept in the field, so later
            ' calls reuse the same SendOrPostCallback instead of allocating one per request.
            If (Me.CheckCreditLogExternalIDOperationCompleted Is Nothing) Then
                Me.CheckCreditLogExternalIDOperationCompleted = AddressOf Me.OnCheckCreditLogExternalIDOperationCompleted
            End If
            ' InvokeAsync returns at once; when the reply arrives, the base class calls the stored
            ' delegate with an InvokeCompletedEventArgs, posted through the synchronization
            ' context captured at this call.
            Me.InvokeAsync("CheckCreditLogExternalID", New Object() {sessionToken, externalID}, Me.CheckCreditLogExternalIDOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Bridges the base class's untyped completion callback to the typed
        ''' CheckCreditLogExternalIDCompleted event.
        ''' </summary>
        Private Sub OnCheckCreditLogExternalIDOperationCompleted(ByVal arg As Object)
            ' CheckCreditLogExternalIDCompletedEvent is the event's backing delegate in VB; when
            ' no handler is attached, the reply is dropped without building event args.
            If (Not (Me.CheckCreditLogExternalIDCompletedEvent) Is Nothing) Then
                ' The cast holds because InvokeAsync hands its callback an
                ' InvokeCompletedEventArgs.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, Error, Cancelled and UserState are forwarded unchanged, so a handler
                ' should test Error and Cancelled before using the result of a failed call.
                RaiseEvent CheckCreditLogExternalIDCompleted(Me, New CheckCreditLogExternalIDCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.lorravo.com/GetChartsSupportedCountries", RequestNamespace:="http://www.lorravo.com/", ResponseNamespace:="http://www.lorravo.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetChartsSupportedCountries() As Country()
            ' Blocks until the reply arrives; New Object(-1) {} is a zero-length array because VB
            ' takes the upper bound, whereas New Object(0) {} would send one Nothing argument.
            Dim results() As Object = Me.Invoke("GetChartsSupportedCountries", New Object(-1) {})
            ' Element 0 is cast straight to Country(); the cast does not check for Nothing, so
            ' callers should test for it as well as for an empty array.
            Return CType(results(0),Country())
        End Function
        
        '''<remarks/>
        Public Function BeginGetChartsSupportedCountries(ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Uses the same empty argument list as the blocking call; callback runs when the
            ' request completes, and the IAsyncResult goes to EndGetChartsSupportedCountries.
            Return Me.BeginInvoke("GetChartsSupportedCountries", New Object(-1) {}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndGetChartsSupportedCountries(ByVal asyncResult As System.IAsyncResult) As Country()
            ' Throws here rather than in BeginGetChartsSupportedCountries if the request failed,
            ' since EndInvoke rethrows the call's exception.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),Country())
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetChartsSupportedCountriesAsync()
            ' Forwards with a Nothing user state, which is what the completed event will report
            ' back.
            Me.GetChartsSupportedCountriesAsync(Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetChartsSupportedCountriesAsync(ByVal userState As Object)
            ' Binds the completion handler once per proxy instance; the same delegate serves every
            ' later GetChartsSupportedCountriesAsync call.
            If (Me.GetChartsSupportedCountriesOperationCompleted Is Nothing) Then
                Me.GetChartsSupportedCountriesOperationCompleted = AddressOf Me.OnGetChartsSupportedCountriesOperationCompleted
            End If
            ' Only userState distinguishes this request when GetChartsSupportedCountriesCompleted
            ' fires.
            Me.InvokeAsync("GetChartsSupportedCountries", New Object(-1) {}, Me.GetChartsSupportedCountriesOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Converts the generic completion into the typed event, running on the context captured by
        ''' InvokeAsync.
        ''' </summary>
        Private Sub OnGetChartsSupportedCountriesOperationCompleted(ByVal arg As Object)
            ' Skips all work when the backing field of GetChartsSupportedCountriesCompleted is
            ' Nothing, meaning no subscriber.
            If (Not (Me.GetChartsSupportedCountriesCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetChartsSupportedCountriesCompleted(Me, New GetChartsSupportedCountriesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.lorravo.com/GetAllAirports", RequestNamespace:="http://www.lorravo.com/", ResponseNamespace:="http://www.lorravo.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetAllAirports() As <System.Xml.Serialization.XmlArrayItemAttribute(IsNullable:=false)> AirportNamePair()
            ' The base class finds the SOAP metadata from the name string given here, so renaming
            ' this method without changing the string would break the call.
            Dim results() As Object = Me.Invoke("GetAllAirports", New Object(-1) {})
            ' IsNullable false on the return type means AirportNamePair items are not sent as nil
            ' elements; the array reference itself is cast without a Nothing check.
            Return CType(results(0),AirportNamePair())
        End Function
        
        '''<remarks/>
        Public Function BeginGetAllAirports(ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Begin half of the GetAllAirports pair; each IAsyncResult must be ended with
            ' EndGetAllAirports to collect the result or the exception.
            Return Me.BeginInvoke("GetAllAirports", New Object(-1) {}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndGetAllAirports(ByVal asyncResult As System.IAsyncResult) As AirportNamePair()
            ' EndInvoke blocks if the call is still running and rethrows any failure from it.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),AirportNamePair())
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetAllAirportsAsync()
            ' Delegates to the userState overload with Nothing.
            Me.GetAllAirportsAsync(Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetAllAirportsAsync(ByVal userState As Object)
            ' Creates the completion delegate only on the first GetAllAirportsAsync call and
            ' caches it in the field.
            If (Me.GetAllAirportsOperationCompleted Is Nothing) Then
                Me.GetAllAirportsOperationCompleted = AddressOf Me.OnGetAllAirportsOperationCompleted
            End If
            ' Sends the empty parameter list without blocking; the reply is delivered through
            ' OnGetAllAirportsOperationCompleted.
            Me.InvokeAsync("GetAllAirports", New Object(-1) {}, Me.GetAllAirportsOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetAllAirportsOperationCompleted(ByVal arg As Object)
            ' With no GetAllAirportsCompleted subscriber, the backing field is Nothing and the
            ' reply is discarded.
            If (Not (Me.GetAllAirportsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetAllAirportsCompleted(Me, New GetAllAirportsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.lorravo.com/GetAirportIcaoByCountryCode", RequestNamespace:="http://www.lorravo.com/", ResponseNamespace:="http://www.lorravo.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetAirportIcaoByCountryCode(ByVal countryCode As String) As <System.Xml.Serialization.XmlArrayItemAttribute(IsNullable:=false)> AirportNamePair()
            ' countryCode is the only element of the parameter array; positions in that array map
            ' to the service parameters in order.
            Dim results() As Object = Me.Invoke("GetAirportIcaoByCountryCode", New Object() {countryCode})
            Return CType(results(0),AirportNamePair())
        End Function
        
        '''<remarks/>
        Public Function BeginGetAirportIcaoByCountryCode(ByVal countryCode As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Uses the same one-element argument array as the blocking call, started without
            ' waiting for the reply.
            Return Me.BeginInvoke("GetAirportIcaoByCountryCode", New Object() {countryCode}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndGetAirportIcaoByCountryCode(ByVal asyncResult As System.IAsyncResult) As AirportNamePair()
            ' Rethrows any fault from the request begun earlier; otherwise element 0 is cast to
            ' AirportNamePair().
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),AirportNamePair())
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetAirportIcaoByCountryCodeAsync(ByVal countryCode As String)
            ' Overload without a user state; the completed event will carry Nothing in UserState.
            Me.GetAirportIcaoByCountryCodeAsync(countryCode, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetAirportIcaoByCountryCodeAsync(ByVal countryCode As String, ByVal userState As Object)
            ' Caches the completion delegate lazily, so repeated calls share it.
            If (Me.GetAirportIcaoByCountryCodeOperationCompleted Is Nothing) Then
                Me.GetAirportIcaoByCountryCodeOperationCompleted = AddressOf Me.OnGetAirportIcaoByCountryCodeOperationCompleted
            End If
            ' Returns immediately; countryCode travels in the argument array and userState comes
            ' back in the completed event.
            Me.InvokeAsync("GetAirportIcaoByCountryCode", New Object() {countryCode}, Me.GetAirportIcaoByCountryCodeOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetAirportIcaoByCountryCodeOperationCompleted(ByVal arg As Object)
            ' Event args are built only when GetAirportIcaoByCountryCodeCompleted has a listener.
            If (Not (Me.GetAirportIcaoByCountryCodeCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetAirportIcaoByCountryCodeCompleted(Me, New GetAirportIcaoByCountryCodeCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.lorravo.com/GetChartsBatchByICAO", RequestNamespace:="http://www.lorravo.com/", ResponseNamespace:="http://www.lorravo.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetChartsBatchByICAO(ByVal icaoCode As String) As Integer
            ' Sends icaoCode as the single parameter and unboxes the Integer return value from
            ' element 0 of the reply.
            Dim results() As Object = Me.Invoke("GetChartsBatchByICAO", New Object() {icaoCode})
            Return CType(results(0),Integer)
        End Function
        
        '''<remarks/>
        Public Function BeginGetChartsBatchByICAO(ByVal icaoCode As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Starts GetChartsBatchByICAO in the background; pair every call with
            ' EndGetChartsBatchByICAO.
            Return Me.BeginInvoke("GetChartsBatchByICAO", New Object() {icaoCode}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndGetChartsBatchByICAO(ByVal asyncResult As System.IAsyncResult) As Integer
            ' Waits for and collects the reply, rethrowing the request's exception if it failed.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),Integer)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetChartsBatchByICAOAsync(ByVal icaoCode As String)
            ' Forwards with a Nothing user state.
            Me.GetChartsBatchByICAOAsync(icaoCode, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetChartsBatchByICAOAsync(ByVal icaoCode As String, ByVal userState As Object)
            ' One delegate per proxy instance, created on first use.
            If (Me.GetChartsBatchByICAOOperationCompleted Is Nothing) Then
                Me.GetChartsBatchByICAOOperationCompleted = AddressOf Me.OnGetChartsBatchByICAOOperationCompleted
            End If
            ' Queues the call; subscribers get the Integer through
            ' GetChartsBatchByICAOCompletedEventArgs, built from the Results array.
            Me.InvokeAsync("GetChartsBatchByICAO", New Object() {icaoCode}, Me.GetChartsBatchByICAOOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetChartsBatchByICAOOperationCompleted(ByVal arg As Object)
            ' Does nothing unless GetChartsBatchByICAOCompleted has a handler.
            If (Not (Me.GetChartsBatchByICAOCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetChartsBatchByICAOCompleted(Me, New GetChartsBatchByICAOCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.lorravo.com/GetFavorites", RequestNamespace:="http://www.lorravo.com/", ResponseNamespace:="http://www.lorravo.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetFavorites(ByVal sessionToken As System.Guid) As <System.Xml.Serialization.XmlArrayItemAttribute(IsNullable:=false)> FavoriteCharts()
            ' sessionToken is a Guid here, unlike the String token of CheckCreditLogExternalID and
            ' RegisterWebChartsLogin, so callers must hold it in Guid form for the favorites
            ' operations.
            Dim results() As Object = Me.Invoke("GetFavorites", New Object() {sessionToken})
            ' Element 0 of the reply is cast to FavoriteCharts(); the attribute on the return type
            ' declares the items non-nillable.
            Return CType(results(0),FavoriteCharts())
        End Function
        
        '''<remarks/>
        Public Function BeginGetFavorites(ByVal sessionToken As System.Guid, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Begins GetFavorites with the Guid token as its only argument.
            Return Me.BeginInvoke("GetFavorites", New Object() {sessionToken}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndGetFavorites(ByVal asyncResult As System.IAsyncResult) As FavoriteCharts()
            ' Completes the GetFavorites request; a failure raised by the call is rethrown here.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),FavoriteCharts())
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetFavoritesAsync(ByVal sessionToken As System.Guid)
            Me.GetFavoritesAsync(sessionToken, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetFavoritesAsync(ByVal sessionToken As System.Guid, ByVal userState As Object)
            ' Caches the completion delegate on first use.
            If (Me.GetFavoritesOperationCompleted Is Nothing) Then
                Me.GetFavoritesOperationCompleted = AddressOf Me.OnGetFavoritesOperationCompleted
            End If
            ' Non-blocking; the favorites arrive later through GetFavoritesCompleted, with
            ' userState handed back.
            Me.InvokeAsync("GetFavorites", New Object() {sessionToken}, Me.GetFavoritesOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetFavoritesOperationCompleted(ByVal arg As Object)
            ' Raises GetFavoritesCompleted only when its backing field shows a handler.
            If (Not (Me.GetFavoritesCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetFavoritesCompleted(Me, New GetFavoritesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.lorravo.com/AddToFavorite", RequestNamespace:="http://www.lorravo.com/", ResponseNamespace:="http://www.lorravo.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function AddToFavorite(ByVal sessionToken As System.Guid, ByVal externalID As String, ByVal type As Integer) As Integer
            ' Arguments go in the order sessionToken, externalID, type, which must stay aligned
            ' with the service's parameter order; the Integer reply comes from element 0.
            Dim results() As Object = Me.Invoke("AddToFavorite", New Object() {sessionToken, externalID, type})
            Return CType(results(0),Integer)
        End Function
        
        '''<remarks/>
        Public Function BeginAddToFavorite(ByVal sessionToken As System.Guid, ByVal externalID As String, ByVal type As Integer, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Sends the same three arguments in the same order, started asynchronously.
            Return Me.BeginInvoke("AddToFavorite", New Object() {sessionToken, externalID, type}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndAddToFavorite(ByVal asyncResult As System.IAsyncResult) As Integer
            ' Rethrows failures of the AddToFavorite request; otherwise the Integer result is
            ' unboxed below.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),Integer)
        End Function
        
        '''<remarks/>
        Public Overloads Sub AddToFavoriteAsync(ByVal sessionToken As System.Guid, ByVal externalID As String, ByVal type As Integer)
            ' Forwards all three arguments with Nothing as user state.
            Me.AddToFavoriteAsync(sessionToken, externalID, type, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub AddToFavoriteAsync(ByVal sessionToken As System.Guid, ByVal externalID As String, ByVal type As Integer, ByVal userState As Object)
            ' Creates the completion delegate once and keeps it for later calls.
            If (Me.AddToFavoriteOperationCompleted Is Nothing) Then
                Me.AddToFavoriteOperationCompleted = AddressOf Me.OnAddToFavoriteOperationCompleted
            End If
            ' Returns at once; the result surfaces through AddToFavoriteCompleted.
            Me.InvokeAsync("AddToFavorite", New Object() {sessionToken, externalID, type}, Me.AddToFavoriteOperationCompleted, userState)
        End Sub
        
        Private Sub OnAddToFavoriteOperationCompleted(ByVal arg As Object)
            ' No subscriber, no event args.
            If (Not (Me.AddToFavoriteCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent AddToFavoriteCompleted(Me, New AddToFavoriteCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.lorravo.com/RemoveFavorite", RequestNamespace:="http://www.lorravo.com/", ResponseNamespace:="http://www.lorravo.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub RemoveFavorite(ByVal sessionToken As System.Guid, ByVal externalID As String)
            ' The operation returns nothing, so the Object array from Invoke is ignored; a SOAP
            ' fault still throws from this call.
            Me.Invoke("RemoveFavorite", New Object() {sessionToken, externalID})
        End Sub
        
        '''<remarks/>
        Public Function BeginRemoveFavorite(ByVal sessionToken As System.Guid, ByVal externalID As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Begins RemoveFavorite; EndRemoveFavorite must still be called to observe any
            ' failure.
            Return Me.BeginInvoke("RemoveFavorite", New Object() {sessionToken, externalID}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Sub EndRemoveFavorite(ByVal asyncResult As System.IAsyncResult)
            ' Called only for its effect: it waits for completion and rethrows any error.
            Me.EndInvoke(asyncResult)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub RemoveFavoriteAsync(ByVal sessionToken As System.Guid, ByVal externalID As String)
            ' Forwards with Nothing as user state.
            Me.RemoveFavoriteAsync(sessionToken, externalID, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub RemoveFavoriteAsync(ByVal sessionToken As System.Guid, ByVal externalID As String, ByVal userState As Object)
            ' Creates the completion delegate lazily, once per instance.
            If (Me.RemoveFavoriteOperationCompleted Is Nothing) Then
                Me.RemoveFavoriteOperationCompleted = AddressOf Me.OnRemoveFavoriteOperationCompleted
            End If
            ' Queues the removal; completion is reported through RemoveFavoriteCompleted.
            Me.InvokeAsync("RemoveFavorite", New Object() {sessionToken, externalID}, Me.RemoveFavoriteOperationCompleted, userState)
        End Sub
        
        Private Sub OnRemoveFavoriteOperationCompleted(ByVal arg As Object)
            ' Skips the event when no handler is attached.
            If (Not (Me.RemoveFavoriteCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Plain AsyncCompletedEventArgs is used because the operation has no return value,
                ' so invokeArgs.Results is not forwarded and handlers see only Error, Cancelled
                ' and UserState.
                RaiseEvent RemoveFavoriteCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.lorravo.com/GetEnrouteChartDetails", RequestNamespace:="http://www.lorravo.com/", ResponseNamespace:="http://www.lorravo.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetEnrouteChartDetails() As <System.Xml.Serialization.XmlArrayItemAttribute(IsNullable:=false)> EnrouteChartNamePair()
            ' Blocking call with no parameters; the EnrouteChartNamePair array is element 0 of the
            ' reply.
            Dim results() As Object = Me.Invoke("GetEnrouteChartDetails", New Object(-1) {})
            Return CType(results(0),EnrouteChartNamePair())
        End Function
        
        '''<remarks/>
        Public Function BeginGetEnrouteChartDetails(ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Starts GetEnrouteChartDetails with no parameters; finish with
            ' EndGetEnrouteChartDetails.
            Return Me.BeginInvoke("GetEnrouteChartDetails", New Object(-1) {}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndGetEnrouteChartDetails(ByVal asyncResult As System.IAsyncResult) As EnrouteChartNamePair()
            ' Rethrows any failure before element 0 is cast to EnrouteChartNamePair().
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),EnrouteChartNamePair())
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetEnrouteChartDetailsAsync()
            Me.GetEnrouteChartDetailsAsync(Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetEnrouteChartDetailsAsync(ByVal userState As Object)
            ' Builds and caches the completion delegate on first use.
            If (Me.GetEnrouteChartDetailsOperationCompleted Is Nothing) Then
                Me.GetEnrouteChartDetailsOperationCompleted = AddressOf Me.OnGetEnrouteChartDetailsOperationCompleted
            End If
            ' Non-blocking; the reply reaches GetEnrouteChartDetailsCompleted subscribers.
            Me.InvokeAsync("GetEnrouteChartDetails", New Object(-1) {}, Me.GetEnrouteChartDetailsOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetEnrouteChartDetailsOperationCompleted(ByVal arg As Object)
            ' Builds and raises the event only if it has subscribers.
            If (Not (Me.GetEnrouteChartDetailsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetEnrouteChartDetailsCompleted(Me, New GetEnrouteChartDetailsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.lorravo.com/GetMostEnrouteChartCycleByChartCode", RequestNamespace:="http://www.lorravo.com/", ResponseNamespace:="http://www.lorravo.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetMostEnrouteChartCycleByChartCode(ByVal chartCode As String) As Integer
            ' chartCode is the only parameter, and element 0 of the reply is unboxed to Integer.
            Dim results() As Object = Me.Invoke("GetMostEnrouteChartCycleByChartCode", New Object() {chartCode})
            Return CType(results(0),Integer)
        End Function
        
        '''<remarks/>
        Public Function BeginGetMostEnrouteChartCycleByChartCode(ByVal chartCode As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Begins the GetMostEnrouteChartCycleByChartCode request with chartCode.
            Return Me.BeginInvoke("GetMostEnrouteChartCycleByChartCode", New Object() {chartCode}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndGetMostEnrouteChartCycleByChartCode(ByVal asyncResult As System.IAsyncResult) As Integer
            ' Completes the request and rethrows any error raised during it.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),Integer)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetMostEnrouteChartCycleByChartCodeAsync(ByVal chartCode As String)
            Me.GetMostEnrouteChartCycleByChartCodeAsync(chartCode, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetMostEnrouteChartCycleByChartCodeAsync(ByVal chartCode As String, ByVal userState As Object)
            ' Builds the completion delegate once and reuses it.
            If (Me.GetMostEnrouteChartCycleByChartCodeOperationCompleted Is Nothing) Then
                Me.GetMostEnrouteChartCycleByChartCodeOperationCompleted = AddressOf Me.OnGetMostEnrouteChartCycleByChartCodeOperationCompleted
            End If
            ' Non-blocking; the Integer result comes back through
            ' GetMostEnrouteChartCycleByChartCodeCompleted.
            Me.InvokeAsync("GetMostEnrouteChartCycleByChartCode", New Object() {chartCode}, Me.GetMostEnrouteChartCycleByChartCodeOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetMostEnrouteChartCycleByChartCodeOperationCompleted(ByVal arg As Object)
            ' Nothing happens unless the event has a handler.
            If (Not (Me.GetMostEnrouteChartCycleByChartCodeCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetMostEnrouteChartCycleByChartCodeCompleted(Me, New GetMostEnrouteChartCycleByChartCodeCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.lorravo.com/GetAvailableVideos", RequestNamespace:="http://www.lorravo.com/", ResponseNamespace:="http://www.lorravo.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetAvailableVideos() As <System.Xml.Serialization.XmlArrayItemAttribute(IsNullable:=false)> VideoAccessPair()
            ' No parameters; element 0 of the reply is cast to VideoAccessPair().
            Dim results() As Object = Me.Invoke("GetAvailableVideos", New Object(-1) {})
            Return CType(results(0),VideoAccessPair())
        End Function
        
        '''<remarks/>
        Public Function BeginGetAvailableVideos(ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Starts GetAvailableVideos; the IAsyncResult must be passed to EndGetAvailableVideos.
            Return Me.BeginInvoke("GetAvailableVideos", New Object(-1) {}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndGetAvailableVideos(ByVal asyncResult As System.IAsyncResult) As VideoAccessPair()
            ' Rethrows the call's failure, if any, before the cast on the next line.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),VideoAccessPair())
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetAvailableVideosAsync()
            Me.GetAvailableVideosAsync(Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetAvailableVideosAsync(ByVal userState As Object)
            ' Caches the completion delegate on the first call.
            If (Me.GetAvailableVideosOperationCompleted Is Nothing) Then
                Me.GetAvailableVideosOperationCompleted = AddressOf Me.OnGetAvailableVideosOperationCompleted
            End If
            ' Returns at once; results arrive through GetAvailableVideosCompleted.
            Me.InvokeAsync("GetAvailableVideos", New Object(-1) {}, Me.GetAvailableVideosOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetAvailableVideosOperationCompleted(ByVal arg As Object)
            ' Raises the event only when subscribed.
            If (Not (Me.GetAvailableVideosCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetAvailableVideosCompleted(Me, New GetAvailableVideosCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.lorravo.com/RegisterWebChartsLogin", RequestNamespace:="http://www.lorravo.com/", ResponseNamespace:="http://www.lorravo.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub RegisterWebChartsLogin(ByVal sessionToken As String, ByVal ipAddress As String, ByVal demo As Boolean, ByVal userAgent As String, ByVal httpReferer As String)
            ' Sends five arguments by position in the order sessionToken, ipAddress, demo,
            ' userAgent, httpReferer; with no return value, only a fault is observable, as an
            ' exception.
            Me.Invoke("RegisterWebChartsLogin", New Object() {sessionToken, ipAddress, demo, userAgent, httpReferer})
        End Sub
        
        '''<remarks/>
        Public Function BeginRegisterWebChartsLogin(ByVal sessionToken As String, ByVal ipAddress As String, ByVal demo As Boolean, ByVal userAgent As String, ByVal httpReferer As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Sends the same five arguments in the same order, started asynchronously.
            Return Me.BeginInvoke("RegisterWebChartsLogin", New Object() {sessionToken, ipAddress, demo, userAgent, httpReferer}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Sub EndRegisterWebChartsLogin(ByVal asyncResult As System.IAsyncResult)
            ' Waits for completion and rethrows any failure; there is no result to return.
            Me.EndInvoke(asyncResult)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub RegisterWebChartsLoginAsync(ByVal sessionToken As String, ByVal ipAddress As String, ByVal demo As Boolean, ByVal userAgent As String, ByVal httpReferer As String)
            ' Forwards all five arguments with Nothing as user state.
            Me.RegisterWebChartsLoginAsync(sessionToken, ipAddress, demo, userAgent, httpReferer, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub RegisterWebChartsLoginAsync(ByVal sessionToken As String, ByVal ipAddress As String, ByVal demo As Boolean, ByVal userAgent As String, ByVal httpReferer As String, ByVal userState As Object)
            ' Creates the completion delegate once per instance.
            If (Me.RegisterWebChartsLoginOperationCompleted Is Nothing) Then
                Me.RegisterWebChartsLoginOperationCompleted = AddressOf Me.OnRegisterWebChartsLoginOperationCompleted
            End If
            ' Queues the login registration; completion is reported through
            ' RegisterWebChartsLoginCompleted.
            Me.InvokeAsync("RegisterWebChartsLogin", New Object() {sessionToken, ipAddress, demo, userAgent, httpReferer}, Me.RegisterWebChartsLoginOperationCompleted, userState)
        End Sub
        
        Private Sub OnRegisterWebChartsLoginOperationCompleted(ByVal arg As Object)
            ' Skips the event if nobody listens.
            If (Not (Me.RegisterWebChartsLoginCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Uses plain AsyncCompletedEventArgs because there is no return value to forward.
                RaiseEvent RegisterWebChartsLoginCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
    End Class
    
End Namespace
