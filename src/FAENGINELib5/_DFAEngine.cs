using System;
using System.Runtime.InteropServices;


namespace FAENGINELib5
{


/// <summary>
/// The engine control's dispatch interface, with the members that AxEng calls.
/// </summary>
[ComImport, Guid("6F0B2C31-5E8A-4D47-9C1E-2B7A4E9D8F10"), InterfaceType(ComInterfaceType.InterfaceIsIDispatch), TypeLibType(TypeLibTypeFlags.FDispatchable)]
public interface _DFAEngine
{
	/// <summary>
	/// Reads a tag; a block tag comes back as an array in Value.
	/// </summary>
	[DispId(1)]
	bool ReadVal([MarshalAs(UnmanagedType.BStr)] string TagPath, [MarshalAs(UnmanagedType.Struct)] ref object Value);
	[DispId(2)]
	bool WriteVal([MarshalAs(UnmanagedType.BStr)] string TagPath, [MarshalAs(UnmanagedType.Struct)] object Value);
	/// <summary>
	/// Text of the last failed call.
	/// </summary>
	[DispId(3)]
	string ErrMessage { get; }
}

}
