' Wraps a SOAP web service for the client and defines the XML-serializable types carried in its
' messages. The partial DaltaRex class derives from SoapHttpClientProtocol and exposes each
' operation in up to three forms: a blocking Invoke call, a Begin/End pair built on IAsyncResult,
' and an event-based XxxAsync call. The event-based call hands InvokeAsync a cached completion
' delegate, and the matching OnXxxOperationCompleted handler turns the base class's
' InvokeCompletedEventArgs into a typed XxxCompleted event. The data classes are property bags
' over private fields, and many wrap a single value in a FieldOfXxx class so that a missing
' element stays Nothing instead of becoming a default value. Option Strict Off allows the CType
' conversions from the untyped result arrays without any explicit narrowing.
Option Strict Off
Option Explicit On

Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace DaltaRex
    
    Partial Public Class DaltaRex
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Starts SubmitTransitionBySessionToken without blocking the caller and returns the
        ''' IAsyncResult that must later be handed to EndSubmitTransitionBySessionToken. BeginInvoke
        ''' finds the SOAP metadata by the method-name string, so that string must match a web
        ''' method name exactly. The callback runs when the response arrives or the call fails.
        ''' </summary>
        Public Function BeginSubmitTransitionBySessionToken(ByVal sessionToken As String, ByVal fmsCycles As Integer, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' The array is matched to the web method's parameters by position, so sessionToken
            ' must come before fmsCycles.
            Return Me.BeginInvoke("SubmitTransitionBySessionToken", New Object() {sessionToken, fmsCycles}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Blocks until the call started by BeginSubmitTransitionBySessionToken has finished. A
        ''' SOAP fault or transport failure from that call is thrown here, not from the Begin
        ''' method.
        ''' </summary>
        Public Function EndSubmitTransitionBySessionToken(ByVal asyncResult As System.IAsyncResult) As Boolean
            ' Element 0 of the result array holds the operation's return value. Any further
            ' elements would hold out or ByRef values, and this operation has none.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            ' Under Option Strict Off, CType converts the boxed value to Boolean at run time. A
            ' result of an unexpected type would fail here with an invalid-cast exception.
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' Passes Nothing as the user state, so handlers of the completed event receive Nothing in
        ''' UserState and cannot tell overlapping calls apart.
        ''' </summary>
        Public Overloads Sub SubmitTransitionBySessionTokenAsync(ByVal sessionToken As String, ByVal fmsCycles As Integer)
            Me.SubmitTransitionBySessionTokenAsync(sessionToken, fmsCycles, Nothing)
        End Sub
        
        ''' <summary>
        ''' Starts the call on the event-based path. The base class posts the completion back
        ''' through the synchronization context that was current when InvokeAsync was called, so a
        ''' call made from a UI thread completes on that thread. A non-Nothing userState already
        ''' used by a pending call is rejected by the base class, so each concurrent call needs its
        ''' own state object.
        ''' </summary>
        Public Overloads Sub SubmitTransitionBySessionTokenAsync(ByVal sessionToken As String, ByVal fmsCycles As Integer, ByVal userState As Object)
            ' The delegate is created on first use and then kept in the field, so every later call
            ' to this operation shares one delegate instance.
            If (Me.SubmitTransitionBySessionTokenOperationCompleted Is Nothing) Then
                Me.SubmitTransitionBySessionTokenOperationCompleted = AddressOf Me.OnSubmitTransitionBySessionTokenOperationCompleted
            End If
            ' The delegate routes completion to
            ' OnSubmitTransitionBySessionTokenOperationCompleted, and userState travels with the
            ' call unchanged.
            Me.InvokeAsync("SubmitTransitionBySessionToken", New Object() {sessionToken, fmsCycles}, Me.SubmitTransitionBySessionTokenOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Receives the base class's completion object as Object and re-raises it as the typed
        ''' SubmitTransitionBySessionTokenCompleted event.
        ''' </summary>
        Private Sub OnSubmitTransitionBySessionTokenOperationCompleted(ByVal arg As Object)
            ' SubmitTransitionBySessionTokenCompletedEvent is the hidden backing field VB creates
            ' for the event. When no handler is attached it is Nothing, and the result is dropped,
            ' including any error.
            If (Not (Me.SubmitTransitionBySessionTokenCompletedEvent) Is Nothing) Then
                ' On the InvokeAsync path the argument is always an InvokeCompletedEventArgs, so
                ' this direct cast does not need a type check.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The whole Results array goes to the typed args together with Error, Cancelled
                ' and UserState. Handlers should check Error and Cancelled before reading the
                ' result, because a failed call carries no valid return value.
                RaiseEvent SubmitTransitionBySessionTokenCompleted(Me, New SubmitTransitionBySessionTokenCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Document/literal with wrapped parameters: the request body is one element named after
        ''' the method with each argument as a child element, and the response is read the same way.
        ''' The first argument is sent as the SOAPAction header value.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.lorravo.com/MD5", RequestNamespace:="http://www.lorravo.com/", ResponseNamespace:="http://www.lorravo.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function MD5(ByVal content As String) As String
            ' Sends the request and blocks until the reply is parsed. SOAP faults surface as
            ' SoapException and network failures as WebException, both thrown from this line.
            Dim results() As Object = Me.Invoke("MD5", New Object() {content})
            ' The string is Nothing when the service's response carries no value for it.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Non-blocking counterpart of MD5, to be finished with EndMD5 on the IAsyncResult it
        ''' returns.
        ''' </summary>
        Public Function BeginMD5(ByVal content As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("MD5", New Object() {content}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Must receive the IAsyncResult returned by BeginMD5. Any error from the remote call is
        ''' thrown here.
        ''' </summary>
        Public Function EndMD5(ByVal asyncResult As System.IAsyncResult) As String
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Convenience overload with no user state. The result arrives only through the
        ''' MD5Completed event.
        ''' </summary>
        Public Overloads Sub MD5Async(ByVal content As String)
            Me.MD5Async(content, Nothing)
        End Sub
        
        ''' <summary>
        ''' Same event-based flow as SubmitTransitionBySessionTokenAsync. The completion is routed
        ''' to OnMD5OperationCompleted.
        ''' </summary>
        Public Overloads Sub MD5Async(ByVal content As String, ByVal userState As Object)
            ' Built once and then reused by every later MD5Async call on this instance.
            If (Me.MD5OperationCompleted Is Nothing) Then
                Me.MD5OperationCompleted = AddressOf Me.OnMD5OperationCompleted
            End If
            ' The content string becomes the single child element of the request's wrapper
            ' element.
            Me.InvokeAsync("MD5", New Object() {content}, Me.MD5OperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Converts the base completion object into MD5CompletedEventArgs for MD5Completed
        ''' subscribers.
        ''' </summary>
        Private Sub OnMD5OperationCompleted(ByVal arg As Object)
            ' With no MD5Completed subscribers the response, or its error, is silently discarded.
            If (Not (Me.MD5CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' UserState is the object passed to MD5Async, which lets a handler match the reply
                ' to its request.
                RaiseEvent MD5Completed(Me, New MD5CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same document/literal wrapped binding as MD5. The complex argument types are serialized
        ''' by XmlSerializer in the namespaces given by their XmlType attributes.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.lorravo.com/GetUserRankBySessionToken", RequestNamespace:="http://www.lorravo.com/", ResponseNamespace:="http://www.lorravo.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetUserRankBySessionToken(ByVal sessionTokenField As FieldOfGuid, ByVal ls As LoginSource) As UserRank
            ' The token goes in its FieldOfGuid wrapper. A Nothing wrapper is left out of the
            ' request instead of being sent as a default Guid.
            Dim results() As Object = Me.Invoke("GetUserRankBySessionToken", New Object() {sessionTokenField, ls})
            ' Casts the deserialized reply object to UserRank. The value is Nothing when the
            ' response carries no value for it.
            Return CType(results(0),UserRank)
        End Function
        
        ''' <summary>
        ''' Begin half of the asynchronous pattern for GetUserRankBySessionToken. Both arguments are
        ''' packed in parameter order, as in the blocking version.
        ''' </summary>
        Public Function BeginGetUserRankBySessionToken(ByVal sessionTokenField As FieldOfGuid, ByVal ls As LoginSource, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("GetUserRankBySessionToken", New Object() {sessionTokenField, ls}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Completes a call started by BeginGetUserRankBySessionToken and throws any fault it
        ''' produced.
        ''' </summary>
        Public Function EndGetUserRankBySessionToken(ByVal asyncResult As System.IAsyncResult) As UserRank
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),UserRank)
        End Function
        
        ''' <summary>
        ''' Starts the call with Nothing as user state. The result comes through
        ''' GetUserRankBySessionTokenCompleted.
        ''' </summary>
        Public Overloads Sub GetUserRankBySessionTokenAsync(ByVal sessionTokenField As FieldOfGuid, ByVal ls As LoginSource)
            Me.GetUserRankBySessionTokenAsync(sessionTokenField, ls, Nothing)
        End Sub
        
        ''' <summary>
        ''' Event-based form. The completion is raised through
        ''' OnGetUserRankBySessionTokenOperationCompleted on the captured synchronization context.
        ''' </summary>
        Public Overloads Sub GetUserRankBySessionTokenAsync(ByVal sessionTokenField As FieldOfGuid, ByVal ls As LoginSource, ByVal userState As Object)
            ' Lazily creates the shared completion delegate for this operation.
            If (Me.GetUserRankBySessionTokenOperationCompleted Is Nothing) Then
                Me.GetUserRankBySessionTokenOperationCompleted = AddressOf Me.OnGetUserRankBySessionTokenOperationCompleted
            End If
            ' Same argument order as the blocking call: the token wrapper first, then the
            ' LoginSource value.
            Me.InvokeAsync("GetUserRankBySessionToken", New Object() {sessionTokenField, ls}, Me.GetUserRankBySessionTokenOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Re-raises the base completion as GetUserRankBySessionTokenCompleted.
        ''' </summary>
        Private Sub OnGetUserRankBySessionTokenOperationCompleted(ByVal arg As Object)
            ' Checks the event's backing field, so nothing is raised when no handler is attached.
            If (Not (Me.GetUserRankBySessionTokenCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The typed args wrap the raw Results array, and the UserRank is read from it only
                ' when the handler asks for the result.
                RaiseEvent GetUserRankBySessionTokenCompleted(Me, New GetUserRankBySessionTokenCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same binding as the other operations. It has a single string parameter and a Boolean
        ''' reply.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.lorravo.com/ValidatePromotionalCode", RequestNamespace:="http://www.lorravo.com/", ResponseNamespace:="http://www.lorravo.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ValidatePromotionalCode(ByVal promoCode As String) As Boolean
            ' Blocks until the service answers. A Nothing promoCode is left out of the wrapper
            ' element instead of being sent as an empty string.
            Dim results() As Object = Me.Invoke("ValidatePromotionalCode", New Object() {promoCode})
            ' Element 0 is the service's Boolean verdict, converted at run time under Option
            ' Strict Off.
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' Non-blocking form, paired with EndValidatePromotionalCode.
        ''' </summary>
        Public Function BeginValidatePromotionalCode(ByVal promoCode As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("ValidatePromotionalCode", New Object() {promoCode}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Waits for the pending call if needed, then returns its Boolean or throws its error.
        ''' </summary>
        Public Function EndValidatePromotionalCode(ByVal asyncResult As System.IAsyncResult) As Boolean
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' Starts the call without a user state.
        ''' </summary>
        Public Overloads Sub ValidatePromotionalCodeAsync(ByVal promoCode As String)
            Me.ValidatePromotionalCodeAsync(promoCode, Nothing)
        End Sub
        
        ''' <summary>
        ''' Event-based form. Overlapping calls need distinct userState objects so that handlers can
        ''' match replies to requests.
        ''' </summary>
        Public Overloads Sub ValidatePromotionalCodeAsync(ByVal promoCode As String, ByVal userState As Object)
            ' Created on first use and reused for every later call to this operation.
            If (Me.ValidatePromotionalCodeOperationCompleted Is Nothing) Then
                Me.ValidatePromotionalCodeOperationCompleted = AddressOf Me.OnValidatePromotionalCodeOperationCompleted
            End If
            ' Completion is routed to OnValidatePromotionalCodeOperationCompleted.
            Me.InvokeAsync("ValidatePromotionalCode", New Object() {promoCode}, Me.ValidatePromotionalCodeOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Translates the base completion into ValidatePromotionalCodeCompleted.
        ''' </summary>
        Private Sub OnValidatePromotionalCodeOperationCompleted(ByVal arg As Object)
            ' No subscribers means the outcome is ignored.
            If (Not (Me.ValidatePromotionalCodeCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Error, Cancelled and UserState pass through unchanged from the base class's
                ' arguments.
                RaiseEvent ValidatePromotionalCodeCompleted(Me, New ValidatePromotionalCodeCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Hides the base member of the same signature and forwards to it. The base cancels the
        ''' pending XxxAsync call started with this userState, and that call's completed event is
        ''' then raised with Cancelled set to True. Calls started with a Begin method are not
        ''' tracked by user state and are not affected.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            MyBase.CancelAsync(userState)
        End Sub
        
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            ' Nothing or the empty string returns False before the Uri is built.
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' The Uri constructor accepts only absolute URIs, so a relative path such as
            ' "svc.asmx" throws UriFormatException here.
            Dim wsUri As System.Uri = New System.Uri(url)
            ' When the URL names no port, Port reports the scheme's default: 80 for http and 443
            ' for https.
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
        
        ''' <summary>
        ''' Raised only on the SubmitTransitionBySessionTokenAsync path. Blocking and Begin/End
        ''' calls never raise it.
        ''' </summary>
        Public Event SubmitTransitionBySessionTokenCompleted As SubmitTransitionBySessionTokenCompletedEventHandler
        
        ''' <summary>
        ''' Raised once for each MD5Async call that reaches completion or cancellation, provided a
        ''' handler is attached at that moment.
        ''' </summary>
        Public Event MD5Completed As MD5CompletedEventHandler
        
        ''' <summary>
        ''' Carries a UserRank result, an error or a cancellation for each
        ''' GetUserRankBySessionTokenAsync call.
        ''' </summary>
        Public Event GetUserRankBySessionTokenCompleted As GetUserRankBySessionTokenCompletedEventHandler
        
        ''' <summary>
        ''' Delivers the Boolean result of ValidatePromotionalCodeAsync calls on the synchronization
        ''' context captured when the call started.
        ''' </summary>
        Public Event ValidatePromotionalCodeCompleted As ValidatePromotionalCodeCompletedEventHandler
    End Class
    
    ''' <summary>
    ''' Result envelope pairing a numeric ErrorCode with a ChartAccess payload. XmlType puts the
    ''' schema type in the service namespace, DebuggerStepThrough makes the debugger step over its
    ''' accessors, and DesignerCategory("code") opens the file in code view.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.lorravo.com/")>  _
    Public Class WebResultOfChartAccess
        
        ''' <summary>
        ''' A plain Integer, so it is always written out, and it reads as 0 when the element is
        ''' absent.
        ''' </summary>
        Private errorCodeField As Integer
        
        ''' <summary>
        ''' Nothing when the reply carries no Content element, so callers should test it before
        ''' reading members.
        ''' </summary>
        Private contentField As ChartAccess
        
        Public Property ErrorCode() As Integer
            Get
                Return Me.errorCodeField
            End Get
            Set
                Me.errorCodeField = value
            End Set
        End Property
        
        Public Property Content() As ChartAccess
            Get
                Return Me.contentField
            End Get
            Set
                Me.contentField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Chart access record with a type, an integer origin, a From/To date range, a hash string and
    ''' a validity flag, all exactly as received. Nothing here relates the fields or checks that
    ''' From precedes To.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.lorravo.com/")>  _
    Public Class ChartAccess
        
        Private typeField As TransactionOriginID
        
        Private transactionOriginField As Integer
        
        ''' <summary>
        ''' Dates travel as xs:dateTime, so the Kind of a value set here affects whether a time-zone
        ''' offset is written.
        ''' </summary>
        Private fromField As Date
        
        Private toField As Date
        
        ''' <summary>
        ''' Kept as an opaque string; no code here computes or checks it.
        ''' </summary>
        Private hashField As String
        
        ''' <summary>
        ''' A plain Boolean rather than a FieldOfBoolean, so a missing element is indistinguishable
        ''' from False.
        ''' </summary>
        Private isValidField As Boolean
        
        Public Property Type() As TransactionOriginID
            Get
                Return Me.typeField
            End Get
            Set
                Me.typeField = value
            End Set
        End Property
        
        Public Property TransactionOrigin() As Integer
            Get
                Return Me.transactionOriginField
            End Get
            Set
                Me.transactionOriginField = value
            End Set
        End Property
        
        Public Property From() As Date
            Get
                Return Me.fromField
            End Get
            Set
                Me.fromField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Brackets are needed because To is a VB keyword; the serialized element is still named
        ''' To.
        ''' </summary>
        Public Property [To]() As Date
            Get
                Return Me.toField
            End Get
            Set
                Me.toField = value
            End Set
        End Property
        
        Public Property Hash() As String
            Get
                Return Me.hashField
            End Get
            Set
                Me.hashField = value
            End Set
        End Property
        
        Public Property IsValid() As Boolean
            Get
                Return Me.isValidField
            End Get
            Set
                Me.isValidField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Three plain strings with no wrappers. Any of them is Nothing when its element is missing.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.lorravo.com/")>  _
    Public Class VideoAccessPair
        
        Private nameField As String
        
        Private codeField As String
        
        Private categoryField As String
        
        Public Property Name() As String
            Get
                Return Me.nameField
            End Get
            Set
                Me.nameField = value
            End Set
        End Property
        
        Public Property Code() As String
            Get
                Return Me.codeField
            End Get
            Set
                Me.codeField = value
            End Set
        End Property
        
        Public Property Category() As String
            Get
                Return Me.categoryField
            End Get
            Set
                Me.categoryField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Record of three strings. InternalID is text, not a number, so it is compared as text.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.lorravo.com/")>  _
    Public Class EnrouteChartNamePair
        
        Private nameField As String
        
        Private internalIDField As String
        
        Private regionField As String
        
        Public Property Name() As String
            Get
                Return Me.nameField
            End Get
            Set
                Me.nameField = value
            End Set
        End Property
        
        Public Property InternalID() As String
            Get
                Return Me.internalIDField
            End Get
            Set
                Me.internalIDField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Region is a free string; this class applies no fixed list of values.
        ''' </summary>
        Public Property Region() As String
            Get
                Return Me.regionField
            End Get
            Set
                Me.regionField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Airport record with both code forms, a description, a country and coordinates, all kept as
    ''' strings.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.lorravo.com/")>  _
    Public Class AirportNamePair
        
        ''' <summary>
        ''' The property ICAO maps to the element ICAO; the field's spelling does not affect the
        ''' XML.
        ''' </summary>
        Private iCAOField As String
        
        Private iATAField As String
        
        Private descriptionField As String
        
        Private countryField As String
        
        ''' <summary>
        ''' Latitude and Longitude stay strings, so any numeric use needs parsing by the caller in
        ''' whatever format the service sends.
        ''' </summary>
        Private latitudeField As String
        
        Private longitudeField As String
        
        Public Property ICAO() As String
            Get
                Return Me.iCAOField
            End Get
            Set
                Me.iCAOField = value
            End Set
        End Property
        
        Public Property IATA() As String
            Get
                Return Me.iATAField
            End Get
            Set
                Me.iATAField = value
            End Set
        End Property
        
        Public Property Description() As String
            Get
                Return Me.descriptionField
            End Get
            Set
                Me.descriptionField = value
            End Set
        End Property
        
        Public Property Country() As String
            Get
                Return Me.countryField
            End Get
            Set
                Me.countryField = value
            End Set
        End Property
        
        Public Property Latitude() As String
            Get
                Return Me.latitudeField
            End Get
            Set
                Me.latitudeField = value
            End Set
        End Property
        
        Public Property Longitude() As String
            Get
                Return Me.longitudeField
            End Get
            Set
                Me.longitudeField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Country record with a name, a code and an airport count.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.lorravo.com/")>  _
    Public Class Country
        
        Private nameField As String
        
        Private codeField As String
        
        ''' <summary>
        ''' A plain Integer, so an absent element reads as 0 rather than "unknown".
        ''' </summary>
        Private airportCountsField As Integer
        
        Public Property Name() As String
            Get
                Return Me.nameField
            End Get
            Set
                Me.nameField = value
            End Set
        End Property
        
        Public Property Code() As String
            Get
                Return Me.codeField
            End Get
            Set
                Me.codeField = value
            End Set
        End Property
        
        Public Property AirportCounts() As Integer
            Get
                Return Me.airportCountsField
            End Get
            Set
                Me.airportCountsField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Payment record in which every member is a FieldOfXxx wrapper, so each can be absent
    ''' independently. A reader must check a member for Nothing before touching its Content.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.lorravo.com/")>  _
    Public Class PaymentLog
        
        Private paymentIdField As FieldOfInt32
        
        Private resultField As FieldOfInt32
        
        Private transactionOriginIdField As FieldOfInt32
        
        Private dateCreatedField As FieldOfDateTime
        
        Private createdByField As FieldOfString
        
        Private dateLastModifiedField As FieldOfDateTime
        
        Private creditExternalIdField As FieldOfString
        
        Private userKeyField As FieldOfGuid
        
        ''' <summary>
        ''' Single carries about seven significant digits; for example, whole numbers above
        ''' 16,777,216 cannot all be held exactly.
        ''' </summary>
        Private transactionValueField As FieldOfSingle
        
        Private transactionValueVatField As FieldOfSingle
        
        ''' <summary>
        ''' The wrapper keeps three states apart: absent (Nothing), present False, and present True.
        ''' </summary>
        Private isMemberOfEuField As FieldOfBoolean
        
        Public Property PaymentId() As FieldOfInt32
            Get
                Return Me.paymentIdField
            End Get
            Set
                Me.paymentIdField = value
            End Set
        End Property
        
        Public Property Result() As FieldOfInt32
            Get
                Return Me.resultField
            End Get
            Set
                Me.resultField = value
            End Set
        End Property
        
        Public Property TransactionOriginId() As FieldOfInt32
            Get
                Return Me.transactionOriginIdField
            End Get
            Set
                Me.transactionOriginIdField = value
            End Set
        End Property
        
        Public Property DateCreated() As FieldOfDateTime
            Get
                Return Me.dateCreatedField
            End Get
            Set
                Me.dateCreatedField = value
            End Set
        End Property
        
        Public Property CreatedBy() As FieldOfString
            Get
                Return Me.createdByField
            End Get
            Set
                Me.createdByField = value
            End Set
        End Property
        
        Public Property DateLastModified() As FieldOfDateTime
            Get
                Return Me.dateLastModifiedField
            End Get
            Set
                Me.dateLastModifiedField = value
            End Set
        End Property
        
        Public Property CreditExternalId() As FieldOfString
            Get
                Return Me.creditExternalIdField
            End Get
            Set
                Me.creditExternalIdField = value
            End Set
        End Property
        
        Public Property UserKey() As FieldOfGuid
            Get
                Return Me.userKeyField
            End Get
            Set
                Me.userKeyField = value
            End Set
        End Property
        
        Public Property TransactionValue() As FieldOfSingle
            Get
                Return Me.transactionValueField
            End Get
            Set
                Me.transactionValueField = value
            End Set
        End Property
        
        Public Property TransactionValueVat() As FieldOfSingle
            Get
                Return Me.transactionValueVatField
            End Get
            Set
                Me.transactionValueVatField = value
            End Set
        End Property
        
        Public Property IsMemberOfEu() As FieldOfBoolean
            Get
                Return Me.isMemberOfEuField
            End Get
            Set
                Me.isMemberOfEuField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Wrapper that gives an Integer a nullable, reference-typed home. The wrapper itself is the
    ''' presence marker: a Nothing wrapper means the element was missing.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.lorravo.com/")>  _
    Public Class FieldOfInt32
        
        ''' <summary>
        ''' Reads as 0 when the wrapper element is present but has no Content child.
        ''' </summary>
        Private contentField As Integer
        
        Public Property Content() As Integer
            Get
                Return Me.contentField
            End Get
            Set
                Me.contentField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Same wrapper pattern for Date. Content defaults to Date.MinValue when missing inside a
    ''' present wrapper.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.lorravo.com/")>  _
    Public Class FieldOfDateTime
        
        Private contentField As Date
        
        Public Property Content() As Date
            Get
                Return Me.contentField
            End Get
            Set
                Me.contentField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Since String is itself a reference type, there are two levels of absence: the wrapper can be
    ''' Nothing, or its Content can be Nothing.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.lorravo.com/")>  _
    Public Class FieldOfString
        
        Private contentField As String
        
        Public Property Content() As String
            Get
                Return Me.contentField
            End Get
            Set
                Me.contentField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Same wrapper pattern for a Guid value, used for session tokens and user keys.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.lorravo.com/")>  _
    Public Class FieldOfGuid
        
        Private contentField As System.Guid
        
        Public Property Content() As System.Guid
            Get
                Return Me.contentField
            End Get
            Set
                Me.contentField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Same wrapper pattern for Single amounts, with the precision limits of Single.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.lorravo.com/")>  _
    Public Class FieldOfSingle
        
        Private contentField As Single
        
        Public Property Content() As Single
            Get
                Return Me.contentField
            End Get
            Set
                Me.contentField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Lets a Boolean be absent as well as True or False.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.lorravo.com/")>  _
    Public Class FieldOfBoolean
        
        Private contentField As Boolean
        
        Public Property Content() As Boolean
            Get
                Return Me.contentField
            End Get
            Set
                Me.contentField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Holds a reference number and a PayPal account. ReferencesNumber here is a plain string and a
    ''' separate element from AccountClass.ReferenceNumber.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.lorravo.com/")>  _
    Public Class PaymentAccount
        
        Private referencesNumberField As String
        
        ''' <summary>
        ''' Typed as PaypalAccount, so this element always reads back as that subclass.
        ''' </summary>
        Private paypalAccountField As PaypalAccount
        
        Public Property ReferencesNumber() As String
            Get
                Return Me.referencesNumberField
            End Get
            Set
                Me.referencesNumberField = value
            End Set
        End Property
        
        Public Property PaypalAccount() As PaypalAccount
            Get
                Return Me.paypalAccountField
            End Get
            Set
                Me.paypalAccountField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Adds no members to AccountClass; it exists as a separate XML type so that xsi:type can mark
    ''' an account as this kind.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.lorravo.com/")>  _
    Public Class PaypalAccount
        Inherits AccountClass
    End Class
    
    ''' <summary>
    ''' Base account type. The XmlInclude entries let a property declared as AccountClass hold
    ''' PaypalAccount or LegacyAccount, written with an xsi:type marker. Serializing any other
    ''' subclass throws InvalidOperationException unless it is added with its own XmlInclude.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.lorravo.com/"),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(PaypalAccount)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(LegacyAccount))>  _
    Public Class AccountClass
        
        Private accountTypeField As AccountType
        
        ''' <summary>
        ''' Each flag and reference below sits in a wrapper, so an account can leave any of them
        ''' out.
        ''' </summary>
        Private isValidField As FieldOfBoolean
        
        Private referenceNumberField As FieldOfString
        
        Private isDefaultField As FieldOfBoolean
        
        Public Property AccountType() As AccountType
            Get
                Return Me.accountTypeField
            End Get
            Set
                Me.accountTypeField = value
            End Set
        End Property
        
        Public Property IsValid() As FieldOfBoolean
            Get
                Return Me.isValidField
            End Get
            Set
                Me.isValidField = value
            End Set
        End Property
        
        Public Property ReferenceNumber() As FieldOfString
            Get
                Return Me.referenceNumberField
            End Get
            Set
                Me.referenceNumberField = value
            End Set
        End Property
        
        Public Property IsDefault() As FieldOfBoolean
            Get
                Return Me.isDefaultField
            End Get
            Set
                Me.isDefaultField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Adds a credit balance and a point history to the four base members. XmlSerializer writes the
    ''' base-class elements before these.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.lorravo.com/")>  _
    Public Class LegacyAccount
        Inherits AccountClass
        
        ''' <summary>
        ''' The remaining credit count. A Nothing wrapper means the service sent no value, which
        ''' differs from zero credits.
        ''' </summary>
        Private creditsLeftField As FieldOfInt32
        
        ''' <summary>
        ''' An array of wrappers, each holding a PointLog. The array, an item, or an item's Content
        ''' can each be Nothing, so readers need a check at every level.
        ''' </summary>
        Private pointLogField() As FieldOfPointLog
        
        Public Property CreditsLeft() As FieldOfInt32
            Get
                Return Me.creditsLeftField
            End Get
            Set
                Me.creditsLeftField = value
            End Set
        End Property
        
        Public Property PointLog() As FieldOfPointLog()
            Get
                Return Me.pointLogField
            End Get
            Set
                Me.pointLogField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Wraps one PointLog so it can appear as an array item with its own presence check.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.lorravo.com/")>  _
    Public Class FieldOfPointLog
        
        Private contentField As PointLog
        
        Public Property Content() As PointLog
            Get
                Return Me.contentField
            End Get
            Set
                Me.contentField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Point history entry holding IDs, points, creation and modification data, an external ID and
    ''' a user key, each in a wrapper that may be Nothing.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.lorravo.com/")>  _
    Public Class PointLog
        
        Private pointLogIdField As FieldOfInt32
        
        ''' <summary>
        ''' Stored as an integer count; its sign is not checked anywhere here.
        ''' </summary>
        Private pointsField As FieldOfInt32
        
        Private transactionOriginIdField As FieldOfInt32
        
        Private dateCreatedField As FieldOfDateTime
        
        Private createdByField As FieldOfString
        
        Private dateLastModifiedField As FieldOfDateTime
        
        Private modifiedByField As FieldOfString
        
        Private pointExternalIdField As FieldOfString
        
        Private userKeyField As FieldOfGuid
        
        Public Property PointLogId() As FieldOfInt32
            Get
                Return Me.pointLogIdField
            End Get
            Set
                Me.pointLogIdField = value
            End Set
        End Property
        
        Public Property Points() As FieldOfInt32
            Get
                Return Me.pointsField
            End Get
            Set
                Me.pointsField = value
            End Set
        End Property
        
        Public Property TransactionOriginId() As FieldOfInt32
            Get
                Return Me.transactionOriginIdField
            End Get
            Set
                Me.transactionOriginIdField = value
            End Set
        End Property
        
        Public Property DateCreated() As FieldOfDateTime
            Get
                Return Me.dateCreatedField
            End Get
            Set
                Me.dateCreatedField = value
            End Set
        End Property
        
        Public Property CreatedBy() As FieldOfString
            Get
                Return Me.createdByField
            End Get
            Set
                Me.createdByField = value
            End Set
        End Property
        
        Public Property DateLastModified() As FieldOfDateTime
            Get
                Return Me.dateLastModifiedField
            End Get
            Set
                Me.dateLastModifiedField = value
            End Set
        End Property
        
        Public Property ModifiedBy() As FieldOfString
            Get
                Return Me.modifiedByField
            End Get
            Set
                Me.modifiedByField = value
            End Set
        End Property
        
        Public Property PointExternalId() As FieldOfString
            Get
                Return Me.pointExternalIdField
            End Get
            Set
                Me.pointExternalIdField = value
            End Set
        End Property
        
        Public Property UserKey() As FieldOfGuid
            Get
                Return Me.userKeyField
            End Get
            Set
                Me.userKeyField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Aggregate of a legacy account, a payment account and a payment history. Nothing here links
    ''' the three parts, and any of them can be Nothing.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.lorravo.com/")>  _
    Public Class Account
        
        Private legacyAccountField As LegacyAccount
        
        Private paymentAccountField As PaymentAccount
        
        ''' <summary>
        ''' Serialized as one element with a child for each entry. Nothing leaves the element out,
        ''' while an empty array writes it with no children.
        ''' </summary>
        Private paymentLogField() As PaymentLog
        
        Public Property LegacyAccount() As LegacyAccount
            Get
                Return Me.legacyAccountField
            End Get
            Set
                Me.legacyAccountField = value
            End Set
        End Property
        
        Public Property PaymentAccount() As PaymentAccount
            Get
                Return Me.paymentAccountField
            End Get
            Set
                Me.paymentAccountField = value
            End Set
        End Property
        
        Public Property PaymentLog() As PaymentLog()
            Get
                Return Me.paymentLogField
            End Get
            Set
                Me.paymentLogField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Three optional timestamps for a user's login, creation and last change, each in a wrapper
    ''' that may be Nothing.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.lorravo.com/")>  _
    Public Class Activity
        
        Private lastLoginField As FieldOfDateTime
        
        Private timeCreatedField As FieldOfDateTime
        
        Private lastModifiedField As FieldOfDateTime
        
        Public Property LastLogin() As FieldOfDateTime
            Get
                Return Me.lastLoginField
            End Get
            Set
                Me.lastLoginField = value
            End Set
        End Property
        
        Public Property TimeCreated() As FieldOfDateTime
            Get
                Return Me.timeCreatedField
            End Get
            Set
                Me.timeCreatedField = value
            End Set
        End Property
        
        Public Property LastModified() As FieldOfDateTime
            Get
                Return Me.lastModifiedField
            End Get
            Set
                Me.lastModifiedField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Three separate opt-in flags for expiry notices. Nothing here enforces any relation between
    ''' them, so any combination can be sent.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.lorravo.com/")>  _
    Public Class NotificationStatus
        
        Private receiveExpireNotificationIn30DaysField As FieldOfBoolean
        
        Private receiveExpireNotificationIn14DaysField As FieldOfBoolean
        
        Private receiveExpireNotificationIn7DaysField As FieldOfBoolean
        
        Public Property ReceiveExpireNotificationIn30Days() As FieldOfBoolean
            Get
                Return Me.receiveExpireNotificationIn30DaysField
            End Get
            Set
                Me.receiveExpireNotificationIn30DaysField = value
            End Set
        End Property
        
        Public Property ReceiveExpireNotificationIn14Days() As FieldOfBoolean
            Get
                Return Me.receiveExpireNotificationIn14DaysField
            End Get
            Set
                Me.receiveExpireNotificationIn14DaysField = value
            End Set
        End Property
        
        Public Property ReceiveExpireNotificationIn7Days() As FieldOfBoolean
            Get
                Return Me.receiveExpireNotificationIn7DaysField
            End Get
            Set
                Me.receiveExpireNotificationIn7DaysField = value
            End Set
        End Property
    End Class
    
End Namespace
