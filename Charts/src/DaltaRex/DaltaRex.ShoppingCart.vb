' Calls operations of a remote SOAP web service through the SoapHttpClientProtocol base class.
' Each operation is offered three ways: a blocking call through Invoke, a Begin/End pair around an
' IAsyncResult, and an event-based Async form that calls InvokeAsync and later raises a Completed
' event. Arguments travel as an Object array in the order of the operation's parameters. The reply
' comes back as an Object array whose first element is cast to the declared return type. The
' event-based form keeps one lazily created callback delegate per operation, and each Begin call
' has to be paired with its End call on the same IAsyncResult for the result or fault to reach the
' caller.
Imports System
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace DaltaRex
    
    Partial Public Class DaltaRex
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Finishes a GetFMSIndex call that was started with BeginInvoke. EndInvoke blocks until
        ''' the reply arrives, and a SOAP fault or transport error from the call is thrown here
        ''' rather than from the Begin side.
        ''' </summary>
        Public Overloads Function EndGetFMSIndex(ByVal asyncResult As System.IAsyncResult) As String()
            Dim results() As Object = Me.EndInvoke(asyncResult)
            ' Element 0 of the reply array is the operation's return value. CType succeeds when it
            ' is a String array or Nothing; any other type throws InvalidCastException.
            Return CType(results(0),String())
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetFMSIndexAsync()
            ' Passes Nothing as userState, so the Completed event args carry Nothing in UserState.
            ' Callers that run several calls at once and need to tell the results apart should use
            ' the overload that takes a state object.
            Me.GetFMSIndexAsync(Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetFMSIndexAsync(ByVal userState As Object)
            ' The completion delegate is built only on the first call and reused afterwards. It is
            ' never replaced, so every later GetFMSIndexAsync call routes back through
            ' OnGetFMSIndexOperationCompleted.
            If (Me.GetFMSIndexOperationCompleted Is Nothing) Then
                Me.GetFMSIndexOperationCompleted = AddressOf Me.OnGetFMSIndexOperationCompleted
            End If
            ' New Object(-1) {} is an empty argument array because the operation takes no
            ' parameters. InvokeAsync returns at once, and the callback later runs through the
            ' synchronization context captured when the call was made, which can be a UI thread.
            ' The userState is also what CancelAsync accepts to cancel this call.
            Me.InvokeAsync("GetFMSIndex", New Object(-1) {}, Me.GetFMSIndexOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Receives the base class's InvokeCompletedEventArgs as a plain Object and repackages its
        ''' four parts into the operation-specific event args, so subscribers see a typed event.
        ''' </summary>
        Private Sub OnGetFMSIndexOperationCompleted(ByVal arg As Object)
            ' GetFMSIndexCompletedEvent is the hidden backing field Visual Basic creates for the
            ' GetFMSIndexCompleted event. It is Nothing while no handler is attached, and in that
            ' case the result, including any error, is not passed on to anyone.
            If (Not (Me.GetFMSIndexCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Error and Cancelled are forwarded unchanged from the base class. A failed or
                ' cancelled call still raises the event, so handlers have to check those values
                ' before they use the results.
                RaiseEvent GetFMSIndexCompleted(Me, New GetFMSIndexCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.lorravo.com/GetCurrentPublishedAIRACCycle", RequestNamespace:="http://www.lorravo.com/", ResponseNamespace:="http://www.lorravo.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetCurrentPublishedAIRACCycle() As String()
            ' Invoke finds this method's SoapDocumentMethod attribute by the name string it is
            ' given. If the method is renamed, the string must stay equal to the method's name or
            ' the call metadata cannot be found. The reply is read as a document/literal wrapped
            ' message, in the request and response namespaces the attribute sets.
            Dim results() As Object = Me.Invoke("GetCurrentPublishedAIRACCycle", New Object(-1) {})
            ' The calling thread blocks until the reply arrives or the protocol's Timeout runs
            ' out. A fault returned by the service is thrown as a SoapException instead of
            ' producing a value here.
            Return CType(results(0),String())
        End Function
        
        '''<remarks/>
        Public Function BeginGetCurrentPublishedAIRACCycle(ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Returns as soon as the request has started. The callback, if one is given, runs on a
            ' worker thread rather than the caller's thread, and asyncState comes back as
            ' IAsyncResult.AsyncState.
            Return Me.BeginInvoke("GetCurrentPublishedAIRACCycle", New Object(-1) {}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndGetCurrentPublishedAIRACCycle(ByVal asyncResult As System.IAsyncResult) As String()
            ' Must receive the IAsyncResult that BeginGetCurrentPublishedAIRACCycle returned. It
            ' blocks if the call has not finished yet, and it rethrows any error the call met.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            ' The result is cast the same way as in the synchronous call, so both paths give
            ' callers the same String array.
            Return CType(results(0),String())
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetCurrentPublishedAIRACCycleAsync()
            ' Delegates to the full overload with Nothing as the state, so UserState is Nothing in
            ' the resulting event args.
            Me.GetCurrentPublishedAIRACCycleAsync(Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetCurrentPublishedAIRACCycleAsync(ByVal userState As Object)
            ' Lazy, one-time creation of the completion delegate, so repeated async calls share
            ' one instance instead of building a new one each time.
            If (Me.GetCurrentPublishedAIRACCycleOperationCompleted Is Nothing) Then
                Me.GetCurrentPublishedAIRACCycleOperationCompleted = AddressOf Me.OnGetCurrentPublishedAIRACCycleOperationCompleted
            End If
            ' The operation name passed here must match the one used by the synchronous and Begin
            ' forms, because InvokeAsync looks up the same method metadata by that name.
            Me.InvokeAsync("GetCurrentPublishedAIRACCycle", New Object(-1) {}, Me.GetCurrentPublishedAIRACCycleOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs after the base class has finished the call, in the context captured by InvokeAsync,
        ''' and turns the untyped completion argument into the typed completed event.
        ''' </summary>
        Private Sub OnGetCurrentPublishedAIRACCycleOperationCompleted(ByVal arg As Object)
            ' GetCurrentPublishedAIRACCycleCompletedEvent is the event's backing field. The check
            ' stops a handler-less call from allocating event args and from raising an event that
            ' nobody is listening to.
            If (Not (Me.GetCurrentPublishedAIRACCycleCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, Error, Cancelled and UserState are copied in that order, which is the
                ' order the event args constructor takes them.
                RaiseEvent GetCurrentPublishedAIRACCycleCompleted(Me, New GetCurrentPublishedAIRACCycleCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.lorravo.com/GetPurchasedItems", RequestNamespace:="http://www.lorravo.com/", ResponseNamespace:="http://www.lorravo.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetPurchasedItems(ByVal sessionToken As String) As WebResultOfDataTable
            ' The one-element array holds sessionToken. Invoke matches array elements to the
            ' method's parameters by position, so the order in the array must follow the parameter
            ' list.
            Dim results() As Object = Me.Invoke("GetPurchasedItems", New Object() {sessionToken})
            ' The reply deserializes into WebResultOfDataTable, the service's wrapper type around
            ' a DataTable result, and the cast only confirms that type.
            Return CType(results(0),WebResultOfDataTable)
        End Function
        
        '''<remarks/>
        Public Function BeginGetPurchasedItems(ByVal sessionToken As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Same argument array as the synchronous call. Only the completion model differs: the
            ' caller gets an IAsyncResult and collects the result later with EndGetPurchasedItems.
            Return Me.BeginInvoke("GetPurchasedItems", New Object() {sessionToken}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndGetPurchasedItems(ByVal asyncResult As System.IAsyncResult) As WebResultOfDataTable
            ' Blocks until the call started by BeginGetPurchasedItems has finished, and rethrows
            ' any error it met.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),WebResultOfDataTable)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetPurchasedItemsAsync(ByVal sessionToken As String)
            ' Forwards sessionToken unchanged with a Nothing state object.
            Me.GetPurchasedItemsAsync(sessionToken, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetPurchasedItemsAsync(ByVal sessionToken As String, ByVal userState As Object)
            ' Creates the shared completion delegate on first use only. Later calls for any
            ' session token reuse it.
            If (Me.GetPurchasedItemsOperationCompleted Is Nothing) Then
                Me.GetPurchasedItemsOperationCompleted = AddressOf Me.OnGetPurchasedItemsOperationCompleted
            End If
            ' The session token is captured in the argument array when this line runs, so changing
            ' the caller's variable afterwards does not change the request that was sent.
            Me.InvokeAsync("GetPurchasedItems", New Object() {sessionToken}, Me.GetPurchasedItemsOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Turns the base class's completion argument into GetPurchasedItemsCompletedEventArgs for
        ''' subscribers.
        ''' </summary>
        Private Sub OnGetPurchasedItemsOperationCompleted(ByVal arg As Object)
            ' Raises nothing when no handler is attached to GetPurchasedItemsCompleted. The
            ' outcome of such a call cannot be seen afterwards.
            If (Not (Me.GetPurchasedItemsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' A failed call still reaches the handler, with Error set. Handlers should check
                ' Error and Cancelled before reading the result.
                RaiseEvent GetPurchasedItemsCompleted(Me, New GetPurchasedItemsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.lorravo.com/AuthorizeDownload", RequestNamespace:="http://www.lorravo.com/", ResponseNamespace:="http://www.lorravo.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function AuthorizeDownload(ByVal item As ShoppingCartItem, ByVal sessionToken As String) As WebResultOfString
            ' Sends item first and sessionToken second, matching the signature. The
            ' ShoppingCartItem is written out by XML serialization, so any change to that type's
            ' shape changes what the service receives.
            Dim results() As Object = Me.Invoke("AuthorizeDownload", New Object() {item, sessionToken})
            ' The service replies with WebResultOfString, and only element 0 of the reply is used.
            Return CType(results(0),WebResultOfString)
        End Function
        
        '''<remarks/>
        Public Function BeginAuthorizeDownload(ByVal item As ShoppingCartItem, ByVal sessionToken As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Same two-element argument array as the synchronous form. The result is collected
            ' later with EndAuthorizeDownload.
            Return Me.BeginInvoke("AuthorizeDownload", New Object() {item, sessionToken}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndAuthorizeDownload(ByVal asyncResult As System.IAsyncResult) As WebResultOfString
            ' Blocks until the request finishes, and throws any fault the service returned.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),WebResultOfString)
        End Function
        
        '''<remarks/>
        Public Overloads Sub AuthorizeDownloadAsync(ByVal item As ShoppingCartItem, ByVal sessionToken As String)
            ' Forwards item and sessionToken with a Nothing state object.
            Me.AuthorizeDownloadAsync(item, sessionToken, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub AuthorizeDownloadAsync(ByVal item As ShoppingCartItem, ByVal sessionToken As String, ByVal userState As Object)
            ' Builds the AuthorizeDownload completion delegate on first use only.
            If (Me.AuthorizeDownloadOperationCompleted Is Nothing) Then
                Me.AuthorizeDownloadOperationCompleted = AddressOf Me.OnAuthorizeDownloadOperationCompleted
            End If
            ' The item reference goes into the argument array, and it is serialized when the
            ' request is sent.
            Me.InvokeAsync("AuthorizeDownload", New Object() {item, sessionToken}, Me.AuthorizeDownloadOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Repackages the untyped completion argument into AuthorizeDownloadCompletedEventArgs.
        ''' </summary>
        Private Sub OnAuthorizeDownloadOperationCompleted(ByVal arg As Object)
            ' Only raises the event when at least one handler is attached.
            If (Not (Me.AuthorizeDownloadCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent AuthorizeDownloadCompleted(Me, New AuthorizeDownloadCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.lorravo.com/GetShoppingCart", RequestNamespace:="http://www.lorravo.com/", ResponseNamespace:="http://www.lorravo.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetShoppingCart(ByVal sessionToken As String, ByVal ls As LoginSource) As WebResultOfShoppingCart
            ' sessionToken comes before ls in the argument array. Swapping them would put each
            ' value into the wrong element of the SOAP body.
            Dim results() As Object = Me.Invoke("GetShoppingCart", New Object() {sessionToken, ls})
            ' The reply's element 0 is cast to WebResultOfShoppingCart, the service's result
            ' wrapper for a cart.
            Return CType(results(0),WebResultOfShoppingCart)
        End Function
        
        '''<remarks/>
        Public Function BeginGetShoppingCart(ByVal sessionToken As String, ByVal ls As LoginSource, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Same arguments, in the same order, as the synchronous GetShoppingCart.
            Return Me.BeginInvoke("GetShoppingCart", New Object() {sessionToken, ls}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndGetShoppingCart(ByVal asyncResult As System.IAsyncResult) As WebResultOfShoppingCart
            ' Collects the reply of the matching BeginGetShoppingCart call, blocking if it has not
            ' arrived yet.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),WebResultOfShoppingCart)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetShoppingCartAsync(ByVal sessionToken As String, ByVal ls As LoginSource)
            ' Forwards both arguments with a Nothing state object.
            Me.GetShoppingCartAsync(sessionToken, ls, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetShoppingCartAsync(ByVal sessionToken As String, ByVal ls As LoginSource, ByVal userState As Object)
            ' The GetShoppingCart completion delegate is created once and reused by every later
            ' call.
            If (Me.GetShoppingCartOperationCompleted Is Nothing) Then
                Me.GetShoppingCartOperationCompleted = AddressOf Me.OnGetShoppingCartOperationCompleted
            End If
            ' Starts the request and returns at once. The outcome arrives later through
            ' GetShoppingCartCompleted.
            Me.InvokeAsync("GetShoppingCart", New Object() {sessionToken, ls}, Me.GetShoppingCartOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Converts the base completion argument into GetShoppingCartCompletedEventArgs.
        ''' </summary>
        Private Sub OnGetShoppingCartOperationCompleted(ByVal arg As Object)
            ' Does nothing when no handler is attached, so the outcome is not passed on.
            If (Not (Me.GetShoppingCartCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetShoppingCartCompleted(Me, New GetShoppingCartCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.lorravo.com/GetUserBalanceRemaining", RequestNamespace:="http://www.lorravo.com/", ResponseNamespace:="http://www.lorravo.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetUserBalanceRemaining(ByVal userKey As FieldOfGuid) As Double
            ' userKey is a FieldOfGuid and is serialized as the only element of the argument
            ' array.
            Dim results() As Object = Me.Invoke("GetUserBalanceRemaining", New Object() {userKey})
            ' Unboxes the reply into a Double, so a returned 12.5 comes back as 12.5. If element 0
            ' were Nothing, CType would give 0.0, and that cannot be told apart from a real zero
            ' balance.
            Return CType(results(0),Double)
        End Function
        
        '''<remarks/>
        Public Function BeginGetUserBalanceRemaining(ByVal userKey As FieldOfGuid, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Starts the balance request without blocking. The value is read later with
            ' EndGetUserBalanceRemaining.
            Return Me.BeginInvoke("GetUserBalanceRemaining", New Object() {userKey}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndGetUserBalanceRemaining(ByVal asyncResult As System.IAsyncResult) As Double
            ' Blocks until the reply arrives, then applies the same Double conversion as the
            ' synchronous form.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),Double)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetUserBalanceRemainingAsync(ByVal userKey As FieldOfGuid)
            ' Forwards userKey with a Nothing state object.
            Me.GetUserBalanceRemainingAsync(userKey, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetUserBalanceRemainingAsync(ByVal userKey As FieldOfGuid, ByVal userState As Object)
            ' One-time creation of the balance completion delegate.
            If (Me.GetUserBalanceRemainingOperationCompleted Is Nothing) Then
                Me.GetUserBalanceRemainingOperationCompleted = AddressOf Me.OnGetUserBalanceRemainingOperationCompleted
            End If
            ' Sends userKey as the single argument. The balance is delivered later through
            ' GetUserBalanceRemainingCompleted.
            Me.InvokeAsync("GetUserBalanceRemaining", New Object() {userKey}, Me.GetUserBalanceRemainingOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Turns the untyped completion argument into GetUserBalanceRemainingCompletedEventArgs.
        ''' </summary>
        Private Sub OnGetUserBalanceRemainingOperationCompleted(ByVal arg As Object)
            ' Skips raising the event when no handler is attached.
            If (Not (Me.GetUserBalanceRemainingCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetUserBalanceRemainingCompleted(Me, New GetUserBalanceRemainingCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.lorravo.com/VerifyPaymentStatus", RequestNamespace:="http://www.lorravo.com/", ResponseNamespace:="http://www.lorravo.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function VerifyPaymentStatus(ByVal transactionKey As String, ByVal sessionToken As String, ByVal sc As ShoppingCart, ByVal ls As LoginSource) As WebResultOfPaymentStatus
            ' The four arguments go in signature order: transactionKey, sessionToken, sc and ls.
            ' The whole ShoppingCart in sc is serialized into the request body.
            Dim results() As Object = Me.Invoke("VerifyPaymentStatus", New Object() {transactionKey, sessionToken, sc, ls})
            ' The reply is cast to WebResultOfPaymentStatus. The cast throws InvalidCastException
            ' if element 0 has another type.
            Return CType(results(0),WebResultOfPaymentStatus)
        End Function
        
        '''<remarks/>
        Public Function BeginVerifyPaymentStatus(ByVal transactionKey As String, ByVal sessionToken As String, ByVal sc As ShoppingCart, ByVal ls As LoginSource, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Same four arguments as the synchronous form, plus the callback and state for the
            ' Begin/End model.
            Return Me.BeginInvoke("VerifyPaymentStatus", New Object() {transactionKey, sessionToken, sc, ls}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndVerifyPaymentStatus(ByVal asyncResult As System.IAsyncResult) As WebResultOfPaymentStatus
            ' Collects the payment-status reply of the matching Begin call and rethrows its
            ' errors.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),WebResultOfPaymentStatus)
        End Function
        
        '''<remarks/>
        Public Overloads Sub VerifyPaymentStatusAsync(ByVal transactionKey As String, ByVal sessionToken As String, ByVal sc As ShoppingCart, ByVal ls As LoginSource)
            ' Forwards all four arguments with a Nothing state object.
            Me.VerifyPaymentStatusAsync(transactionKey, sessionToken, sc, ls, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub VerifyPaymentStatusAsync(ByVal transactionKey As String, ByVal sessionToken As String, ByVal sc As ShoppingCart, ByVal ls As LoginSource, ByVal userState As Object)
            ' Creates the VerifyPaymentStatus completion delegate once, on first use.
            If (Me.VerifyPaymentStatusOperationCompleted Is Nothing) Then
                Me.VerifyPaymentStatusOperationCompleted = AddressOf Me.OnVerifyPaymentStatusOperationCompleted
            End If
            ' The cart object is placed in the array by reference and is serialized when the
            ' request is sent, so changes made to it in between can end up in the request.
            Me.InvokeAsync("VerifyPaymentStatus", New Object() {transactionKey, sessionToken, sc, ls}, Me.VerifyPaymentStatusOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Converts the base completion argument into VerifyPaymentStatusCompletedEventArgs.
        ''' </summary>
        Private Sub OnVerifyPaymentStatusOperationCompleted(ByVal arg As Object)
            ' Raises the event only when a handler is subscribed.
            If (Not (Me.VerifyPaymentStatusCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent VerifyPaymentStatusCompleted(Me, New VerifyPaymentStatusCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.lorravo.com/GetUserAccountStatus", RequestNamespace:="http://www.lorravo.com/", ResponseNamespace:="http://www.lorravo.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetUserAccountStatus(ByVal sessionToken As String, ByVal ls As LoginSource) As WebResultOfPaymentSource
            ' Same argument pair and order as GetShoppingCart: sessionToken, then ls.
            Dim results() As Object = Me.Invoke("GetUserAccountStatus", New Object() {sessionToken, ls})
            ' The reply is a WebResultOfPaymentSource, even though the operation name speaks of
            ' account status.
            Return CType(results(0),WebResultOfPaymentSource)
        End Function
        
        '''<remarks/>
        Public Function BeginGetUserAccountStatus(ByVal sessionToken As String, ByVal ls As LoginSource, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Starts the account-status request. The result is read with EndGetUserAccountStatus.
            Return Me.BeginInvoke("GetUserAccountStatus", New Object() {sessionToken, ls}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndGetUserAccountStatus(ByVal asyncResult As System.IAsyncResult) As WebResultOfPaymentSource
            ' Blocks until the reply arrives, then applies the same cast as the synchronous form.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),WebResultOfPaymentSource)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetUserAccountStatusAsync(ByVal sessionToken As String, ByVal ls As LoginSource)
            ' Forwards both arguments with a Nothing state object.
            Me.GetUserAccountStatusAsync(sessionToken, ls, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetUserAccountStatusAsync(ByVal sessionToken As String, ByVal ls As LoginSource, ByVal userState As Object)
            ' One-time creation of the account-status completion delegate.
            If (Me.GetUserAccountStatusOperationCompleted Is Nothing) Then
                Me.GetUserAccountStatusOperationCompleted = AddressOf Me.OnGetUserAccountStatusOperationCompleted
            End If
            ' Starts the call and returns at once. The outcome arrives through
            ' GetUserAccountStatusCompleted.
            Me.InvokeAsync("GetUserAccountStatus", New Object() {sessionToken, ls}, Me.GetUserAccountStatusOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Repackages the untyped completion argument into GetUserAccountStatusCompletedEventArgs.
        ''' </summary>
        Private Sub OnGetUserAccountStatusOperationCompleted(ByVal arg As Object)
            ' Does nothing when no handler is attached.
            If (Not (Me.GetUserAccountStatusCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetUserAccountStatusCompleted(Me, New GetUserAccountStatusCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.lorravo.com/UpdateShoppingCart", RequestNamespace:="http://www.lorravo.com/", ResponseNamespace:="http://www.lorravo.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UpdateShoppingCart(ByVal sc As ShoppingCart, ByVal sessionToken As String, ByVal ls As LoginSource, ByVal ignoreLimit As Boolean) As WebResultOfGuid
            ' ignoreLimit is boxed into the argument array next to the cart, token and login
            ' source. The reply is a WebResultOfGuid.
            Dim results() As Object = Me.Invoke("UpdateShoppingCart", New Object() {sc, sessionToken, ls, ignoreLimit})
            ' Element 0 is cast to WebResultOfGuid. A fault from the service is thrown as an
            ' exception before this cast runs.
            Return CType(results(0),WebResultOfGuid)
        End Function
        
        '''<remarks/>
        Public Function BeginUpdateShoppingCart(ByVal sc As ShoppingCart, ByVal sessionToken As String, ByVal ls As LoginSource, ByVal ignoreLimit As Boolean, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Same four arguments, in the same order, as the synchronous UpdateShoppingCart.
            Return Me.BeginInvoke("UpdateShoppingCart", New Object() {sc, sessionToken, ls, ignoreLimit}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndUpdateShoppingCart(ByVal asyncResult As System.IAsyncResult) As WebResultOfGuid
            ' Collects the reply of the matching BeginUpdateShoppingCart call.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),WebResultOfGuid)
        End Function
        
        '''<remarks/>
        Public Overloads Sub UpdateShoppingCartAsync(ByVal sc As ShoppingCart, ByVal sessionToken As String, ByVal ls As LoginSource, ByVal ignoreLimit As Boolean)
            ' Forwards all four arguments with a Nothing state object.
            Me.UpdateShoppingCartAsync(sc, sessionToken, ls, ignoreLimit, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub UpdateShoppingCartAsync(ByVal sc As ShoppingCart, ByVal sessionToken As String, ByVal ls As LoginSource, ByVal ignoreLimit As Boolean, ByVal userState As Object)
            ' Creates the UpdateShoppingCart completion delegate once and reuses it for every
            ' later call.
            If (Me.UpdateShoppingCartOperationCompleted Is Nothing) Then
                Me.UpdateShoppingCartOperationCompleted = AddressOf Me.OnUpdateShoppingCartOperationCompleted
            End If
            ' The cart is serialized when the request is sent, not at this line, so changes made
            ' to sc before then can be included.
            Me.InvokeAsync("UpdateShoppingCart", New Object() {sc, sessionToken, ls, ignoreLimit}, Me.UpdateShoppingCartOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Converts the base completion argument into UpdateShoppingCartCompletedEventArgs.
        ''' </summary>
        Private Sub OnUpdateShoppingCartOperationCompleted(ByVal arg As Object)
            ' Raises the event only when a handler is attached.
            If (Not (Me.UpdateShoppingCartCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent UpdateShoppingCartCompleted(Me, New UpdateShoppingCartCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.lorravo.com/RemoveShoppingCartItem", RequestNamespace:="http://www.lorravo.com/", ResponseNamespace:="http://www.lorravo.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function RemoveShoppingCartItem(ByVal item As ShoppingCartItem, ByVal sessionToken As String) As WebResult
            ' Takes the same two arguments, in the same order, as AddShoppingCartItem and
            ' AuthorizeDownload: the item, then the session token.
            Dim results() As Object = Me.Invoke("RemoveShoppingCartItem", New Object() {item, sessionToken})
            ' The reply is a plain WebResult with no typed payload.
            Return CType(results(0),WebResult)
        End Function
        
        '''<remarks/>
        Public Function BeginRemoveShoppingCartItem(ByVal item As ShoppingCartItem, ByVal sessionToken As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Starts the removal without blocking. The result is read with
            ' EndRemoveShoppingCartItem.
            Return Me.BeginInvoke("RemoveShoppingCartItem", New Object() {item, sessionToken}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndRemoveShoppingCartItem(ByVal asyncResult As System.IAsyncResult) As WebResult
            ' Blocks until the removal call finishes, and rethrows any fault.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),WebResult)
        End Function
        
        '''<remarks/>
        Public Overloads Sub RemoveShoppingCartItemAsync(ByVal item As ShoppingCartItem, ByVal sessionToken As String)
            ' Forwards item and sessionToken with a Nothing state object.
            Me.RemoveShoppingCartItemAsync(item, sessionToken, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub RemoveShoppingCartItemAsync(ByVal item As ShoppingCartItem, ByVal sessionToken As String, ByVal userState As Object)
            ' One-time creation of the removal completion delegate.
            If (Me.RemoveShoppingCartItemOperationCompleted Is Nothing) Then
                Me.RemoveShoppingCartItemOperationCompleted = AddressOf Me.OnRemoveShoppingCartItemOperationCompleted
            End If
            ' Starts the removal request. The outcome arrives through
            ' RemoveShoppingCartItemCompleted.
            Me.InvokeAsync("RemoveShoppingCartItem", New Object() {item, sessionToken}, Me.RemoveShoppingCartItemOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Converts the base completion argument into RemoveShoppingCartItemCompletedEventArgs.
        ''' </summary>
        Private Sub OnRemoveShoppingCartItemOperationCompleted(ByVal arg As Object)
            ' Skips the event when no handler is attached.
            If (Not (Me.RemoveShoppingCartItemCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent RemoveShoppingCartItemCompleted(Me, New RemoveShoppingCartItemCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.lorravo.com/AddShoppingCartItem", RequestNamespace:="http://www.lorravo.com/", ResponseNamespace:="http://www.lorravo.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function AddShoppingCartItem(ByVal item As ShoppingCartItem, ByVal sessionToken As String) As WebResult
            ' Same argument layout as RemoveShoppingCartItem. Only the operation name differs, and
            ' it picks both the SOAP action and the method metadata.
            Dim results() As Object = Me.Invoke("AddShoppingCartItem", New Object() {item, sessionToken})
            ' Returns the plain WebResult from element 0 of the reply.
            Return CType(results(0),WebResult)
        End Function
        
        '''<remarks/>
        Public Function BeginAddShoppingCartItem(ByVal item As ShoppingCartItem, ByVal sessionToken As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Starts the add request without blocking. The result is read with
            ' EndAddShoppingCartItem.
            Return Me.BeginInvoke("AddShoppingCartItem", New Object() {item, sessionToken}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndAddShoppingCartItem(ByVal asyncResult As System.IAsyncResult) As WebResult
            ' Blocks until the add call finishes, and rethrows any fault.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),WebResult)
        End Function
        
        '''<remarks/>
        Public Overloads Sub AddShoppingCartItemAsync(ByVal item As ShoppingCartItem, ByVal sessionToken As String)
            ' Forwards item and sessionToken with a Nothing state object.
            Me.AddShoppingCartItemAsync(item, sessionToken, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub AddShoppingCartItemAsync(ByVal item As ShoppingCartItem, ByVal sessionToken As String, ByVal userState As Object)
            ' Creates the add completion delegate on first use only.
            If (Me.AddShoppingCartItemOperationCompleted Is Nothing) Then
                Me.AddShoppingCartItemOperationCompleted = AddressOf Me.OnAddShoppingCartItemOperationCompleted
            End If
            ' Starts the add request. The outcome arrives through AddShoppingCartItemCompleted.
            Me.InvokeAsync("AddShoppingCartItem", New Object() {item, sessionToken}, Me.AddShoppingCartItemOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Repackages the untyped completion argument into AddShoppingCartItemCompletedEventArgs.
        ''' </summary>
        Private Sub OnAddShoppingCartItemOperationCompleted(ByVal arg As Object)
            ' Raises the event only when at least one handler is attached.
            If (Not (Me.AddShoppingCartItemCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent AddShoppingCartItemCompleted(Me, New AddShoppingCartItemCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.lorravo.com/LogOut", RequestNamespace:="http://www.lorravo.com/", ResponseNamespace:="http://www.lorravo.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function LogOut(ByVal sessionToken As String) As Integer
            ' Sends only the session token. The service replies with an integer.
            Dim results() As Object = Me.Invoke("LogOut", New Object() {sessionToken})
            ' Unboxes element 0 into an Integer, so a reply of 1 comes back as 1. A Nothing
            ' element would convert to 0.
            Return CType(results(0),Integer)
        End Function
        
        '''<remarks/>
        Public Function BeginLogOut(ByVal sessionToken As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Starts the log-out request. Its Integer result is read with EndLogOut.
            Return Me.BeginInvoke("LogOut", New Object() {sessionToken}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndLogOut(ByVal asyncResult As System.IAsyncResult) As Integer
            ' Blocks until the log-out call finishes, and rethrows any fault it met.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),Integer)
        End Function
        
        '''<remarks/>
        Public Overloads Sub LogOutAsync(ByVal sessionToken As String)
            ' Forwards sessionToken with a Nothing state object.
            Me.LogOutAsync(sessionToken, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub LogOutAsync(ByVal sessionToken As String, ByVal userState As Object)
            ' Creates the log-out completion delegate once and reuses it on later calls.
            If (Me.LogOutOperationCompleted Is Nothing) Then
                Me.LogOutOperationCompleted = AddressOf Me.OnLogOutOperationCompleted
            End If
            ' Starts the log-out request and returns at once. Completion is routed through
            ' OnLogOutOperationCompleted.
            Me.InvokeAsync("LogOut", New Object() {sessionToken}, Me.LogOutOperationCompleted, userState)
        End Sub
        
    End Class
    
End Namespace
