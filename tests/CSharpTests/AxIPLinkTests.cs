/*
 * Tests the AxIPLink Windows Forms wrapper against a TagServer started through Harness. An
 * unhosted wrapper throws on its members; a wrapper hosted on a form through Harness.Host passes
 * tag-list calls, reads, deletes and the modal About box through to the control. Value events
 * arrive in a fixed order per tag, and StateChanged follows the server stopping and restarting.
 * Each test starts its server before hosting the wrapper and stops it after the form is disposed.
 */
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;
using AxIPLINKLib5;
using StandIns;
using Xunit;

public class AxIPLinkTests
{
    [Fact]
    public void MembersThrowWhileNoControlIsHeld()
    {
        // The wrapper is never initialised or put on a form, so it holds no control, and a method,
        // a property setter and a property getter each throw InvalidActiveXStateException.
        using (AxIPLink link = new AxIPLink())
        {
            object results = null;
            Assert.Throws<AxIPLink.InvalidActiveXStateException>(() => link.AddTags(1, new[] { "U01.F01.T01" }, new[] { true }, ref results));
            Assert.Throws<AxIPLink.InvalidActiveXStateException>(() => link.NetworkParam = ",3000,1000");
            Assert.Throws<AxIPLink.InvalidActiveXStateException>(() => link.CtlState);
        }
    }

    [Fact]
    public void TagListCallsReachTheControlAndBack()
    {
        TagServer server = Harness.Server("A=0", "B=5", "C=text");
        using (Form form = new Form())
        {
            AxIPLink link = Harness.Host<AxIPLink>(form);
            object results = null;
            // Results come back as a bool array with one entry per tag; C is still accepted,
            // although its flag is false.
            Assert.True(link.AddTags(3, new[] { "A", "B", "C" }, new[] { true, true, false }, ref results));
            Assert.Equal(new[] { true, true, true }, (bool[])results);
            // A tag that was never added is refused and recorded in ErrCode; ActiveTags below
            // reports it the same way, as false next to C's true.
            Assert.False(link.ActiveTag("D", true));
            Assert.Equal(IPLinkControl.UnknownTag, link.ErrCode);
            Assert.True(link.ActiveTags(2, new[] { "C", "D" }, new[] { true, true }, ref results));
            Assert.Equal(new[] { true, false }, (bool[])results);
            link.Online = true;
            object values = null;
            // Values are typed per tag: A's "0" reads as the double 0.0, C stays a string, and the
            // unlisted D gives null with a false result.
            Assert.True(link.ReadVals(3, new[] { "A", "C", "D" }, ref values, ref results, 2));
            Assert.Equal(new object[] { 0.0, "text", null }, (object[])values);
            Assert.Equal(new[] { true, true, false }, (bool[])results);
            Assert.Equal(1.0, link.CtlState);

            // B can be deleted only once, so DelTags with A and B reports false even though A is
            // still listed.
            Assert.True(link.DelTag("B"));
            Assert.False(link.DelTag("B"));
            Assert.False(link.DelTags(2, new[] { "A", "B" }));
            // After ClearAll, mode 0 finds nothing cached for C, while mode 1 still returns the
            // server's "text".
            link.ClearAll();
            object value = null;
            Assert.False(link.ReadVal("C", ref value, 0));
            Assert.Equal(IPLinkControl.NothingCached, link.ErrCode);
            Assert.True(link.ReadVal("C", ref value, 1));
            Assert.Equal("text", value);

            // The About box is modal: a timer on the same thread closes it once it is up.
            string about = null;
            // A Windows Forms timer ticks on this thread, so it runs inside the About box's modal
            // loop and finds it as the open form other than the test form.
            Timer closer = new Timer { Interval = 100 };
            closer.Tick += (sender, e) =>
            {
                Form shown = Application.OpenForms.Cast<Form>().FirstOrDefault(open => open != form);
                if (shown != null)
                {
                    closer.Stop();
                    about = shown.Text;
                    shown.Close();
                }
            };
            closer.Start();
            link.AboutBox();
            Assert.Equal("About IPLink", about);
        }
        server.Stop();
    }

    [Fact]
    public void BitAndValueEventsFollowTheServer()
    {
        TagServer server = Harness.Server("A=0", "B=5");
        List<string> seen = new List<string>();
        using (Form form = new Form())
        {
            AxIPLink link = Harness.Host<AxIPLink>(form);
            link.ValueBitOn += (sender, e) => seen.Add("on " + e.tagPath + "=" + e.value);
            link.ValueBitOff += (sender, e) => seen.Add("off " + e.tagPath + "=" + e.value);
            link.ValueChanged += (sender, e) => seen.Add("changed " + e.tagPath + "=" + e.value);
            link.ValueStateChanged += (sender, e) => seen.Add("state " + e.tagPath + "=" + e.value + " " + e.state);
            link.AddTag("A", true);
            link.AddTag("B", true);
            link.AddTag("Z", true);
            link.Online = true;
            link.CtlUpdate = true;
            Harness.WaitFor(() => seen.Contains("on B=5"), "the first delivery");
            // Per tag the order is changed, then state, then the bit event: A=0 gives off, B=5
            // gives on, and Z, which the server lacks, gives only a state with an empty value and
            // False.
            Assert.Equal(new[] { "changed A=0", "state A=0 True", "off A=0", "changed B=5", "state B=5 True", "on B=5", "state Z= False" }, seen);
            seen.Clear();
            server.Set("A", "2");
            server.Set("B", "7");
            Harness.WaitFor(() => seen.Contains("state B=7 True"), "the changes");
            // A bit event is expected only when a value crosses zero: A going from 0 to 2 raises
            // on, while B going from 5 to 7 raises none.
            Assert.Equal(new[] { "changed A=2", "state A=2 True", "on A=2", "changed B=7", "state B=7 True" }, seen);
        }
        server.Stop();
    }

    [Fact]
    public void LinkDropsWhenTheServerStopsAndComesBack()
    {
        TagServer server = Harness.Server("A=1");
        List<bool> states = new List<bool>();
        using (Form form = new Form())
        {
            AxIPLink link = Harness.Host<AxIPLink>(form);
            link.StateChanged += (sender, e) => states.Add(e.state);
            link.AddTag("A", true);
            link.Online = true;
            server.Stop();
            Harness.WaitFor(() => states.Count == 2, "the link to drop");
            object value = null;
            // While the server is down, a write fails and ErrCode records NotOnline.
            Assert.False(link.WriteVal("A", 2));
            Assert.Equal(IPLinkControl.NotOnline, link.ErrCode);
            // Restart reuses the previous port from TAG_SERVER_PORT, so the control can reconnect
            // without being told of a new server.
            server = Harness.Restart("A=1");
            Harness.WaitFor(() => states.Count == 3, "the link to come back");
            Assert.Equal(new[] { true, false, true }, states);
            Assert.True(link.WriteVal("A", 2));
            Assert.True(link.ReadVal("A", ref value, 2));
            Assert.Equal(2.0, value);
            // Going offline raises StateChanged(false) before the setter returns, so no wait is
            // needed.
            link.Online = false;
            Assert.Equal(new[] { true, false, true, false }, states);
        }
        server.Stop();
    }
}
