// Stands in for the suite's client program (the viewer, CMS.exe, not in this repository) on its
// .NET Remoting side: it serves SharedInterfaces.ICommunicationService at
// ipc://IPChannelName/ZenvalinRemoteObj (called by RecordingServer) and
// ipc://IPChannelName/HostRemoteObj (called by ArchiveScheduler) and prints each call it gets.
// Given a method name and its arguments, it makes that one call to RecordingServer at
// ipc://myClientStartRecording/ZenvalinRemoteObj and keeps listening for the answers:
//   mono bin/CMS.exe
//   mono bin/CMS.exe RequestForRecordingServerStatus
//   mono bin/CMS.exe RequestForRecordingServerStartStop False
using System;
using System.Linq;
using System.Reflection;
using System.Runtime.Remoting;
using System.Runtime.Remoting.Channels;
using System.Runtime.Remoting.Channels.Ipc;
using System.Threading;
using SharedInterfaces;

namespace ViewerIpc
{
    class Viewer : MarshalByRefObject, ICommunicationService
    {
        readonly string endpoint;
        public Viewer(string endpoint) { this.endpoint = endpoint; }

        // The endpoints live as long as the program.
        public override object InitializeLifetimeService() { return null; }

        void Print(string method, params object[] args)
        {
            Console.WriteLine(DateTime.Now.ToString("HH:mm:ss") + " " + endpoint + ": " + method + "(" + string.Join(", ", args.Select(Program.Show)) + ")");
            Console.Out.Flush();
        }

        public void SendData(long DeviceId, string DeviceName, string DeviceType, string IP, string Port, string UserName, string PassCode, string ModelName, string CameraNo, string AlarmType, string DateTimeString)
        { Print("SendData", DeviceId, DeviceName, DeviceType, IP, Port, UserName, PassCode, ModelName, CameraNo, AlarmType, DateTimeString); }
        public void RequestForRunningStatus(string ApplicationName) { Print("RequestForRunningStatus", ApplicationName); }
        public void RunStatus(string StartStopFlag, string ApplicationName) { Print("RunStatus", StartStopFlag, ApplicationName); }
        public void SendRecordingCommandforStartStop(string DeviceName, string DeviceType, string IP, string Port, string UserName, string PassCode, string ModelName, long Stream, string RecordingType, bool StartStopStatus, string Channel)
        { Print("SendRecordingCommandforStartStop", DeviceName, DeviceType, IP, Port, UserName, PassCode, ModelName, Stream, RecordingType, StartStopStatus, Channel); }
        public void CheckRecordingStatus(string DeviceName, bool StartStopFlag, string Channel) { Print("CheckRecordingStatus", DeviceName, StartStopFlag, Channel); }
        public void RecordScheduleChange(string DeviceName, string Channel) { Print("RecordScheduleChange", DeviceName, Channel); }
        public void RequestRecordingStatusWithRecordingType(string DeviceName, string Channel) { Print("RequestRecordingStatusWithRecordingType", DeviceName, Channel); }
        public void ReceiveRecordingStatusWithRecordingType(string DeviceName, string RecordingType, bool StartStopStatus, string Channel)
        { Print("ReceiveRecordingStatusWithRecordingType", DeviceName, RecordingType, StartStopStatus, Channel); }
        public void RequestForRecordingServerStartStop(bool StartStopStatus) { Print("RequestForRecordingServerStartStop", StartStopStatus); }
        public void RequestForRecordingServerStatus() { Print("RequestForRecordingServerStatus"); }
        public void ReceiveRecordingServerStatus(string StartStopStatus) { Print("ReceiveRecordingServerStatus", StartStopStatus); }
        public void StopReconnectObject(string DeviceName, string channel) { Print("StopReconnectObject", DeviceName, channel); }
        public void StartPlayback(string ForFileName, string DeviceName, long AlarmID, string Comments, string UserName) { Print("StartPlayback", ForFileName, DeviceName, AlarmID, Comments, UserName); }
        public void CommentsOnAlarm(string Comments, long AlarmID) { Print("CommentsOnAlarm", Comments, AlarmID); }
        public void ActiveUserInPVP(string UserName, string UserID) { Print("ActiveUserInPVP", UserName, UserID); }
        public void RequestforRecordingPathChange(string Path) { Print("RequestforRecordingPathChange", Path); }
    }

    static class Program
    {
        internal static string Show(object value) { return value is string ? "\"" + value + "\"" : Convert.ToString(value); }

        static int Main(string[] args)
        {
            try
            {
                ChannelServices.RegisterChannel(new IpcChannel("IPChannelName"), false);
            }
            catch (Exception ex)
            {
                Console.Error.WriteLine("ipc://IPChannelName is taken (is another CMS running?): " + (ex.InnerException ?? ex).Message);
                return 1;
            }
            RemotingServices.Marshal(new Viewer("ZenvalinRemoteObj"), "ZenvalinRemoteObj", typeof(ICommunicationService));
            RemotingServices.Marshal(new Viewer("HostRemoteObj"), "HostRemoteObj", typeof(ICommunicationService));
            Console.WriteLine("CMS stand-in serving ipc://IPChannelName/ZenvalinRemoteObj and ipc://IPChannelName/HostRemoteObj");
            Console.Out.Flush();

            if (args.Length > 0)
            {
                const string target = "ipc://myClientStartRecording/ZenvalinRemoteObj";
                MethodInfo method = typeof(ICommunicationService).GetMethods().FirstOrDefault(m => string.Equals(m.Name, args[0], StringComparison.OrdinalIgnoreCase) && m.GetParameters().Length == args.Length - 1);
                if (method == null)
                {
                    Console.Error.WriteLine("ICommunicationService has no " + args[0] + " with " + (args.Length - 1) + " arguments");
                    return 2;
                }
                object[] values = method.GetParameters().Select((p, i) => Convert.ChangeType(args[i + 1], p.ParameterType)).ToArray();
                try
                {
                    var server = (ICommunicationService)Activator.GetObject(typeof(ICommunicationService), target);
                    method.Invoke(server, values);
                    Console.WriteLine("called " + target + ": " + method.Name + "(" + string.Join(", ", values.Select(Show)) + ")");
                }
                catch (Exception ex)
                {
                    Console.WriteLine("call to " + target + " failed: " + (ex.InnerException ?? ex).Message);
                }
                Console.Out.Flush();
            }
            Thread.Sleep(Timeout.Infinite);
            return 0;
        }
    }
}
