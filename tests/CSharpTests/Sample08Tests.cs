/*
 * Opens sample08's Form1 against a server holding tags T00 to T31 except T07, each valued twice
 * its index, and checks the form's text boxes for values, a live update and the link state as the
 * server stops.
 */
using System.Linq;
using StandIns;
using Xunit;

public class Sample08Tests
{
    [Fact]
    public void ShowsEveryMonitoredValueAndTheLinkState()
    {
        // For example, T31 holds 62, which is the value the first wait looks for in txtValue31.
        TagServer server = Harness.Server(Enumerable.Range(0, 32).Where(i => i != 7).Select(i => "U01.F01.T" + i.ToString("00") + "=" + (i * 2)).ToArray());
        using (sample08.Form1 form = new sample08.Form1())
        {
            form.Show();
            Harness.WaitFor(() => form.Controls["txtValue31"].Text == "62", "the values");
            Assert.Equal("True", form.Controls["txtState"].Text);
            Assert.Equal("0", form.Controls["txtValue0"].Text);
            // T07 is absent from the server, so its box keeps the text "Value".
            Assert.Equal("Value", form.Controls["txtValue7"].Text);
            server.Set("U01.F01.T05", "7.5");
            Harness.WaitFor(() => form.Controls["txtValue5"].Text == "7.5", "a typed value");
            server.Stop();
            Harness.WaitFor(() => form.Controls["txtState"].Text == "False", "the link to drop");
        }
    }
}
