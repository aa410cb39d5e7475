// Stand-in for the COM HTTP control (the ActiveX component behind EvlaLio.HttpClass), which is a
// Windows component that cannot be had here. It is a managed class implementing the interop
// interface EvlaLio.IHttp: Get does a real HTTP GET of Url (User-Agent and proxy honoured) into the
// file named by Content, and calls the advised _IHttpEvents sinks for State, Progress (count, size
// from Content-Length) and Error. A failure raises Error and then throws a COMException with the
// HRESULT 0x800A0000 | error number, as the COM control surfaces its errors. Sinks are advised
// through the connection point interfaces, as AxHost does with the COM control. Only Get, Abort,
// the properties and the connection point are served.
using System;
using System.Collections.Generic;
using System.IO;
using System.Net;
using System.Runtime.InteropServices;
using System.Runtime.InteropServices.ComTypes;
using EvlaLio;

namespace EvlaLioHttp
{
    [ClassInterface(ClassInterfaceType.None)]
    public class HttpComponent : IHttp, IConnectionPointContainer, IConnectionPoint
    {
        private const int CONNECT_E_NOCONNECTION = unchecked((int)0x80040200);
        private const int CONNECT_E_CANNOTCONNECT = unchecked((int)0x80040202);

        private readonly Dictionary<int, _IHttpEvents> sinks = new Dictionary<int, _IHttpEvents>();
        private int nextCookie = 1;
        private volatile HttpWebRequest request;
        private volatile bool aborted;

        public string Url { get; set; }
        public string UserAgent { get; set; }
        public string Proxy { get; set; }
        public string ProxyUsername { get; set; }
        public string ProxyPassword { get; set; }

        /// <summary>Fetches Url into the file whose path is passed as Content; returns when the file is written.</summary>
        public void Get(ref object Content, [Optional] ref object Headers, [Optional] string User, [Optional] string Password)
        {
            string file = Content as string;
            if (string.IsNullOrEmpty(file))
            {
                Fail(ErrorConstants.httpInvalidParam1, "Content must name the destination file");
            }
            aborted = false;
            RaiseState();
            try
            {
                HttpWebRequest req = (HttpWebRequest)WebRequest.Create(Url);
                req.UserAgent = UserAgent;
                if (!string.IsNullOrEmpty(Proxy))
                {
                    req.Proxy = new WebProxy(Proxy.Contains("://") ? Proxy : "http://" + Proxy);
                }
                if (!string.IsNullOrEmpty(ProxyUsername) && req.Proxy != null)
                {
                    req.Proxy.Credentials = new NetworkCredential(ProxyUsername, ProxyPassword);
                }
                if (!string.IsNullOrEmpty(User))
                {
                    req.Credentials = new NetworkCredential(User, Password);
                }
                request = req;
                if (aborted) req.Abort();
                using (HttpWebResponse resp = (HttpWebResponse)req.GetResponse())
                using (Stream body = resp.GetResponseStream())
                using (FileStream fs = new FileStream(file, FileMode.Create, FileAccess.Write))
                {
                    int size = (int)Math.Min(int.MaxValue, Math.Max(0L, resp.ContentLength));
                    int count = 0;
                    byte[] buffer = new byte[65536];
                    int n;
                    while ((n = body.Read(buffer, 0, buffer.Length)) > 0)
                    {
                        fs.Write(buffer, 0, n);
                        count += n;
                        RaiseProgress(count, size);
                        if (aborted) throw new WebException("The request was aborted", WebExceptionStatus.RequestCanceled);
                    }
                }
                RaiseState();
            }
            catch (WebException ex)
            {
                Fail(aborted ? ErrorConstants.httpAbort : ErrorNumber(ex), ErrorText(ex));
            }
            catch (IOException ex)
            {
                Fail(aborted ? ErrorConstants.httpAbort : ErrorConstants.httpFile, ex.Message);
            }
            catch (UnauthorizedAccessException ex)
            {
                Fail(ErrorConstants.httpFile, ex.Message);
            }
            finally
            {
                request = null;
            }
        }

        /// <summary>Stops a running Get, which then fails with httpAbort.</summary>
        public void Abort()
        {
            aborted = true;
            HttpWebRequest req = request;
            if (req != null) req.Abort();
        }

        public void About() { throw new NotSupportedException("About is not part of the HTTP stand-in"); }
        public void Head(object Headers, [Optional] string User, [Optional] string Password) { throw new NotSupportedException("Head is not part of the HTTP stand-in"); }
        public void Post(ref object Data, [Optional] ref object RequestHeaders, [Optional] ref object ResultData, [Optional] ref object Headers, [Optional] string User, [Optional] string Password) { throw new NotSupportedException("Post is not part of the HTTP stand-in"); }
        public void Put(ref object Content, [Optional] ref object RequestHeaders, [Optional] ref object ResultData, [Optional] ref object Headers, [Optional] string User, [Optional] string Password) { throw new NotSupportedException("Put is not part of the HTTP stand-in"); }
        public void GetEx(ref object RequestHeaders, ref object Content, [Optional] ref object ResponseHeaders, [Optional] string Username, [Optional] string Password) { throw new NotSupportedException("GetEx is not part of the HTTP stand-in"); }

        private static ErrorConstants ErrorNumber(WebException ex)
        {
            switch (ex.Status)
            {
                case WebExceptionStatus.Timeout: return ErrorConstants.httpTimeout;
                case WebExceptionStatus.NameResolutionFailure: return ErrorConstants.httpNameNotResolved;
                case WebExceptionStatus.ProxyNameResolutionFailure: return ErrorConstants.httpProxyServerUnreachable;
                case WebExceptionStatus.ConnectFailure: return ErrorConstants.httpCannotConnect;
                case WebExceptionStatus.RequestCanceled: return ErrorConstants.httpAbort;
                case WebExceptionStatus.SecureChannelFailure:
                case WebExceptionStatus.TrustFailure: return ErrorConstants.httpSecurityChannelError;
                case WebExceptionStatus.ConnectionClosed:
                case WebExceptionStatus.ReceiveFailure: return ErrorConstants.httpConnectionReset;
                default: return ErrorConstants.httpInvalidServerRespons;
            }
        }

        private static string ErrorText(WebException ex)
        {
            HttpWebResponse resp = ex.Response as HttpWebResponse;
            if (resp == null) return ex.Message;
            return "HTTP " + (int)resp.StatusCode + " " + resp.StatusDescription;
        }

        private void Fail(ErrorConstants number, string description)
        {
            foreach (_IHttpEvents sink in Sinks()) sink.Error(number, description);
            throw new COMException(description, unchecked((int)0x800A0000) | (int)number);
        }

        private void RaiseState()
        {
            foreach (_IHttpEvents sink in Sinks()) sink.State();
        }

        private void RaiseProgress(int count, int size)
        {
            foreach (_IHttpEvents sink in Sinks()) sink.Progress(count, size);
        }

        private List<_IHttpEvents> Sinks()
        {
            lock (sinks) return new List<_IHttpEvents>(sinks.Values);
        }

        // Connection point for _IHttpEvents (the component is its own container).

        public void FindConnectionPoint(ref Guid riid, out IConnectionPoint ppCP)
        {
            if (riid != typeof(_IHttpEvents).GUID) throw new COMException("No such connection point", CONNECT_E_NOCONNECTION);
            ppCP = this;
        }

        /// <summary>
        /// The COM contract has EnumConnectionPoints return an enumerator over the container's
        /// connection points, but this stub throws NotSupportedException, so a caller has to reach
        /// the _IHttpEvents point through FindConnectionPoint instead.
        /// </summary>
        public void EnumConnectionPoints(out IEnumConnectionPoints ppEnum) { throw new NotSupportedException(); }

        public void GetConnectionInterface(out Guid pIID) { pIID = typeof(_IHttpEvents).GUID; }

        public void GetConnectionPointContainer(out IConnectionPointContainer ppCPC) { ppCPC = this; }

        public void Advise(object pUnkSink, out int pdwCookie)
        {
            _IHttpEvents sink = pUnkSink as _IHttpEvents;
            if (sink == null) throw new COMException("The sink does not implement _IHttpEvents", CONNECT_E_CANNOTCONNECT);
            lock (sinks)
            {
                pdwCookie = nextCookie++;
                sinks.Add(pdwCookie, sink);
            }
        }

        public void Unadvise(int dwCookie)
        {
            lock (sinks)
            {
                if (!sinks.Remove(dwCookie)) throw new COMException("No such connection", CONNECT_E_NOCONNECTION);
            }
        }

        /// <summary>
        /// The COM contract has EnumConnections return an enumerator of the advised sinks and their
        /// cookies, but this stub throws NotSupportedException instead.
        /// </summary>
        public void EnumConnections(out IEnumConnections ppEnum) { throw new NotSupportedException(); }
    }
}
