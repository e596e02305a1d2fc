/*
 * Wraps the engine control for Windows Forms. The host calls AttachInterfaces, which casts the
 * created control to _DFAEngine and stores it in ocx, and then calls CreateSink, which connects an
 * AxEngEventMulticaster to the control's _DFAEngineEvents connection point. ReadVal, WriteVal and
 * ErrMessage each check ocx and forward to it, and throw InvalidActiveXStateException while it is
 * null. Engine callbacks arrive at the multicaster, which builds an event-args object and calls
 * the matching RaiseOn method here, which invokes the public event when it has subscribers.
 */
namespace AxFAENGINELib5
{
    using System.ComponentModel;
    using System.Windows.Forms;

    /// <summary>
    /// Windows Forms wrapper of the engine control, built like AxIPLink: every member checks that
    /// the control is attached and forwards to it; its events arrive through AxEngEventMulticaster.
    /// </summary>
    [AxHost.ClsidAttribute("{3c0e5e1a-7d2b-4f6a-9b8e-5a1f2d3c4b60}")]
    [DesignTimeVisibleAttribute(true)]
    public class AxEng : AxHost
    {
        /// <summary>
        /// Null until AttachInterfaces succeeds. Each public member tests it first, so calls made
        /// before the control is created, or after a failed cast, throw instead of reaching COM.
        /// </summary>
        private FAENGINELib5._DFAEngine ocx;

        /// <summary>
        /// Built in CreateSink with this control as its parent, so every engine callback comes back
        /// here through a RaiseOn method.
        /// </summary>
        private AxEngEventMulticaster eventMulticaster;

        /// <summary>
        /// Holds the advise made in CreateSink, and DetachSink undoes it through this field. It
        /// stays null if CreateSink failed before the cookie was built.
        /// </summary>
        private AxHost.ConnectionPointCookie cookie;

        /// <summary>
        /// Passes the same CLSID as the ClsidAttribute on the class, and the host creates the
        /// control from it.
        /// </summary>
        public AxEng() :
                base("3c0e5e1a-7d2b-4f6a-9b8e-5a1f2d3c4b60")
        {
        }

        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual string ErrMessage
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("ErrMessage", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.ErrMessage;
            }
        }

        /// <summary>
        /// Raised only by the RaiseOn methods below. Their delegates take the control as sender
        /// plus an event-args object, not the raw COM arguments of the FAENGINELib5 delegates with
        /// the same names.
        /// </summary>
        public event _DFAEngineEvents_EndAccessTimeLogEventHandler EndAccessTimeLog;
        public event _DFAEngineEvents_ValueChangedEventHandler ValueChanged;
        public event _DFAEngineEvents_ErrorOccuredEventHandler ErrorOccured;
        public event _DFAEngineEvents_ValueStateChangedEventHandler ValueStateChanged;
        public event _DFAEngineEvents_ValueOverLimitEventHandler ValueOverLimit;
        public event _DFAEngineEvents_ValueRapidChangedEventHandler ValueRapidChanged;
        public event _DFAEngineEvents_ValueInitializeEventHandler ValueInitialize;
        public event _DFAEngineEvents_ValueRefreshEventHandler ValueRefresh;
        public event _DFAEngineEvents_ValueBitOnEventHandler ValueBitOn;
        public event _DFAEngineEvents_ValueBitOffEventHandler ValueBitOff;
        public event _DFAEngineEvents_StateChangedEventHandler StateChanged;

        /// <summary>
        /// value is passed by reference so the control can return the read value, or the array of
        /// a block tag, into it.
        /// </summary>
        public virtual bool ReadVal(string tagPath, ref object value)
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("ReadVal", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // value is both input and output: whatever the caller passes goes to the engine and is
            // replaced by what the engine writes back. The bool result is returned unchanged.
            return this.ocx.ReadVal(tagPath, ref value);
        }

        public virtual bool WriteVal(string tagPath, object value)
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("WriteVal", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // value is passed by value, so nothing the engine does to it comes back to the caller.
            // Only the bool result does.
            return this.ocx.WriteVal(tagPath, value);
        }

        protected override void CreateSink()
        {
            try
            {
                // The multicaster must exist before the cookie advises it.
                this.eventMulticaster = new AxEngEventMulticaster(this);
                // Needs ocx already set by AttachInterfaces, because the cookie looks up the
                // connection point on it by the GUID of _DFAEngineEvents. If either step throws,
                // the exception is swallowed and cookie stays null: the control still answers
                // calls if ocx is set, but raises no events.
                this.cookie = new AxHost.ConnectionPointCookie(this.ocx, this.eventMulticaster, typeof(FAENGINELib5._DFAEngineEvents));
            }
            catch (System.Exception)
            {
            }
        }

        protected override void DetachSink()
        {
            try
            {
                // Removes the advise so the engine stops calling the multicaster. When cookie is
                // null because CreateSink failed, the resulting exception is caught here.
                this.cookie.Disconnect();
            }
            catch (System.Exception)
            {
            }
        }

        protected override void AttachInterfaces()
        {
            try
            {
                // A failed cast is swallowed and leaves ocx null, so creation goes on and each
                // later member throws InvalidActiveXStateException instead.
                this.ocx = ((FAENGINELib5._DFAEngine)(this.GetOcx()));
            }
            catch (System.Exception)
            {
            }
        }

        /// <summary>
        /// Called by the multicaster on each engine event; with no subscribers the event is dropped.
        /// </summary>
        internal void RaiseOnEndAccessTimeLog(object sender, _DFAEngineEvents_EndAccessTimeLogEvent e)
        {
            if (this.EndAccessTimeLog != null) this.EndAccessTimeLog(sender, e);
        }

        internal void RaiseOnValueChanged(object sender, _DFAEngineEvents_ValueChangedEvent e)
        {
            if (this.ValueChanged != null) this.ValueChanged(sender, e);
        }

        internal void RaiseOnErrorOccured(object sender, _DFAEngineEvents_ErrorOccuredEvent e)
        {
            if (this.ErrorOccured != null) this.ErrorOccured(sender, e);
        }

        internal void RaiseOnValueStateChanged(object sender, _DFAEngineEvents_ValueStateChangedEvent e)
        {
            if (this.ValueStateChanged != null) this.ValueStateChanged(sender, e);
        }

        internal void RaiseOnValueOverLimit(object sender, _DFAEngineEvents_ValueOverLimitEvent e)
        {
            if (this.ValueOverLimit != null) this.ValueOverLimit(sender, e);
        }

        internal void RaiseOnValueRapidChanged(object sender, _DFAEngineEvents_ValueRapidChangedEvent e)
        {
            if (this.ValueRapidChanged != null) this.ValueRapidChanged(sender, e);
        }

        internal void RaiseOnValueInitialize(object sender, _DFAEngineEvents_ValueInitializeEvent e)
        {
            if (this.ValueInitialize != null) this.ValueInitialize(sender, e);
        }

        internal void RaiseOnValueRefresh(object sender, _DFAEngineEvents_ValueRefreshEvent e)
        {
            if (this.ValueRefresh != null) this.ValueRefresh(sender, e);
        }

        internal void RaiseOnValueBitOn(object sender, _DFAEngineEvents_ValueBitOnEvent e)
        {
            if (this.ValueBitOn != null) this.ValueBitOn(sender, e);
        }

        internal void RaiseOnValueBitOff(object sender, _DFAEngineEvents_ValueBitOffEvent e)
        {
            if (this.ValueBitOff != null) this.ValueBitOff(sender, e);
        }

        internal void RaiseOnStateChanged(object sender, _DFAEngineEvents_StateChangedEvent e)
        {
            if (this.StateChanged != null) this.StateChanged(sender, e);
        }
    }
}
