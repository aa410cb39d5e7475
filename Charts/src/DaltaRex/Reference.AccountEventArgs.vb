' Collects the completion results of asynchronous web service calls, with one
' AsyncCompletedEventArgs subclass per remote operation. Code in the same assembly builds each
' instance through its Friend constructor from the object array a call returned, plus any error,
' the cancellation flag and the caller's state object. A handler then reads the typed Result
' property. Its getter first calls RaiseExceptionIfNecessary, so a failed or cancelled call throws
' instead of yielding a value, and only then casts element 0 of the array to the operation's
' return type. Handlers should therefore test Error and Cancelled before reading Result, and
' Option Strict Off lets the casts use the Visual Basic runtime conversions for numeric, Boolean
' and String results.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Data
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace DaltaRex
    
    ''' <summary>
    ''' Holds the outcome of the SendLoginDetailsToUser operation. The shape used here (private
    ''' results array, Friend constructor, guarded Result getter) repeats in every class below and
    ''' differs only in the Result type. DebuggerStepThrough makes the debugger step over these
    ''' members rather than into them.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.34209"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class SendLoginDetailsToUserCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Raw return values in the order the call produced them. Only element 0 is ever read, so
        ''' any later elements are kept but never exposed.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Friend, so only code inside this assembly can create instances. When exception is
        ''' non-null, Result throws before touching results, so the array is not read in that case.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' The base class keeps these three values and exposes them as Error, Cancelled and
            ' UserState. UserState hands back the object the caller passed when starting the call,
            ' which lets one handler tell overlapping calls apart.
            MyBase.New(exception, cancelled, userState)
            ' Keeps the array reference as passed, not a copy, so a later change to that array by
            ' its owner would show through Result.
            Me.results = results
        End Sub
        
        '<remarks/>
        Public ReadOnly Property Result() As Integer
            Get
                ' Throws a TargetInvocationException wrapping Error if the call failed, otherwise
                ' an InvalidOperationException if it was cancelled. Error is tested first, so a
                ' call that both failed and was cancelled reports the failure.
                Me.RaiseExceptionIfNecessary
                ' Converted through the runtime under Option Strict Off: a boxed Integer 3 gives
                ' 3, the string "3" also gives 3, and Nothing gives 0, so a 0 here cannot be told
                ' apart from a missing value. A Nothing or empty array throws when indexed.
                Return CType(Me.results(0),Integer)
            End Get
        End Property
    End Class
    
    
    '<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.34209"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetExpiryDateCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Single-slot holder as above, with element 0 read as the String result.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Nothing is validated here, so a malformed array only surfaces when Result is read.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' Reading Result after a failure rethrows, so a handler cannot mistake a failed
                ' call for one that returned empty text.
                Me.RaiseExceptionIfNecessary
                ' String conversion keeps Nothing as Nothing rather than turning it into an empty
                ' string, and turns a boxed number such as 42 into "42". Callers comparing the
                ' text should allow for Nothing.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    
    '<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.34209"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class SetPasswordsCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Same layout, with Result taken as a String from element 0.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' exception, cancelled and userState go straight to the base class; only results stays in
        ''' this class.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' Must run before the cast. Without it, a failed call whose array is Nothing would
                ' surface as a NullReferenceException instead of exposing the service error as the
                ' InnerException of a TargetInvocationException.
                Me.RaiseExceptionIfNecessary
                ' No trimming or parsing is done; the text comes back exactly as stored in element
                ' 0.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    
    '<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.34209"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class LoginExtendedLoggingCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the Integer outcome of LoginExtendedLogging in element 0.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' results is assigned only here and is private, so an instance does not change after
        ''' construction and may be read by any handler.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '<remarks/>
        Public ReadOnly Property Result() As Integer
            Get
                ' A cancelled call throws InvalidOperationException at this point, so handlers
                ' should check Cancelled before reading.
                Me.RaiseExceptionIfNecessary
                ' Integer conversion turns Nothing into 0 and accepts a boxed Long within range. A
                ' Long outside the Integer range raises OverflowException.
                Return CType(Me.results(0),Integer)
            End Get
        End Property
    End Class
    
    
    '<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.34209"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class VerifyAccessCodeCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Element 0 carries the String outcome of VerifyAccessCode.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' MyBase.New has to come first, because the language requires a base constructor call to
        ''' be the first statement.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' A cancelled or failed verification never reaches the cast below.
                Me.RaiseExceptionIfNecessary
                ' Element 0 is returned through String conversion, so Nothing is not replaced with
                ' an empty string.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    
    '<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.34209"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ValidateDownloadCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' One-element holder for the String returned by ValidateDownload.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' The array length is not checked, so an empty array only fails when Result is read,
        ''' raising IndexOutOfRangeException.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' Same guard as in every Result getter in this namespace: error first, then
                ' cancellation.
                Me.RaiseExceptionIfNecessary
                ' Under runtime String conversion, a boxed Boolean True would come back as the
                ' text "True".
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    
    '<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.34209"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetAccountDataCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the DataSet returned by GetAccountData in element 0.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' The DataSet object itself travels through, not a copy, so tables changed by one handler
        ''' are seen by any other that reads Result on the same instance.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '<remarks/>
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                ' The DataSet is handed out only after a call that neither failed nor was
                ' cancelled.
                Me.RaiseExceptionIfNecessary
                ' Plain reference cast: Nothing stays Nothing and any other object type raises
                ' InvalidCastException. No conversion is attempted.
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class
    
    
    '<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.34209"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class LogInWithUserKeyCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Element 0 holds the Integer result of LogInWithUserKey.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Same constructor contract as the other classes: the results array, then the error, the
        ''' cancel flag and the caller's state.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '<remarks/>
        Public ReadOnly Property Result() As Integer
            Get
                ' A service-side failure turns into an exception for the handler only when Result
                ' is read, not when the instance is created.
                Me.RaiseExceptionIfNecessary
                ' Nothing converts to 0 and the string "12" to 12. A non-numeric string such as
                ' "abc" raises InvalidCastException.
                Return CType(Me.results(0),Integer)
            End Get
        End Property
    End Class
    
    
    '<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.34209"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetCouponBalanceWebCallCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the Double result of GetCouponBalanceWebCall, the only Double-typed result in this
        ''' namespace.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' No check on the value happens here; Result performs both the error check and the
        ''' conversion.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '<remarks/>
        Public ReadOnly Property Result() As Double
            Get
                ' Guard first, so a failed call does not pass itself off as a value of 0.
                Me.RaiseExceptionIfNecessary
                ' Double conversion turns a boxed Integer 5 into 5.0 and Nothing into 0.0, so a
                ' missing element and a true zero look the same.
                Return CType(Me.results(0),Double)
            End Get
        End Property
    End Class
    
    
    '<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.34209"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class LoginUserCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the WebResultOfUser returned by LoginUser.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Built once per completed LoginUser call. userState is passed through so the handler can
        ''' match this completion to its request.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '<remarks/>
        Public ReadOnly Property Result() As WebResultOfUser
            Get
                ' Failed or cancelled calls throw here, before element 0 is cast.
                Me.RaiseExceptionIfNecessary
                ' An object of an unrelated type in element 0 raises InvalidCastException rather
                ' than being converted.
                Return CType(Me.results(0),WebResultOfUser)
            End Get
        End Property
    End Class
    
    
    '<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.34209"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetUserCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Element 0 carries the DataSet from GetUser.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Takes the same four arguments as every completion class here.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '<remarks/>
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                ' Throws on error or cancellation before the DataSet is exposed.
                Me.RaiseExceptionIfNecessary
                ' Returns the same DataSet object stored in the array; Nothing passes through
                ' unchanged.
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class
    
    
    '<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.34209"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetUserKeyCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Element 0 carries the String from GetUserKey.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Only results is stored locally; the base class owns the other three arguments.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' Throws on error or cancellation before the text is read.
                Me.RaiseExceptionIfNecessary
                ' The text is returned unchanged, and Nothing stays Nothing.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    
    '<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.34209"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetUserBySessionTokenCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Shares its Result type with the LoginUser completion, so code written against
        ''' WebResultOfUser can handle both.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Same pass-through constructor as the other classes.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '<remarks/>
        Public ReadOnly Property Result() As WebResultOfUser
            Get
                ' Same guard: Error first, then Cancelled.
                Me.RaiseExceptionIfNecessary
                ' An object of another type in element 0 raises InvalidCastException.
                Return CType(Me.results(0),WebResultOfUser)
            End Get
        End Property
    End Class
    
    
    '<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.34209"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetVideoIndexCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the DataSet returned by GetVideoIndex.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' The array is stored as given; no element is inspected here.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '<remarks/>
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                ' If the call failed, the service error is reached through the InnerException of
                ' the thrown TargetInvocationException.
                Me.RaiseExceptionIfNecessary
                ' Same reference cast as the other DataSet results; Nothing stays Nothing.
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class
    
    
    '<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.34209"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetSystemMessageCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' String result of GetSystemMessage in element 0.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Same four-argument contract as every completion class here.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' Rethrows a failure or cancellation before any text is returned.
                Me.RaiseExceptionIfNecessary
                ' String conversion leaves Nothing as Nothing, so a handler showing the text must
                ' allow for it.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    
    '<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.34209"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetUserMessageCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' String result of GetUserMessage in element 0.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Constructs with the same argument order as the other classes.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' A handler that reads Result without checking Error first must be ready to catch
                ' TargetInvocationException.
                Me.RaiseExceptionIfNecessary
                ' Element 0 is returned as text; a boxed number would be turned into its digits.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    
    '<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.34209"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetSystemStatusCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Integer result of GetSystemStatus in element 0.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' exception, cancelled and userState are kept by the base class, not here.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '<remarks/>
        Public ReadOnly Property Result() As Integer
            Get
                ' Throws before conversion, so the 0 produced for Nothing below never stands in
                ' for a failed call.
                Me.RaiseExceptionIfNecessary
                ' Nothing converts to 0, so a handler testing for 0 cannot tell it from an absent
                ' value.
                Return CType(Me.results(0),Integer)
            End Get
        End Property
    End Class
    
    
    '<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.34209"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetSessionTokenCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' String result of GetSessionToken in element 0.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Same pass-through constructor as above.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' A cancelled request throws InvalidOperationException here instead of returning
                ' text.
                Me.RaiseExceptionIfNecessary
                ' The text is returned as stored; Nothing is not replaced.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    
    '<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.34209"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetTransactionOriginCreditPointCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the DataSet returned by GetTransactionOriginCreditPoint.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' The array reference is kept without inspection.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '<remarks/>
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                ' Error takes precedence over Cancelled in what is thrown here.
                Me.RaiseExceptionIfNecessary
                ' Reference cast to DataSet; a different object type raises InvalidCastException.
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class
    
    
    '<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.34209"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class CheckCreditLogExternalIDCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Integer result of CheckCreditLogExternalID in element 0.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Same four-argument constructor as every other completion class.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '<remarks/>
        Public ReadOnly Property Result() As Integer
            Get
                ' Throws on failure or cancellation before converting.
                Me.RaiseExceptionIfNecessary
                ' A boxed Integer 7 gives 7, a numeric string gives its value, and Nothing gives
                ' 0.
                Return CType(Me.results(0),Integer)
            End Get
        End Property
    End Class
    
    
    '<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.34209"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetChartsSupportedCountriesCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Element 0 holds an array of Country.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Stores the array reference without inspecting its length or contents.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '<remarks/>
        Public ReadOnly Property Result() As Country()
            Get
                ' Throws before the array is handed out, so a failed call never yields a partial
                ' list from this getter.
                Me.RaiseExceptionIfNecessary
                ' Array reference cast: Nothing stays Nothing, so callers should allow for both
                ' Nothing and a zero-length array. An array of an unrelated element type raises
                ' InvalidCastException.
                Return CType(Me.results(0),Country())
            End Get
        End Property
    End Class
    
    
    '<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.34209"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetAllAirportsCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Element 0 holds an array of AirportNamePair returned by GetAllAirports.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Same contract as every constructor here.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '<remarks/>
        Public ReadOnly Property Result() As AirportNamePair()
            Get
                ' Rethrows a failure or cancellation before the array is returned.
                Me.RaiseExceptionIfNecessary
                ' Nothing passes through as Nothing rather than becoming an empty array.
                Return CType(Me.results(0),AirportNamePair())
            End Get
        End Property
    End Class
    
    
    '<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.34209"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetAirportIcaoByCountryCodeCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Shares its Result type with GetAllAirports, so one routine taking AirportNamePair() can
        ''' consume both.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' The array is stored as given.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '<remarks/>
        Public ReadOnly Property Result() As AirportNamePair()
            Get
                ' Same guard: Error first, then Cancelled.
                Me.RaiseExceptionIfNecessary
                ' Reference cast; Nothing is returned as Nothing.
                Return CType(Me.results(0),AirportNamePair())
            End Get
        End Property
    End Class
    
    
    '<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.34209"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetChartsBatchByICAOCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Integer result of GetChartsBatchByICAO in element 0.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Same pass-through constructor.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '<remarks/>
        Public ReadOnly Property Result() As Integer
            Get
                ' Throws before conversion on failure or cancellation.
                Me.RaiseExceptionIfNecessary
                ' Values outside the Integer range raise OverflowException, and Nothing becomes 0.
                Return CType(Me.results(0),Integer)
            End Get
        End Property
    End Class
    
    
    '<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.34209"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetFavoritesCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Element 0 holds an array of FavoriteCharts.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Same four-argument contract.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '<remarks/>
        Public ReadOnly Property Result() As FavoriteCharts()
            Get
                ' The array is exposed only after a successful call.
                Me.RaiseExceptionIfNecessary
                ' Array reference cast; Nothing stays Nothing.
                Return CType(Me.results(0),FavoriteCharts())
            End Get
        End Property
    End Class
    
    
    '<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.34209"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class AddToFavoriteCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Integer result of AddToFavorite in element 0.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Same constructor as above.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '<remarks/>
        Public ReadOnly Property Result() As Integer
            Get
                ' A cancelled call throws InvalidOperationException here.
                Me.RaiseExceptionIfNecessary
                ' Runtime Integer conversion, with Nothing becoming 0.
                Return CType(Me.results(0),Integer)
            End Get
        End Property
    End Class
    
    
    '<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.34209"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetEnrouteChartDetailsCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Element 0 holds an array of EnrouteChartNamePair.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' The array is stored without inspection.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '<remarks/>
        Public ReadOnly Property Result() As EnrouteChartNamePair()
            Get
                ' Rethrows a failure or cancellation before returning.
                Me.RaiseExceptionIfNecessary
                ' Array reference cast; a mismatched array type raises InvalidCastException.
                Return CType(Me.results(0),EnrouteChartNamePair())
            End Get
        End Property
    End Class
    
    
    '<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.34209"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetMostEnrouteChartCycleByChartCodeCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Integer result of GetMostEnrouteChartCycleByChartCode in element 0.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Same pass-through constructor.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '<remarks/>
        Public ReadOnly Property Result() As Integer
            Get
                ' Throws before converting, so a failure never reads as 0.
                Me.RaiseExceptionIfNecessary
                ' Nothing becomes 0 and a numeric string is parsed.
                Return CType(Me.results(0),Integer)
            End Get
        End Property
    End Class
    
    
    '<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.34209"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetAvailableVideosCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Element 0 holds an array of VideoAccessPair.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Same four-argument contract.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '<remarks/>
        Public ReadOnly Property Result() As VideoAccessPair()
            Get
                ' Guard before the array is returned.
                Me.RaiseExceptionIfNecessary
                ' Nothing stays Nothing, so check for it as well as for a zero-length array.
                Return CType(Me.results(0),VideoAccessPair())
            End Get
        End Property
    End Class
    
    
    '<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.34209"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetChartPathCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' String result of GetChartPath in element 0.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Same constructor as the other String results.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' Throws on failure or cancellation before the text is returned.
                Me.RaiseExceptionIfNecessary
                ' Returned without any path handling; Nothing stays Nothing.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    
    '<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.34209"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class InsertChartToClipCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' String result of InsertChartToClip in element 0.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Stores the array reference as passed.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' Same guard as every Result getter.
                Me.RaiseExceptionIfNecessary
                ' Element 0 passes through String conversion unchanged if it is already text.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    
    '<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.34209"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class RemoveChartClipCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Boolean result of RemoveChartClip in element 0.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Same pass-through constructor.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '<remarks/>
        Public ReadOnly Property Result() As Boolean
            Get
                ' Throws before converting, so a failed call does not read as False.
                Me.RaiseExceptionIfNecessary
                ' Boolean conversion turns Nothing into False and the string "True" into True, so
                ' a missing value reads as False.
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
    End Class
    
    
    '<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.34209"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetChartClipCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Element 0 holds an array of Clip.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' The array is stored without inspection.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '<remarks/>
        Public ReadOnly Property Result() As Clip()
            Get
                ' Rethrows a failure or cancellation before the array is exposed.
                Me.RaiseExceptionIfNecessary
                ' Array reference cast; Nothing is returned as is.
                Return CType(Me.results(0),Clip())
            End Get
        End Property
    End Class
    
    
    '<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.34209"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class IsUsernameExistsCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Boolean result of IsUsernameExists in element 0.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Same four-argument contract.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '<remarks/>
        Public ReadOnly Property Result() As Boolean
            Get
                ' A handler must check Error first, or a failed check surfaces as an exception
                ' here rather than as False.
                Me.RaiseExceptionIfNecessary
                ' Nothing converts to False, and a nonzero boxed number converts to True.
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
    End Class
    
    
    '<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.34209"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class IsUserEmailExistsCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Boolean result of IsUserEmailExists in element 0.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Same constructor as the other Boolean results.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '<remarks/>
        Public ReadOnly Property Result() As Boolean
            Get
                ' Throws on failure or cancellation before converting.
                Me.RaiseExceptionIfNecessary
                ' Runtime Boolean conversion, with Nothing becoming False.
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
    End Class
    
    
    '<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.34209"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetSecureQuestionsByUsernameCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' String result of GetSecureQuestionsByUsername in element 0.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Same pass-through constructor.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' Guard before the text is returned.
                Me.RaiseExceptionIfNecessary
                ' The whole text of element 0 is returned as one String, with no splitting.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    
    '<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.34209"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class CancelPaypalPreapprovalPaymentCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the WebResultOfString returned by CancelPaypalPreapprovalPayment.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Same four-argument contract.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '<remarks/>
        Public ReadOnly Property Result() As WebResultOfString
            Get
                ' Throws on failure or cancellation before element 0 is cast.
                Me.RaiseExceptionIfNecessary
                ' An object of another type raises InvalidCastException.
                Return CType(Me.results(0),WebResultOfString)
            End Get
        End Property
    End Class
    
    
    '<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.34209"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ChargeUserByShoppingCartByPaypalCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Same Result type as the completion above, so shared handling code can take
        ''' WebResultOfString from either.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' The array is stored as given.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '<remarks/>
        Public ReadOnly Property Result() As WebResultOfString
            Get
                ' Error takes precedence over Cancelled in what is thrown.
                Me.RaiseExceptionIfNecessary
                ' Cast of element 0 to WebResultOfString without conversion.
                Return CType(Me.results(0),WebResultOfString)
            End Get
        End Property
    End Class
    
    
    '<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.34209"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class CreateShoppingCartCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the WebResult returned by CreateShoppingCart.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Same pass-through constructor.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '<remarks/>
        Public ReadOnly Property Result() As WebResult
            Get
                ' Guard before the result object is exposed.
                Me.RaiseExceptionIfNecessary
                ' An object of an unrelated type raises InvalidCastException.
                Return CType(Me.results(0),WebResult)
            End Get
        End Property
    End Class
    
    
    '<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.34209"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class SubmitTransitionBySessionTokenCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Boolean result of SubmitTransitionBySessionToken in element 0.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Same four-argument contract.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '<remarks/>
        Public ReadOnly Property Result() As Boolean
            Get
                ' Throws before converting, so a failure never reads as False.
                Me.RaiseExceptionIfNecessary
                ' Nothing converts to False, the same value as an explicit False.
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
    End Class
    
    
    '<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.34209"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class MD5CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' String result of the MD5 operation in element 0.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Same constructor as every other class here.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' Rethrows a failure or cancellation before the text is returned.
                Me.RaiseExceptionIfNecessary
                ' The text is returned exactly as stored; Nothing stays Nothing.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
End Namespace
