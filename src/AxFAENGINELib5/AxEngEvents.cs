/*
 * Turns engine callbacks into .NET events: a sink class implements the engine's event interface,
 * and each callback packs its arguments into a matching argument object. That object goes to the
 * owning AxEng through one of its RaiseOn methods, with the AxEng itself passed as sender. The
 * delegates and argument classes here are the types handlers see. The sink holds no state apart
 * from its AxEng reference, so each callback is handled independently of the others.
 */
namespace AxFAENGINELib5
{
    using System.Windows.Forms;
    using System.Runtime.InteropServices;

    /// <summary>
    /// Each delegate pairs with one argument class below and one sink callback, so adding an engine
    /// event means adding a delegate, an argument class and a forwarding method together.
    /// </summary>
    public delegate void _DFAEngineEvents_EndAccessTimeLogEventHandler(object sender, _DFAEngineEvents_EndAccessTimeLogEvent e);
    public delegate void _DFAEngineEvents_ValueChangedEventHandler(object sender, _DFAEngineEvents_ValueChangedEvent e);
    public delegate void _DFAEngineEvents_ErrorOccuredEventHandler(object sender, _DFAEngineEvents_ErrorOccuredEvent e);
    public delegate void _DFAEngineEvents_ValueStateChangedEventHandler(object sender, _DFAEngineEvents_ValueStateChangedEvent e);
    public delegate void _DFAEngineEvents_ValueOverLimitEventHandler(object sender, _DFAEngineEvents_ValueOverLimitEvent e);
    public delegate void _DFAEngineEvents_ValueRapidChangedEventHandler(object sender, _DFAEngineEvents_ValueRapidChangedEvent e);
    public delegate void _DFAEngineEvents_ValueInitializeEventHandler(object sender, _DFAEngineEvents_ValueInitializeEvent e);
    public delegate void _DFAEngineEvents_ValueRefreshEventHandler(object sender, _DFAEngineEvents_ValueRefreshEvent e);
    public delegate void _DFAEngineEvents_ValueBitOnEventHandler(object sender, _DFAEngineEvents_ValueBitOnEvent e);
    public delegate void _DFAEngineEvents_ValueBitOffEventHandler(object sender, _DFAEngineEvents_ValueBitOffEvent e);
    public delegate void _DFAEngineEvents_StateChangedEventHandler(object sender, _DFAEngineEvents_StateChangedEvent e);

    /// <summary>
    /// Argument objects are plain holders with public mutable fields and no validation, so null
    /// strings or null values from the engine reach handlers as they arrive.
    /// </summary>
    public class _DFAEngineEvents_EndAccessTimeLogEvent
    {
        public string fileName;
        public _DFAEngineEvents_EndAccessTimeLogEvent(string fileName)
        {
            this.fileName = fileName;
        }
    }

    /// <summary>
    /// The value is typed as object because the callback passes it untyped, so handlers must cast
    /// or inspect it themselves.
    /// </summary>
    public class _DFAEngineEvents_ValueChangedEvent
    {
        public string tagPath;
        public object value;
        public _DFAEngineEvents_ValueChangedEvent(string tagPath, object value)
        {
            this.tagPath = tagPath; this.value = value;
        }
    }

    /// <summary>
    /// Code and message are copied straight from the callback, and nothing here interprets or
    /// checks the code.
    /// </summary>
    public class _DFAEngineEvents_ErrorOccuredEvent
    {
        public int code;
        public string message;
        public _DFAEngineEvents_ErrorOccuredEvent(int code, string message)
        {
            this.code = code; this.message = message;
        }
    }

    /// <summary>
    /// Unlike the plain value change, this carries a boolean state alongside the tag path and
    /// value.
    /// </summary>
    public class _DFAEngineEvents_ValueStateChangedEvent
    {
        public string tagPath;
        public object value;
        public bool state;
        public _DFAEngineEvents_ValueStateChangedEvent(string tagPath, object value, bool state)
        {
            this.tagPath = tagPath; this.value = value; this.state = state;
        }
    }

    /// <summary>
    /// Area is forwarded as the raw integer from the callback, and this class gives it no meaning
    /// or range.
    /// </summary>
    public class _DFAEngineEvents_ValueOverLimitEvent
    {
        public string tagPath;
        public object value;
        public int area;
        public _DFAEngineEvents_ValueOverLimitEvent(string tagPath, object value, int area)
        {
            this.tagPath = tagPath;
            this.value = value;
            this.area = area;
        }
    }

    public class _DFAEngineEvents_ValueRapidChangedEvent
    {
        public string tagPath;
        public object value;
        public _DFAEngineEvents_ValueRapidChangedEvent(string tagPath, object value)
        {
            this.tagPath = tagPath;
            this.value = value;
        }
    }

    public class _DFAEngineEvents_ValueInitializeEvent
    {
        public string tagPath;
        public object value;
        public _DFAEngineEvents_ValueInitializeEvent(string tagPath, object value)
        {
            this.tagPath = tagPath;
            this.value = value;
        }
    }

    /// <summary>
    /// This one is keyed by a folder path rather than a tag path and reports a boolean result
    /// instead of a value.
    /// </summary>
    public class _DFAEngineEvents_ValueRefreshEvent
    {
        public string folderPath;
        public bool result;
        public _DFAEngineEvents_ValueRefreshEvent(string folderPath, bool result)
        {
            this.folderPath = folderPath;
            this.result = result;
        }
    }

    public class _DFAEngineEvents_ValueBitOnEvent
    {
        public string tagPath;
        public object value;
        public _DFAEngineEvents_ValueBitOnEvent(string tagPath, object value)
        {
            this.tagPath = tagPath;
            this.value = value;
        }
    }

    public class _DFAEngineEvents_ValueBitOffEvent
    {
        public string tagPath;
        public object value;
        public _DFAEngineEvents_ValueBitOffEvent(string tagPath, object value)
        {
            this.tagPath = tagPath;
            this.value = value;
        }
    }

    /// <summary>
    /// Reported per unit name with a boolean state, and no tag or value is involved.
    /// </summary>
    public class _DFAEngineEvents_StateChangedEvent
    {
        public string unitName;
        public bool state;
        public _DFAEngineEvents_StateChangedEvent(string unitName, bool state)
        {
            this.unitName = unitName;
            this.state = state;
        }
    }

    /// <summary>
    /// With ClassInterfaceType.None, COM callers reach this object only through the interfaces it
    /// implements, which here is the engine's event interface.
    /// </summary>
    [ClassInterface(ClassInterfaceType.None)]
    public class AxEngEventMulticaster : FAENGINELib5._DFAEngineEvents
    {
        /// <summary>
        /// Every callback dereferences this reference, so constructing the sink with a null parent
        /// makes the first incoming event throw a NullReferenceException.
        /// </summary>
        private AxEng parent;

        /// <summary>
        /// The sink is bound to a single AxEng for its whole life, since the reference is never
        /// reassigned.
        /// </summary>
        public AxEngEventMulticaster(AxEng parent)
        {
            this.parent = parent;
        }

        /// <summary>
        /// The callback builds a fresh argument object on every call, so handlers may keep it
        /// without it being overwritten by later events.
        /// </summary>
        public virtual void EndAccessTimeLog(string fileName)
        {
            _DFAEngineEvents_EndAccessTimeLogEvent e = new _DFAEngineEvents_EndAccessTimeLogEvent(fileName);
            parent.RaiseOnEndAccessTimeLog(parent, e);
        }
        /// <summary>
        /// Sender is the parent, not this sink, so handlers see the same object they subscribed on.
        /// </summary>
        public virtual void ValueChanged(string tagPath, object value)
        {
            _DFAEngineEvents_ValueChangedEvent e = new _DFAEngineEvents_ValueChangedEvent(tagPath, value);
            parent.RaiseOnValueChanged(parent, e);
        }
        public virtual void ErrorOccured(int code, string message)
        {
            _DFAEngineEvents_ErrorOccuredEvent e = new _DFAEngineEvents_ErrorOccuredEvent(code, message);
            parent.RaiseOnErrorOccured(parent, e);
        }
        public virtual void ValueStateChanged(string tagPath, object value, bool state)
        {
            _DFAEngineEvents_ValueStateChangedEvent e = new _DFAEngineEvents_ValueStateChangedEvent(tagPath, value, state);
            parent.RaiseOnValueStateChanged(parent, e);
        }
        /// <summary>
        /// The area value is passed through unchanged; for example, an area of 2 from the engine
        /// reaches handlers as e.area == 2.
        /// </summary>
        public virtual void ValueOverLimit(string tagPath, object value, int area)
        {
            _DFAEngineEvents_ValueOverLimitEvent e = new _DFAEngineEvents_ValueOverLimitEvent(tagPath, value, area);
            parent.RaiseOnValueOverLimit(parent, e);
        }
        public virtual void ValueRapidChanged(string tagPath, object value)
        {
            _DFAEngineEvents_ValueRapidChangedEvent e = new _DFAEngineEvents_ValueRapidChangedEvent(tagPath, value);
            parent.RaiseOnValueRapidChanged(parent, e);
        }
        public virtual void ValueInitialize(string tagPath, object value)
        {
            _DFAEngineEvents_ValueInitializeEvent e = new _DFAEngineEvents_ValueInitializeEvent(tagPath, value);
            parent.RaiseOnValueInitialize(parent, e);
        }
        public virtual void ValueRefresh(string folderPath, bool result)
        {
            _DFAEngineEvents_ValueRefreshEvent e = new _DFAEngineEvents_ValueRefreshEvent(folderPath, result);
            parent.RaiseOnValueRefresh(parent, e);
        }
        public virtual void ValueBitOn(string tagPath, object value)
        {
            _DFAEngineEvents_ValueBitOnEvent e = new _DFAEngineEvents_ValueBitOnEvent(tagPath, value);
            parent.RaiseOnValueBitOn(parent, e);
        }
        public virtual void ValueBitOff(string tagPath, object value)
        {
            _DFAEngineEvents_ValueBitOffEvent e = new _DFAEngineEvents_ValueBitOffEvent(tagPath, value);
            parent.RaiseOnValueBitOff(parent, e);
        }
        /// <summary>
        /// Like the other callbacks, this one adds no filtering or exception handling, so anything
        /// thrown inside RaiseOnStateChanged propagates back to the caller of the callback.
        /// </summary>
        public virtual void StateChanged(string unitName, bool state)
        {
            _DFAEngineEvents_StateChangedEvent e = new _DFAEngineEvents_StateChangedEvent(unitName, state);
            parent.RaiseOnStateChanged(parent, e);
        }
    }
}
