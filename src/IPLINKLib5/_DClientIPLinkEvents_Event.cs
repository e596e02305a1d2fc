/*
 * Declares the .NET event view of the IPLink control's callbacks and maps it onto
 * _DClientIPLinkEvents_EventProvider. The interface exposes five events, and each explicit
 * implementation forwards += and -= to the provider's add_ or remove_ method of the same name.
 * Finalize tears down in the same order as the engine's provider: it unadvises each listed sink,
 * releases the connection point, then clears both fields.
 */
namespace IPLINKLib5
{
    using System;
    using System.Runtime.InteropServices;

    /// <summary>
    /// .NET view of the control's events. ComEventInterface tells the runtime to route += and -=
    /// through _DClientIPLinkEvents_EventProvider.
    /// </summary>
    [ComEventInterface(typeof(_DClientIPLinkEvents), typeof(_DClientIPLinkEvents_EventProvider)), TypeLibType(TypeLibTypeFlags.FHidden), ComVisible(false)]
    public interface _DClientIPLinkEvents_Event
    {
        /// <summary>
        /// This interface offers only these five events, each typed by its _DClientIPLinkEvents
        /// delegate. It has none of the engine's limit, refresh, initialize or error callbacks.
        /// </summary>
        event _DClientIPLinkEvents_ValueChangedEventHandler ValueChanged;
        event _DClientIPLinkEvents_ValueBitOnEventHandler ValueBitOn;
        event _DClientIPLinkEvents_ValueBitOffEventHandler ValueBitOff;
        event _DClientIPLinkEvents_StateChangedEventHandler StateChanged;
        event _DClientIPLinkEvents_ValueStateChangedEventHandler ValueStateChanged;
    }

    internal sealed partial class _DClientIPLinkEvents_EventProvider
    {
        /// <summary>
        /// Explicit, so the events are reached through the interface, which IPLink joins with
        /// _DClientIPLink.
        /// </summary>
        event _DClientIPLinkEvents_ValueChangedEventHandler _DClientIPLinkEvents_Event.ValueChanged
        {
            add { this.add_ValueChanged(value); }
            remove { this.remove_ValueChanged(value); }
        }

        event _DClientIPLinkEvents_ValueBitOnEventHandler _DClientIPLinkEvents_Event.ValueBitOn
        {
            add { this.add_ValueBitOn(value); }
            remove { this.remove_ValueBitOn(value); }
        }

        event _DClientIPLinkEvents_ValueBitOffEventHandler _DClientIPLinkEvents_Event.ValueBitOff
        {
            add { this.add_ValueBitOff(value); }
            remove { this.remove_ValueBitOff(value); }
        }

        event _DClientIPLinkEvents_StateChangedEventHandler _DClientIPLinkEvents_Event.StateChanged
        {
            add { this.add_StateChanged(value); }
            remove { this.remove_StateChanged(value); }
        }

        event _DClientIPLinkEvents_ValueStateChangedEventHandler _DClientIPLinkEvents_Event.ValueStateChanged
        {
            add { this.add_ValueStateChanged(value); }
            remove { this.remove_ValueStateChanged(value); }
        }

        /// <summary>
        /// Unadvises every sink still listed and releases the connection point. Called by Dispose;
        /// it never throws.
        /// </summary>
        public void Finalize()
        {
            // Locks the provider. Once one call has run, m_ConnectionPoint is null, and a repeat
            // call only clears the fields again.
            lock (this)
            {
                if (this.m_ConnectionPoint != null)
                {
                    foreach (_DClientIPLinkEvents_SinkHelper helper in this.m_aEventSinkHelpers)
                    {
                        // A try per sink keeps one failing Unadvise from skipping the remaining
                        // helpers.
                        try
                        {
                            this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                        }
                        catch (Exception)
                        {
                        }
                    }
                    try
                    {
                        // Released after the loop, because every Unadvise still needs the
                        // connection point.
                        Marshal.ReleaseComObject(this.m_ConnectionPoint);
                    }
                    catch (Exception)
                    {
                    }
                }
                // Reset outside the null check, so the fields end null whether or not any sink was
                // ever advised.
                this.m_ConnectionPoint = null;
                this.m_aEventSinkHelpers = null;
            }
        }
    }
}
