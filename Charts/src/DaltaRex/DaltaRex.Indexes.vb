' A SOAP client proxy that exposes each remote operation in three calling styles, all built on
' SoapHttpClientProtocol: a blocking call through Invoke, a Begin/End pair over IAsyncResult, and
' an event-based Async overload that goes through InvokeAsync and later raises a Completed event.
' For every style, the arguments are packed into an Object array in the order the operation
' expects, and the operation is named by a string that must match the name of the method carrying
' the SoapDocumentMethodAttribute. Replies come back as an Object array, and element 0 is cast to
' the declared return type. The Async overloads share per-operation delegate fields that are
' filled lazily, and each End call must receive the IAsyncResult returned by its own Begin call.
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
        ''' Runs when an event-based call to the legacy subscription-access operation finishes. It
        ''' turns the framework's InvokeCompletedEventArgs into the operation's own typed event
        ''' args, so the returned value, any error and the cancel flag all reach the handler
        ''' together.
        ''' </summary>
        Private Sub OnGetUserChartsSubscriptionAccessLegacyOperationCompleted(ByVal arg As Object)
            ' In Visual Basic the field with the Event suffix is the delegate behind the event.
            ' Testing it for Nothing skips building event args when no handler is attached, and
            ' RaiseEvent on an empty event would do nothing anyway.
            If (Not (Me.GetUserChartsSubscriptionAccessLegacyCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results is passed through whole, so handlers can reach the returned value. A
                ' failed call is not thrown here; its exception travels in the Error argument, and
                ' the handler must check it before using any result.
                RaiseEvent GetUserChartsSubscriptionAccessLegacyCompleted(Me, New GetUserChartsSubscriptionAccessLegacyCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' The SOAPAction and the request and response namespaces must match the service contract
        ''' exactly. Wrapped literal style sends the parameters as child elements of one element
        ''' named after the operation, with each child named after its parameter, so renaming a
        ''' parameter changes the XML that is sent.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.lorravo.com/InsertChartsDownloadEntryTransition", RequestNamespace:="http://www.lorravo.com/", ResponseNamespace:="http://www.lorravo.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Overloads Sub InsertChartsDownloadEntryTransition(ByVal transactionOrigin As Integer, ByVal externalID As String, ByVal revision As Integer, ByVal ipAddress As String, ByVal token As String, ByVal loginSource As LoginSource)
            ' Invoke looks up this method by the name given in the string to read its attribute,
            ' so the string and the method name must stay identical. The array order must follow
            ' the signature. No result is read because the operation returns nothing, but a SOAP
            ' fault still surfaces as an exception thrown from Invoke.
            Me.Invoke("InsertChartsDownloadEntryTransition", New Object() {transactionOrigin, externalID, revision, ipAddress, token, loginSource})
        End Sub

        ''' <summary>
        ''' Starts the same request without blocking. The returned IAsyncResult must later go to
        ''' EndInsertChartsDownloadEntryTransition to finish the call and surface any fault.
        ''' </summary>
        Public Function BeginInsertChartsDownloadEntryTransition(ByVal transactionOrigin As Integer, ByVal externalID As String, ByVal revision As Integer, ByVal ipAddress As String, ByVal token As String, ByVal loginSource As LoginSource, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("InsertChartsDownloadEntryTransition", New Object() {transactionOrigin, externalID, revision, ipAddress, token, loginSource}, callback, asyncState)
        End Function

        Public Sub EndInsertChartsDownloadEntryTransition(ByVal asyncResult As System.IAsyncResult)
            ' EndInvoke blocks until the reply arrives and rethrows any failure from the call. The
            ' returned array is ignored because the operation has no result.
            Me.EndInvoke(asyncResult)
        End Sub

        ''' <summary>
        ''' Convenience overload that forwards with Nothing as the user state, so completion
        ''' handlers cannot tell such calls apart by state.
        ''' </summary>
        Public Overloads Sub InsertChartsDownloadEntryTransitionAsync(ByVal transactionOrigin As Integer, ByVal externalID As String, ByVal revision As Integer, ByVal ipAddress As String, ByVal token As String, ByVal loginSource As LoginSource)
            Me.InsertChartsDownloadEntryTransitionAsync(transactionOrigin, externalID, revision, ipAddress, token, loginSource, Nothing)
        End Sub

        Public Overloads Sub InsertChartsDownloadEntryTransitionAsync(ByVal transactionOrigin As Integer, ByVal externalID As String, ByVal revision As Integer, ByVal ipAddress As String, ByVal token As String, ByVal loginSource As LoginSource, ByVal userState As Object)
            ' The completion delegate is created on the first Async call and reused afterwards, so
            ' repeated calls do not allocate a new delegate each time.
            If (Me.InsertChartsDownloadEntryTransitionOperationCompleted Is Nothing) Then
                Me.InsertChartsDownloadEntryTransitionOperationCompleted = AddressOf Me.OnInsertChartsDownloadEntryTransitionOperationCompleted
            End If
            ' InvokeAsync captures the caller's synchronization context through the event-based
            ' async pattern. The completion callback is therefore posted back to that context,
            ' such as a UI thread, rather than running on a worker thread.
            Me.InvokeAsync("InsertChartsDownloadEntryTransition", New Object() {transactionOrigin, externalID, revision, ipAddress, token, loginSource}, Me.InsertChartsDownloadEntryTransitionOperationCompleted, userState)
        End Sub

        ''' <summary>
        ''' The operation returns nothing, so completion is reported with plain
        ''' AsyncCompletedEventArgs instead of a typed class carrying results.
        ''' </summary>
        Private Sub OnInsertChartsDownloadEntryTransitionOperationCompleted(ByVal arg As Object)
            If (Not (Me.InsertChartsDownloadEntryTransitionCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Only the error, the cancel flag and the caller's user state are forwarded.
                ' Handlers must inspect Error to learn whether the insert succeeded.
                RaiseEvent InsertChartsDownloadEntryTransitionCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' The parameters are the same as in the transition variant, but the fifth one is named
        ''' sessionToken. Under wrapped literal style that name becomes the element name on the
        ''' wire, so the two operations send differently named token elements.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.lorravo.com/InsertChartsDownloadEntry", RequestNamespace:="http://www.lorravo.com/", ResponseNamespace:="http://www.lorravo.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Overloads Sub InsertChartsDownloadEntry(ByVal transactionOrigin As Integer, ByVal externalID As String, ByVal revision As Integer, ByVal ipAddress As String, ByVal sessionToken As String, ByVal loginSource As LoginSource)
            ' Fire-and-forget from the caller's view: nothing is returned, so success is shown
            ' only by the absence of an exception.
            Me.Invoke("InsertChartsDownloadEntry", New Object() {transactionOrigin, externalID, revision, ipAddress, sessionToken, loginSource})
        End Sub

        ''' <summary>
        ''' The argument array must match the one in the blocking call, since both describe the same
        ''' wire message.
        ''' </summary>
        Public Function BeginInsertChartsDownloadEntry(ByVal transactionOrigin As Integer, ByVal externalID As String, ByVal revision As Integer, ByVal ipAddress As String, ByVal sessionToken As String, ByVal loginSource As LoginSource, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("InsertChartsDownloadEntry", New Object() {transactionOrigin, externalID, revision, ipAddress, sessionToken, loginSource}, callback, asyncState)
        End Function

        ''' <summary>
        ''' Must receive the IAsyncResult from BeginInsertChartsDownloadEntry. Any fault from the
        ''' call is rethrown here rather than at Begin.
        ''' </summary>
        Public Sub EndInsertChartsDownloadEntry(ByVal asyncResult As System.IAsyncResult)
            Me.EndInvoke(asyncResult)
        End Sub

        ''' <summary>
        ''' Forwards with Nothing as the user state.
        ''' </summary>
        Public Overloads Sub InsertChartsDownloadEntryAsync(ByVal transactionOrigin As Integer, ByVal externalID As String, ByVal revision As Integer, ByVal ipAddress As String, ByVal sessionToken As String, ByVal loginSource As LoginSource)
            Me.InsertChartsDownloadEntryAsync(transactionOrigin, externalID, revision, ipAddress, sessionToken, loginSource, Nothing)
        End Sub

        Public Overloads Sub InsertChartsDownloadEntryAsync(ByVal transactionOrigin As Integer, ByVal externalID As String, ByVal revision As Integer, ByVal ipAddress As String, ByVal sessionToken As String, ByVal loginSource As LoginSource, ByVal userState As Object)
            ' The delegate is assigned lazily, once per proxy instance, and then shared by every
            ' later call of this operation.
            If (Me.InsertChartsDownloadEntryOperationCompleted Is Nothing) Then
                Me.InsertChartsDownloadEntryOperationCompleted = AddressOf Me.OnInsertChartsDownloadEntryOperationCompleted
            End If
            ' The callback field goes to InvokeAsync, which calls it with an
            ' InvokeCompletedEventArgs once the reply or failure arrives.
            Me.InvokeAsync("InsertChartsDownloadEntry", New Object() {transactionOrigin, externalID, revision, ipAddress, sessionToken, loginSource}, Me.InsertChartsDownloadEntryOperationCompleted, userState)
        End Sub

        ''' <summary>
        ''' Translates the framework completion into the InsertChartsDownloadEntryCompleted event,
        ''' but only when a handler is attached.
        ''' </summary>
        Private Sub OnInsertChartsDownloadEntryOperationCompleted(ByVal arg As Object)
            If (Not (Me.InsertChartsDownloadEntryCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' There is no result to carry, so AsyncCompletedEventArgs is enough. Error is
                ' non-null when the call failed.
                RaiseEvent InsertChartsDownloadEntryCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' This operation takes no parameters, so the wrapped request element is empty.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.lorravo.com/CurrentAirportIndex", RequestNamespace:="http://www.lorravo.com/", ResponseNamespace:="http://www.lorravo.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function CurrentAirportIndex() As ChartIndex
            ' New Object(-1) {} is an array with upper bound -1, meaning it has zero elements,
            ' which matches the empty parameter list. Passing Nothing instead would not be the
            ' same as passing an empty array.
            Dim results() As Object = Me.Invoke("CurrentAirportIndex", New Object(-1) {})
            ' The single return value is at index 0. If the reply carries no index, the cast
            ' yields Nothing rather than throwing, so callers should allow for a missing
            ' ChartIndex.
            Return CType(results(0), ChartIndex)
        End Function

        ''' <summary>
        ''' The empty argument array mirrors the blocking call. The callback runs when the reply is
        ''' ready, and it must still call EndCurrentAirportIndex to get the value.
        ''' </summary>
        Public Function BeginCurrentAirportIndex(ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("CurrentAirportIndex", New Object(-1) {}, callback, asyncState)
        End Function

        ''' <summary>
        ''' Blocks until the reply is in, rethrows any fault, then casts element 0 just as the
        ''' blocking call does.
        ''' </summary>
        Public Function EndCurrentAirportIndex(ByVal asyncResult As System.IAsyncResult) As ChartIndex
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0), ChartIndex)
        End Function

        ''' <summary>
        ''' Forwards with Nothing as the user state.
        ''' </summary>
        Public Overloads Sub CurrentAirportIndexAsync()
            Me.CurrentAirportIndexAsync(Nothing)
        End Sub

        Public Overloads Sub CurrentAirportIndexAsync(ByVal userState As Object)
            ' Lazy one-time creation of the completion delegate for this operation.
            If (Me.CurrentAirportIndexOperationCompleted Is Nothing) Then
                Me.CurrentAirportIndexOperationCompleted = AddressOf Me.OnCurrentAirportIndexOperationCompleted
            End If
            ' Starts the request without blocking. The result arrives only through the
            ' CurrentAirportIndexCompleted event.
            Me.InvokeAsync("CurrentAirportIndex", New Object(-1) {}, Me.CurrentAirportIndexOperationCompleted, userState)
        End Sub

        ''' <summary>
        ''' Converts the framework completion into the typed CurrentAirportIndexCompleted event.
        ''' </summary>
        Private Sub OnCurrentAirportIndexOperationCompleted(ByVal arg As Object)
            If (Not (Me.CurrentAirportIndexCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The raw Results array travels into the typed args so the returned index reaches
                ' the handler. When Error is set, the results should not be used.
                RaiseEvent CurrentAirportIndexCompleted(Me, New CurrentAirportIndexCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Same shape as the airport index call: no parameters, one ChartIndex back, under its own
        ''' SOAPAction.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.lorravo.com/CurrentEnrouteChartIndex", RequestNamespace:="http://www.lorravo.com/", ResponseNamespace:="http://www.lorravo.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function CurrentEnrouteChartIndex() As ChartIndex
            ' Uses the empty argument array because the operation has no inputs.
            Dim results() As Object = Me.Invoke("CurrentEnrouteChartIndex", New Object(-1) {})
            ' Element 0 is the returned index. A missing value gives Nothing.
            Return CType(results(0), ChartIndex)
        End Function

        Public Function BeginCurrentEnrouteChartIndex(ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Begin half of the pair. Pass its IAsyncResult to EndCurrentEnrouteChartIndex.
            Return Me.BeginInvoke("CurrentEnrouteChartIndex", New Object(-1) {}, callback, asyncState)
        End Function

        Public Function EndCurrentEnrouteChartIndex(ByVal asyncResult As System.IAsyncResult) As ChartIndex
            ' Rethrows any failure from the call before the cast is reached.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0), ChartIndex)
        End Function

        Public Overloads Sub CurrentEnrouteChartIndexAsync()
            ' Forwards with Nothing as the user state.
            Me.CurrentEnrouteChartIndexAsync(Nothing)
        End Sub

        Public Overloads Sub CurrentEnrouteChartIndexAsync(ByVal userState As Object)
            ' The completion delegate is built once and reused.
            If (Me.CurrentEnrouteChartIndexOperationCompleted Is Nothing) Then
                Me.CurrentEnrouteChartIndexOperationCompleted = AddressOf Me.OnCurrentEnrouteChartIndexOperationCompleted
            End If
            ' Completion is reported through CurrentEnrouteChartIndexCompleted on the captured
            ' context.
            Me.InvokeAsync("CurrentEnrouteChartIndex", New Object(-1) {}, Me.CurrentEnrouteChartIndexOperationCompleted, userState)
        End Sub

        Private Sub OnCurrentEnrouteChartIndexOperationCompleted(ByVal arg As Object)
            If (Not (Me.CurrentEnrouteChartIndexCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The Results array goes into the typed event args, which carry the enroute index
                ' to the handler.
                RaiseEvent CurrentEnrouteChartIndexCompleted(Me, New CurrentEnrouteChartIndexCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' A third ChartIndex operation with no parameters, differing from the other two only in
        ''' the operation name and SOAPAction.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.lorravo.com/CurrentVideoIndex", RequestNamespace:="http://www.lorravo.com/", ResponseNamespace:="http://www.lorravo.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function CurrentVideoIndex() As ChartIndex
            ' Sends an empty parameter list.
            Dim results() As Object = Me.Invoke("CurrentVideoIndex", New Object(-1) {})
            ' Casts the first result element. Nothing means the reply had no index.
            Return CType(results(0), ChartIndex)
        End Function

        Public Function BeginCurrentVideoIndex(ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Pair with EndCurrentVideoIndex on the same IAsyncResult.
            Return Me.BeginInvoke("CurrentVideoIndex", New Object(-1) {}, callback, asyncState)
        End Function

        Public Function EndCurrentVideoIndex(ByVal asyncResult As System.IAsyncResult) As ChartIndex
            ' Waits for the reply, rethrows any fault, then casts element 0.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0), ChartIndex)
        End Function

        Public Overloads Sub CurrentVideoIndexAsync()
            ' Forwards with Nothing as the user state.
            Me.CurrentVideoIndexAsync(Nothing)
        End Sub

        Public Overloads Sub CurrentVideoIndexAsync(ByVal userState As Object)
            ' Lazy one-time creation of the completion delegate.
            If (Me.CurrentVideoIndexOperationCompleted Is Nothing) Then
                Me.CurrentVideoIndexOperationCompleted = AddressOf Me.OnCurrentVideoIndexOperationCompleted
            End If
            ' The result is delivered only through the CurrentVideoIndexCompleted event.
            Me.InvokeAsync("CurrentVideoIndex", New Object(-1) {}, Me.CurrentVideoIndexOperationCompleted, userState)
        End Sub

        Private Sub OnCurrentVideoIndexOperationCompleted(ByVal arg As Object)
            If (Not (Me.CurrentVideoIndexCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Wraps Results so the handler receives the returned video index along with the
                ' error and cancel state.
                RaiseEvent CurrentVideoIndexCompleted(Me, New CurrentVideoIndexCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Here the session token is a Guid and is sent in the standard Guid text form, whereas the
        ''' matching set operation takes it as a String. The XmlArrayItem setting with IsNullable
        ''' False means the array items are not written with nil markers.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.lorravo.com/GetFavoritesByLoginSource", RequestNamespace:="http://www.lorravo.com/", ResponseNamespace:="http://www.lorravo.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function GetFavoritesByLoginSource(ByVal sessionToken As System.Guid, ByVal ls As LoginSource) As <System.Xml.Serialization.XmlArrayItemAttribute(IsNullable:=False)> FavoriteCharts()
            ' The arguments are the token and the login source. An enum such as LoginSource is
            ' serialized by XmlSerializer as its member name, not its number.
            Dim results() As Object = Me.Invoke("GetFavoritesByLoginSource", New Object() {sessionToken, ls})
            ' Element 0 holds the whole array of favorites. A reply without the array element
            ' leaves the cast result as Nothing, so callers should check before looping.
            Return CType(results(0), FavoriteCharts())
        End Function

        ''' <summary>
        ''' The Begin form takes the same Guid token and enum. Finish with
        ''' EndGetFavoritesByLoginSource.
        ''' </summary>
        Public Function BeginGetFavoritesByLoginSource(ByVal sessionToken As System.Guid, ByVal ls As LoginSource, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("GetFavoritesByLoginSource", New Object() {sessionToken, ls}, callback, asyncState)
        End Function

        ''' <summary>
        ''' Rethrows any fault, then casts element 0 to the favorites array.
        ''' </summary>
        Public Function EndGetFavoritesByLoginSource(ByVal asyncResult As System.IAsyncResult) As FavoriteCharts()
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0), FavoriteCharts())
        End Function

        ''' <summary>
        ''' Forwards with Nothing as the user state.
        ''' </summary>
        Public Overloads Sub GetFavoritesByLoginSourceAsync(ByVal sessionToken As System.Guid, ByVal ls As LoginSource)
            Me.GetFavoritesByLoginSourceAsync(sessionToken, ls, Nothing)
        End Sub

        Public Overloads Sub GetFavoritesByLoginSourceAsync(ByVal sessionToken As System.Guid, ByVal ls As LoginSource, ByVal userState As Object)
            ' The completion delegate is created once per proxy.
            If (Me.GetFavoritesByLoginSourceOperationCompleted Is Nothing) Then
                Me.GetFavoritesByLoginSourceOperationCompleted = AddressOf Me.OnGetFavoritesByLoginSourceOperationCompleted
            End If
            ' The favorites arrive only through GetFavoritesByLoginSourceCompleted.
            Me.InvokeAsync("GetFavoritesByLoginSource", New Object() {sessionToken, ls}, Me.GetFavoritesByLoginSourceOperationCompleted, userState)
        End Sub

        Private Sub OnGetFavoritesByLoginSourceOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetFavoritesByLoginSourceCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results is handed to the typed args so the handler can read the returned array.
                RaiseEvent GetFavoritesByLoginSourceCompleted(Me, New GetFavoritesByLoginSourceCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' The token is a String here, unlike the Guid in GetFavoritesByLoginSource, so callers
        ''' holding a Guid must convert it to text. With IsNullable False on the array items,
        ''' Nothing entries in charts are left out rather than sent as nil.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.lorravo.com/SetFavoritesByLoginSource", RequestNamespace:="http://www.lorravo.com/", ResponseNamespace:="http://www.lorravo.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Sub SetFavoritesByLoginSource(ByVal sessionToken As String, <System.Xml.Serialization.XmlArrayItemAttribute(IsNullable:=False)> ByVal charts() As FavoriteCharts, ByVal ls As LoginSource)
            ' Sends the whole array in one message. Nothing is returned, so success means only
            ' that no exception was thrown.
            Me.Invoke("SetFavoritesByLoginSource", New Object() {sessionToken, charts, ls})
        End Sub

        ''' <summary>
        ''' The argument order must stay token, charts, login source to match the blocking call.
        ''' </summary>
        Public Function BeginSetFavoritesByLoginSource(ByVal sessionToken As String, ByVal charts() As FavoriteCharts, ByVal ls As LoginSource, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("SetFavoritesByLoginSource", New Object() {sessionToken, charts, ls}, callback, asyncState)
        End Function

        ''' <summary>
        ''' Rethrows any failure from the save. There is no result to read.
        ''' </summary>
        Public Sub EndSetFavoritesByLoginSource(ByVal asyncResult As System.IAsyncResult)
            Me.EndInvoke(asyncResult)
        End Sub

        ''' <summary>
        ''' Forwards with Nothing as the user state.
        ''' </summary>
        Public Overloads Sub SetFavoritesByLoginSourceAsync(ByVal sessionToken As String, ByVal charts() As FavoriteCharts, ByVal ls As LoginSource)
            Me.SetFavoritesByLoginSourceAsync(sessionToken, charts, ls, Nothing)
        End Sub

        Public Overloads Sub SetFavoritesByLoginSourceAsync(ByVal sessionToken As String, ByVal charts() As FavoriteCharts, ByVal ls As LoginSource, ByVal userState As Object)
            ' Lazy one-time creation of the completion delegate.
            If (Me.SetFavoritesByLoginSourceOperationCompleted Is Nothing) Then
                Me.SetFavoritesByLoginSourceOperationCompleted = AddressOf Me.OnSetFavoritesByLoginSourceOperationCompleted
            End If
            ' The array reference is placed in the argument array and serialized when the request
            ' is sent.
            Me.InvokeAsync("SetFavoritesByLoginSource", New Object() {sessionToken, charts, ls}, Me.SetFavoritesByLoginSourceOperationCompleted, userState)
        End Sub

        Private Sub OnSetFavoritesByLoginSourceOperationCompleted(ByVal arg As Object)
            If (Not (Me.SetFavoritesByLoginSourceCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' A void operation, so only the error, the cancel flag and the user state reach
                ' the handler.
                RaiseEvent SetFavoritesByLoginSourceCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Returns the caller's clips for the given login source. Array items are expected without
        ''' nil markers.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.lorravo.com/GetChartClipByLoginSource", RequestNamespace:="http://www.lorravo.com/", ResponseNamespace:="http://www.lorravo.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function GetChartClipByLoginSource(ByVal sessionToken As String, ByVal ls As LoginSource) As <System.Xml.Serialization.XmlArrayItemAttribute(IsNullable:=False)> Clip()
            ' Both arguments are passed in signature order, with the token sent as text.
            Dim results() As Object = Me.Invoke("GetChartClipByLoginSource", New Object() {sessionToken, ls})
            ' Element 0 is the clip array. A missing array comes back as Nothing.
            Return CType(results(0), Clip())
        End Function

        ''' <summary>
        ''' Begin half of the pair. Finish it with EndGetChartClipByLoginSource.
        ''' </summary>
        Public Function BeginGetChartClipByLoginSource(ByVal sessionToken As String, ByVal ls As LoginSource, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("GetChartClipByLoginSource", New Object() {sessionToken, ls}, callback, asyncState)
        End Function

        ''' <summary>
        ''' Waits for the reply, rethrows any fault, then casts element 0 to Clip().
        ''' </summary>
        Public Function EndGetChartClipByLoginSource(ByVal asyncResult As System.IAsyncResult) As Clip()
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0), Clip())
        End Function

        ''' <summary>
        ''' Forwards with Nothing as the user state.
        ''' </summary>
        Public Overloads Sub GetChartClipByLoginSourceAsync(ByVal sessionToken As String, ByVal ls As LoginSource)
            Me.GetChartClipByLoginSourceAsync(sessionToken, ls, Nothing)
        End Sub

        Public Overloads Sub GetChartClipByLoginSourceAsync(ByVal sessionToken As String, ByVal ls As LoginSource, ByVal userState As Object)
            ' The completion delegate is built on first use only.
            If (Me.GetChartClipByLoginSourceOperationCompleted Is Nothing) Then
                Me.GetChartClipByLoginSourceOperationCompleted = AddressOf Me.OnGetChartClipByLoginSourceOperationCompleted
            End If
            ' The clips arrive only through GetChartClipByLoginSourceCompleted.
            Me.InvokeAsync("GetChartClipByLoginSource", New Object() {sessionToken, ls}, Me.GetChartClipByLoginSourceOperationCompleted, userState)
        End Sub

        Private Sub OnGetChartClipByLoginSourceOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetChartClipByLoginSourceCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results is passed into the typed args so the handler receives the returned clip
                ' array.
                RaiseEvent GetChartClipByLoginSourceCompleted(Me, New GetChartClipByLoginSourceCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Names in Visual Basic ignore case, so inside this method the name clip refers to the
        ''' parameter, not the Clip type. Nothing entries in the array are omitted from the message
        ''' because of IsNullable False.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.lorravo.com/SetChartClipByLoginSource", RequestNamespace:="http://www.lorravo.com/", ResponseNamespace:="http://www.lorravo.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Sub SetChartClipByLoginSource(ByVal sessionToken As String, <System.Xml.Serialization.XmlArrayItemAttribute(IsNullable:=False)> ByVal clip() As Clip, ByVal ls As LoginSource)
            ' Sends the clip array in one wrapped request whose child element is named after the
            ' clip parameter.
            Me.Invoke("SetChartClipByLoginSource", New Object() {sessionToken, clip, ls})
        End Sub

        Public Function BeginSetChartClipByLoginSource(ByVal sessionToken As String, ByVal clip() As Clip, ByVal ls As LoginSource, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Same argument order as the blocking call.
            Return Me.BeginInvoke("SetChartClipByLoginSource", New Object() {sessionToken, clip, ls}, callback, asyncState)
        End Function

        Public Sub EndSetChartClipByLoginSource(ByVal asyncResult As System.IAsyncResult)
            ' Rethrows any failure. There is no result to return.
            Me.EndInvoke(asyncResult)
        End Sub

        Public Overloads Sub SetChartClipByLoginSourceAsync(ByVal sessionToken As String, ByVal clip() As Clip, ByVal ls As LoginSource)
            ' Forwards with Nothing as the user state.
            Me.SetChartClipByLoginSourceAsync(sessionToken, clip, ls, Nothing)
        End Sub

        Public Overloads Sub SetChartClipByLoginSourceAsync(ByVal sessionToken As String, ByVal clip() As Clip, ByVal ls As LoginSource, ByVal userState As Object)
            ' Lazy one-time creation of the completion delegate.
            If (Me.SetChartClipByLoginSourceOperationCompleted Is Nothing) Then
                Me.SetChartClipByLoginSourceOperationCompleted = AddressOf Me.OnSetChartClipByLoginSourceOperationCompleted
            End If
            ' Completion is reported through SetChartClipByLoginSourceCompleted on the captured
            ' context.
            Me.InvokeAsync("SetChartClipByLoginSource", New Object() {sessionToken, clip, ls}, Me.SetChartClipByLoginSourceOperationCompleted, userState)
        End Sub

        Private Sub OnSetChartClipByLoginSourceOperationCompleted(ByVal arg As Object)
            If (Not (Me.SetChartClipByLoginSourceCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' No result exists, so plain AsyncCompletedEventArgs carries the error and cancel
                ' state.
                RaiseEvent SetChartClipByLoginSourceCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Unlike the favorites and clip operations, ls is an Integer here rather than the
        ''' LoginSource enum, so a number is sent instead of an enum member name. Callers holding a
        ''' LoginSource must convert it to Integer.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.lorravo.com/GetUserFMSAccessBySessionToken", RequestNamespace:="http://www.lorravo.com/", ResponseNamespace:="http://www.lorravo.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function GetUserFMSAccessBySessionToken(ByVal sessionToken As String, ByVal ls As Integer) As FMSAccess
            ' The token and the numeric login source are sent in that order.
            Dim results() As Object = Me.Invoke("GetUserFMSAccessBySessionToken", New Object() {sessionToken, ls})
            ' The single FMSAccess result is cast from element 0. Nothing means the reply held
            ' none.
            Return CType(results(0), FMSAccess)
        End Function

        Public Function BeginGetUserFMSAccessBySessionToken(ByVal sessionToken As String, ByVal ls As Integer, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Begin form with the same integer ls. Complete it with
            ' EndGetUserFMSAccessBySessionToken.
            Return Me.BeginInvoke("GetUserFMSAccessBySessionToken", New Object() {sessionToken, ls}, callback, asyncState)
        End Function

        Public Function EndGetUserFMSAccessBySessionToken(ByVal asyncResult As System.IAsyncResult) As FMSAccess
            ' Rethrows any fault, then casts element 0 to FMSAccess.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0), FMSAccess)
        End Function

        Public Overloads Sub GetUserFMSAccessBySessionTokenAsync(ByVal sessionToken As String, ByVal ls As Integer)
            ' Forwards with Nothing as the user state.
            Me.GetUserFMSAccessBySessionTokenAsync(sessionToken, ls, Nothing)
        End Sub

        Public Overloads Sub GetUserFMSAccessBySessionTokenAsync(ByVal sessionToken As String, ByVal ls As Integer, ByVal userState As Object)
            ' Lazy one-time creation of the completion delegate.
            If (Me.GetUserFMSAccessBySessionTokenOperationCompleted Is Nothing) Then
                Me.GetUserFMSAccessBySessionTokenOperationCompleted = AddressOf Me.OnGetUserFMSAccessBySessionTokenOperationCompleted
            End If
            ' The access result reaches callers only through
            ' GetUserFMSAccessBySessionTokenCompleted.
            Me.InvokeAsync("GetUserFMSAccessBySessionToken", New Object() {sessionToken, ls}, Me.GetUserFMSAccessBySessionTokenOperationCompleted, userState)
        End Sub

        Private Sub OnGetUserFMSAccessBySessionTokenOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetUserFMSAccessBySessionTokenCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Wraps Results in the typed args so the handler gets the FMSAccess value.
                RaiseEvent GetUserFMSAccessBySessionTokenCompleted(Me, New GetUserFMSAccessBySessionTokenCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' The signature matches the non-legacy access call, but the first parameter is named
        ''' token, so the request sends a token element instead of a sessionToken element.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.lorravo.com/GetUserFMSAccessBySessionTokenLegacy", RequestNamespace:="http://www.lorravo.com/", ResponseNamespace:="http://www.lorravo.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function GetUserFMSAccessBySessionTokenLegacy(ByVal token As String, ByVal ls As Integer) As FMSAccess
            ' The arguments are sent as token then the integer login source.
            Dim results() As Object = Me.Invoke("GetUserFMSAccessBySessionTokenLegacy", New Object() {token, ls})
            ' The first result element is cast to FMSAccess. A missing value gives Nothing.
            Return CType(results(0), FMSAccess)
        End Function

        Public Function BeginGetUserFMSAccessBySessionTokenLegacy(ByVal token As String, ByVal ls As Integer, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Begin form of the legacy call. Pass its IAsyncResult to
            ' EndGetUserFMSAccessBySessionTokenLegacy.
            Return Me.BeginInvoke("GetUserFMSAccessBySessionTokenLegacy", New Object() {token, ls}, callback, asyncState)
        End Function

        Public Function EndGetUserFMSAccessBySessionTokenLegacy(ByVal asyncResult As System.IAsyncResult) As FMSAccess
            ' Waits for the reply and rethrows any failure before the cast.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0), FMSAccess)
        End Function

        Public Overloads Sub GetUserFMSAccessBySessionTokenLegacyAsync(ByVal token As String, ByVal ls As Integer)
            ' Forwards to the overload that also takes a user state, passing Nothing.
            Me.GetUserFMSAccessBySessionTokenLegacyAsync(token, ls, Nothing)
        End Sub

    End Class

End Namespace
