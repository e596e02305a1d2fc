using System;
using System.Reflection;
using System.Runtime.InteropServices;
using FAENGINELib5;
using IPLINKLib5;
using StandIns;
using Xunit;

/// <summary>
/// Plays the COM runtime's part: builds each library's event provider over the control stand-in,
/// as the runtime does when a handler is added through the ComEventInterface.
/// </summary>
public class EventProviderTests
{
    /// <summary>
    /// The provider type is read from the interface's ComEventInterfaceAttribute, and its
    /// constructor is given the control as the connection-point container.
    /// </summary>
    private static T Provider<T>(object control)
    {
        Type provider = typeof(T).GetCustomAttribute<ComEventInterfaceAttribute>().EventProvider;
        // The flags include NonPublic, so the provider's constructor is found even when it is not
        // public.
        return (T)Activator.CreateInstance(provider, BindingFlags.Instance | BindingFlags.NonPublic | BindingFlags.Public, null, new[] { control }, null);
    }

    [Fact]
    public void IPLinkHandlersRunOncePerAddAndStopWhenRemovedOrDisposed()
    {
        TagServer server = Harness.Server("A=1");
        using (IPLinkControl control = new IPLinkControl())
        {
            _DClientIPLinkEvents_Event events = Provider<_DClientIPLinkEvents_Event>(control);
            int changed = 0, state = 0, bitOn = 0;
            _DClientIPLinkEvents_ValueChangedEventHandler onChanged = (tag, value) => changed++;
            _DClientIPLinkEvents_StateChangedEventHandler onState = up => state++;
            // The same delegate is added twice, so each value change counts 2 while StateChanged
            // and ValueBitOn count 1, as the first assertion expects.
            events.ValueChanged += onChanged;
            events.ValueChanged += onChanged;
            events.StateChanged += onState;
            events.ValueBitOn += (tag, value) => bitOn++;
            control.AddTag("A", true);
            control.Update = true;
            control.Online = true;
            Harness.WaitFor(() => changed > 0, "a value");
            Assert.Equal(new[] { 2, 1, 1 }, new[] { changed, state, bitOn });

            // One of the two identical subscriptions is removed and the other stays, so the next
            // change adds exactly 1, taking the count from 2 to 3.
            events.ValueChanged -= onChanged;
            server.Set("A", "2");
            Harness.WaitFor(() => changed > 2, "a changed value");
            Assert.Equal(new[] { 3, 1, 1 }, new[] { changed, state, bitOn });

            ((IDisposable)events).Dispose();
            // The wait polls the cache until the 0 arrives, which proves a delivery happened after
            // Dispose; that poll and the offline switch must leave every count unchanged.
            server.Set("A", "0");
            object cached = null;
            Harness.WaitFor(() => control.ReadVal("A", ref cached, 0) && (double)cached == 0, "the poll that reads 0");
            control.Online = false;
            Assert.Equal(new[] { 3, 1, 1 }, new[] { changed, state, bitOn });
        }
        server.Stop();
    }

    [Fact]
    public void EngineHandlersRunOncePerAddAndStopWhenRemovedOrDisposed()
    {
        TagServer server = Harness.Server("U01.F01.T01=1");
        EngineControl control = new EngineControl();
        _DFAEngineEvents_Event events = Provider<_DFAEngineEvents_Event>(control);
        int errors = 0, changed = 0;
        _DFAEngineEvents_ErrorOccuredEventHandler onError = (code, message) => errors++;
        events.ErrorOccured += onError;
        events.ErrorOccured += onError;
        events.ValueChanged += (tag, value) => changed++;
        object read = null;
        // T99 is absent from the server, so the read raises ErrorOccured once for each of the two
        // identical subscriptions and ValueChanged not at all.
        control.ReadVal("U01.F01.T99", ref read);
        Assert.Equal(new[] { 2, 0 }, new[] { errors, changed });

        events.ErrorOccured -= onError;
        // A failing write raises the same event; with one subscription left, the count goes up by
        // 1.
        control.WriteVal("U01.F01.T99", 1);
        Assert.Equal(new[] { 3, 0 }, new[] { errors, changed });

        ((IDisposable)events).Dispose();
        control.ReadVal("U01.F01.T99", ref read);
        Assert.Equal(3, errors);
        server.Stop();
    }

    /// <summary>
    /// Removing the last handler releases the connection point with Marshal.ReleaseComObject,
    /// which refuses a managed object: the host's difference, shown here as it is.
    /// </summary>
    [Fact]
    public void RemovingTheLastHandlerReleasesAManagedConnectionPoint()
    {
        _DFAEngineEvents_ErrorOccuredEventHandler onError = (code, message) => { };
        _DFAEngineEvents_Event engineEvents = Provider<_DFAEngineEvents_Event>(new EngineControl());
        engineEvents.ErrorOccured += onError;
        Assert.Throws<ArgumentException>(() => engineEvents.ErrorOccured -= onError);

        _DClientIPLinkEvents_StateChangedEventHandler onState = up => { };
        using (IPLinkControl control = new IPLinkControl())
        {
            _DClientIPLinkEvents_Event linkEvents = Provider<_DClientIPLinkEvents_Event>(control);
            linkEvents.StateChanged += onState;
            Assert.Throws<ArgumentException>(() => linkEvents.StateChanged -= onState);
        }
    }
}
