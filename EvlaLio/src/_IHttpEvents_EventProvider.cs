/*
 * Bridges .NET delegates to a COM object's connection point for the _IHttpEvents event interface.
 * The constructor stores the source object as a connection point container. The first add_ call
 * runs Init, which looks up the connection point and creates the helper list. Each add_ call
 * registers a new _IHttpEvents_SinkHelper with Advise and keeps its cookie. Each remove_ call
 * finds the first helper holding an equal delegate and unregisters it; when that helper was the
 * only one, it releases the connection point so a later add_ starts over. All add and remove calls
 * lock on the instance.
 */
using System;

namespace EvlaLio
{
    internal sealed partial class _IHttpEvents_EventProvider : _IHttpEvents_Event, System.IDisposable
    {
        /// <summary>
        /// Set only by the constructor. Init asks it for the connection point again each time the
        /// helpers have been torn down.
        /// </summary>
        private System.Runtime.InteropServices.ComTypes.IConnectionPointContainer m_ConnectionPointContainer;
        /// <summary>
        /// One helper per add_ call, in subscription order. It is null before the first add_ and
        /// again after the last helper is removed.
        /// </summary>
        private System.Collections.ArrayList m_aEventSinkHelpers;
        /// <summary>
        /// Null means not yet connected or already torn down. The add_ methods test it to decide
        /// whether Init must run.
        /// </summary>
        private System.Runtime.InteropServices.ComTypes.IConnectionPoint m_ConnectionPoint;

        /// <summary>
        /// Runs under the caller's lock and only when m_ConnectionPoint is null. It also replaces
        /// the helper list with an empty one.
        /// </summary>
        private void Init()
        {
            System.Runtime.InteropServices.ComTypes.IConnectionPoint pcpLocal = null;
            // Identifies the outgoing event interface whose connection point is requested.
            System.Guid _IHttpEvents_Guid = new System.Guid(0xC8B8BAC3, 0x9451, 0x11D2, 0xBA, 0x66, 0x00, 0x40, 0x05, 0x36, 0x87, 0xFE);
            m_ConnectionPointContainer.FindConnectionPoint(ref _IHttpEvents_Guid, out pcpLocal);
            m_ConnectionPoint = (System.Runtime.InteropServices.ComTypes.IConnectionPoint)(pcpLocal);
            m_aEventSinkHelpers = new System.Collections.ArrayList();
        }

        /// <summary>
        /// Adding the same handler twice creates two helpers and two advisories, so it is called
        /// twice per event until it is removed twice.
        /// </summary>
        public void add_State(_IHttpEvents_StateEventHandler handler)
        {
            _IHttpEvents_SinkHelper helper;
            int cookie;
            System.Threading.Monitor.Enter(this);
            try
            {
                if (m_ConnectionPoint == null)
                {
                    Init();
                }
                helper = new _IHttpEvents_SinkHelper();
                // Advise comes before the helper is stored, so if it throws the list stays
                // unchanged and finally still releases the lock.
                m_ConnectionPoint.Advise(helper, out cookie);
                // Kept so the matching remove_ call can pass it to Unadvise.
                helper.m_dwCookie = cookie;
                helper.m_StateDelegate = handler;
                m_aEventSinkHelpers.Add(helper);
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }

        /// <summary>
        /// A handler that was never added does nothing, and so does any call made after teardown,
        /// when the list is null.
        /// </summary>
        public void remove_State(_IHttpEvents_StateEventHandler handler)
        {
            System.Threading.Monitor.Enter(this);
            try
            {
                if (m_aEventSinkHelpers != null)
                {
                    // This is the size before removal, so count == 1 below means the removed
                    // helper was the last one.
                    int count = m_aEventSinkHelpers.Count;
                    for (int index = 0; index < count; ++index)
                    {
                        _IHttpEvents_SinkHelper helper = (_IHttpEvents_SinkHelper)(m_aEventSinkHelpers[index]);
                        // Only the State field is compared, so helpers created by add_Progress or
                        // add_Error never match here.
                        if ((helper.m_StateDelegate != null) && (helper.m_StateDelegate.Equals(handler) == true))
                        {
                            // Only the first matching helper is removed, and the break stops the
                            // loop from indexing past the shortened list.
                            m_aEventSinkHelpers.RemoveAt(index);
                            m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            // Example: with one State helper, count is 1, so after Unadvise the
                            // connection point is released and both fields become null; the next
                            // add_ call then runs Init again.
                            if (count == 1)
                            {
                                System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
                                m_ConnectionPoint = null;
                                m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                    }
                }
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }
        /// <summary>
        /// Same steps as add_State, but the handler goes into the helper's Progress field.
        /// </summary>
        public void add_Progress(_IHttpEvents_ProgressEventHandler handler)
        {
            _IHttpEvents_SinkHelper helper;
            int cookie;
            System.Threading.Monitor.Enter(this);
            try
            {
                if (m_ConnectionPoint == null)
                {
                    Init();
                }
                helper = new _IHttpEvents_SinkHelper();
                m_ConnectionPoint.Advise(helper, out cookie);
                helper.m_dwCookie = cookie;
                helper.m_ProgressDelegate = handler;
                m_aEventSinkHelpers.Add(helper);
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Same steps as remove_State, matching only on the Progress field.
        /// </summary>
        public void remove_Progress(_IHttpEvents_ProgressEventHandler handler)
        {
            System.Threading.Monitor.Enter(this);
            try
            {
                if (m_aEventSinkHelpers != null)
                {
                    int count = m_aEventSinkHelpers.Count;
                    for (int index = 0; index < count; ++index)
                    {
                        _IHttpEvents_SinkHelper helper = (_IHttpEvents_SinkHelper)(m_aEventSinkHelpers[index]);
                        if ((helper.m_ProgressDelegate != null) && (helper.m_ProgressDelegate.Equals(handler) == true))
                        {
                            m_aEventSinkHelpers.RemoveAt(index);
                            m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            if (count == 1)
                            {
                                System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
                                m_ConnectionPoint = null;
                                m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                    }
                }
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }
        /// <summary>
        /// Same steps as add_State, but the handler goes into the helper's Error field.
        /// </summary>
        public void add_Error(_IHttpEvents_ErrorEventHandler handler)
        {
            _IHttpEvents_SinkHelper helper;
            int cookie;
            System.Threading.Monitor.Enter(this);
            try
            {
                if (m_ConnectionPoint == null)
                {
                    Init();
                }
                helper = new _IHttpEvents_SinkHelper();
                m_ConnectionPoint.Advise(helper, out cookie);
                helper.m_dwCookie = cookie;
                helper.m_ErrorDelegate = handler;
                m_aEventSinkHelpers.Add(helper);
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Same steps as remove_State, matching only on the Error field.
        /// </summary>
        public void remove_Error(_IHttpEvents_ErrorEventHandler handler)
        {
            System.Threading.Monitor.Enter(this);
            try
            {
                if (m_aEventSinkHelpers != null)
                {
                    int count = m_aEventSinkHelpers.Count;
                    for (int index = 0; index < count; ++index)
                    {
                        _IHttpEvents_SinkHelper helper = (_IHttpEvents_SinkHelper)(m_aEventSinkHelpers[index]);
                        if ((helper.m_ErrorDelegate != null) && (helper.m_ErrorDelegate.Equals(handler) == true))
                        {
                            m_aEventSinkHelpers.RemoveAt(index);
                            m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            if (count == 1)
                            {
                                System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
                                m_ConnectionPoint = null;
                                m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                    }
                }
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }
        #region IDisposable Member
        /// <summary>
        /// The cast throws if objRef does not implement IConnectionPointContainer. No connection
        /// point is looked up until the first add_ call.
        /// </summary>
        public _IHttpEvents_EventProvider(Object objRef)
        {
            m_ConnectionPointContainer = (System.Runtime.InteropServices.ComTypes.IConnectionPointContainer)(objRef);
        }

        /// <summary>
        /// Invokes the Finalize method found by reflection on this type, then suppresses
        /// finalization so the garbage collector does not run it a second time.
        /// </summary>
        public void Dispose()
        {
            typeof(_IHttpEvents_EventProvider)
                .GetMethod("Finalize", System.Reflection.BindingFlags.Instance | System.Reflection.BindingFlags.NonPublic)
                .Invoke(this, null);
            GC.SuppressFinalize(this);
        }
        #endregion

    }
}
