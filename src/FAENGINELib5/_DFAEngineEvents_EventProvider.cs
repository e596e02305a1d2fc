/*
 * Adapts the component's connection-point events to .NET add and remove handler methods for eleven
 * events. The constructor stores the object as a connection-point container, and the first add
 * call finds the connection point for the event interface through Init. Every add creates its own
 * sink helper, advises it on the connection point, and keeps it with its cookie in one shared
 * list. Every remove finds the first helper that holds an equal delegate and unadvises it. When
 * that helper was the last one, the connection point is released, so the next add starts over. All
 * list and connection-point access happens inside lock(this).
 */
using System;


namespace FAENGINELib5
{


internal sealed partial class _DFAEngineEvents_EventProvider : _DFAEngineEvents_Event, IDisposable
{
	/// <summary>
	/// Set once by the constructor and read only by Init to look up the connection point.
	/// </summary>
	private System.Runtime.InteropServices.ComTypes.IConnectionPointContainer	m_ConnectionPointContainer;
	/// <summary>
	/// Holds one sink helper per registered handler, across all events. It is null before the first
	/// add, and null again after the last helper is removed.
	/// </summary>
	private System.Collections.ArrayList										m_aEventSinkHelpers;
	/// <summary>
	/// Null until Init runs. It is reset to null together with the helper list when the last helper
	/// is removed, so the next add calls Init again.
	/// </summary>
	private System.Runtime.InteropServices.ComTypes.IConnectionPoint			m_ConnectionPoint;

	/// <summary>
	/// Called only under the lock and only when no connection point is held. It also starts a
	/// fresh, empty helper list.
	/// </summary>
	private void Init()
	{
		System.Runtime.InteropServices.ComTypes.IConnectionPoint tmp = null;
		// Interface identifier of the event interface; it must match the identifier the
		// component publishes or the lookup fails.
		System.Guid g = typeof(_DFAEngineEvents).GUID;
		// If the component does not publish this interface, the call throws and both fields keep
		// their old values, so the add that called Init registers nothing.
		m_ConnectionPointContainer.FindConnectionPoint(ref g, out tmp);
		m_ConnectionPoint = tmp;
		m_aEventSinkHelpers = new System.Collections.ArrayList();
	}


	/// <summary>
	/// Each add call needs its own helper because the component calls every advised sink, and the
	/// helper forwards only the one delegate it holds.
	/// </summary>
	public void add_EndAccessTimeLog(_DFAEngineEvents_EndAccessTimeLogEventHandler new_EndAccessTimeLogDelegate)
	{
		_DFAEngineEvents_SinkHelper eventSinkHelper;

		// Serializes this method with every other add and remove on the same provider, so no two
		// of them change the list or the connection point at once.
		lock(this)
		{
			if (m_ConnectionPoint == null)
			{
				// Runs on the first add, and again after a remove has released the connection
				// point.
				Init();
			}

			// A new helper is created even for a delegate already registered. Adding the same
			// delegate twice gives two connections and two calls per event.
			eventSinkHelper = new _DFAEngineEvents_SinkHelper();
			int dwCookie = 0;
			// The component returns a cookie that identifies this connection, and Unadvise needs
			// it later. If Advise throws, the helper is never added to the list, so the list and
			// the connections stay in step.
			m_ConnectionPoint.Advise(eventSinkHelper, out dwCookie);
			eventSinkHelper.m_dwCookie = dwCookie;
			// Only this one delegate is set, so the helper's other event methods do nothing.
			eventSinkHelper.m_EndAccessTimeLogDelegate = new_EndAccessTimeLogDelegate;
			// Added last, so the list holds only helpers that were advised successfully.
			m_aEventSinkHelpers.Add(eventSinkHelper);
		}
	}

	/// <summary>
	/// Removes the first helper whose handler equals the given one. An unknown handler, or a
	/// provider with no helpers, leaves everything unchanged.
	/// </summary>
	public void remove_EndAccessTimeLog(_DFAEngineEvents_EndAccessTimeLogEventHandler new_EndAccessTimeLogDelegate)
	{
		_DFAEngineEvents_SinkHelper eventSinkHelper;

		lock(this)
		{
			// Null when nothing was ever added or the last helper was already removed, so there is
			// nothing to unadvise.
			if (m_aEventSinkHelpers != null)
			{
				// Counts the helpers of all events, not just this one, so the cleanup below runs
				// only when the whole provider becomes empty.
				int cnt = m_aEventSinkHelpers.Count;

				for (int index=0;(index < cnt);index++)
				{
					eventSinkHelper = (_DFAEngineEvents_SinkHelper) m_aEventSinkHelpers[index];
				
					// Helpers registered for other events have this field null and are skipped.
					if (eventSinkHelper.m_EndAccessTimeLogDelegate != null)
					{
						// Delegate equality compares target and method. A new delegate built from
						// the same method on the same object still matches.
						if (eventSinkHelper.m_EndAccessTimeLogDelegate.Equals(new_EndAccessTimeLogDelegate))
						{
							m_aEventSinkHelpers.RemoveAt(index);
							// Uses the cookie saved at Advise time, so the component stops calling
							// this helper.
							m_ConnectionPoint.Unadvise(eventSinkHelper.m_dwCookie);
								
							// Example: a ValueChanged and a StateChanged handler are registered.
							// Removing the StateChanged one sees cnt 2 and keeps the connection
							// point. Removing the ValueChanged one afterwards sees cnt 1, releases
							// the connection point and clears both fields.
							if (cnt == 1)
							{
								System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
								m_ConnectionPoint = null;
								m_aEventSinkHelpers = null;
							}
							// Stops after one match, so a delegate added twice must be removed
							// twice. Ending the loop also means cnt, counted before RemoveAt, is
							// not used to index the now shorter list.
							break;
						}
					}
				}
			}
		}
	}



	/// <summary>
	/// Same steps as the EndAccessTimeLog add, with the handler stored in the helper's ValueChanged
	/// field.
	/// </summary>
	public void add_ValueChanged(_DFAEngineEvents_ValueChangedEventHandler new_ValueChangedDelegate)
	{
		_DFAEngineEvents_SinkHelper eventSinkHelper;

		lock(this)
		{
			if (m_ConnectionPoint == null)
			{
				Init();
			}

			eventSinkHelper = new _DFAEngineEvents_SinkHelper();
			int dwCookie = 0;
			m_ConnectionPoint.Advise(eventSinkHelper, out dwCookie);
			eventSinkHelper.m_dwCookie = dwCookie;
			eventSinkHelper.m_ValueChangedDelegate = new_ValueChangedDelegate;
			m_aEventSinkHelpers.Add(eventSinkHelper);
		}
	}

	/// <summary>
	/// Matches only helpers whose ValueChanged field is set. The release below still depends on the
	/// count across all events.
	/// </summary>
	public void remove_ValueChanged(_DFAEngineEvents_ValueChangedEventHandler new_ValueChangedDelegate)
	{
		_DFAEngineEvents_SinkHelper eventSinkHelper;

		lock(this)
		{
			if (m_aEventSinkHelpers != null)
			{
				int cnt = m_aEventSinkHelpers.Count;

				for (int index=0;(index < cnt);index++)
				{
					eventSinkHelper = (_DFAEngineEvents_SinkHelper) m_aEventSinkHelpers[index];
				
					if (eventSinkHelper.m_ValueChangedDelegate != null)
					{
						if (eventSinkHelper.m_ValueChangedDelegate.Equals(new_ValueChangedDelegate))
						{
							m_aEventSinkHelpers.RemoveAt(index);
							m_ConnectionPoint.Unadvise(eventSinkHelper.m_dwCookie);
								
							if (cnt == 1)
							{
								// Releasing here drops the runtime's reference to the connection
								// point. The nulls that follow make the next add look it up again.
								System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
								m_ConnectionPoint = null;
								m_aEventSinkHelpers = null;
							}
							break;
						}
					}
				}
			}
		}
	}



	/// <summary>
	/// Same pattern: one new advised helper per call, carrying only the ErrorOccured delegate.
	/// </summary>
	public void add_ErrorOccured(_DFAEngineEvents_ErrorOccuredEventHandler new_ErrorOccuredDelegate)
	{
		_DFAEngineEvents_SinkHelper eventSinkHelper;

		lock(this)
		{
			if (m_ConnectionPoint == null)
			{
				Init();
			}

			eventSinkHelper = new _DFAEngineEvents_SinkHelper();
			int dwCookie = 0;
			m_ConnectionPoint.Advise(eventSinkHelper, out dwCookie);
			eventSinkHelper.m_dwCookie = dwCookie;
			eventSinkHelper.m_ErrorOccuredDelegate = new_ErrorOccuredDelegate;
			m_aEventSinkHelpers.Add(eventSinkHelper);
		}
	}

	/// <summary>
	/// Removes one ErrorOccured registration, following the same steps as the other removes.
	/// </summary>
	public void remove_ErrorOccured(_DFAEngineEvents_ErrorOccuredEventHandler new_ErrorOccuredDelegate)
	{
		_DFAEngineEvents_SinkHelper eventSinkHelper;

		lock(this)
		{
			if (m_aEventSinkHelpers != null)
			{
				int cnt = m_aEventSinkHelpers.Count;

				for (int index=0;(index < cnt);index++)
				{
					eventSinkHelper = (_DFAEngineEvents_SinkHelper) m_aEventSinkHelpers[index];
				
					if (eventSinkHelper.m_ErrorOccuredDelegate != null)
					{
						if (eventSinkHelper.m_ErrorOccuredDelegate.Equals(new_ErrorOccuredDelegate))
						{
							m_aEventSinkHelpers.RemoveAt(index);
							m_ConnectionPoint.Unadvise(eventSinkHelper.m_dwCookie);
								
							if (cnt == 1)
							{
								System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
								m_ConnectionPoint = null;
								m_aEventSinkHelpers = null;
							}
							break;
						}
					}
				}
			}
		}
	}



	/// <summary>
	/// Registers a ValueStateChanged handler through its own helper and connection.
	/// </summary>
	public void add_ValueStateChanged(_DFAEngineEvents_ValueStateChangedEventHandler new_ValueStateChangedDelegate)
	{
		_DFAEngineEvents_SinkHelper eventSinkHelper;

		lock(this)
		{
			if (m_ConnectionPoint == null)
			{
				Init();
			}

			eventSinkHelper = new _DFAEngineEvents_SinkHelper();
			int dwCookie = 0;
			m_ConnectionPoint.Advise(eventSinkHelper, out dwCookie);
			eventSinkHelper.m_dwCookie = dwCookie;
			eventSinkHelper.m_ValueStateChangedDelegate = new_ValueStateChangedDelegate;
			m_aEventSinkHelpers.Add(eventSinkHelper);
		}
	}

	/// <summary>
	/// Removes the first helper whose ValueStateChanged delegate equals the argument.
	/// </summary>
	public void remove_ValueStateChanged(_DFAEngineEvents_ValueStateChangedEventHandler new_ValueStateChangedDelegate)
	{
		_DFAEngineEvents_SinkHelper eventSinkHelper;

		lock(this)
		{
			if (m_aEventSinkHelpers != null)
			{
				int cnt = m_aEventSinkHelpers.Count;

				for (int index=0;(index < cnt);index++)
				{
					eventSinkHelper = (_DFAEngineEvents_SinkHelper) m_aEventSinkHelpers[index];
				
					if (eventSinkHelper.m_ValueStateChangedDelegate != null)
					{
						if (eventSinkHelper.m_ValueStateChangedDelegate.Equals(new_ValueStateChangedDelegate))
						{
							m_aEventSinkHelpers.RemoveAt(index);
							m_ConnectionPoint.Unadvise(eventSinkHelper.m_dwCookie);
								
							if (cnt == 1)
							{
								System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
								m_ConnectionPoint = null;
								m_aEventSinkHelpers = null;
							}
							break;
						}
					}
				}
			}
		}
	}



	/// <summary>
	/// Registers a ValueOverLimit handler. The helper forwards the tag path, value and area integer
	/// unchanged.
	/// </summary>
	public void add_ValueOverLimit(_DFAEngineEvents_ValueOverLimitEventHandler new_ValueOverLimitDelegate)
	{
		_DFAEngineEvents_SinkHelper eventSinkHelper;

		lock(this)
		{
			if (m_ConnectionPoint == null)
			{
				Init();
			}

			eventSinkHelper = new _DFAEngineEvents_SinkHelper();
			int dwCookie = 0;
			m_ConnectionPoint.Advise(eventSinkHelper, out dwCookie);
			eventSinkHelper.m_dwCookie = dwCookie;
			eventSinkHelper.m_ValueOverLimitDelegate = new_ValueOverLimitDelegate;
			m_aEventSinkHelpers.Add(eventSinkHelper);
		}
	}

	/// <summary>
	/// Removes the first matching ValueOverLimit helper and unadvises it by its cookie.
	/// </summary>
	public void remove_ValueOverLimit(_DFAEngineEvents_ValueOverLimitEventHandler new_ValueOverLimitDelegate)
	{
		_DFAEngineEvents_SinkHelper eventSinkHelper;

		lock(this)
		{
			if (m_aEventSinkHelpers != null)
			{
				int cnt = m_aEventSinkHelpers.Count;

				for (int index=0;(index < cnt);index++)
				{
					eventSinkHelper = (_DFAEngineEvents_SinkHelper) m_aEventSinkHelpers[index];
				
					if (eventSinkHelper.m_ValueOverLimitDelegate != null)
					{
						if (eventSinkHelper.m_ValueOverLimitDelegate.Equals(new_ValueOverLimitDelegate))
						{
							m_aEventSinkHelpers.RemoveAt(index);
							m_ConnectionPoint.Unadvise(eventSinkHelper.m_dwCookie);
								
							if (cnt == 1)
							{
								System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
								m_ConnectionPoint = null;
								m_aEventSinkHelpers = null;
							}
							break;
						}
					}
				}
			}
		}
	}



	/// <summary>
	/// Registers a ValueRapidChanged handler through a fresh advised helper.
	/// </summary>
	public void add_ValueRapidChanged(_DFAEngineEvents_ValueRapidChangedEventHandler new_ValueRapidChangedDelegate)
	{
		_DFAEngineEvents_SinkHelper eventSinkHelper;

		lock(this)
		{
			if (m_ConnectionPoint == null)
			{
				Init();
			}

			eventSinkHelper = new _DFAEngineEvents_SinkHelper();
			int dwCookie = 0;
			m_ConnectionPoint.Advise(eventSinkHelper, out dwCookie);
			eventSinkHelper.m_dwCookie = dwCookie;
			eventSinkHelper.m_ValueRapidChangedDelegate = new_ValueRapidChangedDelegate;
			m_aEventSinkHelpers.Add(eventSinkHelper);
		}
	}

	/// <summary>
	/// Removes one ValueRapidChanged registration. When it is the provider's last helper, the
	/// connection point is released.
	/// </summary>
	public void remove_ValueRapidChanged(_DFAEngineEvents_ValueRapidChangedEventHandler new_ValueRapidChangedDelegate)
	{
		_DFAEngineEvents_SinkHelper eventSinkHelper;

		lock(this)
		{
			if (m_aEventSinkHelpers != null)
			{
				int cnt = m_aEventSinkHelpers.Count;

				for (int index=0;(index < cnt);index++)
				{
					eventSinkHelper = (_DFAEngineEvents_SinkHelper) m_aEventSinkHelpers[index];
				
					if (eventSinkHelper.m_ValueRapidChangedDelegate != null)
					{
						if (eventSinkHelper.m_ValueRapidChangedDelegate.Equals(new_ValueRapidChangedDelegate))
						{
							m_aEventSinkHelpers.RemoveAt(index);
							m_ConnectionPoint.Unadvise(eventSinkHelper.m_dwCookie);
								
							if (cnt == 1)
							{
								System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
								m_ConnectionPoint = null;
								m_aEventSinkHelpers = null;
							}
							break;
						}
					}
				}
			}
		}
	}



	/// <summary>
	/// Registers a ValueInitialize handler, calling Init first if no connection point is held.
	/// </summary>
	public void add_ValueInitialize(_DFAEngineEvents_ValueInitializeEventHandler new_ValueInitializeDelegate)
	{
		_DFAEngineEvents_SinkHelper eventSinkHelper;

		lock(this)
		{
			if (m_ConnectionPoint == null)
			{
				Init();
			}

			eventSinkHelper = new _DFAEngineEvents_SinkHelper();
			int dwCookie = 0;
			m_ConnectionPoint.Advise(eventSinkHelper, out dwCookie);
			eventSinkHelper.m_dwCookie = dwCookie;
			eventSinkHelper.m_ValueInitializeDelegate = new_ValueInitializeDelegate;
			m_aEventSinkHelpers.Add(eventSinkHelper);
		}
	}

	/// <summary>
	/// Removes the first helper whose ValueInitialize delegate equals the argument.
	/// </summary>
	public void remove_ValueInitialize(_DFAEngineEvents_ValueInitializeEventHandler new_ValueInitializeDelegate)
	{
		_DFAEngineEvents_SinkHelper eventSinkHelper;

		lock(this)
		{
			if (m_aEventSinkHelpers != null)
			{
				int cnt = m_aEventSinkHelpers.Count;

				for (int index=0;(index < cnt);index++)
				{
					eventSinkHelper = (_DFAEngineEvents_SinkHelper) m_aEventSinkHelpers[index];
				
					if (eventSinkHelper.m_ValueInitializeDelegate != null)
					{
						if (eventSinkHelper.m_ValueInitializeDelegate.Equals(new_ValueInitializeDelegate))
						{
							m_aEventSinkHelpers.RemoveAt(index);
							m_ConnectionPoint.Unadvise(eventSinkHelper.m_dwCookie);
								
							if (cnt == 1)
							{
								System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
								m_ConnectionPoint = null;
								m_aEventSinkHelpers = null;
							}
							break;
						}
					}
				}
			}
		}
	}



	/// <summary>
	/// Registers a ValueRefresh handler. The helper forwards a folder path and a boolean result
	/// rather than a tag value.
	/// </summary>
	public void add_ValueRefresh(_DFAEngineEvents_ValueRefreshEventHandler new_ValueRefreshDelegate)
	{
		_DFAEngineEvents_SinkHelper eventSinkHelper;

		lock(this)
		{
			if (m_ConnectionPoint == null)
			{
				Init();
			}

			eventSinkHelper = new _DFAEngineEvents_SinkHelper();
			int dwCookie = 0;
			m_ConnectionPoint.Advise(eventSinkHelper, out dwCookie);
			eventSinkHelper.m_dwCookie = dwCookie;
			eventSinkHelper.m_ValueRefreshDelegate = new_ValueRefreshDelegate;
			m_aEventSinkHelpers.Add(eventSinkHelper);
		}
	}

	/// <summary>
	/// Removes one ValueRefresh registration by delegate equality.
	/// </summary>
	public void remove_ValueRefresh(_DFAEngineEvents_ValueRefreshEventHandler new_ValueRefreshDelegate)
	{
		_DFAEngineEvents_SinkHelper eventSinkHelper;

		lock(this)
		{
			if (m_aEventSinkHelpers != null)
			{
				int cnt = m_aEventSinkHelpers.Count;

				for (int index=0;(index < cnt);index++)
				{
					eventSinkHelper = (_DFAEngineEvents_SinkHelper) m_aEventSinkHelpers[index];
				
					if (eventSinkHelper.m_ValueRefreshDelegate != null)
					{
						if (eventSinkHelper.m_ValueRefreshDelegate.Equals(new_ValueRefreshDelegate))
						{
							m_aEventSinkHelpers.RemoveAt(index);
							m_ConnectionPoint.Unadvise(eventSinkHelper.m_dwCookie);
								
							if (cnt == 1)
							{
								System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
								m_ConnectionPoint = null;
								m_aEventSinkHelpers = null;
							}
							break;
						}
					}
				}
			}
		}
	}



	/// <summary>
	/// Registers a ValueBitOn handler through its own helper and cookie.
	/// </summary>
	public void add_ValueBitOn(_DFAEngineEvents_ValueBitOnEventHandler new_ValueBitOnDelegate)
	{
		_DFAEngineEvents_SinkHelper eventSinkHelper;

		lock(this)
		{
			if (m_ConnectionPoint == null)
			{
				Init();
			}

			eventSinkHelper = new _DFAEngineEvents_SinkHelper();
			int dwCookie = 0;
			m_ConnectionPoint.Advise(eventSinkHelper, out dwCookie);
			eventSinkHelper.m_dwCookie = dwCookie;
			eventSinkHelper.m_ValueBitOnDelegate = new_ValueBitOnDelegate;
			m_aEventSinkHelpers.Add(eventSinkHelper);
		}
	}

	/// <summary>
	/// Removes the first matching ValueBitOn helper.
	/// </summary>
	public void remove_ValueBitOn(_DFAEngineEvents_ValueBitOnEventHandler new_ValueBitOnDelegate)
	{
		_DFAEngineEvents_SinkHelper eventSinkHelper;

		lock(this)
		{
			if (m_aEventSinkHelpers != null)
			{
				int cnt = m_aEventSinkHelpers.Count;

				for (int index=0;(index < cnt);index++)
				{
					eventSinkHelper = (_DFAEngineEvents_SinkHelper) m_aEventSinkHelpers[index];
				
					if (eventSinkHelper.m_ValueBitOnDelegate != null)
					{
						if (eventSinkHelper.m_ValueBitOnDelegate.Equals(new_ValueBitOnDelegate))
						{
							m_aEventSinkHelpers.RemoveAt(index);
							m_ConnectionPoint.Unadvise(eventSinkHelper.m_dwCookie);
								
							if (cnt == 1)
							{
								System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
								m_ConnectionPoint = null;
								m_aEventSinkHelpers = null;
							}
							break;
						}
					}
				}
			}
		}
	}



	/// <summary>
	/// Registers a ValueBitOff handler through its own helper and cookie.
	/// </summary>
	public void add_ValueBitOff(_DFAEngineEvents_ValueBitOffEventHandler new_ValueBitOffDelegate)
	{
		_DFAEngineEvents_SinkHelper eventSinkHelper;

		lock(this)
		{
			if (m_ConnectionPoint == null)
			{
				Init();
			}

			eventSinkHelper = new _DFAEngineEvents_SinkHelper();
			int dwCookie = 0;
			m_ConnectionPoint.Advise(eventSinkHelper, out dwCookie);
			eventSinkHelper.m_dwCookie = dwCookie;
			eventSinkHelper.m_ValueBitOffDelegate = new_ValueBitOffDelegate;
			m_aEventSinkHelpers.Add(eventSinkHelper);
		}
	}

	/// <summary>
	/// Removes the first matching ValueBitOff helper.
	/// </summary>
	public void remove_ValueBitOff(_DFAEngineEvents_ValueBitOffEventHandler new_ValueBitOffDelegate)
	{
		_DFAEngineEvents_SinkHelper eventSinkHelper;

		lock(this)
		{
			if (m_aEventSinkHelpers != null)
			{
				int cnt = m_aEventSinkHelpers.Count;

				for (int index=0;(index < cnt);index++)
				{
					eventSinkHelper = (_DFAEngineEvents_SinkHelper) m_aEventSinkHelpers[index];
				
					if (eventSinkHelper.m_ValueBitOffDelegate != null)
					{
						if (eventSinkHelper.m_ValueBitOffDelegate.Equals(new_ValueBitOffDelegate))
						{
							m_aEventSinkHelpers.RemoveAt(index);
							m_ConnectionPoint.Unadvise(eventSinkHelper.m_dwCookie);
								
							if (cnt == 1)
							{
								System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
								m_ConnectionPoint = null;
								m_aEventSinkHelpers = null;
							}
							break;
						}
					}
				}
			}
		}
	}



	/// <summary>
	/// Registers a StateChanged handler. The helper forwards a unit name and a boolean state.
	/// </summary>
	public void add_StateChanged(_DFAEngineEvents_StateChangedEventHandler new_StateChangedDelegate)
	{
		_DFAEngineEvents_SinkHelper eventSinkHelper;

		lock(this)
		{
			if (m_ConnectionPoint == null)
			{
				Init();
			}

			eventSinkHelper = new _DFAEngineEvents_SinkHelper();
			int dwCookie = 0;
			m_ConnectionPoint.Advise(eventSinkHelper, out dwCookie);
			eventSinkHelper.m_dwCookie = dwCookie;
			eventSinkHelper.m_StateChangedDelegate = new_StateChangedDelegate;
			m_aEventSinkHelpers.Add(eventSinkHelper);
		}
	}

	/// <summary>
	/// Removes one StateChanged registration. It is the last of the eleven remove methods, and all
	/// of them share the same release rule.
	/// </summary>
	public void remove_StateChanged(_DFAEngineEvents_StateChangedEventHandler new_StateChangedDelegate)
	{
		_DFAEngineEvents_SinkHelper eventSinkHelper;

		lock(this)
		{
			if (m_aEventSinkHelpers != null)
			{
				int cnt = m_aEventSinkHelpers.Count;

				for (int index=0;(index < cnt);index++)
				{
					eventSinkHelper = (_DFAEngineEvents_SinkHelper) m_aEventSinkHelpers[index];
				
					if (eventSinkHelper.m_StateChangedDelegate != null)
					{
						if (eventSinkHelper.m_StateChangedDelegate.Equals(new_StateChangedDelegate))
						{
							m_aEventSinkHelpers.RemoveAt(index);
							m_ConnectionPoint.Unadvise(eventSinkHelper.m_dwCookie);
								
							if (cnt == 1)
							{
								System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
								m_ConnectionPoint = null;
								m_aEventSinkHelpers = null;
							}
							break;
						}
					}
				}
			}
		}
	}


	/// <summary>
	/// The cast throws InvalidCastException when obj does not implement the container interface. No
	/// connection is made until the first add.
	/// </summary>
	public _DFAEngineEvents_EventProvider(Object obj)
	{
		m_ConnectionPointContainer = (System.Runtime.InteropServices.ComTypes.IConnectionPointContainer)obj;
	}


    /// <summary>
    /// Calls Finalize directly, then tells the garbage collector not to call it again for this
    /// object.
    /// </summary>
    public void Dispose()
    {
        Finalize();
        GC.SuppressFinalize(this);
    }
}

}
