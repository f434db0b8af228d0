// Stands in for the DVR and camera SDK ActiveX controls (the COM objects behind the CLSIDs of the
// Ax wrappers 002-005). Compiled, with stubs/ActiveX/AxHost.cs, into the Ax wrapper libraries when
// not building on Windows.
//
// How a device stand-in is written (one class per control, one file each):
//   [DeviceClsid("6EEB869F-2202-4493-8864-AA82DFCF5B86")]
//   internal sealed class LightWeightOcxDevice : Device { public uint StartArchiveStream(uint handle) {...} }
// - AxHost.GetOcx() makes the class whose DeviceClsid is the wrapper's CLSID and hands out a proxy
//   that casts to any of the control's interfaces (_DLightWeightOcx, ...). A call on it runs the
//   device's public method of the same name and number of arguments; a property is a C# property
//   of the same name (get_X/set_X). Arguments and results are converted to the declared types.
//   A member the device lacks throws NotImplementedException naming it.
// - Events: Raise("EventName", args...) calls that method on every sink the wrapper advised
//   (its EventMulticaster), with arguments of exactly the types of that method. Raise from a
//   worker thread (see Run), as the callers expect.
// - Created() runs on the window's thread once the host's window exists; Release() when the
//   host is disposed (stop workers there).
// - Devices fetch what they show or store from the device server: FetchFrame(ip, port, channel,
//   user, password) does GET http://ip:port/Device/Frame?channel=n and answers the JPEG bytes, or
//   null when the device does not answer or refuses the login (= connection loss); FetchText(ip,
//   port, path, user, password) the same for another URL of the device.
namespace DeviceStandIns
{
    using System;
    using System.Collections.Generic;
    using System.IO;
    using System.Linq;
    using System.Net;
    using System.Reflection;
    using System.Runtime.Remoting;
    using System.Runtime.Remoting.Messaging;
    using System.Runtime.Remoting.Proxies;
    using System.Threading;

    [AttributeUsage(AttributeTargets.Class)]
    internal sealed class DeviceClsidAttribute : Attribute
    {
        public readonly Guid Clsid;

        public DeviceClsidAttribute(string clsid)
        {
            Clsid = new Guid(clsid);
        }
    }

    internal abstract class Device
    {
        private readonly List<object> sinks = new List<object>();

        /// <summary>The control for the CLSID, as the proxy the wrapper casts to its interfaces.</summary>
        public static object Create(Guid clsid)
        {
            Type type = typeof(Device).Assembly.GetTypes().FirstOrDefault(t => t.GetCustomAttributes(typeof(DeviceClsidAttribute), false).Cast<DeviceClsidAttribute>().Any(a => a.Clsid == clsid));
            if (type == null) throw new System.Runtime.InteropServices.COMException("Class not registered: " + clsid.ToString("B"), unchecked((int)0x80040154));
            Device device = (Device)Activator.CreateInstance(type, true);
            return new DeviceProxy(device).GetTransparentProxy();
        }

        /// <summary>The device behind a proxy made by Create, or null.</summary>
        public static Device FromOcx(object ocx)
        {
            if (ocx == null || !RemotingServices.IsTransparentProxy(ocx)) return null;
            DeviceProxy real = RemotingServices.GetRealProxy(ocx) as DeviceProxy;
            return real == null ? null : real.Device;
        }

        public void Advise(object sink)
        {
            lock (sinks) sinks.Add(sink);
        }

        public void Unadvise(object sink)
        {
            lock (sinks) sinks.Remove(sink);
        }

        public virtual void Created()
        {
        }

        public virtual void Release()
        {
        }

        /// <summary>Fires an event of the control's event interface at every advised sink.</summary>
        protected void Raise(string eventName, params object[] args)
        {
            object[] current;
            lock (sinks) current = sinks.ToArray();
            foreach (object sink in current)
            {
                MethodInfo m = sink.GetType().GetMethod(eventName, BindingFlags.Public | BindingFlags.Instance);
                try
                {
                    m.Invoke(sink, args);
                }
                catch (TargetInvocationException)
                {
                    // As with a COM event, a handler's failure does not reach the control.
                }
            }
        }

        /// <summary>Runs work on a background thread, as the controls do their streaming.</summary>
        protected static Thread Run(ThreadStart work)
        {
            Thread t = new Thread(work);
            t.IsBackground = true;
            t.Start();
            return t;
        }

        /// <summary>
        /// One frame of a channel from the device server (GET /Device/Frame?channel=n), or null
        /// when the device does not answer or refuses the login.
        /// </summary>
        protected static byte[] FetchFrame(string ip, int port, int channel, string userName, string password)
        {
            return Fetch("http://" + ip + ":" + port + "/Device/Frame?channel=" + channel, userName, password);
        }

        private static byte[] Fetch(string url, string userName, string password)
        {
            try
            {
                HttpWebRequest request = (HttpWebRequest)WebRequest.Create(url);
                request.Timeout = 5000;
                request.ReadWriteTimeout = 5000;
                request.Proxy = null;
                request.Headers["Authorization"] = "Basic " + Convert.ToBase64String(System.Text.Encoding.ASCII.GetBytes(userName + ":" + password));
                using (WebResponse response = request.GetResponse())
                using (Stream s = response.GetResponseStream())
                using (MemoryStream m = new MemoryStream())
                {
                    s.CopyTo(m);
                    return m.ToArray();
                }
            }
            catch (WebException)
            {
                return null;
            }
            catch (UriFormatException)
            {
                return null;
            }
        }

        /// <summary>The text a device URL answers (GET with the login), or null when it does not answer.</summary>
        protected static string FetchText(string ip, int port, string path, string userName, string password)
        {
            byte[] data = Fetch("http://" + ip + ":" + port + path, userName, password);
            return data == null ? null : System.Text.Encoding.UTF8.GetString(data);
        }

        /// <summary>Answers the calls made on the control by the member of the device with that name.</summary>
        private sealed class DeviceProxy : RealProxy, IRemotingTypeInfo
        {
            public readonly Device Device;

            public DeviceProxy(Device device) : base(typeof(MarshalByRefObject))
            {
                Device = device;
            }

            public string TypeName { get; set; }

            public bool CanCastTo(Type fromType, object o)
            {
                return fromType.IsInterface || fromType.IsAssignableFrom(typeof(MarshalByRefObject));
            }

            public override IMessage Invoke(IMessage msg)
            {
                IMethodCallMessage call = (IMethodCallMessage)msg;
                MethodInfo called = (MethodInfo)call.MethodBase;
                object[] args = call.Args;
                MethodInfo m = Device.GetType().GetMethods(BindingFlags.Public | BindingFlags.Instance).FirstOrDefault(x => x.Name == call.MethodName && x.GetParameters().Length == args.Length);
                if (m == null)
                    return new ReturnMessage(new NotImplementedException(Device.GetType().Name + " stand-in: " + called.DeclaringType.Name + "." + call.MethodName), call);
                ParameterInfo[] ps = m.GetParameters();
                for (int i = 0; i < args.Length; i++)
                {
                    Type pt = ps[i].ParameterType.IsByRef ? ps[i].ParameterType.GetElementType() : ps[i].ParameterType;
                    if (args[i] != null && !pt.IsInstanceOfType(args[i])) args[i] = Convert.ChangeType(args[i], pt);
                }
                object result;
                try
                {
                    result = m.Invoke(Device, args);
                }
                catch (TargetInvocationException e)
                {
                    return new ReturnMessage(e.InnerException, call);
                }
                if (called.ReturnType == typeof(void)) result = null;
                else if (result != null && !called.ReturnType.IsInstanceOfType(result)) result = Convert.ChangeType(result, called.ReturnType);
                return new ReturnMessage(result, args, args.Length, call.LogicalCallContext, call);
            }
        }
    }
}
