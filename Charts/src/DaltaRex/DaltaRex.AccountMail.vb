' Wraps a SOAP web service's account, mail, login and download operations as client calls on the
' SoapHttpClientProtocol base class. Each operation here is exposed as a blocking call and, for
' all but LogInWithUserKey, as a Begin/End pair and an event-based Async pair that reports through
' a Completed event. Every path packs the arguments into an Object array in the order the service
' expects and passes it, with the operation name, to Invoke, BeginInvoke or InvokeAsync; element
' zero of the returned array is then cast to the declared result type. Each Async operation keeps
' one callback delegate field, created on first use, that converts the base completion arguments
' into a typed event. A Begin call must be finished by the matching End call with the same
' IAsyncResult to obtain the result or the error.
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
        
        ''' <summary>
        ''' Runs when an InvokeAsync of LogOut finishes, on the context captured at the start of
        ''' that call. The handler check on the event's backing field skips the cast and the
        ''' allocation of typed arguments when nobody listens, so with no subscriber the result and
        ''' any error are simply dropped.
        ''' </summary>
        Private Sub OnLogOutOperationCompleted(ByVal arg As Object)
            If (Not (Me.LogOutCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Error, Cancelled and UserState are passed through unchanged, so a handler must
                ' inspect Error before using the result and can use UserState to match this
                ' completion to the call that started it.
                RaiseEvent LogOutCompleted(Me, New LogOutCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.lorravo.com/SendActivationEmailToUser", RequestNamespace:="http://www.lorravo.com/", ResponseNamespace:="http://www.lorravo.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SendActivationEmailToUser(ByVal userKey As String) As Integer
            ' Invoke blocks the calling thread until the response arrives, and a SOAP fault or
            ' transport failure surfaces here as an exception. The operation name string must
            ' match this method's name, because the base class finds the method by that name to
            ' read its SoapDocumentMethod attribute; renaming one without the other breaks the
            ' call.
            Dim results() As Object = Me.Invoke("SendActivationEmailToUser", New Object() {userKey})
            ' With the wrapped parameter style the service returns a single element, so element
            ' zero holds the whole result; if it cannot convert to Integer the CType throws
            ' InvalidCastException.
            Return CType(results(0),Integer)
        End Function
        
        '''<remarks/>
        Public Function BeginSendActivationEmailToUser(ByVal userKey As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Returns at once without waiting; the callback, if given, runs on a worker thread
            ' when the response arrives, and asyncState is handed back through
            ' IAsyncResult.AsyncState.
            Return Me.BeginInvoke("SendActivationEmailToUser", New Object() {userKey}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndSendActivationEmailToUser(ByVal asyncResult As System.IAsyncResult) As Integer
            ' EndInvoke waits if the call has not finished yet, and any exception raised during
            ' the call is thrown here rather than from the Begin method.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),Integer)
        End Function
        
        '''<remarks/>
        Public Overloads Sub SendActivationEmailToUserAsync(ByVal userKey As String)
            ' Passes Nothing as the state, so a Completed handler cannot tell this call apart from
            ' other pending SendActivationEmailToUser calls.
            Me.SendActivationEmailToUserAsync(userKey, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub SendActivationEmailToUserAsync(ByVal userKey As String, ByVal userState As Object)
            ' The delegate is created only on the first Async call and then reused, so all
            ' SendActivationEmailToUser async calls on this instance share one completion routine.
            If (Me.SendActivationEmailToUserOperationCompleted Is Nothing) Then
                Me.SendActivationEmailToUserOperationCompleted = AddressOf Me.OnSendActivationEmailToUserOperationCompleted
            End If
            ' InvokeAsync records the caller's synchronization context, so the completion routine
            ' is posted back to it, for example to the UI thread of a forms client.
            Me.InvokeAsync("SendActivationEmailToUser", New Object() {userKey}, Me.SendActivationEmailToUserOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Converts the untyped completion argument into
        ''' SendActivationEmailToUserCompletedEventArgs so handlers get the Integer result through a
        ''' typed class; without a subscriber the outcome is discarded.
        ''' </summary>
        Private Sub OnSendActivationEmailToUserOperationCompleted(ByVal arg As Object)
            If (Not (Me.SendActivationEmailToUserCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent SendActivationEmailToUserCompleted(Me, New SendActivationEmailToUserCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.lorravo.com/SendActivationEmailToUser2", RequestNamespace:="http://www.lorravo.com/", ResponseNamespace:="http://www.lorravo.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SendActivationEmailToUser2(ByVal userKey As String, ByVal accountType As String) As Integer
            ' The argument order userKey then accountType must match the element order of the
            ' service's request; swapping the two values still compiles since both are String.
            Dim results() As Object = Me.Invoke("SendActivationEmailToUser2", New Object() {userKey, accountType})
            Return CType(results(0),Integer)
        End Function
        
        '''<remarks/>
        Public Function BeginSendActivationEmailToUser2(ByVal userKey As String, ByVal accountType As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Same two values in the same order as the blocking call; the result is only available
            ' by passing the returned IAsyncResult to EndSendActivationEmailToUser2.
            Return Me.BeginInvoke("SendActivationEmailToUser2", New Object() {userKey, accountType}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndSendActivationEmailToUser2(ByVal asyncResult As System.IAsyncResult) As Integer
            ' Must receive the IAsyncResult from BeginSendActivationEmailToUser2, because
            ' EndInvoke returns whatever that call produced and a result from another operation
            ' would be cast to Integer.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),Integer)
        End Function
        
        '''<remarks/>
        Public Overloads Sub SendActivationEmailToUser2Async(ByVal userKey As String, ByVal accountType As String)
            ' Forwards with Nothing as state, which leaves concurrent calls of this operation
            ' indistinguishable in the Completed handler.
            Me.SendActivationEmailToUser2Async(userKey, accountType, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub SendActivationEmailToUser2Async(ByVal userKey As String, ByVal accountType As String, ByVal userState As Object)
            ' Lazy creation keeps a single delegate per operation for the life of this proxy
            ' instance.
            If (Me.SendActivationEmailToUser2OperationCompleted Is Nothing) Then
                Me.SendActivationEmailToUser2OperationCompleted = AddressOf Me.OnSendActivationEmailToUser2OperationCompleted
            End If
            Me.InvokeAsync("SendActivationEmailToUser2", New Object() {userKey, accountType}, Me.SendActivationEmailToUser2OperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises SendActivationEmailToUser2Completed only when a handler is attached; the Integer
        ''' result stays inside the typed event arguments.
        ''' </summary>
        Private Sub OnSendActivationEmailToUser2OperationCompleted(ByVal arg As Object)
            If (Not (Me.SendActivationEmailToUser2CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent SendActivationEmailToUser2Completed(Me, New SendActivationEmailToUser2CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.lorravo.com/SendPasswordToUser", RequestNamespace:="http://www.lorravo.com/", ResponseNamespace:="http://www.lorravo.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SendPasswordToUser(ByVal userID As Integer) As Integer
            ' The Integer userID is boxed into the Object array and serialized as a number, unlike
            ' the String key taken by most other operations in this class.
            Dim results() As Object = Me.Invoke("SendPasswordToUser", New Object() {userID})
            Return CType(results(0),Integer)
        End Function
        
        '''<remarks/>
        Public Function BeginSendPasswordToUser(ByVal userID As Integer, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' The async state object is not sent to the service; it only travels with the
            ' IAsyncResult for the caller's own use.
            Return Me.BeginInvoke("SendPasswordToUser", New Object() {userID}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndSendPasswordToUser(ByVal asyncResult As System.IAsyncResult) As Integer
            ' Exceptions from SendPasswordToUser appear at this point, not when the Begin call
            ' returns.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),Integer)
        End Function
        
        '''<remarks/>
        Public Overloads Sub SendPasswordToUserAsync(ByVal userID As Integer)
            ' Supplies Nothing as state for callers that need no correlation between call and
            ' completion.
            Me.SendPasswordToUserAsync(userID, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub SendPasswordToUserAsync(ByVal userID As Integer, ByVal userState As Object)
            ' Created once per instance, then reused by every later SendPasswordToUserAsync call.
            If (Me.SendPasswordToUserOperationCompleted Is Nothing) Then
                Me.SendPasswordToUserOperationCompleted = AddressOf Me.OnSendPasswordToUserOperationCompleted
            End If
            ' The boxed userID travels to the service exactly as in the blocking call; the outcome
            ' comes back through SendPasswordToUserCompleted.
            Me.InvokeAsync("SendPasswordToUser", New Object() {userID}, Me.SendPasswordToUserOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Wraps Results, Error, Cancelled and UserState into SendPasswordToUserCompletedEventArgs
        ''' and raises the event when someone listens.
        ''' </summary>
        Private Sub OnSendPasswordToUserOperationCompleted(ByVal arg As Object)
            If (Not (Me.SendPasswordToUserCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent SendPasswordToUserCompleted(Me, New SendPasswordToUserCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.lorravo.com/SendUsernameToUser", RequestNamespace:="http://www.lorravo.com/", ResponseNamespace:="http://www.lorravo.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SendUsernameToUser(ByVal userKey As String) As Integer
            ' Takes a String key and returns the Integer found in element zero of the response.
            Dim results() As Object = Me.Invoke("SendUsernameToUser", New Object() {userKey})
            Return CType(results(0),Integer)
        End Function
        
        '''<remarks/>
        Public Function BeginSendUsernameToUser(ByVal userKey As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' BeginInvoke starts the request and returns; the caller may poll, wait on the handle,
            ' or use the callback.
            Return Me.BeginInvoke("SendUsernameToUser", New Object() {userKey}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndSendUsernameToUser(ByVal asyncResult As System.IAsyncResult) As Integer
            ' Casts element zero to Integer; a response holding another type fails here with
            ' InvalidCastException.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),Integer)
        End Function
        
        '''<remarks/>
        Public Overloads Sub SendUsernameToUserAsync(ByVal userKey As String)
            ' Convenience overload that passes Nothing as state.
            Me.SendUsernameToUserAsync(userKey, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub SendUsernameToUserAsync(ByVal userKey As String, ByVal userState As Object)
            ' Assigns the completion delegate only if none exists yet, so later calls skip this
            ' step.
            If (Me.SendUsernameToUserOperationCompleted Is Nothing) Then
                Me.SendUsernameToUserOperationCompleted = AddressOf Me.OnSendUsernameToUserOperationCompleted
            End If
            Me.InvokeAsync("SendUsernameToUser", New Object() {userKey}, Me.SendUsernameToUserOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Typed completion for SendUsernameToUser; with no subscriber the Integer result and any
        ''' error are lost.
        ''' </summary>
        Private Sub OnSendUsernameToUserOperationCompleted(ByVal arg As Object)
            If (Not (Me.SendUsernameToUserCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent SendUsernameToUserCompleted(Me, New SendUsernameToUserCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.lorravo.com/SendLoginDetailsToUser", RequestNamespace:="http://www.lorravo.com/", ResponseNamespace:="http://www.lorravo.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SendLoginDetailsToUser(ByVal userKey As String) As Integer
            ' Blocking call with a single String key; the Integer result comes from element zero
            ' of the response.
            Dim results() As Object = Me.Invoke("SendLoginDetailsToUser", New Object() {userKey})
            Return CType(results(0),Integer)
        End Function
        
        '''<remarks/>
        Public Function BeginSendLoginDetailsToUser(ByVal userKey As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Same operation name and argument array as the blocking call, started without
            ' waiting.
            Return Me.BeginInvoke("SendLoginDetailsToUser", New Object() {userKey}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndSendLoginDetailsToUser(ByVal asyncResult As System.IAsyncResult) As Integer
            ' Waits for and returns the SendLoginDetailsToUser result, throwing any error raised
            ' during the call.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),Integer)
        End Function
        
        '''<remarks/>
        Public Overloads Sub SendLoginDetailsToUserAsync(ByVal userKey As String)
            ' Delegates to the overload below with Nothing as state.
            Me.SendLoginDetailsToUserAsync(userKey, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub SendLoginDetailsToUserAsync(ByVal userKey As String, ByVal userState As Object)
            ' Ensures the shared SendLoginDetailsToUser completion delegate exists before
            ' InvokeAsync needs it.
            If (Me.SendLoginDetailsToUserOperationCompleted Is Nothing) Then
                Me.SendLoginDetailsToUserOperationCompleted = AddressOf Me.OnSendLoginDetailsToUserOperationCompleted
            End If
            Me.InvokeAsync("SendLoginDetailsToUser", New Object() {userKey}, Me.SendLoginDetailsToUserOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Turns the base completion arguments into SendLoginDetailsToUserCompletedEventArgs for
        ''' the event.
        ''' </summary>
        Private Sub OnSendLoginDetailsToUserOperationCompleted(ByVal arg As Object)
            If (Not (Me.SendLoginDetailsToUserCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent SendLoginDetailsToUserCompleted(Me, New SendLoginDetailsToUserCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.lorravo.com/GetExpiryDate", RequestNamespace:="http://www.lorravo.com/", ResponseNamespace:="http://www.lorravo.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetExpiryDate(ByVal sessionToken As String) As String
            ' The result is declared String rather than a date type, so any date parsing is left
            ' to the caller; a missing value from the service comes back as Nothing.
            Dim results() As Object = Me.Invoke("GetExpiryDate", New Object() {sessionToken})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Function BeginGetExpiryDate(ByVal sessionToken As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Starts GetExpiryDate with the session token and returns an IAsyncResult for the
            ' matching End call.
            Return Me.BeginInvoke("GetExpiryDate", New Object() {sessionToken}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndGetExpiryDate(ByVal asyncResult As System.IAsyncResult) As String
            ' Returns the String from element zero; CType passes Nothing through without error.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetExpiryDateAsync(ByVal sessionToken As String)
            ' Passes Nothing as state to the two-argument overload.
            Me.GetExpiryDateAsync(sessionToken, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetExpiryDateAsync(ByVal sessionToken As String, ByVal userState As Object)
            ' One delegate per operation, built on first use.
            If (Me.GetExpiryDateOperationCompleted Is Nothing) Then
                Me.GetExpiryDateOperationCompleted = AddressOf Me.OnGetExpiryDateOperationCompleted
            End If
            Me.InvokeAsync("GetExpiryDate", New Object() {sessionToken}, Me.GetExpiryDateOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises GetExpiryDateCompleted with the String result wrapped in typed arguments, only if
        ''' a handler exists.
        ''' </summary>
        Private Sub OnGetExpiryDateOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetExpiryDateCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetExpiryDateCompleted(Me, New GetExpiryDateCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.lorravo.com/SetPasswords", RequestNamespace:="http://www.lorravo.com/", ResponseNamespace:="http://www.lorravo.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SetPasswords(ByVal maxInt As Integer) As String
            ' The single Integer argument is sent as is; the call returns the String found in
            ' element zero of the response.
            Dim results() As Object = Me.Invoke("SetPasswords", New Object() {maxInt})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Function BeginSetPasswords(ByVal maxInt As Integer, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Asynchronous start of SetPasswords with the same single Integer argument.
            Return Me.BeginInvoke("SetPasswords", New Object() {maxInt}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndSetPasswords(ByVal asyncResult As System.IAsyncResult) As String
            ' Finishes SetPasswords and returns its String result or rethrows the call's error.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub SetPasswordsAsync(ByVal maxInt As Integer)
            ' Forwards with Nothing as state.
            Me.SetPasswordsAsync(maxInt, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub SetPasswordsAsync(ByVal maxInt As Integer, ByVal userState As Object)
            ' Creates the SetPasswords completion delegate only once per instance.
            If (Me.SetPasswordsOperationCompleted Is Nothing) Then
                Me.SetPasswordsOperationCompleted = AddressOf Me.OnSetPasswordsOperationCompleted
            End If
            Me.InvokeAsync("SetPasswords", New Object() {maxInt}, Me.SetPasswordsOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Wraps the completion into SetPasswordsCompletedEventArgs before raising the event.
        ''' </summary>
        Private Sub OnSetPasswordsOperationCompleted(ByVal arg As Object)
            If (Not (Me.SetPasswordsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent SetPasswordsCompleted(Me, New SetPasswordsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.lorravo.com/LoginExtendedLogging", RequestNamespace:="http://www.lorravo.com/", ResponseNamespace:="http://www.lorravo.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function LoginExtendedLogging(ByVal userID As Integer, ByVal REMOTE_ADDR As String, ByVal HTTP_USER_AGENT As String) As Integer
            ' The three values are sent in this order, userID then REMOTE_ADDR then
            ' HTTP_USER_AGENT, which must match the request's element order; the two strings are
            ' interchangeable at compile time, so swapping them is not caught.
            Dim results() As Object = Me.Invoke("LoginExtendedLogging", New Object() {userID, REMOTE_ADDR, HTTP_USER_AGENT})
            Return CType(results(0),Integer)
        End Function
        
        '''<remarks/>
        Public Function BeginLoginExtendedLogging(ByVal userID As Integer, ByVal REMOTE_ADDR As String, ByVal HTTP_USER_AGENT As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Same three arguments in the same order as the blocking call.
            Return Me.BeginInvoke("LoginExtendedLogging", New Object() {userID, REMOTE_ADDR, HTTP_USER_AGENT}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndLoginExtendedLogging(ByVal asyncResult As System.IAsyncResult) As Integer
            ' Returns the Integer result of LoginExtendedLogging after the call has finished.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),Integer)
        End Function
        
        '''<remarks/>
        Public Overloads Sub LoginExtendedLoggingAsync(ByVal userID As Integer, ByVal REMOTE_ADDR As String, ByVal HTTP_USER_AGENT As String)
            ' Passes Nothing as state with the three call arguments unchanged.
            Me.LoginExtendedLoggingAsync(userID, REMOTE_ADDR, HTTP_USER_AGENT, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub LoginExtendedLoggingAsync(ByVal userID As Integer, ByVal REMOTE_ADDR As String, ByVal HTTP_USER_AGENT As String, ByVal userState As Object)
            ' Reuses the LoginExtendedLogging completion delegate after the first call.
            If (Me.LoginExtendedLoggingOperationCompleted Is Nothing) Then
                Me.LoginExtendedLoggingOperationCompleted = AddressOf Me.OnLoginExtendedLoggingOperationCompleted
            End If
            Me.InvokeAsync("LoginExtendedLogging", New Object() {userID, REMOTE_ADDR, HTTP_USER_AGENT}, Me.LoginExtendedLoggingOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises LoginExtendedLoggingCompleted with the typed result when a handler is attached.
        ''' </summary>
        Private Sub OnLoginExtendedLoggingOperationCompleted(ByVal arg As Object)
            If (Not (Me.LoginExtendedLoggingCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent LoginExtendedLoggingCompleted(Me, New LoginExtendedLoggingCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.lorravo.com/VerifyAccessCode", RequestNamespace:="http://www.lorravo.com/", ResponseNamespace:="http://www.lorravo.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function VerifyAccessCode(ByVal strAccessCode As String) As String
            ' Sends the access code string and returns the String answer from element zero.
            Dim results() As Object = Me.Invoke("VerifyAccessCode", New Object() {strAccessCode})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Function BeginVerifyAccessCode(ByVal strAccessCode As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Starts VerifyAccessCode and returns immediately.
            Return Me.BeginInvoke("VerifyAccessCode", New Object() {strAccessCode}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndVerifyAccessCode(ByVal asyncResult As System.IAsyncResult) As String
            ' Completes VerifyAccessCode, rethrowing any error from the call.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub VerifyAccessCodeAsync(ByVal strAccessCode As String)
            ' Convenience overload with Nothing as state.
            Me.VerifyAccessCodeAsync(strAccessCode, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub VerifyAccessCodeAsync(ByVal strAccessCode As String, ByVal userState As Object)
            ' Lazily assigns the VerifyAccessCode completion delegate.
            If (Me.VerifyAccessCodeOperationCompleted Is Nothing) Then
                Me.VerifyAccessCodeOperationCompleted = AddressOf Me.OnVerifyAccessCodeOperationCompleted
            End If
            Me.InvokeAsync("VerifyAccessCode", New Object() {strAccessCode}, Me.VerifyAccessCodeOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Typed completion for VerifyAccessCode; nothing is raised when no handler is attached.
        ''' </summary>
        Private Sub OnVerifyAccessCodeOperationCompleted(ByVal arg As Object)
            If (Not (Me.VerifyAccessCodeCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent VerifyAccessCodeCompleted(Me, New VerifyAccessCodeCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.lorravo.com/ValidateDownload", RequestNamespace:="http://www.lorravo.com/", ResponseNamespace:="http://www.lorravo.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ValidateDownload(ByVal sessionToken As String, ByVal externalID As String, ByVal versionNumber As Integer, ByVal transactionOriginID As Integer) As String
            ' Four arguments are sent in this order: sessionToken, externalID, versionNumber,
            ' transactionOriginID; the two Integer values can be swapped without a compile error,
            ' so keep the order aligned with the service.
            Dim results() As Object = Me.Invoke("ValidateDownload", New Object() {sessionToken, externalID, versionNumber, transactionOriginID})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Function BeginValidateDownload(ByVal sessionToken As String, ByVal externalID As String, ByVal versionNumber As Integer, ByVal transactionOriginID As Integer, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Same four arguments and order as the blocking call.
            Return Me.BeginInvoke("ValidateDownload", New Object() {sessionToken, externalID, versionNumber, transactionOriginID}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndValidateDownload(ByVal asyncResult As System.IAsyncResult) As String
            ' Returns the String result of ValidateDownload once the request has finished.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub ValidateDownloadAsync(ByVal sessionToken As String, ByVal externalID As String, ByVal versionNumber As Integer, ByVal transactionOriginID As Integer)
            ' Forwards the four arguments with Nothing as state.
            Me.ValidateDownloadAsync(sessionToken, externalID, versionNumber, transactionOriginID, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub ValidateDownloadAsync(ByVal sessionToken As String, ByVal externalID As String, ByVal versionNumber As Integer, ByVal transactionOriginID As Integer, ByVal userState As Object)
            ' Creates the ValidateDownload completion delegate once and keeps it for later calls.
            If (Me.ValidateDownloadOperationCompleted Is Nothing) Then
                Me.ValidateDownloadOperationCompleted = AddressOf Me.OnValidateDownloadOperationCompleted
            End If
            Me.InvokeAsync("ValidateDownload", New Object() {sessionToken, externalID, versionNumber, transactionOriginID}, Me.ValidateDownloadOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Converts the completion into ValidateDownloadCompletedEventArgs for subscribers.
        ''' </summary>
        Private Sub OnValidateDownloadOperationCompleted(ByVal arg As Object)
            If (Not (Me.ValidateDownloadCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ValidateDownloadCompleted(Me, New ValidateDownloadCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.lorravo.com/GetAccountData", RequestNamespace:="http://www.lorravo.com/", ResponseNamespace:="http://www.lorravo.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetAccountData(ByVal sessionToken As String) As System.Data.DataSet
            ' The response is deserialized into a DataSet, so callers get tables and rows rather
            ' than a single scalar value.
            Dim results() As Object = Me.Invoke("GetAccountData", New Object() {sessionToken})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Function BeginGetAccountData(ByVal sessionToken As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Starts GetAccountData; the DataSet is only available after EndGetAccountData.
            Return Me.BeginInvoke("GetAccountData", New Object() {sessionToken}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndGetAccountData(ByVal asyncResult As System.IAsyncResult) As System.Data.DataSet
            ' Casts element zero to DataSet; a Nothing result passes through unchanged.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetAccountDataAsync(ByVal sessionToken As String)
            ' Passes Nothing as state to the full overload.
            Me.GetAccountDataAsync(sessionToken, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetAccountDataAsync(ByVal sessionToken As String, ByVal userState As Object)
            ' Builds the GetAccountData completion delegate on first use only.
            If (Me.GetAccountDataOperationCompleted Is Nothing) Then
                Me.GetAccountDataOperationCompleted = AddressOf Me.OnGetAccountDataOperationCompleted
            End If
            Me.InvokeAsync("GetAccountData", New Object() {sessionToken}, Me.GetAccountDataOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises GetAccountDataCompleted with the DataSet wrapped in typed arguments when a
        ''' handler is present.
        ''' </summary>
        Private Sub OnGetAccountDataOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetAccountDataCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetAccountDataCompleted(Me, New GetAccountDataCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.lorravo.com/LogInWithUserKey", RequestNamespace:="http://www.lorravo.com/", ResponseNamespace:="http://www.lorravo.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function LogInWithUserKey(ByVal userKey As String) As Integer
            ' Blocking call that sends a single String key and returns the Integer from element
            ' zero; it throws on a SOAP fault or a transport failure like the other blocking
            ' calls.
            Dim results() As Object = Me.Invoke("LogInWithUserKey", New Object() {userKey})
            Return CType(results(0),Integer)
        End Function
        
    End Class
    
End Namespace
