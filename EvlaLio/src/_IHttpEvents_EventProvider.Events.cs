using System;

namespace EvlaLio
{
    /// <summary>
    /// The event side of the provider: the _IHttpEvents_Event events forward to the add_/remove_
    /// methods of the other part, and the finalizer (which Dispose invokes) unadvises every sink
    /// that is still advised and releases the connection point.
    /// </summary>
    internal sealed partial class _IHttpEvents_EventProvider
    {
        event _IHttpEvents_StateEventHandler _IHttpEvents_Event.State
        {
            add { add_State(value); }
            remove { remove_State(value); }
        }

        event _IHttpEvents_ProgressEventHandler _IHttpEvents_Event.Progress
        {
            add { add_Progress(value); }
            remove { remove_Progress(value); }
        }

        event _IHttpEvents_ErrorEventHandler _IHttpEvents_Event.Error
        {
            add { add_Error(value); }
            remove { remove_Error(value); }
        }

        ~_IHttpEvents_EventProvider()
        {
            System.Threading.Monitor.Enter(this);
            try
            {
                if (m_ConnectionPoint != null)
                {
                    foreach (_IHttpEvents_SinkHelper helper in m_aEventSinkHelpers)
                    {
                        m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                    }
                    m_aEventSinkHelpers.Clear();
                    if (System.Runtime.InteropServices.Marshal.IsComObject(m_ConnectionPoint))
                    {
                        System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
                    }
                    m_ConnectionPoint = null;
                    m_aEventSinkHelpers = null;
                }
            }
            catch (Exception)
            {
                // A finalizer must not throw; the component may already be gone.
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }
    }
}
