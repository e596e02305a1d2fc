/*
 * Receives the component's event calls as the object advised on the event interface and forwards
 * each call to the matching delegate field. The event provider creates one helper per registered
 * handler, sets exactly one delegate field on it and stores the cookie from Advise. Each event
 * method invokes its delegate only when that field is set, so calls for other events do nothing.
 */
namespace FAENGINELib5
{


/// <summary>
/// ClassInterfaceType.None stops a class interface from being generated, so COM sees only the
/// implemented event interface. FHidden marks the type as hidden in the type library.
/// </summary>
[System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None)]
[System.Runtime.InteropServices.TypeLibType(System.Runtime.InteropServices.TypeLibTypeFlags.FHidden)]
public sealed class _DFAEngineEvents_SinkHelper : _DFAEngineEvents
{
	/// <summary>
	/// The provider sets one of these delegate fields per helper and leaves the others null.
	/// </summary>
	public _DFAEngineEvents_EndAccessTimeLogEventHandler m_EndAccessTimeLogDelegate;
	public _DFAEngineEvents_ValueChangedEventHandler m_ValueChangedDelegate;
	public _DFAEngineEvents_ErrorOccuredEventHandler m_ErrorOccuredDelegate;
	public _DFAEngineEvents_ValueStateChangedEventHandler m_ValueStateChangedDelegate;
	public _DFAEngineEvents_ValueOverLimitEventHandler m_ValueOverLimitDelegate;
	public _DFAEngineEvents_ValueRapidChangedEventHandler m_ValueRapidChangedDelegate;
	public _DFAEngineEvents_ValueInitializeEventHandler m_ValueInitializeDelegate;
	public _DFAEngineEvents_ValueRefreshEventHandler m_ValueRefreshDelegate;
	public _DFAEngineEvents_ValueBitOnEventHandler m_ValueBitOnDelegate;
	public _DFAEngineEvents_ValueBitOffEventHandler m_ValueBitOffDelegate;
	public _DFAEngineEvents_StateChangedEventHandler m_StateChangedDelegate;
	/// <summary>
	/// Stays 0 until the provider stores the value returned by Advise. The provider later passes it
	/// to Unadvise.
	/// </summary>
	public int m_dwCookie;

	/// <summary>
	/// The null check turns calls for events this helper was not registered for into no-ops.
	/// </summary>
	public void EndAccessTimeLog(System.String fileName)
	{
		if (m_EndAccessTimeLogDelegate != null)
			m_EndAccessTimeLogDelegate(fileName);
	}

	public void ValueChanged(System.String tagPath, System.Object value)
	{
		if (m_ValueChangedDelegate != null)
			m_ValueChangedDelegate(tagPath, value);
	}

	public void ErrorOccured(System.Int32 code, System.String message)
	{
		if (m_ErrorOccuredDelegate != null)
			m_ErrorOccuredDelegate(code, message);
	}

	public void ValueStateChanged(System.String tagPath, System.Object value, System.Boolean state)
	{
		if (m_ValueStateChangedDelegate != null)
			m_ValueStateChangedDelegate(tagPath, value, state);
	}

	public void ValueOverLimit(System.String tagPath, System.Object value, System.Int32 area)
	{
		if (m_ValueOverLimitDelegate != null)
			m_ValueOverLimitDelegate(tagPath, value, area);
	}

	public void ValueRapidChanged(System.String tagPath, System.Object value)
	{
		if (m_ValueRapidChangedDelegate != null)
			m_ValueRapidChangedDelegate(tagPath, value);
	}

	public void ValueInitialize(System.String tagPath, System.Object value)
	{
		if (m_ValueInitializeDelegate != null)
			m_ValueInitializeDelegate(tagPath, value);
	}

	/// <summary>
	/// Passes a folder path and a result flag, unlike the tag-value events.
	/// </summary>
	public void ValueRefresh(System.String folderPath, System.Boolean result)
	{
		if (m_ValueRefreshDelegate != null)
			m_ValueRefreshDelegate(folderPath, result);
	}

	public void ValueBitOn(System.String tagPath, System.Object value)
	{
		if (m_ValueBitOnDelegate != null)
			m_ValueBitOnDelegate(tagPath, value);
	}

	public void ValueBitOff(System.String tagPath, System.Object value)
	{
		if (m_ValueBitOffDelegate != null)
			m_ValueBitOffDelegate(tagPath, value);
	}

	public void StateChanged(System.String unitName, System.Boolean state)
	{
		if (m_StateChangedDelegate != null)
			m_StateChangedDelegate(unitName, state);
	}


	/// <summary>
	/// Internal, so only this assembly creates helpers. It starts with every delegate null and the
	/// cookie 0, before the provider fills them in.
	/// </summary>
	internal _DFAEngineEvents_SinkHelper()
	{
		m_dwCookie = 0;
		m_EndAccessTimeLogDelegate = null;
		m_ValueChangedDelegate = null;
		m_ErrorOccuredDelegate = null;
		m_ValueStateChangedDelegate = null;
		m_ValueOverLimitDelegate = null;
		m_ValueRapidChangedDelegate = null;
		m_ValueInitializeDelegate = null;
		m_ValueRefreshDelegate = null;
		m_ValueBitOnDelegate = null;
		m_ValueBitOffDelegate = null;
		m_StateChangedDelegate = null;
	}
}

}
