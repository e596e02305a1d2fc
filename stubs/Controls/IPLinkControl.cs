// Stand-in for the IPLink ActiveX control (CLSID B5119ECA-8F41-4A76-A07B-AD585563FC20), which is
// not on this machine. It keeps the tag list, monitors the active tags on the tag server through
// a TagLink, answers reads and writes, and fires _DClientIPLinkEvents to the sinks advised on its
// connection point. Its events run on the UI thread: a Windows Forms Timer drives the monitoring.
namespace StandIns
{
    using System;
    using System.Collections.Generic;
    using System.IO;
    using System.Linq;
    using System.Runtime.InteropServices;
    using System.Runtime.InteropServices.ComTypes;
    using System.Windows.Forms;
    using IPLINKLib5;

    [Guid("B5119ECA-8F41-4A76-A07B-AD585563FC20"), ClassInterface(ClassInterfaceType.None)]
    public sealed class IPLinkControl : _DClientIPLink, IConnectionPointContainer, IDisposable
    {
        /// <summary>
        /// ErrCode values.
        /// </summary>
        public const int NotOnline = 1, UnknownTag = 2, Refused = 3, NothingCached = 4;

        private const string NoLink = "Not online: no link to the tag server";

        private readonly ConnectionPoint events;
        private readonly Timer timer = new Timer { Interval = 500 };
        /// <summary>
        /// The tag list: path, and whether it is monitored (active).
        /// </summary>
        private readonly Dictionary<string, bool> tags = new Dictionary<string, bool>();
        /// <summary>
        /// The values last read by monitoring: the client cache.
        /// </summary>
        private readonly Dictionary<string, object> cache = new Dictionary<string, object>();
        /// <summary>
        /// What was last delivered for each tag: its value as text, or null for a failed read.
        /// </summary>
        private readonly Dictionary<string, string> delivered = new Dictionary<string, string>();
        private TagLink link;
        private bool? reported;
        private bool online;
        private string networkParam = "";
        private int recvTimeout = 3000;
        private int sendTimeout = 1000;

        public IPLinkControl()
        {
            this.events = new ConnectionPoint(this, typeof(_DClientIPLinkEvents));
            this.timer.Tick += (sender, e) => this.Poll();
            this.ErrMessage = "";
            this.AccessPath = "";
        }

        /// <summary>
        /// "address, RecvTimeout, SendTimeout[, ...]"; an omitted part keeps the current setting.
        /// The address is kept as given but never dialled (see TagLink).
        /// </summary>
        public string NetworkParam
        {
            get { return this.networkParam; }
            set
            {
                string[] parts = (value ?? "").Split(',');
                int timeout;
                if (parts.Length > 1 && int.TryParse(parts[1].Trim(), out timeout))
                {
                    this.recvTimeout = timeout;
                }
                if (parts.Length > 2 && int.TryParse(parts[2].Trim(), out timeout))
                {
                    this.sendTimeout = timeout;
                }
                this.networkParam = value;
            }
        }

        public string AccessPath { get; set; }

        /// <summary>
        /// True delivers the monitored values through the events.
        /// </summary>
        public bool Update { get; set; }

        public bool VisibleEx { get; set; }

        public int ErrCode { get; set; }

        public string ErrMessage { get; set; }

        /// <summary>
        /// The link as a number: 1 up, 0 down.
        /// </summary>
        public double State
        {
            get { return this.link != null ? 1 : 0; }
            set { }
        }

        /// <summary>
        /// True connects, and retries a lost or refused link on every poll; False disconnects.
        /// </summary>
        public bool Online
        {
            get { return this.online; }
            set
            {
                if (value == this.online)
                {
                    return;
                }
                this.online = value;
                if (value)
                {
                    this.reported = null;
                    this.timer.Start();
                    this.Connect();
                }
                else
                {
                    this.timer.Stop();
                    this.Drop();
                    this.cache.Clear();
                }
            }
        }

        public bool AddTag(string TagPath, bool Active)
        {
            this.tags[TagPath] = Active;
            return this.Succeed();
        }

        public bool AddTags(int Count, object TagPaths, object Actives, ref object Results)
        {
            Results = Enumerable.Range(0, Count).Select(i => this.AddTag(Item<string>(TagPaths, i), Item<bool>(Actives, i))).ToArray();
            return true;
        }

        public bool ActiveTag(string TagPath, bool Active)
        {
            if (!this.tags.ContainsKey(TagPath))
            {
                return this.Fail(UnknownTag, TagPath + " is not in the tag list");
            }
            this.tags[TagPath] = Active;
            return this.Succeed();
        }

        public bool ActiveTags(int Count, object TagPaths, object Actives, ref object Results)
        {
            Results = Enumerable.Range(0, Count).Select(i => this.ActiveTag(Item<string>(TagPaths, i), Item<bool>(Actives, i))).ToArray();
            return true;
        }

        public bool DelTag(string TagPath)
        {
            if (!this.tags.Remove(TagPath))
            {
                return this.Fail(UnknownTag, TagPath + " is not in the tag list");
            }
            this.cache.Remove(TagPath);
            this.delivered.Remove(TagPath);
            return this.Succeed();
        }

        /// <summary>
        /// True when every tag was in the list and is gone.
        /// </summary>
        public bool DelTags(int Count, object TagPaths)
        {
            return Enumerable.Range(0, Count).Select(i => this.DelTag(Item<string>(TagPaths, i))).ToArray().All(ok => ok);
        }

        public void ClearAll()
        {
            this.tags.Clear();
            this.cache.Clear();
            this.delivered.Clear();
        }

        /// <summary>
        /// DataSource 0 gives the value last read by monitoring; 1 and 2 ask the server.
        /// </summary>
        public bool ReadVal(string TagPath, ref object Value, int DataSource)
        {
            object value;
            if (!this.Linked() || !this.Fetch(TagPath, DataSource, out value))
            {
                return false;
            }
            Value = value;
            return this.Succeed();
        }

        /// <summary>
        /// False only when the call cannot be made; Results tells each tag's read.
        /// </summary>
        public bool ReadVals(int Count, object TagPaths, ref object Values, ref object Results, int DataSource)
        {
            if (!this.Linked())
            {
                return false;
            }
            object[] values = new object[Count];
            Results = Enumerable.Range(0, Count).Select(i => this.Fetch(Item<string>(TagPaths, i), DataSource, out values[i])).ToArray();
            Values = values;
            return true;
        }

        public bool WriteVal(string TagPath, object Value)
        {
            return this.Linked() && this.Store(TagPath, Value) && this.Succeed();
        }

        public bool WriteVals(int Count, object TagPaths, object Values, ref object Results)
        {
            if (!this.Linked())
            {
                return false;
            }
            Results = Enumerable.Range(0, Count).Select(i => this.Store(Item<string>(TagPaths, i), Item<object>(Values, i))).ToArray();
            return true;
        }

        public void AboutBox()
        {
            MessageBox.Show("IPLink control stand-in: talks to the tag server of stubs/TagServer on this machine.", "About IPLink");
        }

        public void FindConnectionPoint(ref Guid riid, out IConnectionPoint ppCP)
        {
            ppCP = this.events.For(riid);
        }

        public void EnumConnectionPoints(out IEnumConnectionPoints ppEnum)
        {
            throw new NotImplementedException();
        }

        public void Dispose()
        {
            this.timer.Dispose();
            if (this.link != null)
            {
                this.link.Dispose();
                this.link = null;
            }
        }

        private static T Item<T>(object list, int index)
        {
            return (T)((Array)list).GetValue(index);
        }

        private bool Succeed()
        {
            this.ErrCode = 0;
            this.ErrMessage = "";
            return true;
        }

        private bool Fail(int code, string message)
        {
            this.ErrCode = code;
            this.ErrMessage = message;
            return false;
        }

        /// <summary>
        /// Online with a link to the server, connecting if there is none yet.
        /// </summary>
        private bool Linked()
        {
            if (!this.online || (this.link == null && !this.Connect()))
            {
                return this.Fail(NotOnline, NoLink);
            }
            return true;
        }

        private bool Fetch(string tagPath, int dataSource, out object value)
        {
            if (dataSource == 0)
            {
                return this.cache.TryGetValue(tagPath, out value) || this.Fail(NothingCached, "No value of " + tagPath + " read by monitoring yet");
            }
            object read = null;
            bool ok = this.Ask(link => link.Read(tagPath, out read), UnknownTag);
            value = read;
            return ok;
        }

        private bool Store(string tagPath, object value)
        {
            return this.Ask(link => link.Write(tagPath, value), Refused);
        }

        /// <summary>
        /// One request on the link: a refusal fails with refusedCode, a lost link drops it.
        /// </summary>
        private bool Ask(Func<TagLink, string> call, int refusedCode)
        {
            string refusal;
            if (this.link == null)
            {
                return this.Fail(NotOnline, NoLink);
            }
            try
            {
                refusal = call(this.link);
            }
            catch (IOException ex)
            {
                this.Drop();
                return this.Fail(NotOnline, ex.Message);
            }
            return refusal == null || this.Fail(refusedCode, refusal);
        }

        private bool Connect()
        {
            try
            {
                this.link = new TagLink(this.recvTimeout, this.sendTimeout);
                this.delivered.Clear();
            }
            catch (Exception)
            {
                this.link = null;
            }
            this.Report(this.link != null);
            return this.link != null;
        }

        private void Drop()
        {
            if (this.link != null)
            {
                this.link.Dispose();
                this.link = null;
            }
            this.Report(false);
        }

        /// <summary>
        /// StateChanged on every change of the link, and for the first connect after going online.
        /// </summary>
        private void Report(bool up)
        {
            if (this.reported != up)
            {
                this.reported = up;
                this.events.Fire<_DClientIPLinkEvents>(sink => sink.StateChanged(up));
            }
        }

        /// <summary>
        /// Reads the active tags; with Update on, delivers what changed since the last delivery.
        /// </summary>
        private void Poll()
        {
            if (this.link == null && !this.Connect())
            {
                return;
            }
            foreach (string tagPath in this.tags.Where(tag => tag.Value).Select(tag => tag.Key).ToArray())
            {
                object value;
                bool ok = this.Fetch(tagPath, 1, out value);
                if (this.link == null)
                {
                    return;
                }
                if (ok)
                {
                    this.cache[tagPath] = value;
                }
                else
                {
                    this.cache.Remove(tagPath);
                }
                if (this.Update)
                {
                    this.Deliver(tagPath, ok ? value : null);
                }
            }
        }

        private void Deliver(string tagPath, object value)
        {
            string last;
            string text = value == null ? null : TagLink.Encode(value);
            bool known = this.delivered.TryGetValue(tagPath, out last);
            if (known && last == text)
            {
                return;
            }
            this.delivered[tagPath] = text;
            bool? bit = Bit(value);
            bool? lastBit = last == null ? null : Bit(TagLink.Decode(last));
            if (value != null)
            {
                this.events.Fire<_DClientIPLinkEvents>(sink => sink.ValueChanged(tagPath, value));
            }
            this.events.Fire<_DClientIPLinkEvents>(sink => sink.ValueStateChanged(tagPath, value, value != null));
            if (bit == true && lastBit != true)
            {
                this.events.Fire<_DClientIPLinkEvents>(sink => sink.ValueBitOn(tagPath, value));
            }
            if (bit == false && lastBit != false)
            {
                this.events.Fire<_DClientIPLinkEvents>(sink => sink.ValueBitOff(tagPath, value));
            }
        }

        /// <summary>
        /// A number or Boolean as a bit (non-zero is on); null for other values.
        /// </summary>
        private static bool? Bit(object value)
        {
            if (value is bool)
            {
                return (bool)value;
            }
            return value is double ? (double)value != 0 : (bool?)null;
        }
    }
}
