/*
 * Tests the AxEng wrapper against a tag server holding one tag. A block tag is read and written as
 * arrays of Double. ErrorOccured reaches handlers with code 1 when the server refuses a call and
 * code 2 when the server is gone.
 */
using System.Collections.Generic;
using System.Windows.Forms;
using AxFAENGINELib5;
using StandIns;
using Xunit;

public class AxEngTests
{
    [Fact]
    public void ReadsAndWritesABlockTag()
    {
        TagServer server = Harness.Server("U01.F01.T01=1,2,3");
        using (Form form = new Form())
        {
            AxEng engine = Harness.Host<AxEng>(form);
            object value = null;
            Assert.True(engine.ReadVal("U01.F01.T01", ref value));
            // The server's text 1,2,3 is split at its commas, and each item is decoded as a
            // Double.
            Assert.Equal(new object[] { 1.0, 2.0, 3.0 }, (object[])value);
            // new[] { 4.5, 6 } is a double[], sent as 4.5,6 and read back as 4.5 and 6.0.
            Assert.True(engine.WriteVal("U01.F01.T01", new[] { 4.5, 6 }));
            Assert.True(engine.ReadVal("U01.F01.T01", ref value));
            Assert.Equal(new object[] { 4.5, 6.0 }, (object[])value);
            Assert.Equal("", engine.ErrMessage);
        }
        server.Stop();
    }

    [Fact]
    public void ErrorOccuredReachesItsHandlersThroughTheMulticaster()
    {
        TagServer server = Harness.Server("U01.F01.T01=1");
        List<string> errors = new List<string>();
        using (Form form = new Form())
        {
            AxEng engine = Harness.Host<AxEng>(form);
            engine.ErrorOccured += (sender, e) => errors.Add((sender == engine) + " " + e.code + " " + e.message);
            // The engine control never fires ValueChanged, so this entry must never appear.
            engine.ValueChanged += (sender, e) => errors.Add("ValueChanged");
            object value = null;
            // The server answers ERR unknown tag U01.F01.T99, and the text after ERR becomes both
            // ErrMessage and the code-1 event's message.
            Assert.False(engine.ReadVal("U01.F01.T99", ref value));
            Assert.Equal("unknown tag U01.F01.T99", engine.ErrMessage);
            server.Stop();
            // With the server stopped, the link cannot connect, so the event carries code 2 and
            // the exception's message.
            Assert.False(engine.WriteVal("U01.F01.T01", 2));
            Assert.Equal(new[] { "True 1 unknown tag U01.F01.T99", "True 2 " + engine.ErrMessage }, errors);
        }
        using (AxEng engine = new AxEng())
        {
            object value = null;
            // This wrapper is never sited on a form, so no control is created behind it and the
            // call throws.
            Assert.Throws<AxEng.InvalidActiveXStateException>(() => engine.ReadVal("U01.F01.T01", ref value));
        }
    }
}
