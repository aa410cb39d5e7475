/*
 * Declares the managed COM interop view of an HTTP client component. The IHttp dual interface and
 * the HttpClass coclass have extern members that pass Get, Head, Post, Put, GetEx, Abort, About
 * and five string properties through to the COM object. Enums supply the error, state, cache and
 * security values. Events travel the other way: the component calls the _IHttpEvents dispatch
 * interface, and _IHttpEvents_SinkHelper implements it by forwarding State, Progress and Error to
 * delegates stored in its fields. _IHttpEvents_Event exposes those three callbacks as .NET events
 * and names the provider type that connects handlers to the component. Code usually writes new
 * Http(), which the CoClass attribute turns into an HttpClass instance.
 */
using System;
using System.Runtime.InteropServices;
using System.Runtime.CompilerServices;

namespace EvlaLio
{

    /// <summary>
    /// Receiver object handed to the component so its outgoing calls land in managed code. The
    /// FHidden flag keeps it out of type-library browsing, and ClassInterfaceType.None means COM
    /// sees only _IHttpEvents.
    /// </summary>
    [TypeLibType(TypeLibTypeFlags.FHidden)]
    [ClassInterface(ClassInterfaceType.None)]
    public sealed class _IHttpEvents_SinkHelper : EvlaLio._IHttpEvents
    {
        /// <summary>
        /// Each delegate field is public and starts null, so whoever creates the sink assigns the
        /// handler that a callback should reach. A combined multicast delegate stored here would
        /// run every target.
        /// </summary>
        public EvlaLio._IHttpEvents_StateEventHandler m_StateDelegate = null;
        public EvlaLio._IHttpEvents_ProgressEventHandler m_ProgressDelegate = null;
        public EvlaLio._IHttpEvents_ErrorEventHandler m_ErrorDelegate = null;
        /// <summary>
        /// Starts at zero, and no method of this class reads or writes it.
        /// </summary>
        public int m_dwCookie = 0;

        /// <summary>
        /// Internal, so only code in this assembly can create sinks.
        /// </summary>
        internal _IHttpEvents_SinkHelper()
        {
        }

        /// <summary>
        /// With no handler assigned, the call from the component returns without doing anything.
        /// This matters because the dispatch interface may be called before or after a handler is
        /// attached.
        /// </summary>
        public void State()
        {
            if (m_StateDelegate != null) m_StateDelegate();
        }

        /// <summary>
        /// Passes Count and Size through unchanged, so any range or relation between them is
        /// whatever the component sends.
        /// </summary>
        public void Progress(int Count, int Size)
        {
            if (m_ProgressDelegate != null) m_ProgressDelegate(Count, Size);
        }

        /// <summary>
        /// Forwards the numeric error as ErrorConstants. A number outside the enum still arrives as
        /// a plain cast value, not as an exception.
        /// </summary>
        public void Error(ErrorConstants Number, string Description)
        {
            if (m_ErrorDelegate != null) m_ErrorDelegate(Number, Description);
        }
    }


    /// <summary>
    /// No member declared here takes or returns this enum.
    /// </summary>
    [GuidAttribute("8B15DD81-7827-11D3-BDE4-00D0090107F1")]
    public enum CacheExConstants
    {
        httpIfModified = 0,
        httpCacheOnly = 1
    }

    /// <summary>
    /// The Error event delivers one of these values together with a description string. The values
    /// are not in numeric order (httpAbort 9103 comes before 9001), so code must not assume that
    /// order.
    /// </summary>
    [GuidAttribute("0BAC27C0-9456-11D2-BA66-0040053687FE")]
    public enum ErrorConstants
    {
        httpAbort = 9103,
        httpInvalidParam1 = 9001,
        httpInvalidParam2 = 9002,
        httpInvalidParam3 = 9003,
        httpInvalidParam4 = 9004,
        httpTimeout = 9060,
        httpInvalidProperty = 9009,
        httpBlocked = 9011,
        httpOutOfHandles = 12001,
        httpInternaLError = 12004,
        httpInvalidUrl = 12005,
        httpUnrecognizedScheme = 12006,
        httpNameNotResolved = 12007,
        httpOptionNotSettabl = 12011,
        httpShutdown = 12012,
        httpOperationCancelle = 12017,
        httpNotProxyRequest = 12020,
        httpNoDirectAccess = 12023,
        httpRequestPending = 12026,
        httpItemNotFound = 12028,
        httpCannotConnect = 12029,
        httpConnectionAborted = 12030,
        httpConnectionReset = 12031,
        httpForceRetry = 12032,
        httpInvalidProxyRequest = 12033,
        httpNeedui = 12034,
        httpSecCertDateInvalid = 12037,
        httpSecCertCnInvali = 12038,
        httpHttpToHttpsOnRedir = 12039,
        httpHttpsToHttpOnRedir = 12040,
        httpMixedSecurity = 12041,
        httpChgPostIsNonSecure = 12042,
        httpPostIsNonSecure = 12043,
        httpClientAuthCertNeeded = 12044,
        httpInvalidCa = 12045,
        httpClientAuthNotSetup = 12046,
        httpAsyncThreadFaile = 12047,
        httpRedirectSchemeChange = 12048,
        httpDialogPending = 12049,
        httpInsertCdrom = 12053,
        httpHeaderNotFound = 12150,
        httpDownlevelServer = 12151,
        httpInvalidServerRespons = 12152,
        httpInvalidHeader = 12153,
        httpHeaderAlreadyExists = 12155,
        httpRedirectFailed = 12156,
        httpNotRedirected = 12160,
        httpCookieNeedsConfirmation = 12161,
        httpCookieDeclined = 12162,
        httpRedirectNeedsConfirmation = 12168,
        httpSecurityChannelError = 12157,
        httpUnableToCacheFile = 12158,
        httpTcpipNotInstalle = 12159,
        httpDisconnected = 12163,
        httpServerUnreachable = 12164,
        httpProxyServerUnreachable = 12165,
        httpSecInvalidCert = 12169,
        httpSecCertRevoked = 12170,
        /// <summary>
        /// These values sit apart from the 9xxx and 12xxx groups above.
        /// </summary>
        httpNoMemory = 21000,
        httpFile = 21001
    }   // enum ErrorConstants


    /// <summary>
    /// ComImport with an extern body means every call goes through the runtime's COM interop to the
    /// registered object. The ComSourceInterfaces string is a double-null-terminated list naming
    /// _IHttpEvents as the single event source.
    /// </summary>
    [ComImport()]
    [ComSourceInterfacesAttribute("EvlaLio._IHttpEvents\0\0")]
    [TypeLibTypeAttribute(TypeLibTypeFlags.FCanCreate | TypeLibTypeFlags.FLicensed)]
    [ClassInterfaceAttribute(ClassInterfaceType.None)]
    [GuidAttribute("C8B8BAC2-9451-11D2-BA66-0040053687FE")]
    public class HttpClass : EvlaLio.IHttp, EvlaLio.Http, EvlaLio._IHttpEvents_Event
    {
        //
        // Public instance methods (virtual):
        //

        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        [DispId(-552)]
        public virtual extern void About();

        /// <summary>
        /// The DispIds here must match those in IHttp, because late-bound callers dispatch by id
        /// rather than by name.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        [DispId(0x00000011)]
        public virtual extern void Abort();

        /// <summary>
        /// MarshalAs Struct passes each object as a VARIANT. The ref arguments let the component
        /// write the downloaded Content and Headers back into the caller's variables.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        [DispId(0x00000012)]
        public virtual extern void Get([MarshalAs(UnmanagedType.Struct)] ref object Content, [Optional, MarshalAs(UnmanagedType.Struct)] ref object Headers, [Optional, MarshalAs(UnmanagedType.BStr)] string User, [Optional, MarshalAs(UnmanagedType.BStr)] string Password);

        /// <summary>
        /// Unlike Get, Headers is passed by value as an IDispatch pointer, so the component can
        /// only fill it through that object and cannot replace the caller's reference.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        [DispId(0x00000013)]
        public virtual extern void Head([MarshalAs(UnmanagedType.IDispatch)] object Headers, [Optional, MarshalAs(UnmanagedType.BStr)] string User, [Optional, MarshalAs(UnmanagedType.BStr)] string Password);

        /// <summary>
        /// Data goes out as the request body. ResultData and Headers are ref VARIANTs that can
        /// carry the response back.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        [DispId(0x00000014)]
        public virtual extern void Post([MarshalAs(UnmanagedType.Struct)] ref object Data, [Optional, MarshalAs(UnmanagedType.Struct)] ref object RequestHeaders, [Optional, MarshalAs(UnmanagedType.Struct)] ref object ResultData, [Optional, MarshalAs(UnmanagedType.Struct)] ref object Headers, [Optional, MarshalAs(UnmanagedType.BStr)] string User, [Optional, MarshalAs(UnmanagedType.BStr)] string Password);

        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        [DispId(0x00000015)]
        public virtual extern void Put([MarshalAs(UnmanagedType.Struct)] ref object Content, [Optional, MarshalAs(UnmanagedType.Struct)] ref object RequestHeaders, [Optional, MarshalAs(UnmanagedType.Struct)] ref object ResultData, [Optional, MarshalAs(UnmanagedType.Struct)] ref object Headers, [Optional, MarshalAs(UnmanagedType.BStr)] string User, [Optional, MarshalAs(UnmanagedType.BStr)] string Password);

        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        [DispId(0x00000018)]
        public virtual extern void GetEx([MarshalAs(UnmanagedType.Struct)] ref object RequestHeaders, [MarshalAs(UnmanagedType.Struct)] ref object Content, [Optional, MarshalAs(UnmanagedType.Struct)] ref object ResponseHeaders, [Optional, MarshalAs(UnmanagedType.BStr)] string Username, [Optional, MarshalAs(UnmanagedType.BStr)] string Password);

        /// <summary>
        /// Each property uses the same DispId for get and set, which is the COM rule for a
        /// property's get and put pair.
        /// </summary>
        public virtual extern string Url { [DispId(1)] get; [DispId(1)] set; }
        public virtual extern string UserAgent { [DispId(2)] get; [DispId(2)] set; }
        public virtual extern string Proxy { [DispId(3)] get; [DispId(3)] set; }
        public virtual extern string ProxyUsername { [DispId(4)] get; [DispId(4)] set; }
        public virtual extern string ProxyPassword { [DispId(5)] get; [DispId(5)] set; }

        /// <summary>
        /// Adding a handler to these extern events goes through the interop event plumbing declared
        /// on _IHttpEvents_Event, not through a compiler-generated backing field.
        /// </summary>
        public virtual extern event _IHttpEvents_StateEventHandler State;
        public virtual extern event _IHttpEvents_ProgressEventHandler Progress;
        public virtual extern event _IHttpEvents_ErrorEventHandler Error;
    }   // class HttpClass


    /// <summary>
    /// The flag value 0x1040 combines FDual (0x40) with FDispatchable (0x1000), as the inline
    /// comment says. Members can therefore be called through either vtable or IDispatch.
    /// </summary>
    [ComImport()]
    [TypeLibTypeAttribute((short)0x1040 /*TypeLibTypeFlags.FDual |
                                            TypeLibTypeFlags.FDispatchable*/)]
    [GuidAttribute("C8B8BAC1-9451-11D2-BA66-0040053687FE")]
    public interface IHttp
    {
        /// <summary>
        /// -552 is the standard OLE dispatch id for a control's About box.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        [DispId(-552)]
        void About();

        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        [DispId(0x00000011)]
        void Abort();

        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        [DispId(0x00000012)]
        void Get([MarshalAs(UnmanagedType.Struct)] ref object Content, [Optional, MarshalAs(UnmanagedType.Struct)] ref object Headers, [Optional, MarshalAs(UnmanagedType.BStr)] string User, [Optional, MarshalAs(UnmanagedType.BStr)] string Password);

        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        [DispId(0x00000013)]
        void Head([MarshalAs(UnmanagedType.IDispatch)] object Headers, [Optional, MarshalAs(UnmanagedType.BStr)] string User, [Optional, MarshalAs(UnmanagedType.BStr)] string Password);

        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        [DispId(0x00000014)]
        void Post([MarshalAs(UnmanagedType.Struct)] ref object Data, [Optional, MarshalAs(UnmanagedType.Struct)] ref object RequestHeaders, [Optional, MarshalAs(UnmanagedType.Struct)] ref object ResultData, [Optional, MarshalAs(UnmanagedType.Struct)] ref object Headers, [Optional, MarshalAs(UnmanagedType.BStr)] string User, [Optional, MarshalAs(UnmanagedType.BStr)] string Password);

        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        [DispId(0x00000015)]
        void Put([MarshalAs(UnmanagedType.Struct)] ref object Content, [Optional, MarshalAs(UnmanagedType.Struct)] ref object RequestHeaders, [Optional, MarshalAs(UnmanagedType.Struct)] ref object ResultData, [Optional, MarshalAs(UnmanagedType.Struct)] ref object Headers, [Optional, MarshalAs(UnmanagedType.BStr)] string User, [Optional, MarshalAs(UnmanagedType.BStr)] string Password);

        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        [DispId(0x00000018)]
        void GetEx([MarshalAs(UnmanagedType.Struct)] ref object RequestHeaders, [MarshalAs(UnmanagedType.Struct)] ref object Content, [Optional, MarshalAs(UnmanagedType.Struct)] ref object ResponseHeaders, [Optional, MarshalAs(UnmanagedType.BStr)] string Username, [Optional, MarshalAs(UnmanagedType.BStr)] string Password);

        // The connection properties that AxHttp passes on (Url, UserAgent, "host:port" Proxy and
        // its credentials), appended after the methods.
        [DispId(1)] string Url { get; set; }
        [DispId(2)] string UserAgent { get; set; }
        [DispId(3)] string Proxy { get; set; }
        [DispId(4)] string ProxyUsername { get; set; }
        [DispId(5)] string ProxyPassword { get; set; }
    }   // interface IHttp


    /// <summary>
    /// Shares IHttp's GUID and adds no members. Its role is the CoClass link, which makes new
    /// Http() create an HttpClass, plus the combination of the method interface with the event
    /// interface.
    /// </summary>
    [ComImport()]
    [GuidAttribute("C8B8BAC1-9451-11D2-BA66-0040053687FE")]
    [CoClass(typeof(HttpClass))]
    public interface Http : IHttp, _IHttpEvents_Event
    {
    }   // interface Http


    /// <summary>
    /// ComEventInterface maps add and remove on these events to the named provider type, which
    /// connects a sink to the component's _IHttpEvents source. ComVisible(false) keeps this
    /// managed-only interface out of COM.
    /// </summary>
    [ComEventInterface(typeof(_IHttpEvents), typeof(_IHttpEvents_EventProvider))]
    [TypeLibType(TypeLibTypeFlags.FHidden)]
    [ComVisible(false)]
    public interface _IHttpEvents_Event
    {
        event _IHttpEvents_StateEventHandler State;
        event _IHttpEvents_ProgressEventHandler Progress;
        event _IHttpEvents_ErrorEventHandler Error;
    }   // interface _IHttpEvents_Event


    /// <summary>
    /// Each value is a distinct power of two, so options can be ORed. For example, 1 | 2 = 3 sets
    /// both the name-check and date-check bits. No member declared here takes this enum.
    /// </summary>
    [GuidAttribute("81E20B80-9455-11D2-BA66-0040053687FE")]
    public enum SecurityConstants
    {
        httpIgnoreCertNameCheck = 1,
        httpIgnoreCertDateCheck = 2,
        httpAllowRedirectToHTTP = 4,
        httpAllowRedirectToHTTPS = 8,
        httpIgnoreUnkCertAuth = 0x10,
        httpIgnoreCertRevocation = 0x20
    }   // enum SecurityConstants


    /// <summary>
    /// The State event carries no argument, and no declared member takes or returns a
    /// StateConstants value.
    /// </summary>
    [GuidAttribute("B10CC5A0-9454-11D2-BA66-0040053687FE")]
    public enum StateConstants
    {
        /// <summary>
        /// Zero is httpCompleted, so a default or uninitialised value reads as completed rather
        /// than as a starting state.
        /// </summary>
        httpCompleted = 0,
        httpStartingRequest = 1,
        httpResolvingHost = 2,
        httpHostResolved = 3,
        httpConnecting = 4,
        httpConnected = 5,
        httpRequesting = 6,
        httpRequestSent = 7,
        httpReceivingResponse = 8,
        httpResponseReceived = 9,
        httpClosing = 10,
        httpClosed = 11,
        httpError = 12,
        httpResponseCompleted = 13,
        httpAborting = 14
    }   // enum StateConstants



    /// <summary>
    /// InterfaceIsIDispatch means the component reaches these methods only by DispId through
    /// IDispatch::Invoke. The ids 1 to 3 must stay fixed.
    /// </summary>
    [ComImport()]
    [InterfaceTypeAttribute(ComInterfaceType.InterfaceIsIDispatch)]
    [GuidAttribute("C8B8BAC3-9451-11D2-BA66-0040053687FE")]
    [TypeLibTypeAttribute((short)0x1000 /*TypeLibTypeFlags.FDispatchable*/)]
    public interface _IHttpEvents
    {
        /// <summary>
        /// PreserveSig keeps the signature exactly as declared, with no HRESULT-to-exception
        /// rewriting on the call.
        /// </summary>
        [DispId(1), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        [PreserveSig]
        void State();

        [DispId(2), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        [PreserveSig]
        void Progress([In] int Count, [In] int Size);

        [DispId(3), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        [PreserveSig]
        void Error([In] ErrorConstants Number, [In, MarshalAs(UnmanagedType.BStr)] string Description);
    }   // interface _IHttpEvents


    /// <summary>
    /// Its parameters mirror _IHttpEvents.Error, including BStr marshalling, so the sink helper can
    /// forward arguments without converting them. ComVisible(false) keeps the delegate out of COM.
    /// </summary>
    [ComVisible(false)]
    public delegate void _IHttpEvents_ErrorEventHandler
    (
        [In] ErrorConstants Number,
        [In, MarshalAs(UnmanagedType.BStr)] string Description
    );

    [ComVisible(false)]
    public delegate void _IHttpEvents_ProgressEventHandler
    (
        [In] int Count,
        [In] int Size
    );


    /// <summary>
    /// Parameterless, matching _IHttpEvents.State, so a handler learns only that the state changed,
    /// not which state it is.
    /// </summary>
    [ComVisible(false)]
    public delegate void _IHttpEvents_StateEventHandler();

} // namespace EvlaLio
