/*
 * Declares the managed view of a COM control's dispatch interface: eight properties for connection
 * settings, update and online flags, error details and state, plus methods that register,
 * activate, delete, read and write tags one at a time or in batches. Because the interface is
 * IDispatch-only, every call is routed through Invoke by its DispId, so the ids must match the
 * control's type library; member order and names do not decide which call is made.
 */
namespace IPLINKLib5
{
    using System;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;

    /// <summary>
    /// The Guid is the interface id the runtime queries for on the COM object; FHidden keeps the
    /// interface out of type browsers while FDispatchable marks it as callable through IDispatch.
    /// </summary>
    [ComImport, InterfaceType(ComInterfaceType.InterfaceIsIDispatch), TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FDispatchable), Guid("8D8E0B99-AECB-4653-8981-6AC8E19D21AC")]
    public interface _DClientIPLink
    {
        /// <summary>
        /// Properties, with the DispIds that AxIPLink carries; State is the link as a number.
        /// </summary>
        [DispId(1)]
        string NetworkParam { get; set; }
        [DispId(2)]
        string AccessPath { get; set; }
        [DispId(3)]
        bool Update { get; set; }
        [DispId(4)]
        bool Online { get; set; }
        [DispId(5)]
        bool VisibleEx { get; set; }
        [DispId(6)]
        int ErrCode { get; set; }
        [DispId(7)]
        string ErrMessage { get; set; }
        [DispId(8)]
        double State { get; set; }
        /// <summary>
        /// The runtime supplies the body of every method here, marshalling strings as BSTRs and
        /// returning the control's bool result directly.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig, MethodCodeType=MethodCodeType.Runtime), DispId(11)]
        bool AddTag([MarshalAs(UnmanagedType.BStr)] string TagPath, bool Active);
        /// <summary>
        /// Batch form: Count gives how many entries to use, TagPaths and Actives travel as
        /// VARIANTs, and Results is passed by reference so the control can hand back per-entry
        /// results.
        /// </summary>
        [DispId(13), MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig, MethodCodeType=MethodCodeType.Runtime)]
        bool AddTags(int Count, [MarshalAs(UnmanagedType.Struct)] object TagPaths, [MarshalAs(UnmanagedType.Struct)] object Actives, [MarshalAs(UnmanagedType.Struct)] ref object Results);
        /// <summary>
        /// DispId -552 is the standard ActiveX about-box id.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig, MethodCodeType=MethodCodeType.Runtime), DispId(-552)]
        void AboutBox();
        [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig, MethodCodeType=MethodCodeType.Runtime), DispId(12)]
        bool ActiveTag([MarshalAs(UnmanagedType.BStr)] string TagPath, bool Active);
        /// <summary>
        /// Hex ids here and below are plain numbers, 0x10 being 16, so ids 9 through 19 are each
        /// used once across the methods.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig, MethodCodeType=MethodCodeType.Runtime), DispId(0x10)]
        bool ActiveTags(int Count, [MarshalAs(UnmanagedType.Struct)] object TagPaths, [MarshalAs(UnmanagedType.Struct)] object Actives, [MarshalAs(UnmanagedType.Struct)] ref object Results);
        [DispId(0x13), MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig, MethodCodeType=MethodCodeType.Runtime)]
        void ClearAll();
        [DispId(9), MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig, MethodCodeType=MethodCodeType.Runtime)]
        bool DelTag([MarshalAs(UnmanagedType.BStr)] string TagPath);
        [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig, MethodCodeType=MethodCodeType.Runtime), DispId(14)]
        bool DelTags(int Count, [MarshalAs(UnmanagedType.Struct)] object TagPaths);
        /// <summary>
        /// Value is passed by reference as a VARIANT so the control can place the read value in it.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig, MethodCodeType=MethodCodeType.Runtime), DispId(0x11)]
        bool ReadVal([MarshalAs(UnmanagedType.BStr)] string TagPath, [MarshalAs(UnmanagedType.Struct)] ref object Value, int DataSource);
        [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig, MethodCodeType=MethodCodeType.Runtime), DispId(0x12)]
        bool ReadVals(int Count, [MarshalAs(UnmanagedType.Struct)] object TagPaths, [MarshalAs(UnmanagedType.Struct)] ref object Values, [MarshalAs(UnmanagedType.Struct)] ref object Results, int DataSource);
        [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig, MethodCodeType=MethodCodeType.Runtime), DispId(15)]
        bool WriteVals(int Count, [MarshalAs(UnmanagedType.Struct)] object TagPaths, [MarshalAs(UnmanagedType.Struct)] object Values, [MarshalAs(UnmanagedType.Struct)] ref object Results);
        /// <summary>
        /// Value is marshalled as a VARIANT, so its COM type follows the boxed .NET type passed in.
        /// </summary>
        [DispId(10), MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig, MethodCodeType=MethodCodeType.Runtime)]
        bool WriteVal([MarshalAs(UnmanagedType.BStr)] string TagPath, [MarshalAs(UnmanagedType.Struct)] object Value);
    }
}
