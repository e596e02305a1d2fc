/*
 * Declares the control's outgoing event dispinterface and the five delegate types that carry its
 * events to managed handlers, one delegate per event method with matching parameters. The sink
 * helper implements this interface and calls these delegates when the control raises an event.
 */
namespace IPLINKLib5
{
    using System;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;

    /// <summary>
    /// ComVisible(false) keeps these delegates out of COM; they only link sink helper callbacks to
    /// managed handlers.
    /// </summary>
    [ComVisible(false)]
    public delegate void _DClientIPLinkEvents_StateChangedEventHandler(bool State);
    [ComVisible(false)]
    public delegate void _DClientIPLinkEvents_ValueBitOffEventHandler([MarshalAs(UnmanagedType.BStr)] string TagPath, [MarshalAs(UnmanagedType.Struct)] object Value);
    [ComVisible(false)]
    public delegate void _DClientIPLinkEvents_ValueBitOnEventHandler([MarshalAs(UnmanagedType.BStr)] string TagPath, [MarshalAs(UnmanagedType.Struct)] object Value);
    [ComVisible(false)]
    public delegate void _DClientIPLinkEvents_ValueChangedEventHandler([MarshalAs(UnmanagedType.BStr)] string TagPath, [MarshalAs(UnmanagedType.Struct)] object Value);
    [ComVisible(false)]
    public delegate void _DClientIPLinkEvents_ValueStateChangedEventHandler([MarshalAs(UnmanagedType.BStr)] string TagPath, [MarshalAs(UnmanagedType.Struct)] object Value, bool State);

    /// <summary>
    /// The event provider passes this Guid, read through typeof(...).GUID, to FindConnectionPoint,
    /// so it has to equal the id of the control's source interface.
    /// </summary>
    [ComImport, TypeLibType(TypeLibTypeFlags.FDispatchable), Guid("EE54C363-AD09-4006-8612-A8A536466BA5"), InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    public interface _DClientIPLinkEvents
    {
        /// <summary>
        /// DispIds 1 to 5 are how the control's Invoke calls reach the matching sink methods.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig, MethodCodeType=MethodCodeType.Runtime), DispId(1)]
        void ValueChanged([MarshalAs(UnmanagedType.BStr)] string TagPath, [MarshalAs(UnmanagedType.Struct)] object Value);
        [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig, MethodCodeType=MethodCodeType.Runtime), DispId(2)]
        void ValueBitOn([MarshalAs(UnmanagedType.BStr)] string TagPath, [MarshalAs(UnmanagedType.Struct)] object Value);
        [DispId(3), MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig, MethodCodeType=MethodCodeType.Runtime)]
        void ValueBitOff([MarshalAs(UnmanagedType.BStr)] string TagPath, [MarshalAs(UnmanagedType.Struct)] object Value);
        [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig, MethodCodeType=MethodCodeType.Runtime), DispId(4)]
        void StateChanged(bool State);
        /// <summary>
        /// Only this event carries both a value and a bool, and the sink forwards both unchanged.
        /// </summary>
        [DispId(5), MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig, MethodCodeType=MethodCodeType.Runtime)]
        void ValueStateChanged([MarshalAs(UnmanagedType.BStr)] string TagPath, [MarshalAs(UnmanagedType.Struct)] object Value, bool State);
    }
}
