namespace IPLINKLib5
{
    using System;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;

    /// <summary>
    /// COM coclass wrapper. The runtime creates the control from the class Guid, and
    /// ComSourceInterfaces wires the event interface so that += and -= on its events go through the
    /// event provider.
    /// </summary>
    [ComImport, Guid("B5119ECA-8F41-4A76-A07B-AD585563FC20"), ClassInterface(ClassInterfaceType.None), TypeLibType(TypeLibTypeFlags.FCanCreate | TypeLibTypeFlags.FControl), ComSourceInterfaces("IPLINKLib5._DClientIPLinkEvents\0\0")]
    public class IPLinkClass : _DClientIPLink, IPLink, _DClientIPLinkEvents_Event
    {
        /// <summary>
        /// Every method is implemented by the runtime through COM. Each DispId must match the one
        /// on _DClientIPLink, because calls are dispatched by that id, not by name.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig, MethodCodeType=MethodCodeType.Runtime), DispId(11)]
        public virtual extern bool AddTag([MarshalAs(UnmanagedType.BStr)] string TagPath, bool Active);
        /// <summary>
        /// Batch calls take Count plus VARIANT arrays passed as object. Results is ref because the
        /// control fills in one result per tag. The returned bool reports only the call as a whole.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig, MethodCodeType=MethodCodeType.Runtime), DispId(13)]
        public virtual extern bool AddTags(int Count, [MarshalAs(UnmanagedType.Struct)] object TagPaths, [MarshalAs(UnmanagedType.Struct)] object Actives, [MarshalAs(UnmanagedType.Struct)] ref object Results);
        /// <summary>
        /// DispId -552 is the standard dispatch id for an About box.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig, MethodCodeType=MethodCodeType.Runtime), DispId(-552)]
        public virtual extern void AboutBox();
        /// <summary>
        /// ActiveTag has the same arguments as AddTag, so only DispId 12 tells the control which
        /// operation to run. Exchanging the two ids would silently call the other method.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig, MethodCodeType=MethodCodeType.Runtime), DispId(12)]
        public virtual extern bool ActiveTag([MarshalAs(UnmanagedType.BStr)] string TagPath, bool Active);
        /// <summary>
        /// DispId 16 equals 0x10 on the interface. Like AddTags, each tag's outcome comes back
        /// through Results, not through the returned bool.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig, MethodCodeType=MethodCodeType.Runtime), DispId(16)]
        public virtual extern bool ActiveTags(int Count, [MarshalAs(UnmanagedType.Struct)] object TagPaths, [MarshalAs(UnmanagedType.Struct)] object Actives, [MarshalAs(UnmanagedType.Struct)] ref object Results);
        /// <summary>
        /// ClearAll returns void, so the call itself gives no success flag. Its DispId 19 is
        /// written as 0x13 on the interface.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig, MethodCodeType=MethodCodeType.Runtime), DispId(19)]
        public virtual extern void ClearAll();
        /// <summary>
        /// DelTag takes only the path, with no active flag. Its id 9 must stay distinct from the
        /// neighbouring ids 10 to 12.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig, MethodCodeType=MethodCodeType.Runtime), DispId(9)]
        public virtual extern bool DelTag([MarshalAs(UnmanagedType.BStr)] string TagPath);
        /// <summary>
        /// Unlike the other batch calls, DelTags has no Results parameter, so the returned bool is
        /// its only report.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig, MethodCodeType=MethodCodeType.Runtime), DispId(14)]
        public virtual extern bool DelTags(int Count, [MarshalAs(UnmanagedType.Struct)] object TagPaths);
        /// <summary>
        /// DataSource is passed to the control unchanged; its meaning is defined by the control.
        /// Value is ref so the read value comes back through it.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig, MethodCodeType=MethodCodeType.Runtime), DispId(17)]
        public virtual extern bool ReadVal([MarshalAs(UnmanagedType.BStr)] string TagPath, [MarshalAs(UnmanagedType.Struct)] ref object Value, int DataSource);
        /// <summary>
        /// DispId 18 is 0x12 on the interface. DataSource is passed through as in ReadVal, and both
        /// Values and Results must be ref to receive the control's arrays.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig, MethodCodeType=MethodCodeType.Runtime), DispId(18)]
        public virtual extern bool ReadVals(int Count, [MarshalAs(UnmanagedType.Struct)] object TagPaths, [MarshalAs(UnmanagedType.Struct)] ref object Values, [MarshalAs(UnmanagedType.Struct)] ref object Results, int DataSource);
        /// <summary>
        /// In WriteVals, Values goes in by value as one VARIANT array, and only Results is ref to
        /// carry each tag's outcome back.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig, MethodCodeType=MethodCodeType.Runtime), DispId(15)]
        public virtual extern bool WriteVals(int Count, [MarshalAs(UnmanagedType.Struct)] object TagPaths, [MarshalAs(UnmanagedType.Struct)] object Values, [MarshalAs(UnmanagedType.Struct)] ref object Results);
        /// <summary>
        /// DispId 10 must match the interface. The control receives Value as a VARIANT whose type
        /// follows the runtime type of the object passed.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig, MethodCodeType=MethodCodeType.Runtime), DispId(10)]
        public virtual extern bool WriteVal([MarshalAs(UnmanagedType.BStr)] string TagPath, [MarshalAs(UnmanagedType.Struct)] object Value);
        /// <summary>
        /// Each property's getter and setter dispatch through the single DispId on the property, so
        /// these ids must match 1 through 8 on the interface.
        /// </summary>
        [DispId(1)]
        public virtual extern string NetworkParam { [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig, MethodCodeType=MethodCodeType.Runtime)] get; [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig, MethodCodeType=MethodCodeType.Runtime)] set; }
        [DispId(2)]
        public virtual extern string AccessPath { [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig, MethodCodeType=MethodCodeType.Runtime)] get; [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig, MethodCodeType=MethodCodeType.Runtime)] set; }
        /// <summary>
        /// Update is a bool property sent under DispId 3. Setting it is a put call through COM, not
        /// a field write.
        /// </summary>
        [DispId(3)]
        public virtual extern bool Update { [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig, MethodCodeType=MethodCodeType.Runtime)] get; [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig, MethodCodeType=MethodCodeType.Runtime)] set; }
        [DispId(4)]
        public virtual extern bool Online { [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig, MethodCodeType=MethodCodeType.Runtime)] get; [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig, MethodCodeType=MethodCodeType.Runtime)] set; }
        [DispId(5)]
        public virtual extern bool VisibleEx { [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig, MethodCodeType=MethodCodeType.Runtime)] get; [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig, MethodCodeType=MethodCodeType.Runtime)] set; }
        /// <summary>
        /// ErrCode is an int property under DispId 6 and sits next to ErrMessage under DispId 7.
        /// </summary>
        [DispId(6)]
        public virtual extern int ErrCode { [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig, MethodCodeType=MethodCodeType.Runtime)] get; [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig, MethodCodeType=MethodCodeType.Runtime)] set; }
        [DispId(7)]
        public virtual extern string ErrMessage { [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig, MethodCodeType=MethodCodeType.Runtime)] get; [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig, MethodCodeType=MethodCodeType.Runtime)] set; }
        /// <summary>
        /// State is marshalled as a double, matching the interface.
        /// </summary>
        [DispId(8)]
        public virtual extern double State { [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig, MethodCodeType=MethodCodeType.Runtime)] get; [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig, MethodCodeType=MethodCodeType.Runtime)] set; }
        /// <summary>
        /// The events have no managed body. Through ComSourceInterfaces, += and -= reach the event
        /// provider, and each += performs its own Advise with its own cookie.
        /// </summary>
        public virtual extern event _DClientIPLinkEvents_ValueChangedEventHandler ValueChanged;
        /// <summary>
        /// ValueBitOn handlers receive the tag path and value forwarded by the sink helper.
        /// </summary>
        public virtual extern event _DClientIPLinkEvents_ValueBitOnEventHandler ValueBitOn;
        public virtual extern event _DClientIPLinkEvents_ValueBitOffEventHandler ValueBitOff;
        /// <summary>
        /// StateChanged handlers receive only a bool, with no tag path.
        /// </summary>
        public virtual extern event _DClientIPLinkEvents_StateChangedEventHandler StateChanged;
        /// <summary>
        /// ValueStateChanged handlers receive the tag path, the value and a bool state in one call.
        /// </summary>
        public virtual extern event _DClientIPLinkEvents_ValueStateChangedEventHandler ValueStateChanged;
    }
}
