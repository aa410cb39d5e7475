/*
 * Receives COM HTTP event callbacks and forwards each to the AxHttp wrapper given at construction,
 * packing the arguments into an event-args object and passing the wrapper as sender.
 */
namespace AxEvlaLio
{
    using System;
    using System.Runtime.InteropServices;

    /// <summary>
    /// No class interface is generated, so COM clients see only the implemented event interface.
    /// </summary>
    [ClassInterface(ClassInterfaceType.None)]
    public class AxHttpEventMulticaster : EvlaLio._IHttpEvents
    {
        private AxHttp parent;

        public AxHttpEventMulticaster(AxHttp parent)
        {
            this.parent=parent;
        }

        /// <summary>
        /// State carries no data, so it is raised with empty EventArgs.
        /// </summary>
        virtual public void State()
        {
            System.EventArgs e = new System.EventArgs();
            parent.RaiseOnStateEvent(parent,e);
        }

        virtual public void Progress(int count, int size)
        {
            _IHttpEvents_ProgressEvent e = new _IHttpEvents_ProgressEvent(
				count, size);
            parent.RaiseOnProgress(parent,e);
        }

        virtual public void Error(EvlaLio.ErrorConstants number, string description)
        {
            _IHttpEvents_ErrorEvent e = new _IHttpEvents_ErrorEvent(
				number, description);
            parent.RaiseOnError(parent,e);
        }
    } //AxHttpEventMulticaster
} //namespace AxEvlaLio
