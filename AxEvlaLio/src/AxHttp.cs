namespace AxEvlaLio
{
    using System;
    using System.ComponentModel;
    using System.Runtime.InteropServices;
    using System.Runtime.InteropServices.ComTypes;
    using System.Windows.Forms;

    /// <summary>
    /// Windows Forms wrapper of the HTTP component. AxHost cannot create its window under Mono
    /// (CreateControl throws NotSupportedException) and COM activation is not available, so this is
    /// a plain Control that holds the managed component (EvlaLioHttp.HttpComponent) through its
    /// EvlaLio.IHttp interface and receives its events through AxHttpEventMulticaster, advised on
    /// the component's _IHttpEvents connection point.
    /// </summary>
    [DefaultEvent("StateEvent")]
    public class AxHttp : Control, ISupportInitialize
    {
        private EvlaLio.IHttp ocx;
        private AxHttpEventMulticaster eventMulticaster;
        private IConnectionPoint connectionPoint;
        private int cookie;

        public AxHttp()
        {
            ocx = new EvlaLioHttp.HttpComponent();
            CreateSink();
        }

        /// <summary>The persisted designer state of the COM control; kept as the designer sets it.</summary>
        [Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public AxHost.State OcxState { get; set; }

        public event EventHandler StateEvent;
        public event _IHttpEvents_ProgressEventHandler Progress;
        public event _IHttpEvents_ErrorEventHandler Error;

        public virtual string Url { get { return ocx.Url; } set { ocx.Url = value; } }
        public virtual string UserAgent { get { return ocx.UserAgent; } set { ocx.UserAgent = value; } }
        public virtual string Proxy { get { return ocx.Proxy; } set { ocx.Proxy = value; } }
        public virtual string ProxyUsername { get { return ocx.ProxyUsername; } set { ocx.ProxyUsername = value; } }
        public virtual string ProxyPassword { get { return ocx.ProxyPassword; } set { ocx.ProxyPassword = value; } }

        /// <summary>
        /// Fetches Url into the file whose path is passed as Content and returns when it is written,
        /// raising Progress meanwhile. A failure raises Error and then throws a COMException.
        /// </summary>
        public virtual void Get(ref object Content, [Optional] ref object Headers, [Optional] string User, [Optional] string Password)
        {
            ocx.Get(ref Content, ref Headers, User, Password);
        }

        public virtual void Abort()
        {
            ocx.Abort();
        }

        // The component exists from the constructor on, so nothing waits for the end of the
        // designer's initialisation.
        public void BeginInit()
        {
        }

        public void EndInit()
        {
        }

        internal void RaiseOnStateEvent(object sender, EventArgs e)
        {
            StateEvent?.Invoke(sender, e);
        }

        internal void RaiseOnProgress(object sender, _IHttpEvents_ProgressEvent e)
        {
            Progress?.Invoke(sender, e);
        }

        internal void RaiseOnError(object sender, _IHttpEvents_ErrorEvent e)
        {
            Error?.Invoke(sender, e);
        }

        private void CreateSink()
        {
            Guid iid = typeof(EvlaLio._IHttpEvents).GUID;
            eventMulticaster = new AxHttpEventMulticaster(this);
            ((IConnectionPointContainer)ocx).FindConnectionPoint(ref iid, out connectionPoint);
            connectionPoint.Advise(eventMulticaster, out cookie);
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing && connectionPoint != null)
            {
                connectionPoint.Unadvise(cookie);
                connectionPoint = null;
                eventMulticaster = null;
            }
            base.Dispose(disposing);
        }
    }

    public delegate void _IHttpEvents_ProgressEventHandler(object sender, _IHttpEvents_ProgressEvent e);

    public delegate void _IHttpEvents_ErrorEventHandler(object sender, _IHttpEvents_ErrorEvent e);

    public class _IHttpEvents_ProgressEvent
    {
        public int count;
        public int size;

        public _IHttpEvents_ProgressEvent(int count, int size)
        {
            this.count = count;
            this.size = size;
        }
    }

    public class _IHttpEvents_ErrorEvent
    {
        public EvlaLio.ErrorConstants number;
        public string description;

        public _IHttpEvents_ErrorEvent(EvlaLio.ErrorConstants number, string description)
        {
            this.number = number;
            this.description = description;
        }
    }
}
