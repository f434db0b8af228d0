// Stands in for the LVActiveX NVR live-view control as NVRWrapper (014) drives it through
// AxLVActiveXLib.AxLVActiveX: CreateComplete once created, OnEvent 0/1 (connected / connect failed)
// after OnConnect, OnEvent 3/4 (camera connected / stopped) after ConnectToCamera, the NVR's camera
// count and names, and Snapshot writing the camera's JPEG frame at the path given. The NVR is the
// device server at IPAddress:Port (its cameras: the video inputs of /PSIA/Streaming/channels).
// The CLSID is the one AxLVActiveX names, not the registered control's (not in the repository).
namespace DeviceStandIns
{
    using System.Collections.Generic;
    using System.IO;
    using System.Text.RegularExpressions;

    [DeviceClsid("035d80f0-ec24-43b5-9e00-a0d4fb7daca0")]
    internal sealed class LVActiveXDevice : Device
    {
        private const int OnConnectSuccess = 0, OnConnectFailed = 1, OnCameraConnected = 3, OnCameraStopped = 4;

        private readonly List<string> cameras = new List<string>();
        private int camera;

        public string IPAddress { get; set; }
        public int Port { get; set; }
        public string UserName { get; set; }
        public string Password { get; set; }

        public override void Created()
        {
            Raise("CreateComplete");
        }

        public void SetView1x1()
        {
        }

        public void Play()
        {
        }

        /// <summary>Logs in to the NVR and reads its cameras.</summary>
        public void OnConnect()
        {
            Run(delegate
            {
                string list = FetchText(IPAddress, Port, "/PSIA/Streaming/channels", UserName, Password);
                if (list == null)
                {
                    Raise("OnEvent", OnConnectFailed, 0);
                    return;
                }
                lock (cameras)
                {
                    cameras.Clear();
                    foreach (Match m in Regex.Matches(list, @"<channelName>(.*?) Stream [^<]*</channelName>"))
                        if (!cameras.Contains(m.Groups[1].Value)) cameras.Add(m.Groups[1].Value);
                }
                Raise("OnEvent", OnConnectSuccess, 0);
            });
        }

        public void DisConnect()
        {
            lock (cameras) cameras.Clear();
        }

        public void ConnectToCamera(int iViewIndex, int iCameraIndex)
        {
            camera = iCameraIndex;
            Run(delegate
            {
                bool answers = FetchFrame(IPAddress, Port, iCameraIndex + 1, UserName, Password) != null;
                Raise("OnEvent", answers ? OnCameraConnected : OnCameraStopped, iCameraIndex);
            });
        }

        public void Snapshot(int iViewIndex, string strFileName)
        {
            byte[] frame = FetchFrame(IPAddress, Port, camera + 1, UserName, Password);
            if (frame != null) File.WriteAllBytes(strFileName, frame);
        }

        public void SetViewFullScreen()
        {
        }

        public void EnableAudio(int iCameraIndex, int bEnable)
        {
        }

        public void ChangeResolution(int iWidth, int iHeight)
        {
        }

        public int GetCameraCount()
        {
            lock (cameras) return cameras.Count;
        }

        public string GetCameraName(int iCameraIndex)
        {
            lock (cameras) return iCameraIndex >= 0 && iCameraIndex < cameras.Count ? cameras[iCameraIndex] : "";
        }
    }
}
