using System;
using System.ComponentModel;
using System.Diagnostics;
using System.Threading;
using System.Windows.Forms;
using StandIns;
using Xunit;

// The tests share the process-wide TAG_SERVER_PORT and the UI thread's message pump.
[assembly: CollectionBehavior(DisableTestParallelization = true)]

static class Harness
{
    /// <summary>
    /// A tag server on a free loopback port holding the given path=value lines; the controls dial it.
    /// </summary>
    public static TagServer Server(params string[] lines)
    {
        return Serve(0, lines);
    }

    /// <summary>
    /// Starts a server again on the port of the last one, as a user restarting it does.
    /// </summary>
    public static TagServer Restart(params string[] lines)
    {
        return Serve(int.Parse(Environment.GetEnvironmentVariable("TAG_SERVER_PORT")), lines);
    }

    private static TagServer Serve(int port, string[] lines)
    {
        TagServer server = new TagServer(TagServer.Parse(lines));
        Environment.SetEnvironmentVariable("TAG_SERVER_PORT", server.Start(port).ToString());
        return server;
    }

    /// <summary>
    /// Pumps the UI thread until the condition holds.
    /// </summary>
    public static void WaitFor(Func<bool> condition, string what)
    {
        Stopwatch watch = Stopwatch.StartNew();
        while (!condition())
        {
            Assert.True(watch.Elapsed < TimeSpan.FromSeconds(30), "timed out waiting for " + what);
            Application.DoEvents();
            Thread.Sleep(10);
        }
    }

    /// <summary>
    /// A wrapper on a form, initialised as the designer's code does.
    /// </summary>
    public static T Host<T>(Form form) where T : Control, ISupportInitialize, new()
    {
        T control = new T();
        control.BeginInit();
        form.Controls.Add(control);
        control.EndInit();
        return control;
    }
}
