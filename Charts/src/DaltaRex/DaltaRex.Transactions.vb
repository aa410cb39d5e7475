' Client-side SOAP calls for user setup, security-question setup, session checks, download
' history, transaction recording and chart-subscription access, built on SoapHttpClientProtocol.
' Each operation comes in up to three shapes. The synchronous method carries
' SoapDocumentMethodAttribute, sends its arguments through Invoke and casts the first returned
' value. A Begin/End pair wraps BeginInvoke and EndInvoke for the IAsyncResult pattern, and
' ...Async overloads go through InvokeAsync and answer by raising a ...Completed event. Every
' asynchronous shape names its operation by the synchronous method's name, whose attribute and
' parameter list the base class reads to build the request, so the name string and the argument
' order must stay aligned across all three shapes.
Namespace DaltaRex

    Partial Public Class DaltaRex
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol

        ''' <summary>
        ''' Starts CreateUser without blocking. The seven values go into the array in the same order
        ''' as the synchronous CreateUser parameters, because the base class pairs them by position.
        ''' callback runs when the reply arrives, and asyncState is available from the returned
        ''' IAsyncResult.
        ''' </summary>
        Public Function BeginCreateUser(ByVal firstName As String, ByVal lastName As String, ByVal email As String, ByVal username As String, ByVal pass As String, ByVal countryCode As String, ByVal userNotificationStatus As Integer, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("CreateUser", New Object() {firstName, lastName, email, username, pass, countryCode, userNotificationStatus}, callback, asyncState)
        End Function

        ''' <summary>
        ''' Needs the IAsyncResult returned by BeginCreateUser. EndInvoke blocks until the reply is
        ''' in and rethrows any SOAP fault or transport error from the call, so failures surface
        ''' here and not in BeginCreateUser.
        ''' </summary>
        Public Function EndCreateUser(ByVal asyncResult As System.IAsyncResult) As Integer
            Dim results() As Object = Me.EndInvoke(asyncResult)
            ' results(0) holds the operation's return value. If it were Nothing, CType to Integer
            ' would give 0 rather than throw.
            Return CType(results(0), Integer)
        End Function

        ''' <summary>
        ''' Passes Nothing as userState, so completions raised for calls made through this overload
        ''' cannot be told apart by their UserState.
        ''' </summary>
        Public Overloads Sub CreateUserAsync(ByVal firstName As String, ByVal lastName As String, ByVal email As String, ByVal username As String, ByVal pass As String, ByVal countryCode As String, ByVal userNotificationStatus As Integer)
            Me.CreateUserAsync(firstName, lastName, email, username, pass, countryCode, userNotificationStatus, Nothing)
        End Sub

        ''' <summary>
        ''' The result arrives later through the CreateUserCompleted event, raised through the
        ''' synchronization context captured when the call starts, such as the UI thread in a forms
        ''' application. userState comes back unchanged on the event arguments and is also the key
        ''' the base CancelAsync uses to find this call.
        ''' </summary>
        Public Overloads Sub CreateUserAsync(ByVal firstName As String, ByVal lastName As String, ByVal email As String, ByVal username As String, ByVal pass As String, ByVal countryCode As String, ByVal userNotificationStatus As Integer, ByVal userState As Object)
            ' The delegate is created only on the first call and cached in
            ' CreateUserOperationCompleted, so later calls reuse the same instance.
            If (Me.CreateUserOperationCompleted Is Nothing) Then
                Me.CreateUserOperationCompleted = AddressOf Me.OnCreateUserOperationCompleted
            End If
            ' InvokeAsync returns at once. When the call ends it hands an InvokeCompletedEventArgs
            ' to the cached delegate, which leads to OnCreateUserOperationCompleted.
            Me.InvokeAsync("CreateUser", New Object() {firstName, lastName, email, username, pass, countryCode, userNotificationStatus}, Me.CreateUserOperationCompleted, userState)
        End Sub

        ''' <summary>
        ''' Connects the base-class completion callback to the public event. arg is typed Object
        ''' only because the callback delegate's signature requires it.
        ''' </summary>
        Private Sub OnCreateUserOperationCompleted(ByVal arg As Object)
            ' CreateUserCompletedEvent is the backing field VB creates for the CreateUserCompleted
            ' event. With no subscribers it is Nothing, and the reply is dropped without building
            ' event arguments.
            If (Not (Me.CreateUserCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' A failed or cancelled call still raises the event. In that case Error or
                ' Cancelled is set on the arguments, and no exception is thrown here.
                RaiseEvent CreateUserCompleted(Me, New CreateUserCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Wrapped, literal document style: the seven arguments are sent as child elements of one
        ''' request element named after the method, in the request namespace. The attribute's first
        ''' argument is the SOAPAction header value.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.lorravo.com/SetupSecureQuestion", RequestNamespace:="http://www.lorravo.com/", ResponseNamespace:="http://www.lorravo.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function SetupSecureQuestion(ByVal id1 As String, ByVal id2 As String, ByVal id3 As String, ByVal content1 As String, ByVal content2 As String, ByVal content3 As String, ByVal sessionToken As String) As Integer
            ' Blocks the calling thread until the reply arrives, and a server fault is thrown here
            ' as an exception. The array order is id1, id2, id3, then content1, content2,
            ' content3, then sessionToken, matching the declaration.
            Dim results() As Object = Me.Invoke("SetupSecureQuestion", New Object() {id1, id2, id3, content1, content2, content3, sessionToken})
            Return CType(results(0), Integer)
        End Function

        ''' <summary>
        ''' Non-blocking start for SetupSecureQuestion. The array must repeat the synchronous
        ''' method's parameter order, since BeginInvoke finds that method by the name string and
        ''' serializes positionally.
        ''' </summary>
        Public Function BeginSetupSecureQuestion(ByVal id1 As String, ByVal id2 As String, ByVal id3 As String, ByVal content1 As String, ByVal content2 As String, ByVal content3 As String, ByVal sessionToken As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("SetupSecureQuestion", New Object() {id1, id2, id3, content1, content2, content3, sessionToken}, callback, asyncState)
        End Function

        ''' <summary>
        ''' Takes the IAsyncResult returned by BeginSetupSecureQuestion. EndInvoke waits for
        ''' completion and rethrows a fault from the server.
        ''' </summary>
        Public Function EndSetupSecureQuestion(ByVal asyncResult As System.IAsyncResult) As Integer
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0), Integer)
        End Function

        ''' <summary>
        ''' Delegates with userState Nothing, so subscribers of SetupSecureQuestionCompleted get no
        ''' state to match the reply against.
        ''' </summary>
        Public Overloads Sub SetupSecureQuestionAsync(ByVal id1 As String, ByVal id2 As String, ByVal id3 As String, ByVal content1 As String, ByVal content2 As String, ByVal content3 As String, ByVal sessionToken As String)
            Me.SetupSecureQuestionAsync(id1, id2, id3, content1, content2, content3, sessionToken, Nothing)
        End Sub

        ''' <summary>
        ''' Event-based form. The Integer result is delivered through SetupSecureQuestionCompleted,
        ''' and nothing is returned to the caller.
        ''' </summary>
        Public Overloads Sub SetupSecureQuestionAsync(ByVal id1 As String, ByVal id2 As String, ByVal id3 As String, ByVal content1 As String, ByVal content2 As String, ByVal content3 As String, ByVal sessionToken As String, ByVal userState As Object)
            ' Lazily caches the completion delegate in SetupSecureQuestionOperationCompleted, so
            ' later calls reuse it.
            If (Me.SetupSecureQuestionOperationCompleted Is Nothing) Then
                Me.SetupSecureQuestionOperationCompleted = AddressOf Me.OnSetupSecureQuestionOperationCompleted
            End If
            ' The same seven-element array as the synchronous call. A mismatch in count or order
            ' would misplace arguments in the request.
            Me.InvokeAsync("SetupSecureQuestion", New Object() {id1, id2, id3, content1, content2, content3, sessionToken}, Me.SetupSecureQuestionOperationCompleted, userState)
        End Sub

        ''' <summary>
        ''' Runs when InvokeAsync finishes and turns the untyped completion data into
        ''' SetupSecureQuestionCompletedEventArgs.
        ''' </summary>
        Private Sub OnSetupSecureQuestionOperationCompleted(ByVal arg As Object)
            ' Skips all work when no handler is attached to SetupSecureQuestionCompleted.
            If (Not (Me.SetupSecureQuestionCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The Results array is passed on whole, so the typed arguments class reads the
                ' return value from its first slot.
                RaiseEvent SetupSecureQuestionCompleted(Me, New SetupSecureQuestionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' The reply is read into a System.Data.DataSet, so its tables and rows travel inside the
        ''' SOAP body. Only the session token is sent.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.lorravo.com/GetTransactionOriginData", RequestNamespace:="http://www.lorravo.com/", ResponseNamespace:="http://www.lorravo.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function GetTransactionOriginData(ByVal sessionToken As String) As System.Data.DataSet
            ' Blocks until the server answers, and a fault surfaces as an exception.
            Dim results() As Object = Me.Invoke("GetTransactionOriginData", New Object() {sessionToken})
            ' CType here is a reference cast: a Nothing result passes through as Nothing, so
            ' callers reading Tables need to check for it first.
            Return CType(results(0), System.Data.DataSet)
        End Function

        ''' <summary>
        ''' One-argument array. sessionToken is the only value sent, and callback and asyncState
        ''' belong to the IAsyncResult pattern and are not transmitted.
        ''' </summary>
        Public Function BeginGetTransactionOriginData(ByVal sessionToken As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("GetTransactionOriginData", New Object() {sessionToken}, callback, asyncState)
        End Function

        ''' <summary>
        ''' Waits for and returns the DataSet begun by BeginGetTransactionOriginData, and rethrows
        ''' any call failure.
        ''' </summary>
        Public Function EndGetTransactionOriginData(ByVal asyncResult As System.IAsyncResult) As System.Data.DataSet
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0), System.Data.DataSet)
        End Function

        ''' <summary>
        ''' Same as the two-argument overload with no userState.
        ''' </summary>
        Public Overloads Sub GetTransactionOriginDataAsync(ByVal sessionToken As String)
            Me.GetTransactionOriginDataAsync(sessionToken, Nothing)
        End Sub

        ''' <summary>
        ''' Completion arrives through GetTransactionOriginDataCompleted. The delegate field is
        ''' filled on first use and reused afterwards.
        ''' </summary>
        Public Overloads Sub GetTransactionOriginDataAsync(ByVal sessionToken As String, ByVal userState As Object)
            If (Me.GetTransactionOriginDataOperationCompleted Is Nothing) Then
                Me.GetTransactionOriginDataOperationCompleted = AddressOf Me.OnGetTransactionOriginDataOperationCompleted
            End If
            Me.InvokeAsync("GetTransactionOriginData", New Object() {sessionToken}, Me.GetTransactionOriginDataOperationCompleted, userState)
        End Sub

        ''' <summary>
        ''' Turns the completion callback into the typed GetTransactionOriginDataCompleted event.
        ''' </summary>
        Private Sub OnGetTransactionOriginDataOperationCompleted(ByVal arg As Object)
            ' No subscribers means the backing event field is Nothing, so the DataSet result is
            ' discarded unread.
            If (Not (Me.GetTransactionOriginDataCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetTransactionOriginDataCompleted(Me, New GetTransactionOriginDataCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Sends only the session token and receives an Integer, whose meaning is decided by the
        ''' server.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.lorravo.com/VerifySessionToken", RequestNamespace:="http://www.lorravo.com/", ResponseNamespace:="http://www.lorravo.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function VerifySessionToken(ByVal sessionToken As String) As Integer
            ' Synchronous round trip. A transport or SOAP error throws here instead of producing a
            ' return code.
            Dim results() As Object = Me.Invoke("VerifySessionToken", New Object() {sessionToken})
            ' As with the other Integer casts, a Nothing value would come back as 0.
            Return CType(results(0), Integer)
        End Function

        ''' <summary>
        ''' Non-blocking form of VerifySessionToken. The caller must later pass the returned
        ''' IAsyncResult to EndVerifySessionToken to get the code or the error.
        ''' </summary>
        Public Function BeginVerifySessionToken(ByVal sessionToken As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("VerifySessionToken", New Object() {sessionToken}, callback, asyncState)
        End Function

        ''' <summary>
        ''' Blocks if the call is still running, then returns the Integer from the first result
        ''' slot.
        ''' </summary>
        Public Function EndVerifySessionToken(ByVal asyncResult As System.IAsyncResult) As Integer
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0), Integer)
        End Function

        ''' <summary>
        ''' userState Nothing. Use the other overload to tell concurrent checks apart in the event.
        ''' </summary>
        Public Overloads Sub VerifySessionTokenAsync(ByVal sessionToken As String)
            Me.VerifySessionTokenAsync(sessionToken, Nothing)
        End Sub

        ''' <summary>
        ''' Result is delivered by VerifySessionTokenCompleted. userState also identifies this call
        ''' for the base CancelAsync.
        ''' </summary>
        Public Overloads Sub VerifySessionTokenAsync(ByVal sessionToken As String, ByVal userState As Object)
            ' Delegate creation happens once per client instance, on the first asynchronous
            ' VerifySessionToken call.
            If (Me.VerifySessionTokenOperationCompleted Is Nothing) Then
                Me.VerifySessionTokenOperationCompleted = AddressOf Me.OnVerifySessionTokenOperationCompleted
            End If
            Me.InvokeAsync("VerifySessionToken", New Object() {sessionToken}, Me.VerifySessionTokenOperationCompleted, userState)
        End Sub

        ''' <summary>
        ''' Runs in the synchronization context captured by InvokeAsync, so subscribers run in that
        ''' context too.
        ''' </summary>
        Private Sub OnVerifySessionTokenOperationCompleted(ByVal arg As Object)
            ' Guard against building event arguments when nothing listens.
            If (Not (Me.VerifySessionTokenCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent VerifySessionTokenCompleted(Me, New VerifySessionTokenCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Same request and result shape as GetDownloadHistory. Only the operation name and
        ''' SOAPAction differ, so any difference in content comes from the server.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.lorravo.com/GetDownloadHistoryLegacy", RequestNamespace:="http://www.lorravo.com/", ResponseNamespace:="http://www.lorravo.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function GetDownloadHistoryLegacy(ByVal sessionToken As String) As System.Data.DataSet
            ' The operation string must match the method name exactly, because Invoke looks the
            ' method up by it to get the SOAP metadata.
            Dim results() As Object = Me.Invoke("GetDownloadHistoryLegacy", New Object() {sessionToken})
            Return CType(results(0), System.Data.DataSet)
        End Function

        ''' <summary>
        ''' Async start. The single-element array carries only the session token.
        ''' </summary>
        Public Function BeginGetDownloadHistoryLegacy(ByVal sessionToken As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("GetDownloadHistoryLegacy", New Object() {sessionToken}, callback, asyncState)
        End Function

        ''' <summary>
        ''' Returns the DataSet or Nothing, and rethrows any error recorded during the call.
        ''' </summary>
        Public Function EndGetDownloadHistoryLegacy(ByVal asyncResult As System.IAsyncResult) As System.Data.DataSet
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0), System.Data.DataSet)
        End Function

        Public Overloads Sub GetDownloadHistoryLegacyAsync(ByVal sessionToken As String)
            Me.GetDownloadHistoryLegacyAsync(sessionToken, Nothing)
        End Sub

        ''' <summary>
        ''' The completion delegate is cached in GetDownloadHistoryLegacyOperationCompleted and
        ''' shared by all later calls on this instance.
        ''' </summary>
        Public Overloads Sub GetDownloadHistoryLegacyAsync(ByVal sessionToken As String, ByVal userState As Object)
            If (Me.GetDownloadHistoryLegacyOperationCompleted Is Nothing) Then
                Me.GetDownloadHistoryLegacyOperationCompleted = AddressOf Me.OnGetDownloadHistoryLegacyOperationCompleted
            End If
            Me.InvokeAsync("GetDownloadHistoryLegacy", New Object() {sessionToken}, Me.GetDownloadHistoryLegacyOperationCompleted, userState)
        End Sub

        ''' <summary>
        ''' Converts InvokeCompletedEventArgs into GetDownloadHistoryLegacyCompletedEventArgs for
        ''' subscribers.
        ''' </summary>
        Private Sub OnGetDownloadHistoryLegacyOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetDownloadHistoryLegacyCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetDownloadHistoryLegacyCompleted(Me, New GetDownloadHistoryLegacyCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Session-token form of the download history query. The reply is a DataSet, possibly
        ''' Nothing.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.lorravo.com/GetDownloadHistory", RequestNamespace:="http://www.lorravo.com/", ResponseNamespace:="http://www.lorravo.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function GetDownloadHistory(ByVal sessionToken As String) As System.Data.DataSet
            ' Blocking call. The single argument becomes one child element of the wrapped request.
            Dim results() As Object = Me.Invoke("GetDownloadHistory", New Object() {sessionToken})
            Return CType(results(0), System.Data.DataSet)
        End Function

        ''' <summary>
        ''' Begins GetDownloadHistory. The reply must be collected with EndGetDownloadHistory.
        ''' </summary>
        Public Function BeginGetDownloadHistory(ByVal sessionToken As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("GetDownloadHistory", New Object() {sessionToken}, callback, asyncState)
        End Function

        ''' <summary>
        ''' Blocks until complete. Errors from the call are thrown here.
        ''' </summary>
        Public Function EndGetDownloadHistory(ByVal asyncResult As System.IAsyncResult) As System.Data.DataSet
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0), System.Data.DataSet)
        End Function

        Public Overloads Sub GetDownloadHistoryAsync(ByVal sessionToken As String)
            Me.GetDownloadHistoryAsync(sessionToken, Nothing)
        End Sub

        ''' <summary>
        ''' Event-based form. GetDownloadHistoryCompleted carries the DataSet, the error and the
        ''' cancel flag.
        ''' </summary>
        Public Overloads Sub GetDownloadHistoryAsync(ByVal sessionToken As String, ByVal userState As Object)
            If (Me.GetDownloadHistoryOperationCompleted Is Nothing) Then
                Me.GetDownloadHistoryOperationCompleted = AddressOf Me.OnGetDownloadHistoryOperationCompleted
            End If
            Me.InvokeAsync("GetDownloadHistory", New Object() {sessionToken}, Me.GetDownloadHistoryOperationCompleted, userState)
        End Sub

        ''' <summary>
        ''' Forwards completion to GetDownloadHistoryCompleted when it has handlers.
        ''' </summary>
        Private Sub OnGetDownloadHistoryOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetDownloadHistoryCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetDownloadHistoryCompleted(Me, New GetDownloadHistoryCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Differs from GetDownloadHistory only in taking an access token instead of a session
        ''' token, and in its operation name.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.lorravo.com/GetDownloadHistoryWithAccessToken", RequestNamespace:="http://www.lorravo.com/", ResponseNamespace:="http://www.lorravo.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function GetDownloadHistoryWithAccessToken(ByVal accessToken As String) As System.Data.DataSet
            ' The token goes out under the parameter name accessToken, because the wrapped style
            ' names elements after the parameters.
            Dim results() As Object = Me.Invoke("GetDownloadHistoryWithAccessToken", New Object() {accessToken})
            Return CType(results(0), System.Data.DataSet)
        End Function

        ''' <summary>
        ''' Non-blocking start. The access token is the only value sent.
        ''' </summary>
        Public Function BeginGetDownloadHistoryWithAccessToken(ByVal accessToken As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("GetDownloadHistoryWithAccessToken", New Object() {accessToken}, callback, asyncState)
        End Function

        ''' <summary>
        ''' Rethrows any failure and otherwise returns the DataSet reference from the first slot.
        ''' </summary>
        Public Function EndGetDownloadHistoryWithAccessToken(ByVal asyncResult As System.IAsyncResult) As System.Data.DataSet
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0), System.Data.DataSet)
        End Function

        Public Overloads Sub GetDownloadHistoryWithAccessTokenAsync(ByVal accessToken As String)
            Me.GetDownloadHistoryWithAccessTokenAsync(accessToken, Nothing)
        End Sub

        ''' <summary>
        ''' The result is delivered through GetDownloadHistoryWithAccessTokenCompleted, raised in
        ''' the caller's captured context.
        ''' </summary>
        Public Overloads Sub GetDownloadHistoryWithAccessTokenAsync(ByVal accessToken As String, ByVal userState As Object)
            If (Me.GetDownloadHistoryWithAccessTokenOperationCompleted Is Nothing) Then
                Me.GetDownloadHistoryWithAccessTokenOperationCompleted = AddressOf Me.OnGetDownloadHistoryWithAccessTokenOperationCompleted
            End If
            Me.InvokeAsync("GetDownloadHistoryWithAccessToken", New Object() {accessToken}, Me.GetDownloadHistoryWithAccessTokenOperationCompleted, userState)
        End Sub

        ''' <summary>
        ''' Raises the typed event, or does nothing if no handler is attached.
        ''' </summary>
        Private Sub OnGetDownloadHistoryWithAccessTokenOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetDownloadHistoryWithAccessTokenCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetDownloadHistoryWithAccessTokenCompleted(Me, New GetDownloadHistoryWithAccessTokenCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Takes two arrays that are serialized as separate repeated elements, one of Integers and
        ''' one of Strings, and receives an Integer array back. For example, {5, 7} and {"a", "b"}
        ''' are sent as two independent lists, and the client itself does no pairing or length
        ''' check.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.lorravo.com/SetTransactionBulkLegacy", RequestNamespace:="http://www.lorravo.com/", ResponseNamespace:="http://www.lorravo.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function SetTransactionBulkLegacy(ByVal sessionToken As String, ByVal transactionOriginID() As Integer, ByVal externalID() As String) As Integer()
            ' Three arguments: the token and the two arrays, in declaration order.
            Dim results() As Object = Me.Invoke("SetTransactionBulkLegacy", New Object() {sessionToken, transactionOriginID, externalID})
            ' A reference cast. The array is returned as the deserializer built it and may be
            ' Nothing.
            Return CType(results(0), Integer())
        End Function

        ''' <summary>
        ''' Begins the bulk call. The arrays are held by the argument array until they are
        ''' serialized.
        ''' </summary>
        Public Function BeginSetTransactionBulkLegacy(ByVal sessionToken As String, ByVal transactionOriginID() As Integer, ByVal externalID() As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("SetTransactionBulkLegacy", New Object() {sessionToken, transactionOriginID, externalID}, callback, asyncState)
        End Function

        ''' <summary>
        ''' Blocks until the reply arrives, then returns the Integer array from the first result
        ''' slot.
        ''' </summary>
        Public Function EndSetTransactionBulkLegacy(ByVal asyncResult As System.IAsyncResult) As Integer()
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0), Integer())
        End Function

        Public Overloads Sub SetTransactionBulkLegacyAsync(ByVal sessionToken As String, ByVal transactionOriginID() As Integer, ByVal externalID() As String)
            Me.SetTransactionBulkLegacyAsync(sessionToken, transactionOriginID, externalID, Nothing)
        End Sub

        ''' <summary>
        ''' Array results are delivered through SetTransactionBulkLegacyCompleted. userState also
        ''' serves as the cancellation key.
        ''' </summary>
        Public Overloads Sub SetTransactionBulkLegacyAsync(ByVal sessionToken As String, ByVal transactionOriginID() As Integer, ByVal externalID() As String, ByVal userState As Object)
            If (Me.SetTransactionBulkLegacyOperationCompleted Is Nothing) Then
                Me.SetTransactionBulkLegacyOperationCompleted = AddressOf Me.OnSetTransactionBulkLegacyOperationCompleted
            End If
            Me.InvokeAsync("SetTransactionBulkLegacy", New Object() {sessionToken, transactionOriginID, externalID}, Me.SetTransactionBulkLegacyOperationCompleted, userState)
        End Sub

        ''' <summary>
        ''' Turns the completion callback into the SetTransactionBulkLegacyCompleted event, carrying
        ''' the Integer array result.
        ''' </summary>
        Private Sub OnSetTransactionBulkLegacyOperationCompleted(ByVal arg As Object)
            If (Not (Me.SetTransactionBulkLegacyCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent SetTransactionBulkLegacyCompleted(Me, New SetTransactionBulkLegacyCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Single-item counterpart of the bulk call: one Integer and one String in, one Integer
        ''' out.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.lorravo.com/SetTransaction", RequestNamespace:="http://www.lorravo.com/", ResponseNamespace:="http://www.lorravo.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function SetTransaction(ByVal sessionToken As String, ByVal transactionOriginID As Integer, ByVal externalID As String) As Integer
            ' The boxed transactionOriginID travels as an xs:int element between the token and the
            ' external ID.
            Dim results() As Object = Me.Invoke("SetTransaction", New Object() {sessionToken, transactionOriginID, externalID})
            Return CType(results(0), Integer)
        End Function

        ''' <summary>
        ''' Non-blocking start with the same three values in the same order.
        ''' </summary>
        Public Function BeginSetTransaction(ByVal sessionToken As String, ByVal transactionOriginID As Integer, ByVal externalID As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("SetTransaction", New Object() {sessionToken, transactionOriginID, externalID}, callback, asyncState)
        End Function

        ''' <summary>
        ''' Completes the call begun by BeginSetTransaction, and rethrows any fault.
        ''' </summary>
        Public Function EndSetTransaction(ByVal asyncResult As System.IAsyncResult) As Integer
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0), Integer)
        End Function

        Public Overloads Sub SetTransactionAsync(ByVal sessionToken As String, ByVal transactionOriginID As Integer, ByVal externalID As String)
            Me.SetTransactionAsync(sessionToken, transactionOriginID, externalID, Nothing)
        End Sub

        ''' <summary>
        ''' The event-based form reports through SetTransactionCompleted, with the cached delegate
        ''' created on first use.
        ''' </summary>
        Public Overloads Sub SetTransactionAsync(ByVal sessionToken As String, ByVal transactionOriginID As Integer, ByVal externalID As String, ByVal userState As Object)
            If (Me.SetTransactionOperationCompleted Is Nothing) Then
                Me.SetTransactionOperationCompleted = AddressOf Me.OnSetTransactionOperationCompleted
            End If
            Me.InvokeAsync("SetTransaction", New Object() {sessionToken, transactionOriginID, externalID}, Me.SetTransactionOperationCompleted, userState)
        End Sub

        ''' <summary>
        ''' Raises SetTransactionCompleted only when subscribers exist.
        ''' </summary>
        Private Sub OnSetTransactionOperationCompleted(ByVal arg As Object)
            If (Not (Me.SetTransactionCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent SetTransactionCompleted(Me, New SetTransactionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' loginSource is an enum and is serialized as its member name, not its number. The reply
        ''' is read into WebResultOfChartAccess.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.lorravo.com/GetUserChartsSubscriptionAccess", RequestNamespace:="http://www.lorravo.com/", ResponseNamespace:="http://www.lorravo.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function GetUserChartsSubscriptionAccess(ByVal sessionToken As String, ByVal loginSource As LoginSource) As WebResultOfChartAccess
            ' The order is sessionToken, then loginSource, matching the declaration that the base
            ' class reads.
            Dim results() As Object = Me.Invoke("GetUserChartsSubscriptionAccess", New Object() {sessionToken, loginSource})
            Return CType(results(0), WebResultOfChartAccess)
        End Function

        ''' <summary>
        ''' Asynchronous start. Both the token and the enum value go into the request array.
        ''' </summary>
        Public Function BeginGetUserChartsSubscriptionAccess(ByVal sessionToken As String, ByVal loginSource As LoginSource, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("GetUserChartsSubscriptionAccess", New Object() {sessionToken, loginSource}, callback, asyncState)
        End Function

        ''' <summary>
        ''' Waits for the call and casts the first slot to WebResultOfChartAccess. A Nothing value
        ''' passes through unchanged.
        ''' </summary>
        Public Function EndGetUserChartsSubscriptionAccess(ByVal asyncResult As System.IAsyncResult) As WebResultOfChartAccess
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0), WebResultOfChartAccess)
        End Function

        Public Overloads Sub GetUserChartsSubscriptionAccessAsync(ByVal sessionToken As String, ByVal loginSource As LoginSource)
            Me.GetUserChartsSubscriptionAccessAsync(sessionToken, loginSource, Nothing)
        End Sub

        ''' <summary>
        ''' The result is delivered through GetUserChartsSubscriptionAccessCompleted. The delegate
        ''' is cached after its first creation.
        ''' </summary>
        Public Overloads Sub GetUserChartsSubscriptionAccessAsync(ByVal sessionToken As String, ByVal loginSource As LoginSource, ByVal userState As Object)
            If (Me.GetUserChartsSubscriptionAccessOperationCompleted Is Nothing) Then
                Me.GetUserChartsSubscriptionAccessOperationCompleted = AddressOf Me.OnGetUserChartsSubscriptionAccessOperationCompleted
            End If
            Me.InvokeAsync("GetUserChartsSubscriptionAccess", New Object() {sessionToken, loginSource}, Me.GetUserChartsSubscriptionAccessOperationCompleted, userState)
        End Sub

        ''' <summary>
        ''' Copies the completion data into the typed arguments for
        ''' GetUserChartsSubscriptionAccessCompleted.
        ''' </summary>
        Private Sub OnGetUserChartsSubscriptionAccessOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetUserChartsSubscriptionAccessCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetUserChartsSubscriptionAccessCompleted(Me, New GetUserChartsSubscriptionAccessCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Takes a single token instead of a session token plus login source, and returns the same
        ''' WebResultOfChartAccess type.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.lorravo.com/GetUserChartsSubscriptionAccessLegacy", RequestNamespace:="http://www.lorravo.com/", ResponseNamespace:="http://www.lorravo.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function GetUserChartsSubscriptionAccessLegacy(ByVal token As String) As WebResultOfChartAccess
            ' Blocking call. A fault throws here.
            Dim results() As Object = Me.Invoke("GetUserChartsSubscriptionAccessLegacy", New Object() {token})
            Return CType(results(0), WebResultOfChartAccess)
        End Function

        ''' <summary>
        ''' Non-blocking form. Only the token is sent.
        ''' </summary>
        Public Function BeginGetUserChartsSubscriptionAccessLegacy(ByVal token As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("GetUserChartsSubscriptionAccessLegacy", New Object() {token}, callback, asyncState)
        End Function

        ''' <summary>
        ''' Blocks until done, then returns the deserialized WebResultOfChartAccess or Nothing.
        ''' </summary>
        Public Function EndGetUserChartsSubscriptionAccessLegacy(ByVal asyncResult As System.IAsyncResult) As WebResultOfChartAccess
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0), WebResultOfChartAccess)
        End Function

        Public Overloads Sub GetUserChartsSubscriptionAccessLegacyAsync(ByVal token As String)
            Me.GetUserChartsSubscriptionAccessLegacyAsync(token, Nothing)
        End Sub

        ''' <summary>
        ''' Same lazy-delegate pattern as the other Async methods. Completion goes to
        ''' OnGetUserChartsSubscriptionAccessLegacyOperationCompleted.
        ''' </summary>
        Public Overloads Sub GetUserChartsSubscriptionAccessLegacyAsync(ByVal token As String, ByVal userState As Object)
            If (Me.GetUserChartsSubscriptionAccessLegacyOperationCompleted Is Nothing) Then
                Me.GetUserChartsSubscriptionAccessLegacyOperationCompleted = AddressOf Me.OnGetUserChartsSubscriptionAccessLegacyOperationCompleted
            End If
            ' Returns immediately. The reply, error or cancellation is reported later through the
            ' cached delegate with userState attached.
            Me.InvokeAsync("GetUserChartsSubscriptionAccessLegacy", New Object() {token}, Me.GetUserChartsSubscriptionAccessLegacyOperationCompleted, userState)
        End Sub

    End Class

End Namespace
