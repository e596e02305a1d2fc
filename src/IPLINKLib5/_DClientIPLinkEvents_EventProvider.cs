/*
 * Turns managed event subscriptions into COM connection-point advises on the object given to the
 * constructor. The first subscription, or the first after all were removed, calls Init to look up
 * the connection point for the _DClientIPLinkEvents id and start an empty helper list. Every add
 * creates its own sink helper, advises it, and records the returned cookie and the one handler;
 * every remove unadvises the first helper holding an equal handler and, once the list becomes
 * empty, releases the connection point so the next add starts over. Add and remove run under
 * lock(this) and share the connection point and list.
 */
namespace IPLINKLib5
{
    using System;
    using System.Collections;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;

    internal sealed partial class _DClientIPLinkEvents_EventProvider : _DClientIPLinkEvents_Event, IDisposable
    {
        /// <summary>
        /// Set once by the constructor and never released here; Init asks it for the connection
        /// point each time one is needed.
        /// </summary>
        private System.Runtime.InteropServices.ComTypes.IConnectionPointContainer m_ConnectionPointContainer;
        /// <summary>
        /// Null before the first add and after the last remove; the add methods test it to decide
        /// whether Init must run.
        /// </summary>
        private System.Runtime.InteropServices.ComTypes.IConnectionPoint m_ConnectionPoint;
        /// <summary>
        /// Holds one sink helper per subscribed handler across all five events; created by Init and
        /// nulled together with the connection point.
        /// </summary>
        private ArrayList m_aEventSinkHelpers;

        public void add_StateChanged(_DClientIPLinkEvents_StateChangedEventHandler handler)
        {
            // The lock keeps two first subscribers from both running Init and keeps list changes
            // ordered with the remove methods.
            lock (this)
            {
                if (this.m_ConnectionPoint == null)
                {
                    this.Init();
                }
                _DClientIPLinkEvents_SinkHelper item = new _DClientIPLinkEvents_SinkHelper();
                int pdwCookie = 0;
                // Advise hands the helper to the control as its event sink; the cookie it returns
                // is the key Unadvise takes later. If Advise throws, the helper is never listed
                // and the list is unchanged.
                this.m_ConnectionPoint.Advise(item, out pdwCookie);
                item.m_dwCookie = pdwCookie;
                // The handler is stored after Advise, so an event the control raises in between
                // meets a null delegate and the helper drops it.
                item.m_StateChangedDelegate = handler;
                this.m_aEventSinkHelpers.Add(item);
            }
        }

        public void add_ValueBitOff(_DClientIPLinkEvents_ValueBitOffEventHandler handler)
        {
            lock (this)
            {
                if (this.m_ConnectionPoint == null)
                {
                    this.Init();
                }
                _DClientIPLinkEvents_SinkHelper item = new _DClientIPLinkEvents_SinkHelper();
                int pdwCookie = 0;
                this.m_ConnectionPoint.Advise(item, out pdwCookie);
                item.m_dwCookie = pdwCookie;
                // Same steps as add_StateChanged; only the ValueBitOff slot is filled, so the
                // other four callbacks of this helper do nothing.
                item.m_ValueBitOffDelegate = handler;
                this.m_aEventSinkHelpers.Add(item);
            }
        }

        public void add_ValueBitOn(_DClientIPLinkEvents_ValueBitOnEventHandler handler)
        {
            lock (this)
            {
                if (this.m_ConnectionPoint == null)
                {
                    this.Init();
                }
                _DClientIPLinkEvents_SinkHelper item = new _DClientIPLinkEvents_SinkHelper();
                int pdwCookie = 0;
                this.m_ConnectionPoint.Advise(item, out pdwCookie);
                item.m_dwCookie = pdwCookie;
                // A handler subscribed twice gets two helpers and two connections, so it runs
                // twice per event until removed twice.
                item.m_ValueBitOnDelegate = handler;
                this.m_aEventSinkHelpers.Add(item);
            }
        }

        public void add_ValueChanged(_DClientIPLinkEvents_ValueChangedEventHandler handler)
        {
            lock (this)
            {
                if (this.m_ConnectionPoint == null)
                {
                    this.Init();
                }
                _DClientIPLinkEvents_SinkHelper item = new _DClientIPLinkEvents_SinkHelper();
                int pdwCookie = 0;
                this.m_ConnectionPoint.Advise(item, out pdwCookie);
                item.m_dwCookie = pdwCookie;
                item.m_ValueChangedDelegate = handler;
                this.m_aEventSinkHelpers.Add(item);
            }
        }

        public void add_ValueStateChanged(_DClientIPLinkEvents_ValueStateChangedEventHandler handler)
        {
            lock (this)
            {
                if (this.m_ConnectionPoint == null)
                {
                    this.Init();
                }
                _DClientIPLinkEvents_SinkHelper item = new _DClientIPLinkEvents_SinkHelper();
                int pdwCookie = 0;
                this.m_ConnectionPoint.Advise(item, out pdwCookie);
                item.m_dwCookie = pdwCookie;
                // Each event fills its own slot, which is how the remove methods tell helpers of
                // different events apart.
                item.m_ValueStateChangedDelegate = handler;
                this.m_aEventSinkHelpers.Add(item);
            }
        }

        public void remove_StateChanged(_DClientIPLinkEvents_StateChangedEventHandler handler)
        {
            lock (this)
            {
                // A null list means nothing is subscribed, so a remove before any add, or after
                // the last remove, does nothing.
                if (this.m_aEventSinkHelpers != null)
                {
                    // count is the size before removal; the loop breaks right after RemoveAt, so
                    // the shrunken list is never indexed with the old bound.
                    int count = this.m_aEventSinkHelpers.Count;
                    for (int i = 0; i < count; i++)
                    {
                        _DClientIPLinkEvents_SinkHelper helper = (_DClientIPLinkEvents_SinkHelper)this.m_aEventSinkHelpers[i];
                        // Helpers of other events have a null StateChanged slot and are skipped;
                        // delegate Equals matches the same target and method, and only the first
                        // match is removed.
                        if ((helper.m_StateChangedDelegate != null) && helper.m_StateChangedDelegate.Equals(handler))
                        {
                            this.m_aEventSinkHelpers.RemoveAt(i);
                            this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            // count still holds the size before removal, so count <= 1 means the
                            // list is now empty: with 1 helper, 0 remain and the point is
                            // released; with 3, 2 remain and it stays.
                            if (count <= 1)
                            {
                                // Releasing the connection point and nulling both fields returns
                                // the provider to its unsubscribed state, so the next add runs
                                // Init again.
                                Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                    }
                }
            }
        }

        public void remove_ValueBitOff(_DClientIPLinkEvents_ValueBitOffEventHandler handler)
        {
            lock (this)
            {
                if (this.m_aEventSinkHelpers != null)
                {
                    int count = this.m_aEventSinkHelpers.Count;
                    for (int i = 0; i < count; i++)
                    {
                        _DClientIPLinkEvents_SinkHelper helper = (_DClientIPLinkEvents_SinkHelper)this.m_aEventSinkHelpers[i];
                        if ((helper.m_ValueBitOffDelegate != null) && helper.m_ValueBitOffDelegate.Equals(handler))
                        {
                            this.m_aEventSinkHelpers.RemoveAt(i);
                            this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            if (count <= 1)
                            {
                                Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                            }
                            // If no helper matches, the loop ends with no change and no Unadvise
                            // call.
                            break;
                        }
                    }
                }
            }
        }

        public void remove_ValueBitOn(_DClientIPLinkEvents_ValueBitOnEventHandler handler)
        {
            lock (this)
            {
                if (this.m_aEventSinkHelpers != null)
                {
                    int count = this.m_aEventSinkHelpers.Count;
                    for (int i = 0; i < count; i++)
                    {
                        _DClientIPLinkEvents_SinkHelper helper = (_DClientIPLinkEvents_SinkHelper)this.m_aEventSinkHelpers[i];
                        if ((helper.m_ValueBitOnDelegate != null) && helper.m_ValueBitOnDelegate.Equals(handler))
                        {
                            this.m_aEventSinkHelpers.RemoveAt(i);
                            this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            if (count <= 1)
                            {
                                Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                    }
                }
            }
        }

        public void remove_ValueChanged(_DClientIPLinkEvents_ValueChangedEventHandler handler)
        {
            lock (this)
            {
                if (this.m_aEventSinkHelpers != null)
                {
                    int count = this.m_aEventSinkHelpers.Count;
                    for (int i = 0; i < count; i++)
                    {
                        _DClientIPLinkEvents_SinkHelper helper = (_DClientIPLinkEvents_SinkHelper)this.m_aEventSinkHelpers[i];
                        if ((helper.m_ValueChangedDelegate != null) && helper.m_ValueChangedDelegate.Equals(handler))
                        {
                            this.m_aEventSinkHelpers.RemoveAt(i);
                            this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            if (count <= 1)
                            {
                                Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                    }
                }
            }
        }

        public void remove_ValueStateChanged(_DClientIPLinkEvents_ValueStateChangedEventHandler handler)
        {
            lock (this)
            {
                if (this.m_aEventSinkHelpers != null)
                {
                    int count = this.m_aEventSinkHelpers.Count;
                    for (int i = 0; i < count; i++)
                    {
                        _DClientIPLinkEvents_SinkHelper helper = (_DClientIPLinkEvents_SinkHelper)this.m_aEventSinkHelpers[i];
                        // A handler is found only under the event it was added to; passing it to
                        // another remove method finds nothing, since that slot is null in its
                        // helper.
                        if ((helper.m_ValueStateChangedDelegate != null) && helper.m_ValueStateChangedDelegate.Equals(handler))
                        {
                            this.m_aEventSinkHelpers.RemoveAt(i);
                            this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            if (count <= 1)
                            {
                                Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                    }
                }
            }
        }

        /// <summary>
        /// The cast throws InvalidCastException when the object is not a COM connection-point
        /// container, so construction fails at once rather than at the first add.
        /// </summary>
        public _DClientIPLinkEvents_EventProvider(object container)
        {
            this.m_ConnectionPointContainer = (System.Runtime.InteropServices.ComTypes.IConnectionPointContainer)container;
        }

        /// <summary>
        /// Runs Finalize directly, then tells the GC not to finalize this object again.
        /// </summary>
        public void Dispose()
        {
            this.Finalize();
            GC.SuppressFinalize(this);
        }

        private void Init()
        {
            System.Runtime.InteropServices.ComTypes.IConnectionPoint ppCP = null;
            // The id comes from the Guid attribute of _DClientIPLinkEvents, so events flow only if
            // the control exposes a connection point for that exact interface.
            Guid riid = typeof(_DClientIPLinkEvents).GUID;
            // A failing lookup throws out of the calling add method before either field is set,
            // leaving the provider unsubscribed.
            this.m_ConnectionPointContainer.FindConnectionPoint(ref riid, out ppCP);
            this.m_ConnectionPoint = ppCP;
            // A fresh list is made only here, which is reached only while the connection point is
            // null.
            this.m_aEventSinkHelpers = new ArrayList();
        }
    }
}
