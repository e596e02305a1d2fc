/*
 * Hosts a COM ActiveX control inside Windows Forms by deriving from AxHost and forwarding each
 * property and method to the control's _DClientIPLink interface, which AttachInterfaces stores in
 * the ocx field. Any member used before that field is set throws InvalidActiveXStateException and
 * makes no call into COM. Events travel the other way. CreateSink connects an
 * AxIPLinkEventMulticaster to the control's _DClientIPLinkEvents connection point, each incoming
 * COM call is wrapped in a small argument object, and the matching RaiseOn method hands it to the
 * .NET subscribers held in five delegate fields. DetachSink ends that connection through the saved
 * cookie.
 */
namespace AxIPLINKLib5
{
    using System;
    using System.ComponentModel;
    using System.Windows.Forms;
    using System.Runtime.InteropServices;
    
    
    /// <summary>
    /// Wraps the ActiveX class named by the ClsidAttribute. DefaultEvent makes ValueChanged the
    /// event a designer wires up on double-click, and DesignTimeVisible lets the component be shown
    /// in designers.
    /// </summary>
    [DefaultEvent("ValueChanged")]
    [AxHost.ClsidAttribute("{b5119eca-8f41-4a76-a07b-ad585563fc20}")]
    [DesignTimeVisibleAttribute(true)]
    public class AxIPLink : AxHost
    {
        
        /// <summary>
        /// Typed reference to the running control. It is null until AttachInterfaces succeeds, and
        /// every forwarding member checks it first, so if the cast there fails, every later call
        /// throws InvalidActiveXStateException.
        /// </summary>
        private IPLINKLib5._DClientIPLink ocx;
        
        /// <summary>
        /// Receives the COM event calls. It is created in CreateSink and held here for as long as
        /// the connection point refers to it.
        /// </summary>
        private AxIPLinkEventMulticaster eventMulticaster;
        
        /// <summary>
        /// Handle returned when the multicaster is connected to the control. DetachSink needs it to
        /// disconnect, and it is only non-null once CreateSink has completed both of its steps.
        /// </summary>
        private ConnectionPointCookie cookie;

        /// <summary>
        /// Backing delegates for the five public events. The custom add and remove accessors update
        /// them, the RaiseOn methods invoke them, and each stays null while it has no subscribers.
        /// </summary>
        private _DClientIPLinkEvents_ValueChangedEventHandler _DClientIPLinkEvents_Event_valueChanged;
        private _DClientIPLinkEvents_ValueBitOnEventHandler _DClientIPLinkEvents_Event_valueBitOn;
        private _DClientIPLinkEvents_ValueBitOffEventHandler _DClientIPLinkEvents_Event_valueBitOff;
        private _DClientIPLinkEvents_StateChangedEventHandler _DClientIPLinkEvents_Event_stateChanged;
        private _DClientIPLinkEvents_ValueStateChangedEventHandler _DClientIPLinkEvents_Event_valueStateChanged;
        /// <summary>
        /// Passes the control's class id to AxHost, which uses it when it creates the COM instance.
        /// </summary>
        public AxIPLink() : 
                base("b5119eca-8f41-4a76-a07b-ad585563fc20")
        {
            // Registers AboutBox with AxHost so the designer's About command reaches the control.
            // That call still throws if it happens before ocx is set.
            this.SetAboutBoxDelegate(new AboutBoxDelegate(this.AboutBox));
        }


        /// <summary>
        /// Hidden serialization keeps the designer from writing this value into form code, so it
        /// exists only in the running control. DispId 1 ties it to the matching dispatch member.
        /// Every property below has the same shape: check ocx, then get or set straight through
        /// with no conversion.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(1)]
        public virtual string NetworkParam
        {
            get
            {
                if ((this.ocx == null))
                {
                    // The second argument records whether a get, a set or a method call was
                    // refused, and it is carried in the exception the caller sees.
                    throw new AxHost.InvalidActiveXStateException("NetworkParam", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.NetworkParam;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("NetworkParam", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.NetworkParam = value;
            }
        }

        [DispId(6)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual int ErrCode
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("ErrCode", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.ErrCode;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("ErrCode", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.ErrCode = value;
            }
        }

        [DispId(7)]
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
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("ErrMessage", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.ErrMessage = value;
            }
        }

        [DispId(2)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual string AccessPath
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("AccessPath", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.AccessPath;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("AccessPath", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.AccessPath = value;
            }
        }

        /// <summary>
        /// Exposed as CtlState but read from and written to the control's State member, with the
        /// double type taken directly from the interface.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(8)]
        public virtual double CtlState
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("CtlState", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.State;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("CtlState", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.State = value;
            }
        }

        /// <summary>
        /// Forwards to the control's Update member. Naming the property Update would clash with the
        /// Update method that every Control already inherits.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(3)]
        public virtual bool CtlUpdate
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("CtlUpdate", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.Update;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("CtlUpdate", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.Update = value;
            }
        }

        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(4)]
        public virtual bool Online
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("Online", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.Online;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("Online", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.Online = value;
            }
        }

        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(5)]
        public virtual bool VisibleEx
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("VisibleEx", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.VisibleEx;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("VisibleEx", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.VisibleEx = value;
            }
        }

        /// <summary>
        /// Backed by a private field with hand-written accessors rather than a field-like event.
        /// Add and remove use a compare-and-swap loop, so two threads subscribing at once cannot
        /// overwrite each other's change.
        /// </summary>
        public event _DClientIPLinkEvents_ValueChangedEventHandler ValueChanged
        {
            add
            {
                _DClientIPLinkEvents_ValueChangedEventHandler handler;
                _DClientIPLinkEvents_ValueChangedEventHandler prevHandler;
                // Snapshot of the current invocation list. The loop builds the new list from this
                // copy rather than from the field.
                handler = _DClientIPLinkEvents_Event_valueChanged;
                do
                {
                    prevHandler = handler;
                    // CompareExchange stores the combined list only if the field still holds
                    // prevHandler, and it returns whatever it found there. Example: this thread
                    // reads list A and builds A+h, but another thread stores B first. The exchange
                    // then fails and returns B, which differs from prevHandler, so the loop
                    // retries and builds B+h. Adding null yields the same list, so the loop ends
                    // on its first pass.
                    handler = System.Threading.Interlocked.CompareExchange(ref _DClientIPLinkEvents_Event_valueChanged, ((_DClientIPLinkEvents_ValueChangedEventHandler)(System.Delegate.Combine(prevHandler, value))), prevHandler);
                }
                while ((handler != prevHandler));
            }
            remove
            {
                _DClientIPLinkEvents_ValueChangedEventHandler handler;
                _DClientIPLinkEvents_ValueChangedEventHandler prevHandler;
                handler = _DClientIPLinkEvents_Event_valueChanged;
                do
                {
                    prevHandler = handler;
                    // The same retry loop for removal. Delegate.Remove drops the last occurrence
                    // of value, returns the list unchanged if value is absent, and leaves null
                    // once the final subscriber is removed.
                    handler = System.Threading.Interlocked.CompareExchange(ref _DClientIPLinkEvents_Event_valueChanged, ((_DClientIPLinkEvents_ValueChangedEventHandler)(System.Delegate.Remove(prevHandler, value))), prevHandler);
                }
                while ((handler != prevHandler));
            }
        }

        /// <summary>
        /// Uses the same lock-free accessor pattern as ValueChanged, over its own backing field.
        /// </summary>
        public event _DClientIPLinkEvents_ValueBitOnEventHandler ValueBitOn
        {
            add
            {
                _DClientIPLinkEvents_ValueBitOnEventHandler handler;
                _DClientIPLinkEvents_ValueBitOnEventHandler prevHandler;
                handler = _DClientIPLinkEvents_Event_valueBitOn;
                do
                {
                    prevHandler = handler;
                    handler = System.Threading.Interlocked.CompareExchange(ref _DClientIPLinkEvents_Event_valueBitOn, ((_DClientIPLinkEvents_ValueBitOnEventHandler)(System.Delegate.Combine(prevHandler, value))), prevHandler);
                }
                while ((handler != prevHandler));
            }
            remove
            {
                _DClientIPLinkEvents_ValueBitOnEventHandler handler;
                _DClientIPLinkEvents_ValueBitOnEventHandler prevHandler;
                handler = _DClientIPLinkEvents_Event_valueBitOn;
                do
                {
                    prevHandler = handler;
                    handler = System.Threading.Interlocked.CompareExchange(ref _DClientIPLinkEvents_Event_valueBitOn, ((_DClientIPLinkEvents_ValueBitOnEventHandler)(System.Delegate.Remove(prevHandler, value))), prevHandler);
                }
                while ((handler != prevHandler));
            }
        }

        /// <summary>
        /// Uses the same lock-free accessor pattern, over the ValueBitOff backing field.
        /// </summary>
        public event _DClientIPLinkEvents_ValueBitOffEventHandler ValueBitOff
        {
            add
            {
                _DClientIPLinkEvents_ValueBitOffEventHandler handler;
                _DClientIPLinkEvents_ValueBitOffEventHandler prevHandler;
                handler = _DClientIPLinkEvents_Event_valueBitOff;
                do
                {
                    prevHandler = handler;
                    handler = System.Threading.Interlocked.CompareExchange(ref _DClientIPLinkEvents_Event_valueBitOff, ((_DClientIPLinkEvents_ValueBitOffEventHandler)(System.Delegate.Combine(prevHandler, value))), prevHandler);
                }
                while ((handler != prevHandler));
            }
            remove
            {
                _DClientIPLinkEvents_ValueBitOffEventHandler handler;
                _DClientIPLinkEvents_ValueBitOffEventHandler prevHandler;
                handler = _DClientIPLinkEvents_Event_valueBitOff;
                do
                {
                    prevHandler = handler;
                    handler = System.Threading.Interlocked.CompareExchange(ref _DClientIPLinkEvents_Event_valueBitOff, ((_DClientIPLinkEvents_ValueBitOffEventHandler)(System.Delegate.Remove(prevHandler, value))), prevHandler);
                }
                while ((handler != prevHandler));
            }
        }

        /// <summary>
        /// Uses the same lock-free accessor pattern, over the StateChanged backing field.
        /// </summary>
        public event _DClientIPLinkEvents_StateChangedEventHandler StateChanged
        {
            add
            {
                _DClientIPLinkEvents_StateChangedEventHandler handler;
                _DClientIPLinkEvents_StateChangedEventHandler prevHandler;
                handler = _DClientIPLinkEvents_Event_stateChanged;
                do
                {
                    prevHandler = handler;
                    handler = System.Threading.Interlocked.CompareExchange(ref _DClientIPLinkEvents_Event_stateChanged, ((_DClientIPLinkEvents_StateChangedEventHandler)(System.Delegate.Combine(prevHandler, value))), prevHandler);
                }
                while ((handler != prevHandler));
            }
            remove
            {
                _DClientIPLinkEvents_StateChangedEventHandler handler;
                _DClientIPLinkEvents_StateChangedEventHandler prevHandler;
                handler = _DClientIPLinkEvents_Event_stateChanged;
                do
                {
                    prevHandler = handler;
                    handler = System.Threading.Interlocked.CompareExchange(ref _DClientIPLinkEvents_Event_stateChanged, ((_DClientIPLinkEvents_StateChangedEventHandler)(System.Delegate.Remove(prevHandler, value))), prevHandler);
                }
                while ((handler != prevHandler));
            }
        }

        /// <summary>
        /// Uses the same lock-free accessor pattern, over the ValueStateChanged backing field.
        /// </summary>
        public event _DClientIPLinkEvents_ValueStateChangedEventHandler ValueStateChanged
        {
            add
            {
                _DClientIPLinkEvents_ValueStateChangedEventHandler handler;
                _DClientIPLinkEvents_ValueStateChangedEventHandler prevHandler;
                handler = _DClientIPLinkEvents_Event_valueStateChanged;
                do
                {
                    prevHandler = handler;
                    handler = System.Threading.Interlocked.CompareExchange(ref _DClientIPLinkEvents_Event_valueStateChanged, ((_DClientIPLinkEvents_ValueStateChangedEventHandler)(System.Delegate.Combine(prevHandler, value))), prevHandler);
                }
                while ((handler != prevHandler));
            }
            remove
            {
                _DClientIPLinkEvents_ValueStateChangedEventHandler handler;
                _DClientIPLinkEvents_ValueStateChangedEventHandler prevHandler;
                handler = _DClientIPLinkEvents_Event_valueStateChanged;
                do
                {
                    prevHandler = handler;
                    handler = System.Threading.Interlocked.CompareExchange(ref _DClientIPLinkEvents_Event_valueStateChanged, ((_DClientIPLinkEvents_ValueStateChangedEventHandler)(System.Delegate.Remove(prevHandler, value))), prevHandler);
                }
                while ((handler != prevHandler));
            }
        }

        /// <summary>
        /// Removes one tag path from the control. The bool result is the control's own return
        /// value, passed back unchanged.
        /// </summary>
        public virtual bool DelTag(string tagPath)
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("DelTag", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.DelTag(tagPath);
        }

        /// <summary>
        /// Writes one value for a tag path. Because value is typed object, COM marshals it as a
        /// VARIANT, so any boxed type can be supplied and no type check happens on this side.
        /// </summary>
        public virtual bool WriteVal(string tagPath, object value)
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("WriteVal", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.WriteVal(tagPath, value);
        }

        /// <summary>
        /// Registers a single tag path with the control, passing the active flag straight through.
        /// </summary>
        public virtual bool AddTag(string tagPath, bool active)
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("AddTag", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.AddTag(tagPath, active);
        }

        /// <summary>
        /// Changes the active flag of one tag path, forwarding both arguments unchanged.
        /// </summary>
        public virtual bool ActiveTag(string tagPath, bool active)
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("ActiveTag", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.ActiveTag(tagPath, active);
        }

        /// <summary>
        /// Batch form of AddTag. count says how many entries the control should take from tagPaths
        /// and actives, both passed as untyped objects. results is passed by reference so the
        /// control can hand back a new value, and this wrapper does not check that count matches
        /// the data given.
        /// </summary>
        public virtual bool AddTags(int count, object tagPaths, object actives, ref object results)
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("AddTags", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.AddTags(count, tagPaths, actives, ref results);
        }

        /// <summary>
        /// Batch form of DelTag. Only the paths and their count are sent, and no per-entry results
        /// come back.
        /// </summary>
        public virtual bool DelTags(int count, object tagPaths)
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("DelTags", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.DelTags(count, tagPaths);
        }

        /// <summary>
        /// Batch form of WriteVal, following the same count, paths and by-reference results
        /// convention as AddTags.
        /// </summary>
        public virtual bool WriteVals(int count, object tagPaths, object values, ref object results)
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("WriteVals", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.WriteVals(count, tagPaths, values, ref results);
        }

        /// <summary>
        /// Batch form of ActiveTag, following the same argument layout as AddTags.
        /// </summary>
        public virtual bool ActiveTags(int count, object tagPaths, object actives, ref object results)
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("ActiveTags", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.ActiveTags(count, tagPaths, actives, ref results);
        }

        /// <summary>
        /// Reads a tag's value into value by reference. dataSource is forwarded as given, with no
        /// range check in this wrapper.
        /// </summary>
        public virtual bool ReadVal(string tagPath, ref object value, int dataSource)
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("ReadVal", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.ReadVal(tagPath, ref value, dataSource);
        }

        /// <summary>
        /// Batch read, in which values and results both come back by reference in the objects the
        /// caller passes.
        /// </summary>
        public virtual bool ReadVals(int count, object tagPaths, ref object values, ref object results, int dataSource)
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("ReadVals", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.ReadVals(count, tagPaths, ref values, ref results, dataSource);
        }

        /// <summary>
        /// Forwards to the control's ClearAll. Nothing in this wrapper, including its event
        /// subscribers, is reset.
        /// </summary>
        public virtual void ClearAll()
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("ClearAll", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.ClearAll();
        }

        /// <summary>
        /// Shows the control's own about box. It is also the target of the delegate registered in
        /// the constructor.
        /// </summary>
        public virtual void AboutBox()
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("AboutBox", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.AboutBox();
        }

        /// <summary>
        /// Called by AxHost to hook up events. It depends on ocx having been set by
        /// AttachInterfaces, because the connection is made against that object.
        /// </summary>
        protected override void CreateSink()
        {
            try
            {
                // The multicaster must exist before the cookie is made, because the connection
                // point is given this sink to call.
                this.eventMulticaster = new AxIPLinkEventMulticaster(this);
                // Connects the sink for the _DClientIPLinkEvents interface. An exception here is
                // caught and ignored, so the control keeps working but raises none of the five
                // events.
                this.cookie = new AxHost.ConnectionPointCookie(this.ocx, this.eventMulticaster, typeof(IPLINKLib5._DClientIPLinkEvents));
            }
            catch (System.Exception )
            {
            }
        }
        
        /// <summary>
        /// Called by AxHost to stop event delivery. The catch also absorbs the case where cookie
        /// was never set because CreateSink did not finish.
        /// </summary>
        protected override void DetachSink()
        {
            try
            {
                this.cookie.Disconnect();
            }
            catch (System.Exception )
            {
            }
        }
        
        /// <summary>
        /// Called by AxHost once the COM object exists. GetOcx returns the raw instance, and the
        /// cast asks it for the _DClientIPLink interface. If that fails, the exception is ignored
        /// and ocx stays null.
        /// </summary>
        protected override void AttachInterfaces()
        {
            try
            {
                this.ocx = ((IPLINKLib5._DClientIPLink)(this.GetOcx()));
            }
            catch (System.Exception )
            {
            }
        }
        
        /// <summary>
        /// Invoked by the multicaster. It passes sender and the argument object to every subscriber
        /// in list order, and does nothing when there are none.
        /// </summary>
        internal void RaiseOnValueChanged(object sender, _DClientIPLinkEvents_ValueChangedEvent e)
        {
            if ((this._DClientIPLinkEvents_Event_valueChanged != null))
            {
                this._DClientIPLinkEvents_Event_valueChanged(sender, e);
            }
        }
        
        /// <summary>
        /// Same dispatch as RaiseOnValueChanged, for the ValueBitOn subscribers.
        /// </summary>
        internal void RaiseOnValueBitOn(object sender, _DClientIPLinkEvents_ValueBitOnEvent e)
        {
            if ((this._DClientIPLinkEvents_Event_valueBitOn != null))
            {
                this._DClientIPLinkEvents_Event_valueBitOn(sender, e);
            }
        }
        
        /// <summary>
        /// Same dispatch, for the ValueBitOff subscribers.
        /// </summary>
        internal void RaiseOnValueBitOff(object sender, _DClientIPLinkEvents_ValueBitOffEvent e)
        {
            if ((this._DClientIPLinkEvents_Event_valueBitOff != null))
            {
                this._DClientIPLinkEvents_Event_valueBitOff(sender, e);
            }
        }
        
        /// <summary>
        /// Same dispatch, for the StateChanged subscribers.
        /// </summary>
        internal void RaiseOnStateChanged(object sender, _DClientIPLinkEvents_StateChangedEvent e)
        {
            if ((this._DClientIPLinkEvents_Event_stateChanged != null))
            {
                this._DClientIPLinkEvents_Event_stateChanged(sender, e);
            }
        }
        
        /// <summary>
        /// Same dispatch, for the ValueStateChanged subscribers.
        /// </summary>
        internal void RaiseOnValueStateChanged(object sender, _DClientIPLinkEvents_ValueStateChangedEvent e)
        {
            if ((this._DClientIPLinkEvents_Event_valueStateChanged != null))
            {
                this._DClientIPLinkEvents_Event_valueStateChanged(sender, e);
            }
        }
    }


    /// <summary>
    ///_DClientIPLinkEvents_ValueChangedEvent
    ///</summary>
    public class _DClientIPLinkEvents_ValueChangedEvent
    {
        
        /// <summary>
        /// Argument object built by the multicaster from the COM call. Its fields are public and
        /// not validated, so tagPath and value arrive exactly as the control sent them.
        /// </summary>
        public string tagPath;
        
        public object value;
        public _DClientIPLinkEvents_ValueChangedEvent(string tagPath, object value)
        {
            this.tagPath = tagPath;
            this.value = value;
        }
    }
    
    /// <summary>
    ///_DClientIPLinkEvents_ValueBitOnEvent
    ///</summary>
    public class _DClientIPLinkEvents_ValueBitOnEvent
    {

        /// <summary>
        /// Same two fields as the ValueChanged argument, filled from the ValueBitOn call.
        /// </summary>
        public string tagPath;

        public object value;
        public _DClientIPLinkEvents_ValueBitOnEvent(string tagPath, object value)
        {
            this.tagPath = tagPath;
            this.value = value;
        }
    }
    
    /// <summary>
    ///_DClientIPLinkEvents_ValueBitOffEvent
    ///</summary>
    public class _DClientIPLinkEvents_ValueBitOffEvent
    {

        /// <summary>
        /// Same two fields, filled from the ValueBitOff call.
        /// </summary>
        public string tagPath;

        public object value;
        public _DClientIPLinkEvents_ValueBitOffEvent(string tagPath, object value)
        {
            this.tagPath = tagPath;
            this.value = value;
        }
    }
    
    /// <summary>
    ///_DClientIPLinkEvents_StateChangedEvent
    ///</summary>
    public class _DClientIPLinkEvents_StateChangedEvent
    {
        
        /// <summary>
        /// Carries only the bool passed to StateChanged. No tag path is involved in this event.
        /// </summary>
        public bool state;
        public _DClientIPLinkEvents_StateChangedEvent(bool state)
        {
            this.state = state;
        }
    }
    
    /// <summary>
    ///_DClientIPLinkEvents_ValueStateChangedEvent
    ///</summary>
    public class _DClientIPLinkEvents_ValueStateChangedEvent
    {
        
        /// <summary>
        /// Holds a tag path, its value and a bool state, all three copied from the
        /// ValueStateChanged call.
        /// </summary>
        public string tagPath;
        
        public object value;
        
        public bool state;
        public _DClientIPLinkEvents_ValueStateChangedEvent(string tagPath, object value, bool state)
        {
            this.tagPath = tagPath;
            this.value = value;
            this.state = state;
        }
    }
    
    /// <summary>
    /// Event sink handed to the control's connection point. With ClassInterface set to None, COM
    /// sees only the _DClientIPLinkEvents interface it implements and no class interface.
    /// </summary>
    [ClassInterface(ClassInterfaceType.None)]
    public class AxIPLinkEventMulticaster : IPLINKLib5._DClientIPLinkEvents
    {
        
        /// <summary>
        /// The owning AxIPLink, whose RaiseOn methods receive each event. It is set once in the
        /// constructor.
        /// </summary>
        private AxIPLink parent;
        public AxIPLinkEventMulticaster(AxIPLink parent)
        {
            this.parent = parent;
        }

        /// <summary>
        /// Called by the control through COM. It wraps the arguments and raises ValueChanged with
        /// the AxIPLink, not this sink, as sender, so handlers see the control they subscribed to.
        /// </summary>
        public virtual void ValueChanged(string tagPath, object value)
        {
            _DClientIPLinkEvents_ValueChangedEvent e = new _DClientIPLinkEvents_ValueChangedEvent(tagPath, value);
            this.parent.RaiseOnValueChanged(parent, e);
        }

        /// <summary>
        /// Same wrapping for ValueBitOn, again with the parent control as sender.
        /// </summary>
        public virtual void ValueBitOn(string tagPath, object value)
        {
            _DClientIPLinkEvents_ValueBitOnEvent e = new _DClientIPLinkEvents_ValueBitOnEvent(tagPath, value);
            this.parent.RaiseOnValueBitOn(parent, e);
        }

        /// <summary>
        /// Same wrapping for ValueBitOff.
        /// </summary>
        public virtual void ValueBitOff(string tagPath, object value)
        {
            _DClientIPLinkEvents_ValueBitOffEvent e = new _DClientIPLinkEvents_ValueBitOffEvent(tagPath, value);
            this.parent.RaiseOnValueBitOff(parent, e);
        }

        /// <summary>
        /// Same wrapping for the state-only event, which carries no tag path.
        /// </summary>
        public virtual void StateChanged(bool state)
        {
            _DClientIPLinkEvents_StateChangedEvent e = new _DClientIPLinkEvents_StateChangedEvent(state);
            this.parent.RaiseOnStateChanged(parent, e);
        }

        /// <summary>
        /// Passes all three COM arguments into one argument object before raising
        /// ValueStateChanged.
        /// </summary>
        public virtual void ValueStateChanged(string tagPath, object value, bool state)
        {
            _DClientIPLinkEvents_ValueStateChangedEvent e = new _DClientIPLinkEvents_ValueStateChangedEvent(tagPath, value, state);
            this.parent.RaiseOnValueStateChanged(parent, e);
        }
    }
    
    /// <summary>
    /// Handler signatures for the five events. Each receives the AxIPLink as sender and the
    /// matching argument object.
    /// </summary>
    public delegate void _DClientIPLinkEvents_StateChangedEventHandler(object sender, _DClientIPLinkEvents_StateChangedEvent e);
    
    public delegate void _DClientIPLinkEvents_ValueBitOffEventHandler(object sender, _DClientIPLinkEvents_ValueBitOffEvent e);
    
    public delegate void _DClientIPLinkEvents_ValueBitOnEventHandler(object sender, _DClientIPLinkEvents_ValueBitOnEvent e);
    
    public delegate void _DClientIPLinkEvents_ValueChangedEventHandler(object sender, _DClientIPLinkEvents_ValueChangedEvent e);
    
    public delegate void _DClientIPLinkEvents_ValueStateChangedEventHandler(object sender, _DClientIPLinkEvents_ValueStateChangedEvent e);
}
