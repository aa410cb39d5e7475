' Exposes each remote SOAP operation here in three ways: as a blocking call, as a Begin/End pair
' built on IAsyncResult, and as a pair of event-based Async overloads that report back through a
' Completed event. All three paths go through the SoapHttpClientProtocol base methods Invoke,
' BeginInvoke/EndInvoke and InvokeAsync, passing the operation name and an object array of
' arguments and reading the return value from element 0 of the result array. On the event-based
' path, a per-operation completion delegate is created on first use and cached. A private handler
' then wraps the base-class completion data in typed event arguments and raises the event. Option
' Strict Off permits implicit narrowing and late binding in this file, though every result
' conversion below already uses an explicit CType.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Data
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace DaltaRex
    
    Partial Public Class DaltaRex
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        '''<remarks/>
        Public Event RemoveFavoriteCompleted As RemoveFavoriteCompletedEventHandler
        
        '''<remarks/>
        Public Event GetEnrouteChartDetailsCompleted As GetEnrouteChartDetailsCompletedEventHandler
        
        '''<remarks/>
        Public Event GetMostEnrouteChartCycleByChartCodeCompleted As GetMostEnrouteChartCycleByChartCodeCompletedEventHandler
        
        '''<remarks/>
        Public Event GetAvailableVideosCompleted As GetAvailableVideosCompletedEventHandler
        
        '''<remarks/>
        Public Event RegisterWebChartsLoginCompleted As RegisterWebChartsLoginCompletedEventHandler
        
        '''<remarks/>
        Public Event RegisterWebChartsActivityCompleted As RegisterWebChartsActivityCompletedEventHandler
        
        '''<remarks/>
        Public Event GetChartPathCompleted As GetChartPathCompletedEventHandler
        
        '''<remarks/>
        Public Event InsertChartToClipCompleted As InsertChartToClipCompletedEventHandler
        
        '''<remarks/>
        Public Event RemoveChartClipCompleted As RemoveChartClipCompletedEventHandler
        
        '''<remarks/>
        Public Event GetChartClipCompleted As GetChartClipCompletedEventHandler
        
        '''<remarks/>
        Public Event IsUsernameExistsCompleted As IsUsernameExistsCompletedEventHandler
        
        '''<remarks/>
        Public Event IsUserEmailExistsCompleted As IsUserEmailExistsCompletedEventHandler
        
        '''<remarks/>
        Public Event GetSecureQuestionsByUsernameCompleted As GetSecureQuestionsByUsernameCompletedEventHandler
        
        '''<remarks/>
        Public Event CancelPaypalPreapprovalPaymentCompleted As CancelPaypalPreapprovalPaymentCompletedEventHandler
        
        '''<remarks/>
        Public Event ChargeUserByShoppingCartByPaypalCompleted As ChargeUserByShoppingCartByPaypalCompletedEventHandler
        
        '''<remarks/>
        Public Event CreateShoppingCartCompleted As CreateShoppingCartCompletedEventHandler
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.lorravo.com/GetCreditLog", RequestNamespace:="http://www.lorravo.com/", ResponseNamespace:="http://www.lorravo.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetCreditLog(ByVal sessionToken As String, ByVal numberOfEntries As Integer) As System.Data.DataSet
            ' The operation name and the order of the array elements must match this method's
            ' parameter list, because Invoke uses the name to find the method's SOAP metadata and
            ' serializes the array by position into the wrapped request element. Swapping
            ' sessionToken and numberOfEntries would send each value under the wrong element. The
            ' call blocks until the response arrives and throws on a SOAP fault or transport
            ' error.
            Dim results() As Object = Me.Invoke("GetCreditLog", New Object() {sessionToken, numberOfEntries})
            ' Element 0 of the result array holds the operation's return value; further elements
            ' would carry out or ByRef parameters, and this operation has none. A null DataSet in
            ' the response stays Nothing after the cast.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Function BeginGetCreditLog(ByVal sessionToken As String, ByVal numberOfEntries As Integer, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Starts the same request without blocking and returns the IAsyncResult that must
            ' later be passed to EndGetCreditLog. The callback runs when the response is ready,
            ' and asyncState comes back unchanged on the IAsyncResult.
            Return Me.BeginInvoke("GetCreditLog", New Object() {sessionToken, numberOfEntries}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndGetCreditLog(ByVal asyncResult As System.IAsyncResult) As System.Data.DataSet
            ' EndInvoke waits if the request has not finished yet, so any fault or transport error
            ' surfaces here rather than in the Begin call.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetCreditLogAsync(ByVal sessionToken As String, ByVal numberOfEntries As Integer)
            ' Passing Nothing as the user state means this completion cannot be told apart by
            ' state from other GetCreditLog calls that are in flight at the same time.
            Me.GetCreditLogAsync(sessionToken, numberOfEntries, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetCreditLogAsync(ByVal sessionToken As String, ByVal numberOfEntries As Integer, ByVal userState As Object)
            ' The completion delegate is built once and then reused by every later
            ' GetCreditLogAsync call on this instance.
            If (Me.GetCreditLogOperationCompleted Is Nothing) Then
                Me.GetCreditLogOperationCompleted = AddressOf Me.OnGetCreditLogOperationCompleted
            End If
            ' InvokeAsync returns at once, and the outcome, including an error or cancellation,
            ' arrives later through OnGetCreditLogOperationCompleted instead of as an exception
            ' here. When several async calls on one instance are outstanding together, each needs
            ' its own distinct userState object, because the base class uses that object to track
            ' and cancel the call.
            Me.InvokeAsync("GetCreditLog", New Object() {sessionToken, numberOfEntries}, Me.GetCreditLogOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Receives the base class's InvokeCompletedEventArgs typed as Object, which is why it is
        ''' cast before its fields are read.
        ''' </summary>
        Private Sub OnGetCreditLogOperationCompleted(ByVal arg As Object)
            ' GetCreditLogCompletedEvent is the hidden backing field Visual Basic creates for the
            ' GetCreditLogCompleted event. It is Nothing while no handler is attached, and in that
            ' case the response is dropped without building event arguments.
            If (Not (Me.GetCreditLogCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, Error, Cancelled and UserState are copied across unchanged, so a failed
                ' or cancelled call still raises the event, and a handler must check Error and
                ' Cancelled before it uses the result.
                RaiseEvent GetCreditLogCompleted(Me, New GetCreditLogCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.lorravo.com/GetOtherDownloads", RequestNamespace:="http://www.lorravo.com/", ResponseNamespace:="http://www.lorravo.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetOtherDownloads(ByVal sessionToken As String) As System.Data.DataSet
            ' Sends only the session token, as the single element of the argument array, under the
            ' GetOtherDownloads operation name.
            Dim results() As Object = Me.Invoke("GetOtherDownloads", New Object() {sessionToken})
            ' Returns the DataSet from element 0, or Nothing if the response carried none.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Function BeginGetOtherDownloads(ByVal sessionToken As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Begin half of the IAsyncResult pattern; pair it with EndGetOtherDownloads using the
            ' returned object.
            Return Me.BeginInvoke("GetOtherDownloads", New Object() {sessionToken}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndGetOtherDownloads(ByVal asyncResult As System.IAsyncResult) As System.Data.DataSet
            ' Any error raised during the request is rethrown here.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetOtherDownloadsAsync(ByVal sessionToken As String)
            ' Forwards with a Nothing user state.
            Me.GetOtherDownloadsAsync(sessionToken, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetOtherDownloadsAsync(ByVal sessionToken As String, ByVal userState As Object)
            ' Lazy one-time creation of the cached completion delegate, shared by later calls on
            ' this instance.
            If (Me.GetOtherDownloadsOperationCompleted Is Nothing) Then
                Me.GetOtherDownloadsOperationCompleted = AddressOf Me.OnGetOtherDownloadsOperationCompleted
            End If
            ' Returns immediately, and the completion is delivered through
            ' OnGetOtherDownloadsOperationCompleted.
            Me.InvokeAsync("GetOtherDownloads", New Object() {sessionToken}, Me.GetOtherDownloadsOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Adapts the untyped completion argument into the typed GetOtherDownloadsCompleted event.
        ''' </summary>
        Private Sub OnGetOtherDownloadsOperationCompleted(ByVal arg As Object)
            ' With no subscriber on GetOtherDownloadsCompleted, the finished call is ignored.
            If (Not (Me.GetOtherDownloadsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Error and cancellation are carried in the event arguments rather than thrown.
                RaiseEvent GetOtherDownloadsCompleted(Me, New GetOtherDownloadsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.lorravo.com/GetBannedDomains", RequestNamespace:="http://www.lorravo.com/", ResponseNamespace:="http://www.lorravo.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetBannedDomains() As System.Data.DataSet
            ' New Object(-1) {} is a zero-length array, because a Visual Basic array bound is the
            ' upper index and -1 leaves no elements. This operation takes no parameters, so the
            ' wrapped request element is sent empty.
            Dim results() As Object = Me.Invoke("GetBannedDomains", New Object(-1) {})
            ' Element 0 is cast to DataSet; Nothing passes through as Nothing.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Function BeginGetBannedDomains(ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Uses the same empty argument array as the blocking call; only the callback and state
            ' are added.
            Return Me.BeginInvoke("GetBannedDomains", New Object(-1) {}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndGetBannedDomains(ByVal asyncResult As System.IAsyncResult) As System.Data.DataSet
            ' Completes the call started by BeginGetBannedDomains and throws any error it met.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetBannedDomainsAsync()
            ' The parameterless overload just supplies a Nothing user state.
            Me.GetBannedDomainsAsync(Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetBannedDomainsAsync(ByVal userState As Object)
            ' The first async call creates the completion delegate, and later calls reuse it.
            If (Me.GetBannedDomainsOperationCompleted Is Nothing) Then
                Me.GetBannedDomainsOperationCompleted = AddressOf Me.OnGetBannedDomainsOperationCompleted
            End If
            ' Starts the request with no arguments; the result comes back through the
            ' GetBannedDomainsCompleted event.
            Me.InvokeAsync("GetBannedDomains", New Object(-1) {}, Me.GetBannedDomainsOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion handler for the event-based call, run by the base class when the response or
        ''' an error arrives.
        ''' </summary>
        Private Sub OnGetBannedDomainsOperationCompleted(ByVal arg As Object)
            ' Skips event construction when no handler is attached.
            If (Not (Me.GetBannedDomainsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The typed event arguments wrap the raw result array, error, cancelled flag and
                ' user state.
                RaiseEvent GetBannedDomainsCompleted(Me, New GetBannedDomainsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.lorravo.com/GetAccumulatedCreditCount", RequestNamespace:="http://www.lorravo.com/", ResponseNamespace:="http://www.lorravo.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetAccumulatedCreditCount(ByVal sessionToken As String) As Integer
            ' Sends the session token under the GetAccumulatedCreditCount operation name and
            ' blocks for the reply.
            Dim results() As Object = Me.Invoke("GetAccumulatedCreditCount", New Object() {sessionToken})
            ' Unboxes the Integer in element 0. Under Visual Basic conversion rules, a Nothing
            ' element would give 0 rather than throwing, so 0 cannot by itself show that no value
            ' came back.
            Return CType(results(0),Integer)
        End Function
        
        '''<remarks/>
        Public Function BeginGetAccumulatedCreditCount(ByVal sessionToken As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Returns the IAsyncResult for EndGetAccumulatedCreditCount.
            Return Me.BeginInvoke("GetAccumulatedCreditCount", New Object() {sessionToken}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndGetAccumulatedCreditCount(ByVal asyncResult As System.IAsyncResult) As Integer
            ' Waits for completion if needed and throws any error from the request.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            ' Converts the same way as the blocking call, so Nothing becomes 0.
            Return CType(results(0),Integer)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetAccumulatedCreditCountAsync(ByVal sessionToken As String)
            ' Forwards with a Nothing user state.
            Me.GetAccumulatedCreditCountAsync(sessionToken, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetAccumulatedCreditCountAsync(ByVal sessionToken As String, ByVal userState As Object)
            ' The cached delegate is created only on the first call.
            If (Me.GetAccumulatedCreditCountOperationCompleted Is Nothing) Then
                Me.GetAccumulatedCreditCountOperationCompleted = AddressOf Me.OnGetAccumulatedCreditCountOperationCompleted
            End If
            ' Completion flows to OnGetAccumulatedCreditCountOperationCompleted.
            Me.InvokeAsync("GetAccumulatedCreditCount", New Object() {sessionToken}, Me.GetAccumulatedCreditCountOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Bridges the base-class completion to the typed event.
        ''' </summary>
        Private Sub OnGetAccumulatedCreditCountOperationCompleted(ByVal arg As Object)
            ' No subscribers means nothing is raised.
            If (Not (Me.GetAccumulatedCreditCountCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The Integer result stays boxed inside Results until the event arguments read it.
                RaiseEvent GetAccumulatedCreditCountCompleted(Me, New GetAccumulatedCreditCountCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.lorravo.com/GetPointCount", RequestNamespace:="http://www.lorravo.com/", ResponseNamespace:="http://www.lorravo.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetPointCount(ByVal sessionToken As String) As Integer
            ' Same single-token request shape as GetAccumulatedCreditCount, but under the
            ' GetPointCount operation name.
            Dim results() As Object = Me.Invoke("GetPointCount", New Object() {sessionToken})
            ' Unboxes element 0 as Integer, with Nothing converting to 0.
            Return CType(results(0),Integer)
        End Function
        
        '''<remarks/>
        Public Function BeginGetPointCount(ByVal sessionToken As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Start of the asynchronous form; keep the returned IAsyncResult for EndGetPointCount.
            Return Me.BeginInvoke("GetPointCount", New Object() {sessionToken}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndGetPointCount(ByVal asyncResult As System.IAsyncResult) As Integer
            ' Blocks until the request started by BeginGetPointCount finishes.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            ' Same Integer conversion as the synchronous form.
            Return CType(results(0),Integer)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetPointCountAsync(ByVal sessionToken As String)
            ' Nothing is used as the user state.
            Me.GetPointCountAsync(sessionToken, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetPointCountAsync(ByVal sessionToken As String, ByVal userState As Object)
            ' The delegate is created once per instance and reused.
            If (Me.GetPointCountOperationCompleted Is Nothing) Then
                Me.GetPointCountOperationCompleted = AddressOf Me.OnGetPointCountOperationCompleted
            End If
            ' Async dispatch with the token as the only argument.
            Me.InvokeAsync("GetPointCount", New Object() {sessionToken}, Me.GetPointCountOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Handles completion of GetPointCountAsync.
        ''' </summary>
        Private Sub OnGetPointCountOperationCompleted(ByVal arg As Object)
            ' Exits quietly when no one listens to GetPointCountCompleted.
            If (Not (Me.GetPointCountCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' All completion details are forwarded, including any error.
                RaiseEvent GetPointCountCompleted(Me, New GetPointCountCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.lorravo.com/GetEnrouteChartIndex", RequestNamespace:="http://www.lorravo.com/", ResponseNamespace:="http://www.lorravo.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetEnrouteChartIndex() As System.Data.DataSet
            ' Another parameterless operation, so the argument array is zero-length.
            Dim results() As Object = Me.Invoke("GetEnrouteChartIndex", New Object(-1) {})
            ' Returns the DataSet in element 0.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Function BeginGetEnrouteChartIndex(ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Starts the parameterless request asynchronously.
            Return Me.BeginInvoke("GetEnrouteChartIndex", New Object(-1) {}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndGetEnrouteChartIndex(ByVal asyncResult As System.IAsyncResult) As System.Data.DataSet
            ' Finishes the call and rethrows any failure.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetEnrouteChartIndexAsync()
            ' Nothing is passed as the state.
            Me.GetEnrouteChartIndexAsync(Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetEnrouteChartIndexAsync(ByVal userState As Object)
            ' The completion delegate is created lazily.
            If (Me.GetEnrouteChartIndexOperationCompleted Is Nothing) Then
                Me.GetEnrouteChartIndexOperationCompleted = AddressOf Me.OnGetEnrouteChartIndexOperationCompleted
            End If
            ' The result arrives through the GetEnrouteChartIndexCompleted event.
            Me.InvokeAsync("GetEnrouteChartIndex", New Object(-1) {}, Me.GetEnrouteChartIndexOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion bridge for GetEnrouteChartIndexAsync.
        ''' </summary>
        Private Sub OnGetEnrouteChartIndexOperationCompleted(ByVal arg As Object)
            ' Returns without action when the event has no handlers.
            If (Not (Me.GetEnrouteChartIndexCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Wraps the base-class completion data in the typed event arguments.
                RaiseEvent GetEnrouteChartIndexCompleted(Me, New GetEnrouteChartIndexCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.lorravo.com/ActiveUser", RequestNamespace:="http://www.lorravo.com/", ResponseNamespace:="http://www.lorravo.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ActiveUser(ByVal userKey As String) As Integer
            ' Sends a single userKey string, not a session token, under the ActiveUser operation
            ' name.
            Dim results() As Object = Me.Invoke("ActiveUser", New Object() {userKey})
            ' The Integer reply is taken from element 0, with Nothing converting to 0.
            Return CType(results(0),Integer)
        End Function
        
        '''<remarks/>
        Public Function BeginActiveUser(ByVal userKey As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Asynchronous start; pair it with EndActiveUser.
            Return Me.BeginInvoke("ActiveUser", New Object() {userKey}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndActiveUser(ByVal asyncResult As System.IAsyncResult) As Integer
            ' Rethrows any error from the ActiveUser request.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),Integer)
        End Function
        
        '''<remarks/>
        Public Overloads Sub ActiveUserAsync(ByVal userKey As String)
            ' Forwards with a Nothing user state.
            Me.ActiveUserAsync(userKey, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub ActiveUserAsync(ByVal userKey As String, ByVal userState As Object)
            ' The delegate is cached after the first call.
            If (Me.ActiveUserOperationCompleted Is Nothing) Then
                Me.ActiveUserOperationCompleted = AddressOf Me.OnActiveUserOperationCompleted
            End If
            ' Dispatches asynchronously; completion goes to OnActiveUserOperationCompleted.
            Me.InvokeAsync("ActiveUser", New Object() {userKey}, Me.ActiveUserOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises ActiveUserCompleted from the base-class completion data.
        ''' </summary>
        Private Sub OnActiveUserOperationCompleted(ByVal arg As Object)
            ' Nothing happens when ActiveUserCompleted has no subscribers.
            If (Not (Me.ActiveUserCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Error and cancellation travel inside the event arguments.
                RaiseEvent ActiveUserCompleted(Me, New ActiveUserCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.lorravo.com/Login", RequestNamespace:="http://www.lorravo.com/", ResponseNamespace:="http://www.lorravo.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Login(ByVal username As String, ByVal password As String) As Integer
            ' username and password are serialized in that order as plain string elements of the
            ' wrapped request. Their order in the array must match the parameter order for the
            ' call to map correctly.
            Dim results() As Object = Me.Invoke("Login", New Object() {username, password})
            ' Returns the Integer from element 0.
            Return CType(results(0),Integer)
        End Function
        
        '''<remarks/>
        Public Function BeginLogin(ByVal username As String, ByVal password As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Same two-argument request, started without blocking.
            Return Me.BeginInvoke("Login", New Object() {username, password}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndLogin(ByVal asyncResult As System.IAsyncResult) As Integer
            ' Completes the Login call and throws any error it met.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),Integer)
        End Function
        
        '''<remarks/>
        Public Overloads Sub LoginAsync(ByVal username As String, ByVal password As String)
            ' Nothing is supplied as the user state.
            Me.LoginAsync(username, password, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub LoginAsync(ByVal username As String, ByVal password As String, ByVal userState As Object)
            ' The completion delegate is created on first use.
            If (Me.LoginOperationCompleted Is Nothing) Then
                Me.LoginOperationCompleted = AddressOf Me.OnLoginOperationCompleted
            End If
            ' The password travels in the argument array exactly as in the blocking call.
            Me.InvokeAsync("Login", New Object() {username, password}, Me.LoginOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Turns the raw completion into the LoginCompleted event.
        ''' </summary>
        Private Sub OnLoginOperationCompleted(ByVal arg As Object)
            ' Skips the work when LoginCompleted has no handlers.
            If (Not (Me.LoginCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The handler receives Results, Error, Cancelled and UserState unchanged.
                RaiseEvent LoginCompleted(Me, New LoginCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.lorravo.com/CreateUser", RequestNamespace:="http://www.lorravo.com/", ResponseNamespace:="http://www.lorravo.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CreateUser(ByVal firstName As String, ByVal lastName As String, ByVal email As String, ByVal username As String, ByVal pass As String, ByVal countryCode As String, ByVal userNotificationStatus As Integer) As Integer
            ' The seven arguments are placed in the array in the exact order of this method's
            ' parameters, and Invoke maps them to request elements by position. Adding or
            ' reordering a parameter therefore requires the array to change in step.
            ' userNotificationStatus is boxed as an Integer.
            Dim results() As Object = Me.Invoke("CreateUser", New Object() {firstName, lastName, email, username, pass, countryCode, userNotificationStatus})
            ' Unboxes the Integer reply from element 0, with a Nothing element converting to 0.
            Return CType(results(0),Integer)
        End Function
        
    End Class
    
End Namespace
