// Stand-in for the controls' network link: one TCP connection to the tag server (stubs/TagServer)
// on this machine. Whatever address a control is given, the link dials 127.0.0.1 on the port in
// the environment variable TAG_SERVER_PORT (default 15100).
namespace StandIns
{
    using System;
    using System.Globalization;
    using System.IO;
    using System.Linq;
    using System.Net;
    using System.Net.Sockets;

    internal sealed class TagLink : IDisposable
    {
        private readonly TcpClient client = new TcpClient();
        private readonly StreamReader reader;
        private readonly StreamWriter writer;

        internal static int Port
        {
            get
            {
                int port;
                return int.TryParse(Environment.GetEnvironmentVariable("TAG_SERVER_PORT"), out port) ? port : 15100;
            }
        }

        /// <summary>
        /// Connects, waiting at most sendTimeout ms; throws IOException or SocketException when the
        /// server cannot be reached.
        /// </summary>
        internal TagLink(int recvTimeout, int sendTimeout)
        {
            try
            {
                IAsyncResult connect = this.client.BeginConnect(IPAddress.Loopback, Port, null, null);
                if (!connect.AsyncWaitHandle.WaitOne(sendTimeout))
                {
                    throw new IOException("No answer from the tag server within " + sendTimeout + " ms");
                }
                this.client.EndConnect(connect);
            }
            catch (Exception)
            {
                this.client.Close();
                throw;
            }
            this.client.ReceiveTimeout = recvTimeout;
            this.client.SendTimeout = sendTimeout;
            NetworkStream stream = this.client.GetStream();
            this.reader = new StreamReader(stream);
            this.writer = new StreamWriter(stream) { AutoFlush = true, NewLine = "\n" };
        }

        /// <summary>
        /// Returns null and the value, or the server's refusal; throws IOException when the link is lost.
        /// </summary>
        internal string Read(string tagPath, out object value)
        {
            string reply = this.Call("READ " + tagPath);
            value = reply.StartsWith("OK ") ? Decode(reply.Substring(3)) : null;
            return reply.StartsWith("OK ") ? null : reply.Substring(reply.IndexOf(' ') + 1);
        }

        /// <summary>
        /// Returns null, or the server's refusal; throws IOException when the link is lost.
        /// </summary>
        internal string Write(string tagPath, object value)
        {
            string reply = this.Call("WRITE " + tagPath + "=" + Encode(value));
            return reply == "OK" ? null : reply.Substring(reply.IndexOf(' ') + 1);
        }

        private string Call(string request)
        {
            try
            {
                this.writer.WriteLine(request);
                string reply = this.reader.ReadLine();
                if (reply == null)
                {
                    throw new IOException("The tag server closed the link");
                }
                return reply;
            }
            catch (Exception ex) when (!(ex is IOException))
            {
                throw new IOException(ex.Message, ex);
            }
        }

        /// <summary>
        /// The server's text as a value: a list (items parted by commas) as an array, a number as
        /// Double, other text as String.
        /// </summary>
        internal static object Decode(string text)
        {
            double number;
            if (text.Contains(","))
            {
                return text.Split(',').Select(item => Decode(item.Trim())).ToArray();
            }
            if (double.TryParse(text, NumberStyles.Float, CultureInfo.InvariantCulture, out number))
            {
                return number;
            }
            return text;
        }

        internal static string Encode(object value)
        {
            Array list = value as Array;
            if (list != null)
            {
                return string.Join(",", list.Cast<object>().Select(Encode));
            }
            return Convert.ToString(value, CultureInfo.InvariantCulture);
        }

        public void Dispose()
        {
            this.client.Close();
        }
    }
}
