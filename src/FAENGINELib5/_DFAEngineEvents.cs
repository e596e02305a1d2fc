/*
 * Declares the engine's outgoing event interface and the .NET event view over it. The engine calls
 * the members of _DFAEngineEvents by DispId on each advised sink, such as AxEngEventMulticaster.
 * _DFAEngineEvents_Event exposes the same eleven callbacks as .NET events, and their add and
 * remove go to _DFAEngineEvents_EventProvider. The provider part here maps each event to its add_
 * and remove_ methods. In Finalize it unadvises the sinks listed in m_aEventSinkHelpers and then
 * releases the connection point.
 */
using System;
using System.Runtime.InteropServices;


namespace FAENGINELib5
{


/// <summary>
/// .NET-only delegates, one per event; their parameters are those the sink helper forwards.
/// </summary>
[ComVisible(false)]
public delegate void _DFAEngineEvents_EndAccessTimeLogEventHandler(string fileName);
/// <summary>
/// These share their names with the AxFAENGINELib5 delegates but have a different shape: they take
/// the raw callback arguments with no sender, so the two sets are not interchangeable.
/// </summary>
[ComVisible(false)]
public delegate void _DFAEngineEvents_ValueChangedEventHandler(string tagPath, object value);
[ComVisible(false)]
public delegate void _DFAEngineEvents_ErrorOccuredEventHandler(int code, string message);
[ComVisible(false)]
public delegate void _DFAEngineEvents_ValueStateChangedEventHandler(string tagPath, object value, bool state);
[ComVisible(false)]
public delegate void _DFAEngineEvents_ValueOverLimitEventHandler(string tagPath, object value, int area);
[ComVisible(false)]
public delegate void _DFAEngineEvents_ValueRapidChangedEventHandler(string tagPath, object value);
[ComVisible(false)]
public delegate void _DFAEngineEvents_ValueInitializeEventHandler(string tagPath, object value);
[ComVisible(false)]
public delegate void _DFAEngineEvents_ValueRefreshEventHandler(string folderPath, bool result);
[ComVisible(false)]
public delegate void _DFAEngineEvents_ValueBitOnEventHandler(string tagPath, object value);
[ComVisible(false)]
public delegate void _DFAEngineEvents_ValueBitOffEventHandler(string tagPath, object value);
[ComVisible(false)]
public delegate void _DFAEngineEvents_StateChangedEventHandler(string unitName, bool state);

/// <summary>
/// Outgoing dispatch interface the engine calls on each advised sink; its Guid is the one the
/// provider's Init looks up.
/// </summary>
[ComImport, Guid("38E92865-7929-4572-853C-26858AE63DB3"), InterfaceType(ComInterfaceType.InterfaceIsIDispatch), TypeLibType(TypeLibTypeFlags.FDispatchable)]
public interface _DFAEngineEvents
{
	/// <summary>
	/// Dispatch calls reach a sink by these ids, not by method name, so each id must stay paired
	/// with the callback the engine sends under it. Renumbering would route callbacks to the wrong
	/// method.
	/// </summary>
	[DispId(1)]
	void EndAccessTimeLog(string fileName);
	[DispId(2)]
	void ValueChanged(string tagPath, object value);
	[DispId(3)]
	void ErrorOccured(int code, string message);
	[DispId(4)]
	void ValueStateChanged(string tagPath, object value, bool state);
	/// <summary>
	/// area is an int taken straight from the engine, and nothing in this interface gives its
	/// values a meaning.
	/// </summary>
	[DispId(5)]
	void ValueOverLimit(string tagPath, object value, int area);
	[DispId(6)]
	void ValueRapidChanged(string tagPath, object value);
	[DispId(7)]
	void ValueInitialize(string tagPath, object value);
	/// <summary>
	/// result carries the refresh outcome. Unlike ErrorOccured, it comes with no code or message.
	/// </summary>
	[DispId(8)]
	void ValueRefresh(string folderPath, bool result);
	[DispId(9)]
	void ValueBitOn(string tagPath, object value);
	[DispId(10)]
	void ValueBitOff(string tagPath, object value);
	[DispId(11)]
	void StateChanged(string unitName, bool state);
}

/// <summary>
/// .NET view of the engine's events; ComEventInterface routes += and -= through the provider.
/// </summary>
[ComEventInterface(typeof(_DFAEngineEvents), typeof(_DFAEngineEvents_EventProvider)), TypeLibType(TypeLibTypeFlags.FHidden), ComVisible(false)]
public interface _DFAEngineEvents_Event
{
	/// <summary>
	/// Each event mirrors the callback of the same name in _DFAEngineEvents, with the matching
	/// parameter-only delegate as its handler type.
	/// </summary>
	event _DFAEngineEvents_EndAccessTimeLogEventHandler EndAccessTimeLog;
	event _DFAEngineEvents_ValueChangedEventHandler ValueChanged;
	event _DFAEngineEvents_ErrorOccuredEventHandler ErrorOccured;
	event _DFAEngineEvents_ValueStateChangedEventHandler ValueStateChanged;
	event _DFAEngineEvents_ValueOverLimitEventHandler ValueOverLimit;
	event _DFAEngineEvents_ValueRapidChangedEventHandler ValueRapidChanged;
	event _DFAEngineEvents_ValueInitializeEventHandler ValueInitialize;
	event _DFAEngineEvents_ValueRefreshEventHandler ValueRefresh;
	event _DFAEngineEvents_ValueBitOnEventHandler ValueBitOn;
	event _DFAEngineEvents_ValueBitOffEventHandler ValueBitOff;
	event _DFAEngineEvents_StateChangedEventHandler StateChanged;
}


internal sealed partial class _DFAEngineEvents_EventProvider
{
	/// <summary>
	/// Explicit implementations, so these events are reached only through _DFAEngineEvents_Event.
	/// Each accessor does nothing but forward to the provider's add_ or remove_ method for that
	/// event.
	/// </summary>
	event _DFAEngineEvents_EndAccessTimeLogEventHandler _DFAEngineEvents_Event.EndAccessTimeLog
	{
		add { add_EndAccessTimeLog(value); }
		remove { remove_EndAccessTimeLog(value); }
	}

	event _DFAEngineEvents_ValueChangedEventHandler _DFAEngineEvents_Event.ValueChanged
	{
		add { add_ValueChanged(value); }
		remove { remove_ValueChanged(value); }
	}

	event _DFAEngineEvents_ErrorOccuredEventHandler _DFAEngineEvents_Event.ErrorOccured
	{
		add { add_ErrorOccured(value); }
		remove { remove_ErrorOccured(value); }
	}

	event _DFAEngineEvents_ValueStateChangedEventHandler _DFAEngineEvents_Event.ValueStateChanged
	{
		add { add_ValueStateChanged(value); }
		remove { remove_ValueStateChanged(value); }
	}

	event _DFAEngineEvents_ValueOverLimitEventHandler _DFAEngineEvents_Event.ValueOverLimit
	{
		add { add_ValueOverLimit(value); }
		remove { remove_ValueOverLimit(value); }
	}

	event _DFAEngineEvents_ValueRapidChangedEventHandler _DFAEngineEvents_Event.ValueRapidChanged
	{
		add { add_ValueRapidChanged(value); }
		remove { remove_ValueRapidChanged(value); }
	}

	event _DFAEngineEvents_ValueInitializeEventHandler _DFAEngineEvents_Event.ValueInitialize
	{
		add { add_ValueInitialize(value); }
		remove { remove_ValueInitialize(value); }
	}

	event _DFAEngineEvents_ValueRefreshEventHandler _DFAEngineEvents_Event.ValueRefresh
	{
		add { add_ValueRefresh(value); }
		remove { remove_ValueRefresh(value); }
	}

	event _DFAEngineEvents_ValueBitOnEventHandler _DFAEngineEvents_Event.ValueBitOn
	{
		add { add_ValueBitOn(value); }
		remove { remove_ValueBitOn(value); }
	}

	event _DFAEngineEvents_ValueBitOffEventHandler _DFAEngineEvents_Event.ValueBitOff
	{
		add { add_ValueBitOff(value); }
		remove { remove_ValueBitOff(value); }
	}

	event _DFAEngineEvents_StateChangedEventHandler _DFAEngineEvents_Event.StateChanged
	{
		add { add_StateChanged(value); }
		remove { remove_StateChanged(value); }
	}

	/// <summary>
	/// Unadvises every sink still listed and releases the connection point; called by Dispose and
	/// never throws.
	/// </summary>
	public void Finalize()
	{
		// The lock keeps two Finalize calls from interleaving. After the first call,
		// m_ConnectionPoint is null, so a second call skips straight to clearing the fields.
		lock(this)
		{
			if (m_ConnectionPoint != null)
			{
				// Each sink helper holds the cookie of its own advise, so the helpers are
				// unadvised one at a time.
				foreach (_DFAEngineEvents_SinkHelper eventSinkHelper in m_aEventSinkHelpers)
				{
					// Each Unadvise has its own try, so one stale cookie does not stop the
					// remaining helpers from being unadvised.
					try
					{
						m_ConnectionPoint.Unadvise(eventSinkHelper.m_dwCookie);
					}
					catch (Exception)
					{
					}
				}
				try
				{
					// Runs only after the loop, because every Unadvise call still needs the
					// connection point. Releasing it earlier would leave them calling a released
					// object.
					Marshal.ReleaseComObject(m_ConnectionPoint);
				}
				catch (Exception)
				{
				}
			}
			// Cleared even when no connection point existed, so both fields end null whatever
			// state Finalize found.
			m_ConnectionPoint = null;
			m_aEventSinkHelpers = null;
		}
	}
}

}
