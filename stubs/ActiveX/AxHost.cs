// Stands in for System.Windows.Forms.AxHost, the host of ActiveX controls, under Mono: Mono's
// AxHost throws on CreateHandle, ConnectionPointCookie and most members. Compiled into the Ax
// wrapper libraries (002-005) only when not building on Windows; a type in a project's own source
// wins over the one in System.Windows.Forms.dll (warning CS0436). Instead of a registered COM
// control it hosts the device stand-in of stubs/Devices for the wrapper's CLSID, and calls the
// wrapper's AttachInterfaces and CreateSink as the real host does once the control exists.
namespace System.Windows.Forms
{
    using System.ComponentModel;
    using System.Runtime.Serialization;

    public abstract class AxHost : Control, ISupportInitialize
    {
        private readonly Guid clsid;
        private object instance;
        private bool initializing;
        private AboutBoxDelegate aboutBoxDelegate;

        protected AxHost(string clsid) : this(clsid, 0)
        {
        }

        protected AxHost(string clsid, int flags)
        {
            this.clsid = new Guid(clsid);
        }

        /// <summary>The designer sets the saved state of the control; the stand-ins keep none.</summary>
        [Browsable(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public State OcxState { get; set; }

        protected delegate void AboutBoxDelegate();

        protected void SetAboutBoxDelegate(AboutBoxDelegate d)
        {
            aboutBoxDelegate = d;
        }

        /// <summary>The control: the device stand-in for this CLSID, made on first use.</summary>
        public object GetOcx()
        {
            CreateInstance();
            return instance;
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

        void ISupportInitialize.BeginInit()
        {
            initializing = true;
        }

        void ISupportInitialize.EndInit()
        {
            initializing = false;
            CreateInstance();
        }

        /// <summary>
        /// Makes the control, then lets the wrapper take its interface and hand its event sink to
        /// the control, as the real host does when it loads and activates the control.
        /// </summary>
        private void CreateInstance()
        {
            if (instance != null || initializing || IsDisposed) return;
            instance = DeviceStandIns.Device.Create(clsid);
            (DeviceStandIns.Device.FromOcx(instance) as IShowsOnWindow)?.ShowOn(this);
            AttachInterfaces();
            CreateSink();
        }

        protected override void OnHandleCreated(EventArgs e)
        {
            CreateInstance();
            base.OnHandleCreated(e);
            // The control reports its creation once its window exists, from the window's thread.
            BeginInvoke(new MethodInvoker(delegate { DeviceStandIns.Device.FromOcx(instance)?.Created(); }));
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing && instance != null)
            {
                DetachSink();
                DeviceStandIns.Device.FromOcx(instance)?.Release();
                instance = null;
            }
            base.Dispose(disposing);
        }

        /// <summary>A control that shows its picture on the host's window (the LVActiveX live view).</summary>
        internal interface IShowsOnWindow
        {
            void ShowOn(Control window);
        }

        [AttributeUsage(AttributeTargets.Class, Inherited = false)]
        public sealed class ClsidAttribute : Attribute
        {
            private readonly string val;

            public ClsidAttribute(string clsid)
            {
                val = clsid;
            }

            public string Value
            {
                get { return val; }
            }
        }

        public enum ActiveXInvokeKind
        {
            MethodInvoke = 0,
            PropertyGet = 1,
            PropertySet = 2
        }

        public class InvalidActiveXStateException : Exception
        {
            private readonly string name;
            private readonly ActiveXInvokeKind kind;

            public InvalidActiveXStateException(string name, ActiveXInvokeKind kind)
            {
                this.name = name;
                this.kind = kind;
            }

            public InvalidActiveXStateException()
            {
            }

            public override string ToString()
            {
                return "The control is not created: " + kind + " of " + name + " failed.";
            }
        }

        /// <summary>Advises the control's events to the sink: the device stand-in calls the sink.</summary>
        public class ConnectionPointCookie
        {
            private DeviceStandIns.Device device;
            private object sink;

            public ConnectionPointCookie(object source, object sink, Type eventInterface)
            {
                device = DeviceStandIns.Device.FromOcx(source);
                if (device == null || !eventInterface.IsInstanceOfType(sink))
                    throw new InvalidCastException("The control has no connection point for " + eventInterface.Name + ".");
                this.sink = sink;
                device.Advise(sink);
            }

            public void Disconnect()
            {
                if (device != null) device.Unadvise(sink);
                device = null;
                sink = null;
            }
        }

        /// <summary>The saved state of a control, as the designer stores it.</summary>
        [Serializable]
        public class State : ISerializable
        {
            public State()
            {
            }

            protected State(SerializationInfo info, StreamingContext context)
            {
            }

            void ISerializable.GetObjectData(SerializationInfo info, StreamingContext context)
            {
            }
        }
    }
}
