' Client-side proxy for a SOAP web service that covers chart activity logging, chart clips, user
' lookups, payment and shopping cart calls. Most operations come in three shapes: a blocking call
' through Invoke, a Begin/End pair built on IAsyncResult, and an event-based XxxAsync overload
' pair whose result arrives through a private completion callback that raises an XxxCompleted
' event. For that event shape, one callback delegate per operation is stored in a class field the
' first time it is needed and reused on every later call. Arguments travel as an object array
' whose order must match the wrapped document-literal message, and the return value is always read
' from element 0 of the results array and cast to the declared type.
' SubmitTransitionBySessionToken is offered here only in blocking form.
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
        ''' The SOAP action and the request and response namespaces must match the service contract
        ''' exactly. With the Wrapped parameter style, the parameters are serialized as child
        ''' elements of one element named after the operation, so renaming or reordering them
        ''' changes the message the service receives.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.lorravo.com/RegisterWebChartsActivity", RequestNamespace:="http://www.lorravo.com/", ResponseNamespace:="http://www.lorravo.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub RegisterWebChartsActivity(ByVal sessionToken As String, ByVal chartCode As String, ByVal chartType As Integer, ByVal demo As Boolean)
            ' Invoke maps the array to this method's parameters by position and blocks until the
            ' response arrives; a SOAP fault or transport failure surfaces as an exception here.
            ' Nothing is read from the result because the operation returns no value.
            Me.Invoke("RegisterWebChartsActivity", New Object() {sessionToken, chartCode, chartType, demo})
        End Sub
        
        ''' <summary>
        ''' Starts the same request without blocking. The returned IAsyncResult must later be handed
        ''' to EndRegisterWebChartsActivity, which is where any service error is rethrown.
        ''' </summary>
        Public Function BeginRegisterWebChartsActivity(ByVal sessionToken As String, ByVal chartCode As String, ByVal chartType As Integer, ByVal demo As Boolean, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("RegisterWebChartsActivity", New Object() {sessionToken, chartCode, chartType, demo}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' EndInvoke waits for the call started by BeginRegisterWebChartsActivity if it has not
        ''' finished yet; the results array it returns is discarded because the operation has no
        ''' result.
        ''' </summary>
        Public Sub EndRegisterWebChartsActivity(ByVal asyncResult As System.IAsyncResult)
            Me.EndInvoke(asyncResult)
        End Sub
        
        ''' <summary>
        ''' Passes Nothing as userState, so the completed event reports Nothing as UserState, and
        ''' several calls started through this overload cannot be told apart by their state.
        ''' </summary>
        Public Overloads Sub RegisterWebChartsActivityAsync(ByVal sessionToken As String, ByVal chartCode As String, ByVal chartType As Integer, ByVal demo As Boolean)
            Me.RegisterWebChartsActivityAsync(sessionToken, chartCode, chartType, demo, Nothing)
        End Sub
        
        ''' <summary>
        ''' The completion delegate is created only when the field is still Nothing, so the first
        ''' async call builds it and later calls reuse the same instance. userState is returned
        ''' unchanged in the event args, which lets a handler match a completion to its request.
        ''' </summary>
        Public Overloads Sub RegisterWebChartsActivityAsync(ByVal sessionToken As String, ByVal chartCode As String, ByVal chartType As Integer, ByVal demo As Boolean, ByVal userState As Object)
            If (Me.RegisterWebChartsActivityOperationCompleted Is Nothing) Then
                Me.RegisterWebChartsActivityOperationCompleted = AddressOf Me.OnRegisterWebChartsActivityOperationCompleted
            End If
            ' InvokeAsync follows the event-based async pattern: the completion delegate is posted
            ' back through the synchronization context captured at this call, so a handler started
            ' from a UI thread runs on that thread.
            Me.InvokeAsync("RegisterWebChartsActivity", New Object() {sessionToken, chartCode, chartType, demo}, Me.RegisterWebChartsActivityOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' The event is raised only when a handler is attached; with no subscriber, the outcome of
        ''' the call, including any error, goes unreported.
        ''' </summary>
        Private Sub OnRegisterWebChartsActivityOperationCompleted(ByVal arg As Object)
            If (Not (Me.RegisterWebChartsActivityCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Only plain AsyncCompletedEventArgs is built here, carrying the error, the cancel
                ' flag and the user state. This matches an operation that returns no value, so the
                ' results array is not passed on.
                RaiseEvent RegisterWebChartsActivityCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The operation takes no parameters, so the wrapped request element is sent with no
        ''' children.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.lorravo.com/GetChartPath", RequestNamespace:="http://www.lorravo.com/", ResponseNamespace:="http://www.lorravo.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetChartPath() As String
            ' New Object(-1) {} has an upper bound of -1 and is therefore a zero-length array,
            ' which Invoke sends as a request with no arguments.
            Dim results() As Object = Me.Invoke("GetChartPath", New Object(-1) {})
            ' Element 0 holds the returned string. If it is Nothing, the CType conversion yields
            ' Nothing rather than throwing.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' No parameter array entries, only the callback and state that BeginInvoke hands back
        ''' through the IAsyncResult.
        ''' </summary>
        Public Function BeginGetChartPath(ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("GetChartPath", New Object(-1) {}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Must receive the IAsyncResult returned by BeginGetChartPath; the path is taken from
        ''' element 0 exactly as in the blocking call.
        ''' </summary>
        Public Function EndGetChartPath(ByVal asyncResult As System.IAsyncResult) As String
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Delegates with a Nothing user state, so handlers see UserState as Nothing.
        ''' </summary>
        Public Overloads Sub GetChartPathAsync()
            Me.GetChartPathAsync(Nothing)
        End Sub
        
        ''' <summary>
        ''' Same lazy delegate setup as the other Async overloads, using this operation's own field
        ''' so completions of different operations never share a callback.
        ''' </summary>
        Public Overloads Sub GetChartPathAsync(ByVal userState As Object)
            If (Me.GetChartPathOperationCompleted Is Nothing) Then
                Me.GetChartPathOperationCompleted = AddressOf Me.OnGetChartPathOperationCompleted
            End If
            ' The empty argument array mirrors the blocking call; the completion is routed to
            ' OnGetChartPathOperationCompleted.
            Me.InvokeAsync("GetChartPath", New Object(-1) {}, Me.GetChartPathOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Converts the framework's completion argument into the typed event args; the CType
        ''' succeeds because InvokeAsync always completes with InvokeCompletedEventArgs.
        ''' </summary>
        Private Sub OnGetChartPathOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetChartPathCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Unlike the no-result operation above, the whole results array is passed to
                ' GetChartPathCompletedEventArgs, which exposes the returned path to handlers.
                RaiseEvent GetChartPathCompleted(Me, New GetChartPathCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The Clip argument is serialized by XmlSerializer according to that type's own shape, so
        ''' changing Clip's public members changes the message sent to the service.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.lorravo.com/InsertChartToClip", RequestNamespace:="http://www.lorravo.com/", ResponseNamespace:="http://www.lorravo.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function InsertChartToClip(ByVal sessionToken As String, ByVal c As Clip) As String
            ' The argument order sessionToken, c must match the method signature, because Invoke
            ' binds values by position and not by name.
            Dim results() As Object = Me.Invoke("InsertChartToClip", New Object() {sessionToken, c})
            ' Element 0 of the response is the string the service returns for the inserted clip; a
            ' Nothing element comes back as Nothing.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Non-blocking form of InsertChartToClip; pair it with EndInsertChartToClip to read the
        ''' returned string.
        ''' </summary>
        Public Function BeginInsertChartToClip(ByVal sessionToken As String, ByVal c As Clip, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("InsertChartToClip", New Object() {sessionToken, c}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Any fault from the insert surfaces here rather than at BeginInsertChartToClip.
        ''' </summary>
        Public Function EndInsertChartToClip(ByVal asyncResult As System.IAsyncResult) As String
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Convenience overload that supplies Nothing as the user state.
        ''' </summary>
        Public Overloads Sub InsertChartToClipAsync(ByVal sessionToken As String, ByVal c As Clip)
            Me.InsertChartToClipAsync(sessionToken, c, Nothing)
        End Sub
        
        ''' <summary>
        ''' Reuses the stored completion delegate after the first call; the clip object is captured
        ''' in the argument array, so changing it before the request is serialized may affect what
        ''' is sent.
        ''' </summary>
        Public Overloads Sub InsertChartToClipAsync(ByVal sessionToken As String, ByVal c As Clip, ByVal userState As Object)
            If (Me.InsertChartToClipOperationCompleted Is Nothing) Then
                Me.InsertChartToClipOperationCompleted = AddressOf Me.OnInsertChartToClipOperationCompleted
            End If
            Me.InvokeAsync("InsertChartToClip", New Object() {sessionToken, c}, Me.InsertChartToClipOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Skips raising the event when no handler is attached.
        ''' </summary>
        Private Sub OnInsertChartToClipOperationCompleted(ByVal arg As Object)
            If (Not (Me.InsertChartToClipCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The results array goes to InsertChartToClipCompletedEventArgs, so handlers read
                ' the returned string from there instead of calling EndInsertChartToClip.
                RaiseEvent InsertChartToClipCompleted(Me, New InsertChartToClipCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Identifies the clip to delete by a string key and returns the service's Boolean answer.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.lorravo.com/RemoveChartClip", RequestNamespace:="http://www.lorravo.com/", ResponseNamespace:="http://www.lorravo.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function RemoveChartClip(ByVal sessionToken As String, ByVal chartClipKey As String) As Boolean
            ' sessionToken and chartClipKey are both String, so swapping them still compiles but
            ' sends each value in the other's element.
            Dim results() As Object = Me.Invoke("RemoveChartClip", New Object() {sessionToken, chartClipKey})
            ' Converting Nothing to Boolean with CType gives False, so a response whose element 0
            ' is Nothing reads the same as the service answering False.
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' Non-blocking form; finish it with EndRemoveChartClip on the same IAsyncResult.
        ''' </summary>
        Public Function BeginRemoveChartClip(ByVal sessionToken As String, ByVal chartClipKey As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("RemoveChartClip", New Object() {sessionToken, chartClipKey}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Applies the same element 0 Boolean conversion as the blocking call, so Nothing becomes
        ''' False here too.
        ''' </summary>
        Public Function EndRemoveChartClip(ByVal asyncResult As System.IAsyncResult) As Boolean
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' Delegates with a Nothing user state.
        ''' </summary>
        Public Overloads Sub RemoveChartClipAsync(ByVal sessionToken As String, ByVal chartClipKey As String)
            Me.RemoveChartClipAsync(sessionToken, chartClipKey, Nothing)
        End Sub
        
        ''' <summary>
        ''' Creates the removal completion delegate on first use and then keeps it in its field.
        ''' </summary>
        Public Overloads Sub RemoveChartClipAsync(ByVal sessionToken As String, ByVal chartClipKey As String, ByVal userState As Object)
            If (Me.RemoveChartClipOperationCompleted Is Nothing) Then
                Me.RemoveChartClipOperationCompleted = AddressOf Me.OnRemoveChartClipOperationCompleted
            End If
            Me.InvokeAsync("RemoveChartClip", New Object() {sessionToken, chartClipKey}, Me.RemoveChartClipOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises RemoveChartClipCompleted only if someone subscribed.
        ''' </summary>
        Private Sub OnRemoveChartClipOperationCompleted(ByVal arg As Object)
            If (Not (Me.RemoveChartClipCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' RemoveChartClipCompletedEventArgs receives the raw results holding the Boolean
                ' outcome.
                RaiseEvent RemoveChartClipCompleted(Me, New RemoveChartClipCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' IsNullable false on the array item attribute means the serializer expects clip items
        ''' without nil markers. The return value is a whole array rather than a single clip.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.lorravo.com/GetChartClip", RequestNamespace:="http://www.lorravo.com/", ResponseNamespace:="http://www.lorravo.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetChartClip(ByVal sessionToken As String) As <System.Xml.Serialization.XmlArrayItemAttribute(IsNullable:=false)> Clip()
            ' Only the session token is sent, so which clips come back is decided entirely by the
            ' service from that token.
            Dim results() As Object = Me.Invoke("GetChartClip", New Object() {sessionToken})
            ' If element 0 is Nothing, the cast returns Nothing rather than an empty array, so
            ' callers iterating the result should allow for both.
            Return CType(results(0),Clip())
        End Function
        
        ''' <summary>
        ''' Non-blocking form; EndGetChartClip returns the same Clip array the blocking call would.
        ''' </summary>
        Public Function BeginGetChartClip(ByVal sessionToken As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("GetChartClip", New Object() {sessionToken}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' The cast to Clip() is the same as in GetChartClip, including the Nothing case.
        ''' </summary>
        Public Function EndGetChartClip(ByVal asyncResult As System.IAsyncResult) As Clip()
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),Clip())
        End Function
        
        ''' <summary>
        ''' Delegates with a Nothing user state.
        ''' </summary>
        Public Overloads Sub GetChartClipAsync(ByVal sessionToken As String)
            Me.GetChartClipAsync(sessionToken, Nothing)
        End Sub
        
        ''' <summary>
        ''' Sets up the completion delegate once, then starts the request.
        ''' </summary>
        Public Overloads Sub GetChartClipAsync(ByVal sessionToken As String, ByVal userState As Object)
            If (Me.GetChartClipOperationCompleted Is Nothing) Then
                Me.GetChartClipOperationCompleted = AddressOf Me.OnGetChartClipOperationCompleted
            End If
            Me.InvokeAsync("GetChartClip", New Object() {sessionToken}, Me.GetChartClipOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' The handler check keeps the cast and the args allocation from running when nothing is
        ''' listening.
        ''' </summary>
        Private Sub OnGetChartClipOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetChartClipCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' GetChartClipCompletedEventArgs receives the results array containing the Clip
                ' array.
                RaiseEvent GetChartClipCompleted(Me, New GetChartClipCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Unlike the clip operations, this takes no session token; the only input is the username.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.lorravo.com/IsUsernameExists", RequestNamespace:="http://www.lorravo.com/", ResponseNamespace:="http://www.lorravo.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function IsUsernameExists(ByVal username As String) As Boolean
            Dim results() As Object = Me.Invoke("IsUsernameExists", New Object() {username})
            ' A Nothing element 0 converts to False, which is indistinguishable from the username
            ' not existing.
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' Non-blocking form of the username check.
        ''' </summary>
        Public Function BeginIsUsernameExists(ByVal username As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("IsUsernameExists", New Object() {username}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Must be given the IAsyncResult from BeginIsUsernameExists.
        ''' </summary>
        Public Function EndIsUsernameExists(ByVal asyncResult As System.IAsyncResult) As Boolean
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' Delegates with a Nothing user state.
        ''' </summary>
        Public Overloads Sub IsUsernameExistsAsync(ByVal username As String)
            Me.IsUsernameExistsAsync(username, Nothing)
        End Sub
        
        ''' <summary>
        ''' When several username checks run at once, pass a distinct userState so each completion
        ''' can be matched to the name it checked.
        ''' </summary>
        Public Overloads Sub IsUsernameExistsAsync(ByVal username As String, ByVal userState As Object)
            If (Me.IsUsernameExistsOperationCompleted Is Nothing) Then
                Me.IsUsernameExistsOperationCompleted = AddressOf Me.OnIsUsernameExistsOperationCompleted
            End If
            Me.InvokeAsync("IsUsernameExists", New Object() {username}, Me.IsUsernameExistsOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' No event is raised without a subscriber.
        ''' </summary>
        Private Sub OnIsUsernameExistsOperationCompleted(ByVal arg As Object)
            If (Not (Me.IsUsernameExistsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The Boolean answer stays inside the results array handed to
                ' IsUsernameExistsCompletedEventArgs.
                RaiseEvent IsUsernameExistsCompleted(Me, New IsUsernameExistsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same shape as IsUsernameExists, but keyed by email address and again without a session
        ''' token.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.lorravo.com/IsUserEmailExists", RequestNamespace:="http://www.lorravo.com/", ResponseNamespace:="http://www.lorravo.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function IsUserEmailExists(ByVal email As String) As Boolean
            Dim results() As Object = Me.Invoke("IsUserEmailExists", New Object() {email})
            ' A missing answer converts to False, as in the username check.
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' Non-blocking form of the email check.
        ''' </summary>
        Public Function BeginIsUserEmailExists(ByVal email As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("IsUserEmailExists", New Object() {email}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Finishes the call from BeginIsUserEmailExists and applies the same Boolean conversion.
        ''' </summary>
        Public Function EndIsUserEmailExists(ByVal asyncResult As System.IAsyncResult) As Boolean
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' Delegates with a Nothing user state.
        ''' </summary>
        Public Overloads Sub IsUserEmailExistsAsync(ByVal email As String)
            Me.IsUserEmailExistsAsync(email, Nothing)
        End Sub
        
        ''' <summary>
        ''' Stores the completion delegate in its field on first use.
        ''' </summary>
        Public Overloads Sub IsUserEmailExistsAsync(ByVal email As String, ByVal userState As Object)
            If (Me.IsUserEmailExistsOperationCompleted Is Nothing) Then
                Me.IsUserEmailExistsOperationCompleted = AddressOf Me.OnIsUserEmailExistsOperationCompleted
            End If
            Me.InvokeAsync("IsUserEmailExists", New Object() {email}, Me.IsUserEmailExistsOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises IsUserEmailExistsCompleted only when a handler is attached.
        ''' </summary>
        Private Sub OnIsUserEmailExistsOperationCompleted(ByVal arg As Object)
            If (Not (Me.IsUserEmailExistsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The results array is forwarded intact to the typed event args.
                RaiseEvent IsUserEmailExistsCompleted(Me, New IsUserEmailExistsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Returns a single string for the given username; any structure inside that string is
        ''' defined by the service, not by this proxy.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.lorravo.com/GetSecureQuestionsByUsername", RequestNamespace:="http://www.lorravo.com/", ResponseNamespace:="http://www.lorravo.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetSecureQuestionsByUsername(ByVal username As String) As String
            Dim results() As Object = Me.Invoke("GetSecureQuestionsByUsername", New Object() {username})
            ' Element 0 is cast to String, and Nothing stays Nothing.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Non-blocking form; pair it with EndGetSecureQuestionsByUsername.
        ''' </summary>
        Public Function BeginGetSecureQuestionsByUsername(ByVal username As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("GetSecureQuestionsByUsername", New Object() {username}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Rethrows any fault from the call started by BeginGetSecureQuestionsByUsername.
        ''' </summary>
        Public Function EndGetSecureQuestionsByUsername(ByVal asyncResult As System.IAsyncResult) As String
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Delegates with a Nothing user state.
        ''' </summary>
        Public Overloads Sub GetSecureQuestionsByUsernameAsync(ByVal username As String)
            Me.GetSecureQuestionsByUsernameAsync(username, Nothing)
        End Sub
        
        ''' <summary>
        ''' Creates the completion delegate once and reuses it.
        ''' </summary>
        Public Overloads Sub GetSecureQuestionsByUsernameAsync(ByVal username As String, ByVal userState As Object)
            If (Me.GetSecureQuestionsByUsernameOperationCompleted Is Nothing) Then
                Me.GetSecureQuestionsByUsernameOperationCompleted = AddressOf Me.OnGetSecureQuestionsByUsernameOperationCompleted
            End If
            Me.InvokeAsync("GetSecureQuestionsByUsername", New Object() {username}, Me.GetSecureQuestionsByUsernameOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Skips the event when there is no subscriber.
        ''' </summary>
        Private Sub OnGetSecureQuestionsByUsernameOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetSecureQuestionsByUsernameCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' GetSecureQuestionsByUsernameCompletedEventArgs carries the returned string
                ' inside the results array.
                RaiseEvent GetSecureQuestionsByUsernameCompleted(Me, New GetSecureQuestionsByUsernameCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Returns a WebResultOfString object instead of a bare value, so the service's reply is
        ''' whatever that type's serialized members hold.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.lorravo.com/CancelPaypalPreapprovalPayment", RequestNamespace:="http://www.lorravo.com/", ResponseNamespace:="http://www.lorravo.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CancelPaypalPreapprovalPayment(ByVal sessionToken As String, ByVal referenceId As String) As WebResultOfString
            ' sessionToken and referenceId are both String, so their order matters and a swap is
            ' not caught at compile time.
            Dim results() As Object = Me.Invoke("CancelPaypalPreapprovalPayment", New Object() {sessionToken, referenceId})
            ' A Nothing element 0 yields a Nothing result, so callers must check for Nothing
            ' before reading its members.
            Return CType(results(0),WebResultOfString)
        End Function
        
        ''' <summary>
        ''' Non-blocking form of the cancellation call.
        ''' </summary>
        Public Function BeginCancelPaypalPreapprovalPayment(ByVal sessionToken As String, ByVal referenceId As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("CancelPaypalPreapprovalPayment", New Object() {sessionToken, referenceId}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Casts element 0 to WebResultOfString exactly as the blocking call does.
        ''' </summary>
        Public Function EndCancelPaypalPreapprovalPayment(ByVal asyncResult As System.IAsyncResult) As WebResultOfString
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),WebResultOfString)
        End Function
        
        ''' <summary>
        ''' Delegates with a Nothing user state.
        ''' </summary>
        Public Overloads Sub CancelPaypalPreapprovalPaymentAsync(ByVal sessionToken As String, ByVal referenceId As String)
            Me.CancelPaypalPreapprovalPaymentAsync(sessionToken, referenceId, Nothing)
        End Sub
        
        ''' <summary>
        ''' The completion delegate for this operation is built on first use and then cached.
        ''' </summary>
        Public Overloads Sub CancelPaypalPreapprovalPaymentAsync(ByVal sessionToken As String, ByVal referenceId As String, ByVal userState As Object)
            If (Me.CancelPaypalPreapprovalPaymentOperationCompleted Is Nothing) Then
                Me.CancelPaypalPreapprovalPaymentOperationCompleted = AddressOf Me.OnCancelPaypalPreapprovalPaymentOperationCompleted
            End If
            Me.InvokeAsync("CancelPaypalPreapprovalPayment", New Object() {sessionToken, referenceId}, Me.CancelPaypalPreapprovalPaymentOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises CancelPaypalPreapprovalPaymentCompleted only if a handler exists.
        ''' </summary>
        Private Sub OnCancelPaypalPreapprovalPaymentOperationCompleted(ByVal arg As Object)
            If (Not (Me.CancelPaypalPreapprovalPaymentCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The typed event args receive the raw results holding the WebResultOfString.
                RaiseEvent CancelPaypalPreapprovalPaymentCompleted(Me, New CancelPaypalPreapprovalPaymentCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends three string arguments in the order sessionToken, transactionKey, userEmail; since
        ''' all three are String, a misordered call compiles and sends values in the wrong elements.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.lorravo.com/ChargeUserByShoppingCartByPaypal", RequestNamespace:="http://www.lorravo.com/", ResponseNamespace:="http://www.lorravo.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ChargeUserByShoppingCartByPaypal(ByVal sessionToken As String, ByVal transactionKey As String, ByVal userEmail As String) As WebResultOfString
            ' Blocks for the full charge request; a transport or SOAP failure throws, while a
            ' reply from the service is returned in the WebResultOfString.
            Dim results() As Object = Me.Invoke("ChargeUserByShoppingCartByPaypal", New Object() {sessionToken, transactionKey, userEmail})
            ' The result may be Nothing if element 0 is Nothing.
            Return CType(results(0),WebResultOfString)
        End Function
        
        ''' <summary>
        ''' Non-blocking form; complete it with EndChargeUserByShoppingCartByPaypal.
        ''' </summary>
        Public Function BeginChargeUserByShoppingCartByPaypal(ByVal sessionToken As String, ByVal transactionKey As String, ByVal userEmail As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("ChargeUserByShoppingCartByPaypal", New Object() {sessionToken, transactionKey, userEmail}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Any fault from the charge request is rethrown here.
        ''' </summary>
        Public Function EndChargeUserByShoppingCartByPaypal(ByVal asyncResult As System.IAsyncResult) As WebResultOfString
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),WebResultOfString)
        End Function
        
        ''' <summary>
        ''' Delegates with a Nothing user state.
        ''' </summary>
        Public Overloads Sub ChargeUserByShoppingCartByPaypalAsync(ByVal sessionToken As String, ByVal transactionKey As String, ByVal userEmail As String)
            Me.ChargeUserByShoppingCartByPaypalAsync(sessionToken, transactionKey, userEmail, Nothing)
        End Sub
        
        ''' <summary>
        ''' Reuses the stored completion delegate after the first call and forwards the three
        ''' arguments in signature order.
        ''' </summary>
        Public Overloads Sub ChargeUserByShoppingCartByPaypalAsync(ByVal sessionToken As String, ByVal transactionKey As String, ByVal userEmail As String, ByVal userState As Object)
            If (Me.ChargeUserByShoppingCartByPaypalOperationCompleted Is Nothing) Then
                Me.ChargeUserByShoppingCartByPaypalOperationCompleted = AddressOf Me.OnChargeUserByShoppingCartByPaypalOperationCompleted
            End If
            Me.InvokeAsync("ChargeUserByShoppingCartByPaypal", New Object() {sessionToken, transactionKey, userEmail}, Me.ChargeUserByShoppingCartByPaypalOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' No event is raised when nothing is subscribed.
        ''' </summary>
        Private Sub OnChargeUserByShoppingCartByPaypalOperationCompleted(ByVal arg As Object)
            If (Not (Me.ChargeUserByShoppingCartByPaypalCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' ChargeUserByShoppingCartByPaypalCompletedEventArgs receives the results array
                ' containing the WebResultOfString.
                RaiseEvent ChargeUserByShoppingCartByPaypalCompleted(Me, New ChargeUserByShoppingCartByPaypalCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The parameter order here puts sessionToken last, unlike the other methods, and
        ''' transactionId and sessionToken are both String, so a caller following the session-first
        ''' habit would swap them without any compile error.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.lorravo.com/CreateShoppingCart", RequestNamespace:="http://www.lorravo.com/", ResponseNamespace:="http://www.lorravo.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CreateShoppingCart(ByVal items() As ShoppingCartItem, ByVal transactionId As String, ByVal sessionToken As String) As WebResult
            ' The items array is serialized as a whole with each ShoppingCartItem in array order;
            ' the array's position must stay first to match the signature.
            Dim results() As Object = Me.Invoke("CreateShoppingCart", New Object() {items, transactionId, sessionToken})
            ' Element 0 is cast to WebResult, a different type from the WebResultOfString used by
            ' the payment calls.
            Return CType(results(0),WebResult)
        End Function
        
        ''' <summary>
        ''' Non-blocking form with the same items, transactionId, sessionToken order.
        ''' </summary>
        Public Function BeginCreateShoppingCart(ByVal items() As ShoppingCartItem, ByVal transactionId As String, ByVal sessionToken As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("CreateShoppingCart", New Object() {items, transactionId, sessionToken}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Returns the WebResult from the call started by BeginCreateShoppingCart.
        ''' </summary>
        Public Function EndCreateShoppingCart(ByVal asyncResult As System.IAsyncResult) As WebResult
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),WebResult)
        End Function
        
        ''' <summary>
        ''' Delegates with a Nothing user state.
        ''' </summary>
        Public Overloads Sub CreateShoppingCartAsync(ByVal items() As ShoppingCartItem, ByVal transactionId As String, ByVal sessionToken As String)
            Me.CreateShoppingCartAsync(items, transactionId, sessionToken, Nothing)
        End Sub
        
        ''' <summary>
        ''' The completion delegate is stored on first use, as for every other operation.
        ''' </summary>
        Public Overloads Sub CreateShoppingCartAsync(ByVal items() As ShoppingCartItem, ByVal transactionId As String, ByVal sessionToken As String, ByVal userState As Object)
            If (Me.CreateShoppingCartOperationCompleted Is Nothing) Then
                Me.CreateShoppingCartOperationCompleted = AddressOf Me.OnCreateShoppingCartOperationCompleted
            End If
            Me.InvokeAsync("CreateShoppingCart", New Object() {items, transactionId, sessionToken}, Me.CreateShoppingCartOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises CreateShoppingCartCompleted only when a handler is attached.
        ''' </summary>
        Private Sub OnCreateShoppingCartOperationCompleted(ByVal arg As Object)
            If (Not (Me.CreateShoppingCartCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The typed event args carry the results array holding the WebResult.
                RaiseEvent CreateShoppingCartCompleted(Me, New CreateShoppingCartCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' This operation is offered only as a blocking call; no Begin/End or event-based forms
        ''' exist for it in this class.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.lorravo.com/SubmitTransitionBySessionToken", RequestNamespace:="http://www.lorravo.com/", ResponseNamespace:="http://www.lorravo.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SubmitTransitionBySessionToken(ByVal sessionToken As String, ByVal fmsCycles As Integer) As Boolean
            ' The Integer fmsCycles is boxed into the argument array and sent after the session
            ' token.
            Dim results() As Object = Me.Invoke("SubmitTransitionBySessionToken", New Object() {sessionToken, fmsCycles})
            ' As with the other Boolean results, a Nothing element 0 converts to False.
            Return CType(results(0),Boolean)
        End Function
        
    End Class
    
End Namespace
