' Wraps calls to a remote SOAP web service so that each server operation looks like an ordinary
' method on one client object. For most operations the code offers three ways to call: a blocking
' call through Invoke, a Begin/End pair built on IAsyncResult, and Async overloads that report
' back through a Completed event. Every style passes the operation name and an Object array of
' arguments in parameter order, and reads the return value from index 0 of the results array. The
' event style keeps per-instance state: a lazily created completion delegate for each operation
' and the event handlers that callers attach. Handlers must be attached before a call finishes,
' and each End call needs the IAsyncResult from its own Begin call.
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
        
        ''' <summary>
        ''' Starts the legacy access lookup without blocking the caller. userState is handed back
        ''' unchanged in the completion args, so a caller with several calls in flight can tell them
        ''' apart. It is also the key that CancelAsync takes to cancel this one call.
        ''' </summary>
        Public Overloads Sub GetUserFMSAccessBySessionTokenLegacyAsync(ByVal token As String, ByVal ls As Integer, ByVal userState As Object)
            ' The completion delegate is created on first use and kept in the field, so later
            ' calls of this operation reuse the same delegate instead of allocating a new one each
            ' time.
            If (Me.GetUserFMSAccessBySessionTokenLegacyOperationCompleted Is Nothing) Then
                Me.GetUserFMSAccessBySessionTokenLegacyOperationCompleted = AddressOf Me.OnGetUserFMSAccessBySessionTokenLegacyOperationCompleted
            End If
            ' The string names the web method, and the framework matches it to a SOAP-attributed
            ' method of this class. It maps the array elements onto that method's parameters by
            ' position, so {token, ls} must keep this order.
            Me.InvokeAsync("GetUserFMSAccessBySessionTokenLegacy", New Object() {token, ls}, Me.GetUserFMSAccessBySessionTokenLegacyOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Callback that InvokeAsync runs once the request finishes, on the synchronization context
        ''' captured when the call started; in a forms application that is the UI thread.
        ''' </summary>
        Private Sub OnGetUserFMSAccessBySessionTokenLegacyOperationCompleted(ByVal arg As Object)
            ' VB stores the delegate behind an event named X in a hidden field named XEvent, so
            ' this test asks whether any handler is attached. With none attached, the outcome is
            ' dropped, including any error.
            If (Not (Me.GetUserFMSAccessBySessionTokenLegacyCompletedEvent) Is Nothing) Then
                ' The only delegate pointing here is the one passed to InvokeAsync, and the
                ' framework always hands it InvokeCompletedEventArgs.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The error is passed along inside the args instead of being thrown, so handlers
                ' should check Error and Cancelled before using the result.
                RaiseEvent GetUserFMSAccessBySessionTokenLegacyCompleted(Me, New GetUserFMSAccessBySessionTokenLegacyCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sets the SOAPAction header and the XML namespaces for the request. With literal use and
        ''' wrapped style, each parameter becomes a child element named after that parameter, inside
        ''' one element named after the operation. Renaming a parameter here therefore changes the
        ''' message the server receives.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.lorravo.com/LoginUserWithSource", RequestNamespace:="http://www.lorravo.com/", ResponseNamespace:="http://www.lorravo.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function LoginUserWithSource(ByVal username As String, ByVal password As String, ByVal loginSource As Integer) As String
            ' Blocks the calling thread until the response arrives. A SOAP fault from the server
            ' surfaces here as a SoapException, and a transport failure surfaces here as a
            ' WebException.
            Dim results() As Object = Me.Invoke("LoginUserWithSource", New Object() {username, password, loginSource})
            ' Index 0 holds the return value, and any ByRef or out values would follow it. This
            ' operation has none, so the results array holds a single element.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Returns at once. callback runs on whichever worker thread completes the request, not on
        ''' the caller's thread, and it receives the same IAsyncResult that this method returns.
        ''' </summary>
        Public Function BeginLoginUserWithSource(ByVal username As String, ByVal password As String, ByVal loginSource As Integer, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("LoginUserWithSource", New Object() {username, password, loginSource}, callback, asyncState)
        End Function
        
        Public Function EndLoginUserWithSource(ByVal asyncResult As System.IAsyncResult) As String
            ' Pass the IAsyncResult from the matching Begin call. EndInvoke blocks if the response
            ' is not in yet, and it rethrows here any failure that happened during the call.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Passes Nothing as userState, so the completion args for this call carry Nothing in
        ''' UserState and cannot be told apart from other stateless calls.
        ''' </summary>
        Public Overloads Sub LoginUserWithSourceAsync(ByVal username As String, ByVal password As String, ByVal loginSource As Integer)
            Me.LoginUserWithSourceAsync(username, password, loginSource, Nothing)
        End Sub
        
        Public Overloads Sub LoginUserWithSourceAsync(ByVal username As String, ByVal password As String, ByVal loginSource As Integer, ByVal userState As Object)
            If (Me.LoginUserWithSourceOperationCompleted Is Nothing) Then
                Me.LoginUserWithSourceOperationCompleted = AddressOf Me.OnLoginUserWithSourceOperationCompleted
            End If
            ' username, password and loginSource go into the request body as elements in this
            ' order. The password travels exactly as given, with no change made by this method.
            Me.InvokeAsync("LoginUserWithSource", New Object() {username, password, loginSource}, Me.LoginUserWithSourceOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs only for calls started through LoginUserWithSourceAsync, and forwards their outcome
        ''' to LoginUserWithSourceCompleted.
        ''' </summary>
        Private Sub OnLoginUserWithSourceOperationCompleted(ByVal arg As Object)
            If (Not (Me.LoginUserWithSourceCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent LoginUserWithSourceCompleted(Me, New LoginUserWithSourceCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The operation takes no arguments, so the wrapper element is sent with no children.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.lorravo.com/GetSupportedPlugins", RequestNamespace:="http://www.lorravo.com/", ResponseNamespace:="http://www.lorravo.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetSupportedPlugins() As FMSDataInfo()
            ' New Object(-1) {} has an upper bound of -1, which means zero elements, matching the
            ' empty parameter list of this operation.
            Dim results() As Object = Me.Invoke("GetSupportedPlugins", New Object(-1) {})
            ' The XML serializer has already built the FMSDataInfo array. An absent or nil element
            ' comes back as Nothing, while an empty element gives a zero-length array, so callers
            ' should handle both.
            Return CType(results(0),FMSDataInfo())
        End Function
        
        ''' <summary>
        ''' The empty argument array is still needed because BeginInvoke always takes the argument
        ''' list explicitly.
        ''' </summary>
        Public Function BeginGetSupportedPlugins(ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("GetSupportedPlugins", New Object(-1) {}, callback, asyncState)
        End Function
        
        Public Function EndGetSupportedPlugins(ByVal asyncResult As System.IAsyncResult) As FMSDataInfo()
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),FMSDataInfo())
        End Function
        
        Public Overloads Sub GetSupportedPluginsAsync()
            Me.GetSupportedPluginsAsync(Nothing)
        End Sub
        
        Public Overloads Sub GetSupportedPluginsAsync(ByVal userState As Object)
            ' The same lazy setup as the other operations, with its own field, so completions of
            ' GetSupportedPlugins never reach another operation's handler.
            If (Me.GetSupportedPluginsOperationCompleted Is Nothing) Then
                Me.GetSupportedPluginsOperationCompleted = AddressOf Me.OnGetSupportedPluginsOperationCompleted
            End If
            Me.InvokeAsync("GetSupportedPlugins", New Object(-1) {}, Me.GetSupportedPluginsOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetSupportedPluginsOperationCompleted(ByVal arg As Object)
            ' The raise is skipped when no handler is attached, so a failed GetSupportedPlugins
            ' call with no listener leaves no trace.
            If (Not (Me.GetSupportedPluginsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetSupportedPluginsCompleted(Me, New GetSupportedPluginsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Example: a call with ("abc", 2) builds {"abc", 2}, which is sent as sessionToken = abc
        ''' and ls = 2 inside a GetUserRankBySessionTokenString element.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.lorravo.com/GetUserRankBySessionTokenString", RequestNamespace:="http://www.lorravo.com/", ResponseNamespace:="http://www.lorravo.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetUserRankBySessionTokenString(ByVal sessionToken As String, ByVal ls As Integer) As Integer
            Dim results() As Object = Me.Invoke("GetUserRankBySessionTokenString", New Object() {sessionToken, ls})
            ' With Option Strict Off, CType from Object to Integer goes through a runtime
            ' conversion, and a Nothing value converts to 0. A missing rank therefore reads the
            ' same as a rank of 0.
            Return CType(results(0),Integer)
        End Function
        
        Public Function BeginGetUserRankBySessionTokenString(ByVal sessionToken As String, ByVal ls As Integer, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Same argument order as the blocking call. The callback and asyncState are kept by
            ' the framework and are not sent to the server.
            Return Me.BeginInvoke("GetUserRankBySessionTokenString", New Object() {sessionToken, ls}, callback, asyncState)
        End Function
        
        Public Function EndGetUserRankBySessionTokenString(ByVal asyncResult As System.IAsyncResult) As Integer
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),Integer)
        End Function
        
        Public Overloads Sub GetUserRankBySessionTokenStringAsync(ByVal sessionToken As String, ByVal ls As Integer)
            ' Forwards to the three-argument overload with Nothing as userState, so both overloads
            ' share one completion path.
            Me.GetUserRankBySessionTokenStringAsync(sessionToken, ls, Nothing)
        End Sub
        
        Public Overloads Sub GetUserRankBySessionTokenStringAsync(ByVal sessionToken As String, ByVal ls As Integer, ByVal userState As Object)
            If (Me.GetUserRankBySessionTokenStringOperationCompleted Is Nothing) Then
                Me.GetUserRankBySessionTokenStringOperationCompleted = AddressOf Me.OnGetUserRankBySessionTokenStringOperationCompleted
            End If
            Me.InvokeAsync("GetUserRankBySessionTokenString", New Object() {sessionToken, ls}, Me.GetUserRankBySessionTokenStringOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetUserRankBySessionTokenStringOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetUserRankBySessionTokenStringCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' invokeArgs.UserState is the same object reference that the caller passed to the
                ' Async overload, returned unchanged.
                RaiseEvent GetUserRankBySessionTokenStringCompleted(Me, New GetUserRankBySessionTokenStringCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.lorravo.com/GetUserKeyForFMSClient", RequestNamespace:="http://www.lorravo.com/", ResponseNamespace:="http://www.lorravo.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetUserKeyForFMSClient(ByVal sessionToken As String, ByVal ls As Integer) As System.Guid
            Dim results() As Object = Me.Invoke("GetUserKeyForFMSClient", New Object() {sessionToken, ls})
            ' The serializer has already parsed the GUID text into a Guid, and CType unboxes it
            ' here.
            Return CType(results(0),System.Guid)
        End Function
        
        Public Function BeginGetUserKeyForFMSClient(ByVal sessionToken As String, ByVal ls As Integer, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("GetUserKeyForFMSClient", New Object() {sessionToken, ls}, callback, asyncState)
        End Function
        
        Public Function EndGetUserKeyForFMSClient(ByVal asyncResult As System.IAsyncResult) As System.Guid
            ' Completes the Begin call and unboxes the Guid from index 0 of the results, in the
            ' same way as the blocking call.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),System.Guid)
        End Function
        
        Public Overloads Sub GetUserKeyForFMSClientAsync(ByVal sessionToken As String, ByVal ls As Integer)
            Me.GetUserKeyForFMSClientAsync(sessionToken, ls, Nothing)
        End Sub
        
        Public Overloads Sub GetUserKeyForFMSClientAsync(ByVal sessionToken As String, ByVal ls As Integer, ByVal userState As Object)
            If (Me.GetUserKeyForFMSClientOperationCompleted Is Nothing) Then
                Me.GetUserKeyForFMSClientOperationCompleted = AddressOf Me.OnGetUserKeyForFMSClientOperationCompleted
            End If
            ' The arguments keep the order {sessionToken, ls}, as in the blocking and Begin
            ' variants. If the three are kept in step, the server sees the same request from any
            ' style.
            Me.InvokeAsync("GetUserKeyForFMSClient", New Object() {sessionToken, ls}, Me.GetUserKeyForFMSClientOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetUserKeyForFMSClientOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetUserKeyForFMSClientCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetUserKeyForFMSClientCompleted(Me, New GetUserKeyForFMSClientCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.lorravo.com/LoginUserWithUserKeyForFMS", RequestNamespace:="http://www.lorravo.com/", ResponseNamespace:="http://www.lorravo.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function LoginUserWithUserKeyForFMS(ByVal userKeyString As String, ByVal ls As Integer) As String()
            ' userKeyString is sent as a string element, so a caller holding the Guid from
            ' GetUserKeyForFMSClient must convert it to text first.
            Dim results() As Object = Me.Invoke("LoginUserWithUserKeyForFMS", New Object() {userKeyString, ls})
            ' The String array comes from deserializing the response. Its length is set by the
            ' server, and this code does not check it.
            Return CType(results(0),String())
        End Function
        
        Public Function BeginLoginUserWithUserKeyForFMS(ByVal userKeyString As String, ByVal ls As Integer, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("LoginUserWithUserKeyForFMS", New Object() {userKeyString, ls}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Ends the Begin call above. Calling it twice, or with another operation's IAsyncResult,
        ''' is not supported by the framework.
        ''' </summary>
        Public Function EndLoginUserWithUserKeyForFMS(ByVal asyncResult As System.IAsyncResult) As String()
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),String())
        End Function
        
        Public Overloads Sub LoginUserWithUserKeyForFMSAsync(ByVal userKeyString As String, ByVal ls As Integer)
            Me.LoginUserWithUserKeyForFMSAsync(userKeyString, ls, Nothing)
        End Sub
        
        Public Overloads Sub LoginUserWithUserKeyForFMSAsync(ByVal userKeyString As String, ByVal ls As Integer, ByVal userState As Object)
            If (Me.LoginUserWithUserKeyForFMSOperationCompleted Is Nothing) Then
                Me.LoginUserWithUserKeyForFMSOperationCompleted = AddressOf Me.OnLoginUserWithUserKeyForFMSOperationCompleted
            End If
            ' Reuses the cached delegate. Several calls may be pending at once, each told apart
            ' only by its userState.
            Me.InvokeAsync("LoginUserWithUserKeyForFMS", New Object() {userKeyString, ls}, Me.LoginUserWithUserKeyForFMSOperationCompleted, userState)
        End Sub
        
        Private Sub OnLoginUserWithUserKeyForFMSOperationCompleted(ByVal arg As Object)
            If (Not (Me.LoginUserWithUserKeyForFMSCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent LoginUserWithUserKeyForFMSCompleted(Me, New LoginUserWithUserKeyForFMSCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.lorravo.com/GetFMSClientRevision", RequestNamespace:="http://www.lorravo.com/", ResponseNamespace:="http://www.lorravo.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetFMSClientRevision() As String()
            Dim results() As Object = Me.Invoke("GetFMSClientRevision", New Object(-1) {})
            ' Returns the server's string array as is. This method does not interpret its elements
            ' or their number.
            Return CType(results(0),String())
        End Function
        
        Public Function BeginGetFMSClientRevision(ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Starts the parameterless revision query. The empty argument array mirrors the
            ' blocking call.
            Return Me.BeginInvoke("GetFMSClientRevision", New Object(-1) {}, callback, asyncState)
        End Function
        
        Public Function EndGetFMSClientRevision(ByVal asyncResult As System.IAsyncResult) As String()
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),String())
        End Function
        
        Public Overloads Sub GetFMSClientRevisionAsync()
            Me.GetFMSClientRevisionAsync(Nothing)
        End Sub
        
        Public Overloads Sub GetFMSClientRevisionAsync(ByVal userState As Object)
            If (Me.GetFMSClientRevisionOperationCompleted Is Nothing) Then
                Me.GetFMSClientRevisionOperationCompleted = AddressOf Me.OnGetFMSClientRevisionOperationCompleted
            End If
            ' The completion is routed through the cached delegate and raises
            ' GetFMSClientRevisionCompleted if a handler is attached.
            Me.InvokeAsync("GetFMSClientRevision", New Object(-1) {}, Me.GetFMSClientRevisionOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetFMSClientRevisionOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetFMSClientRevisionCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetFMSClientRevisionCompleted(Me, New GetFMSClientRevisionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' requestedAddons is an object that the XML serializer writes as a nested element. A
        ''' Nothing value is sent as an empty or nil element instead of failing on the client.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.lorravo.com/GetFMSDownloadLink", RequestNamespace:="http://www.lorravo.com/", ResponseNamespace:="http://www.lorravo.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetFMSDownloadLink(ByVal requestedAddons As UpdateItemInfo, ByVal sessionToken As String, ByVal ls As Integer) As WebResultOfString
            Dim results() As Object = Me.Invoke("GetFMSDownloadLink", New Object() {requestedAddons, sessionToken, ls})
            ' The server's result object is deserialized into WebResultOfString and returned
            ' without any check.
            Return CType(results(0),WebResultOfString)
        End Function
        
        Public Function BeginGetFMSDownloadLink(ByVal requestedAddons As UpdateItemInfo, ByVal sessionToken As String, ByVal ls As Integer, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("GetFMSDownloadLink", New Object() {requestedAddons, sessionToken, ls}, callback, asyncState)
        End Function
        
        Public Function EndGetFMSDownloadLink(ByVal asyncResult As System.IAsyncResult) As WebResultOfString
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),WebResultOfString)
        End Function
        
        Public Overloads Sub GetFMSDownloadLinkAsync(ByVal requestedAddons As UpdateItemInfo, ByVal sessionToken As String, ByVal ls As Integer)
            Me.GetFMSDownloadLinkAsync(requestedAddons, sessionToken, ls, Nothing)
        End Sub
        
        Public Overloads Sub GetFMSDownloadLinkAsync(ByVal requestedAddons As UpdateItemInfo, ByVal sessionToken As String, ByVal ls As Integer, ByVal userState As Object)
            If (Me.GetFMSDownloadLinkOperationCompleted Is Nothing) Then
                Me.GetFMSDownloadLinkOperationCompleted = AddressOf Me.OnGetFMSDownloadLinkOperationCompleted
            End If
            ' The argument order {requestedAddons, sessionToken, ls} must match the parameter list
            ' of GetFMSDownloadLink above.
            Me.InvokeAsync("GetFMSDownloadLink", New Object() {requestedAddons, sessionToken, ls}, Me.GetFMSDownloadLinkOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetFMSDownloadLinkOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetFMSDownloadLinkCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetFMSDownloadLinkCompleted(Me, New GetFMSDownloadLinkCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The same shape as GetFMSDownloadLink, but the second element is named token rather than
        ''' sessionToken. The two requests differ on the wire and cannot be swapped for each other.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.lorravo.com/GetFMSDownloadLinkLegacy", RequestNamespace:="http://www.lorravo.com/", ResponseNamespace:="http://www.lorravo.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetFMSDownloadLinkLegacy(ByVal requestedAddons As UpdateItemInfo, ByVal token As String, ByVal ls As Integer) As WebResultOfString
            Dim results() As Object = Me.Invoke("GetFMSDownloadLinkLegacy", New Object() {requestedAddons, token, ls})
            ' Unlike GetFMSDownloadLink, this call sends the operation name
            ' GetFMSDownloadLinkLegacy, so the server treats it as a separate action.
            Return CType(results(0),WebResultOfString)
        End Function
        
        Public Function BeginGetFMSDownloadLinkLegacy(ByVal requestedAddons As UpdateItemInfo, ByVal token As String, ByVal ls As Integer, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("GetFMSDownloadLinkLegacy", New Object() {requestedAddons, token, ls}, callback, asyncState)
        End Function
        
        Public Function EndGetFMSDownloadLinkLegacy(ByVal asyncResult As System.IAsyncResult) As WebResultOfString
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),WebResultOfString)
        End Function
        
        Public Overloads Sub GetFMSDownloadLinkLegacyAsync(ByVal requestedAddons As UpdateItemInfo, ByVal token As String, ByVal ls As Integer)
            Me.GetFMSDownloadLinkLegacyAsync(requestedAddons, token, ls, Nothing)
        End Sub
        
        Public Overloads Sub GetFMSDownloadLinkLegacyAsync(ByVal requestedAddons As UpdateItemInfo, ByVal token As String, ByVal ls As Integer, ByVal userState As Object)
            If (Me.GetFMSDownloadLinkLegacyOperationCompleted Is Nothing) Then
                Me.GetFMSDownloadLinkLegacyOperationCompleted = AddressOf Me.OnGetFMSDownloadLinkLegacyOperationCompleted
            End If
            ' Uses its own cached delegate, separate from the non-legacy download link, so the two
            ' completions raise different events.
            Me.InvokeAsync("GetFMSDownloadLinkLegacy", New Object() {requestedAddons, token, ls}, Me.GetFMSDownloadLinkLegacyOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetFMSDownloadLinkLegacyOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetFMSDownloadLinkLegacyCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetFMSDownloadLinkLegacyCompleted(Me, New GetFMSDownloadLinkLegacyCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.lorravo.com/GetAvailableFMSAccessCodeBySessionToken", RequestNamespace:="http://www.lorravo.com/", ResponseNamespace:="http://www.lorravo.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetAvailableFMSAccessCodeBySessionToken(ByVal sessionToken As String, ByVal ls As Integer) As String()
            ' Sends {sessionToken, ls} and returns the string array from index 0 of the results.
            Dim results() As Object = Me.Invoke("GetAvailableFMSAccessCodeBySessionToken", New Object() {sessionToken, ls})
            Return CType(results(0),String())
        End Function
        
        Public Function BeginGetAvailableFMSAccessCodeBySessionToken(ByVal sessionToken As String, ByVal ls As Integer, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("GetAvailableFMSAccessCodeBySessionToken", New Object() {sessionToken, ls}, callback, asyncState)
        End Function
        
        Public Function EndGetAvailableFMSAccessCodeBySessionToken(ByVal asyncResult As System.IAsyncResult) As String()
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),String())
        End Function
        
        Public Overloads Sub GetAvailableFMSAccessCodeBySessionTokenAsync(ByVal sessionToken As String, ByVal ls As Integer)
            Me.GetAvailableFMSAccessCodeBySessionTokenAsync(sessionToken, ls, Nothing)
        End Sub
        
        Public Overloads Sub GetAvailableFMSAccessCodeBySessionTokenAsync(ByVal sessionToken As String, ByVal ls As Integer, ByVal userState As Object)
            If (Me.GetAvailableFMSAccessCodeBySessionTokenOperationCompleted Is Nothing) Then
                Me.GetAvailableFMSAccessCodeBySessionTokenOperationCompleted = AddressOf Me.OnGetAvailableFMSAccessCodeBySessionTokenOperationCompleted
            End If
            Me.InvokeAsync("GetAvailableFMSAccessCodeBySessionToken", New Object() {sessionToken, ls}, Me.GetAvailableFMSAccessCodeBySessionTokenOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetAvailableFMSAccessCodeBySessionTokenOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetAvailableFMSAccessCodeBySessionTokenCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetAvailableFMSAccessCodeBySessionTokenCompleted(Me, New GetAvailableFMSAccessCodeBySessionTokenCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.lorravo.com/GetAvailableFMSAccessCodeBySessionTokenLegacy", RequestNamespace:="http://www.lorravo.com/", ResponseNamespace:="http://www.lorravo.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetAvailableFMSAccessCodeBySessionTokenLegacy(ByVal token As String, ByVal ls As Integer) As String()
            ' The legacy variant sends its first argument as a token element. The server receives
            ' the same value under a different element name than the non-legacy call.
            Dim results() As Object = Me.Invoke("GetAvailableFMSAccessCodeBySessionTokenLegacy", New Object() {token, ls})
            Return CType(results(0),String())
        End Function
        
        Public Function BeginGetAvailableFMSAccessCodeBySessionTokenLegacy(ByVal token As String, ByVal ls As Integer, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("GetAvailableFMSAccessCodeBySessionTokenLegacy", New Object() {token, ls}, callback, asyncState)
        End Function
        
        Public Function EndGetAvailableFMSAccessCodeBySessionTokenLegacy(ByVal asyncResult As System.IAsyncResult) As String()
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),String())
        End Function
        
        Public Overloads Sub GetAvailableFMSAccessCodeBySessionTokenLegacyAsync(ByVal token As String, ByVal ls As Integer)
            Me.GetAvailableFMSAccessCodeBySessionTokenLegacyAsync(token, ls, Nothing)
        End Sub
        
        Public Overloads Sub GetAvailableFMSAccessCodeBySessionTokenLegacyAsync(ByVal token As String, ByVal ls As Integer, ByVal userState As Object)
            If (Me.GetAvailableFMSAccessCodeBySessionTokenLegacyOperationCompleted Is Nothing) Then
                Me.GetAvailableFMSAccessCodeBySessionTokenLegacyOperationCompleted = AddressOf Me.OnGetAvailableFMSAccessCodeBySessionTokenLegacyOperationCompleted
            End If
            ' The completion flows through
            ' OnGetAvailableFMSAccessCodeBySessionTokenLegacyOperationCompleted, which raises an
            ' event only if a handler is attached.
            Me.InvokeAsync("GetAvailableFMSAccessCodeBySessionTokenLegacy", New Object() {token, ls}, Me.GetAvailableFMSAccessCodeBySessionTokenLegacyOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetAvailableFMSAccessCodeBySessionTokenLegacyOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetAvailableFMSAccessCodeBySessionTokenLegacyCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetAvailableFMSAccessCodeBySessionTokenLegacyCompleted(Me, New GetAvailableFMSAccessCodeBySessionTokenLegacyCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.lorravo.com/GetFMSIndex", RequestNamespace:="http://www.lorravo.com/", ResponseNamespace:="http://www.lorravo.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetFMSIndex() As String()
            ' A blocking parameterless query that returns the server's string array from index 0
            ' of the results.
            Dim results() As Object = Me.Invoke("GetFMSIndex", New Object(-1) {})
            Return CType(results(0),String())
        End Function
        
        Public Function BeginGetFMSIndex(ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Starts GetFMSIndex without blocking. The returned IAsyncResult is the handle for
            ' finishing the call, and asyncState comes back through its AsyncState property.
            Return Me.BeginInvoke("GetFMSIndex", New Object(-1) {}, callback, asyncState)
        End Function
        
    End Class
    
End Namespace
