// Stand-in for System.Windows.Forms.AxHost, the ActiveX host. Mono's AxHost throws for COM
// (SetVisibleCore, CreateHandle, CreateSink, ConnectionPointCookie...), so each wrapper is built,
// where '$(OS)' != 'Windows_NT', with this file in its own namespace (the symbol AXIPLINKLIB5 picks it):
// the type binds ahead of the wrapper's `using System.Windows.Forms;`. It hosts no COM: at EndInit
// it creates the managed stand-in class that carries the control's CLSID as its Guid.
#if AXIPLINKLIB5
namespace AxIPLINKLib5
#else
namespace AxFAENGINELib5
#endif
{
    using System;
    using System.ComponentModel;
    using System.IO;
    using System.Linq;
    using System.Reflection;
    using System.Runtime.InteropServices;
    using System.Runtime.InteropServices.ComTypes;
    using System.Windows.Forms;

    public abstract class AxHost : Control, ISupportInitialize
    {
        private readonly Guid clsid;
        private object instance;

        protected AxHost(string clsid)
        {
            this.clsid = new Guid(clsid);
        }

        [AttributeUsage(AttributeTargets.Class)]
        public sealed class ClsidAttribute : Attribute
        {
            public ClsidAttribute(string clsid)
            {
                this.Value = clsid;
            }

            public string Value { get; private set; }
        }

        public enum ActiveXInvokeKind
        {
            MethodInvoke,
            PropertyGet,
            PropertySet
        }

        public class InvalidActiveXStateException : Exception
        {
            public InvalidActiveXStateException(string name, ActiveXInvokeKind kind)
                : base(kind + " of " + name + ": the ActiveX control is not created")
            {
            }
        }

        protected delegate void AboutBoxDelegate();

        protected void SetAboutBoxDelegate(AboutBoxDelegate d)
        {
        }

        /// <summary>
        /// Kept for the designer's code; a null state (no entry in the form's resources) is accepted.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public System.Windows.Forms.AxHost.State OcxState { get; set; }

        protected object GetOcx()
        {
            return this.instance;
        }

        public void BeginInit()
        {
        }

        public void EndInit()
        {
            if (this.instance != null)
            {
                return;
            }
            this.instance = Activator.CreateInstance(FindClass(this.clsid));
            this.AttachInterfaces();
            this.CreateSink();
        }

        protected virtual void AttachInterfaces()
        {
        }

        protected virtual void CreateSink()
        {
        }

        protected virtual void DetachSink()
        {
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing && this.instance != null)
            {
                this.DetachSink();
                IDisposable control = this.instance as IDisposable;
                this.instance = null;
                if (control != null)
                {
                    control.Dispose();
                }
            }
            base.Dispose(disposing);
        }

        /// <summary>
        /// The class registered for the CLSID: a class (not a COM import) carrying it as its Guid,
        /// in a loaded assembly or one beside the program.
        /// </summary>
        private static Type FindClass(Guid clsid)
        {
            var beside = Directory.GetFiles(AppDomain.CurrentDomain.BaseDirectory, "*.dll").Select(file => (Func<Assembly>)(() => Assembly.LoadFrom(file)));
            var loaded = AppDomain.CurrentDomain.GetAssemblies().Select(a => (Func<Assembly>)(() => a));
            foreach (Func<Assembly> assembly in loaded.Concat(beside))
            {
                try
                {
                    Type type = assembly().GetTypes().FirstOrDefault(t => t.IsClass && !t.IsImport && t.IsDefined(typeof(GuidAttribute), false) && t.GUID == clsid);
                    if (type != null)
                    {
                        return type;
                    }
                }
                catch (Exception)
                {
                }
            }
            throw new COMException("Class not registered: {" + clsid + "}", unchecked((int)0x80040154));
        }

        /// <summary>
        /// Joins a sink to the source's connection point for the event interface.
        /// </summary>
        public class ConnectionPointCookie
        {
            private IConnectionPoint connectionPoint;
            private int cookie;

            public ConnectionPointCookie(object source, object sink, Type eventInterface)
            {
                Guid iid = eventInterface.GUID;
                ((IConnectionPointContainer)source).FindConnectionPoint(ref iid, out this.connectionPoint);
                this.connectionPoint.Advise(sink, out this.cookie);
            }

            public void Disconnect()
            {
                if (this.connectionPoint != null)
                {
                    this.connectionPoint.Unadvise(this.cookie);
                    this.connectionPoint = null;
                }
            }
        }
    }
}
