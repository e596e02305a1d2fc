/*
 * Serves as the sink object that the event provider advises on the control: each incoming event
 * call is forwarded to the matching delegate field if one is set and otherwise ignored. The
 * provider fills exactly one delegate field and the cookie on each instance.
 */
namespace IPLINKLib5
{
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;

    /// <summary>
    /// ClassInterfaceType.None exposes no generated class interface, so COM reaches these methods
    /// through _DClientIPLinkEvents and its DispIds.
    /// </summary>
    [TypeLibType(TypeLibTypeFlags.FHidden), ClassInterface(ClassInterfaceType.None)]
    public sealed class _DClientIPLinkEvents_SinkHelper : _DClientIPLinkEvents
    {
        /// <summary>
        /// Cookie returned by Advise; the provider passes it to Unadvise when the handler is
        /// removed.
        /// </summary>
        public int m_dwCookie;
        public _DClientIPLinkEvents_ValueChangedEventHandler m_ValueChangedDelegate;
        public _DClientIPLinkEvents_ValueBitOnEventHandler m_ValueBitOnDelegate;
        public _DClientIPLinkEvents_ValueBitOffEventHandler m_ValueBitOffDelegate;
        public _DClientIPLinkEvents_StateChangedEventHandler m_StateChangedDelegate;
        public _DClientIPLinkEvents_ValueStateChangedEventHandler m_ValueStateChangedDelegate;

        /// <summary>
        /// Internal, so only code in this assembly creates helpers; all fields start empty until
        /// the provider sets them.
        /// </summary>
        internal _DClientIPLinkEvents_SinkHelper()
        {
            this.m_dwCookie = 0;
            this.m_ValueChangedDelegate = null;
            this.m_ValueBitOnDelegate = null;
            this.m_ValueBitOffDelegate = null;
            this.m_StateChangedDelegate = null;
            this.m_ValueStateChangedDelegate = null;
        }

        public void ValueChanged(string tagPath, object value)
        {
            // The null check drops events for which this helper holds no handler, which is every
            // event but the one the provider filled.
            if (this.m_ValueChangedDelegate != null)
            {
                this.m_ValueChangedDelegate(tagPath, value);
            }
        }

        public void ValueBitOff(string tagPath, object value)
        {
            if (this.m_ValueBitOffDelegate != null)
            {
                this.m_ValueBitOffDelegate(tagPath, value);
            }
        }

        public void ValueBitOn(string tagPath, object value)
        {
            if (this.m_ValueBitOnDelegate != null)
            {
                this.m_ValueBitOnDelegate(tagPath, value);
            }
        }

        public void StateChanged(bool state)
        {
            if (this.m_StateChangedDelegate != null)
            {
                this.m_StateChangedDelegate(state);
            }
        }

        public void ValueStateChanged(string tagPath, object value, bool state)
        {
            if (this.m_ValueStateChangedDelegate != null)
            {
                this.m_ValueStateChangedDelegate(tagPath, value, state);
            }
        }
    }
}
