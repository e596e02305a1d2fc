// Stand-in for the engine ActiveX control that AxEng hosts (CLSID 3C0E5E1A-7D2B-4F6A-9B8E-5A1F2D3C4B60),
// which is not on this machine. ReadVal and WriteVal go to the tag server through a TagLink; a
// failed call sets ErrMessage and fires ErrorOccured to the sinks advised on its connection point.
// The engine's other events hang on engine configuration that is not rebuilt: it never fires them.
namespace StandIns
{
    using System;
    using System.Runtime.InteropServices;
    using System.Runtime.InteropServices.ComTypes;
    using FAENGINELib5;

    [Guid("3C0E5E1A-7D2B-4F6A-9B8E-5A1F2D3C4B60"), ClassInterface(ClassInterfaceType.None)]
    public sealed class EngineControl : _DFAEngine, IConnectionPointContainer
    {
        /// <summary>
        /// ErrorOccured codes: the server refused the call, or could not be reached.
        /// </summary>
        public const int Refused = 1, NoLink = 2;

        private readonly ConnectionPoint events;

        public EngineControl()
        {
            this.events = new ConnectionPoint(this, typeof(_DFAEngineEvents));
            this.ErrMessage = "";
        }

        public string ErrMessage { get; private set; }

        public bool ReadVal(string TagPath, ref object Value)
        {
            object value = null;
            if (!this.Call(link => link.Read(TagPath, out value)))
            {
                return false;
            }
            Value = value;
            return true;
        }

        public bool WriteVal(string TagPath, object Value)
        {
            return this.Call(link => link.Write(TagPath, Value));
        }

        public void FindConnectionPoint(ref Guid riid, out IConnectionPoint ppCP)
        {
            ppCP = this.events.For(riid);
        }

        public void EnumConnectionPoints(out IEnumConnectionPoints ppEnum)
        {
            throw new NotImplementedException();
        }

        private bool Call(Func<TagLink, string> call)
        {
            string refusal;
            int code = Refused;
            try
            {
                using (TagLink link = new TagLink(3000, 1000))
                {
                    refusal = call(link);
                }
            }
            catch (Exception ex)
            {
                refusal = ex.Message;
                code = NoLink;
            }
            this.ErrMessage = refusal ?? "";
            if (refusal != null)
            {
                this.events.Fire<_DFAEngineEvents>(sink => sink.ErrorOccured(code, refusal));
            }
            return refusal == null;
        }
    }
}
