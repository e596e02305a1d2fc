// Stand-in for the tag server that the IPLink and engine controls talk to: a console program on
// 127.0.0.1 holding tag values as text, loaded from a data file (one path=value a line; a value
// with commas is a block tag, a list). A path=value line typed on its standard input, or a client's
// write, changes a tag, and each change is printed. One request a line from a client:
//   READ path          ->  OK value  |  ERR message
//   WRITE path=value   ->  OK        |  ERR message
// Reading or writing a tag it does not hold is an error.
namespace StandIns
{
    using System;
    using System.Collections.Generic;
    using System.IO;
    using System.Linq;
    using System.Net;
    using System.Net.Sockets;
    using System.Threading;

    public sealed class TagServer
    {
        private readonly Dictionary<string, string> tags;
        private readonly List<TcpClient> clients = new List<TcpClient>();
        private TcpListener listener;

        public TagServer(IDictionary<string, string> tags)
        {
            this.tags = new Dictionary<string, string>(tags);
        }

        /// <summary>
        /// Listens on 127.0.0.1 (port 0 picks a free one) and returns the port.
        /// </summary>
        public int Start(int port)
        {
            this.listener = new TcpListener(IPAddress.Loopback, port);
            // A server stopped and started again takes its port back at once.
            this.listener.Server.SetSocketOption(SocketOptionLevel.Socket, SocketOptionName.ReuseAddress, true);
            this.listener.Start();
            new Thread(this.Accept) { IsBackground = true }.Start(this.listener);
            return ((IPEndPoint)this.listener.LocalEndpoint).Port;
        }

        /// <summary>
        /// Stops listening and drops every client.
        /// </summary>
        public void Stop()
        {
            this.listener.Stop();
            lock (this.clients)
            {
                this.clients.ForEach(client => client.Close());
                this.clients.Clear();
            }
        }

        /// <summary>
        /// Sets a tag, adding it if need be, as a line typed on standard input does.
        /// </summary>
        public void Set(string path, string value)
        {
            lock (this.tags)
            {
                this.tags[path] = value;
            }
            Console.WriteLine(path + "=" + value);
        }

        /// <summary>
        /// The tags in path=value lines, as a data file or standard input gives them; a line without
        /// '=' or starting with '#' holds none.
        /// </summary>
        public static Dictionary<string, string> Parse(IEnumerable<string> lines)
        {
            return lines.Where(line => line.Contains("=") && !line.StartsWith("#"))
                .ToDictionary(line => line.Substring(0, line.IndexOf('=')).Trim(), line => line.Substring(line.IndexOf('=') + 1).Trim());
        }

        private void Accept(object listening)
        {
            try
            {
                while (true)
                {
                    TcpClient client = ((TcpListener)listening).AcceptTcpClient();
                    lock (this.clients)
                    {
                        this.clients.Add(client);
                    }
                    new Thread(this.Serve) { IsBackground = true }.Start(client);
                }
            }
            catch (Exception)
            {
                // The listener was stopped.
            }
        }

        private void Serve(object connected)
        {
            TcpClient client = (TcpClient)connected;
            try
            {
                using (StreamReader reader = new StreamReader(client.GetStream()))
                using (StreamWriter writer = new StreamWriter(client.GetStream()) { AutoFlush = true, NewLine = "\n" })
                {
                    string request;
                    while ((request = reader.ReadLine()) != null)
                    {
                        writer.WriteLine(this.Answer(request));
                    }
                }
            }
            catch (Exception)
            {
                // The client went away, or the server was stopped.
            }
            lock (this.clients)
            {
                this.clients.Remove(client);
            }
            client.Close();
        }

        private string Answer(string request)
        {
            string verb = request.Split(' ')[0];
            string argument = request.Substring(verb.Length).Trim();
            int equals = argument.IndexOf('=');
            string path = verb == "WRITE" ? argument.Substring(0, Math.Max(equals, 0)) : argument;
            lock (this.tags)
            {
                if (verb != "READ" && verb != "WRITE")
                {
                    return "ERR unknown request " + verb;
                }
                if (!this.tags.ContainsKey(path))
                {
                    return "ERR unknown tag " + path;
                }
                if (verb == "READ")
                {
                    return "OK " + this.tags[path];
                }
            }
            this.Set(path, argument.Substring(equals + 1));
            return "OK";
        }

        /// <summary>
        /// TagServer.exe data-file [port]: the port defaults to TAG_SERVER_PORT, or 15100.
        /// </summary>
        public static int Main(string[] args)
        {
            if (args.Length < 1)
            {
                Console.Error.WriteLine("usage: TagServer.exe data-file [port]");
                return 2;
            }
            TagServer server = new TagServer(Parse(File.ReadAllLines(args[0])));
            int port = server.Start(int.Parse(args.Length > 1 ? args[1] : Environment.GetEnvironmentVariable("TAG_SERVER_PORT") ?? "15100"));
            Console.WriteLine("tag server on 127.0.0.1:" + port + ", " + server.tags.Count + " tags from " + args[0]);
            string line;
            while ((line = Console.ReadLine()) != null)
            {
                foreach (KeyValuePair<string, string> tag in Parse(new[] { line }))
                {
                    server.Set(tag.Key, tag.Value);
                }
            }
            Thread.Sleep(Timeout.Infinite);
            return 0;
        }
    }
}
