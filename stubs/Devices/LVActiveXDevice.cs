// Stands in for the LVActiveX NVR live-view control as NVRWrapper (014) drives it through
// AxLVActiveXLib.AxLVActiveX: CreateComplete once created, OnEvent 0/1 (connected / connect failed)
// after OnConnect, OnEvent 3/4 (camera connected / stopped) after ConnectToCamera, OnEvent 2
// (disconnected) once when the NVR stops answering during live view, the NVR's camera
// count and names, and Snapshot writing the camera's JPEG frame at the path given. The NVR is the
// device server at IPAddress:Port (its cameras: the video inputs of /PSIA/Streaming/channels).
// After ConnectToCamera it shows the camera's live frames on the host's window (a frame about every
// 0.5 s, black when none), and SetViewFullScreen shows them on a borderless top-most window over the
// screen, closed by double-click or Esc.
// The CLSID is the one AxLVActiveX names, not the registered control's (not in the repository).
namespace DeviceStandIns
{
    using System;
    using System.Collections.Generic;
    using System.Drawing;
    using System.IO;
    using System.Text.RegularExpressions;
    using System.Threading;
    using System.Windows.Forms;

    [DeviceClsid("035d80f0-ec24-43b5-9e00-a0d4fb7daca0")]
    internal sealed class LVActiveXDevice : Device, AxHost.IShowsOnWindow
    {
        private const int OnConnectSuccess = 0, OnConnectFailed = 1, OnDisconnect = 2, OnCameraConnected = 3, OnCameraStopped = 4;

        private readonly List<string> cameras = new List<string>();
        private int camera;
        private Control window;
        private Form fullScreen;
        private Image picture;
        private volatile Thread live;

        public string IPAddress { get; set; }
        public int Port { get; set; }
        public string UserName { get; set; }
        public string Password { get; set; }

        public void ShowOn(Control window)
        {
            this.window = window;
            window.BackColor = Color.Black;
            window.BackgroundImageLayout = ImageLayout.Stretch;
        }

        public override void Created()
        {
            Raise("CreateComplete");
        }

        public override void Release()
        {
            live = null;
            if (fullScreen != null) fullScreen.Close();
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
            live = null;
            Show(null, null);
        }

        public void ConnectToCamera(int iViewIndex, int iCameraIndex)
        {
            camera = iCameraIndex;
            Run(delegate
            {
                bool answers = FetchFrame(IPAddress, Port, iCameraIndex + 1, UserName, Password) != null;
                Raise("OnEvent", answers ? OnCameraConnected : OnCameraStopped, iCameraIndex);
            });
            if (live != null) return;
            Thread t = new Thread(LiveView);
            t.IsBackground = true;
            live = t;
            t.Start();
        }

        /// <summary>Fetches the current camera's frame about every 0.5 s until DisConnect, and shows it.</summary>
        private void LiveView()
        {
            Thread self = Thread.CurrentThread;
            bool answering = false;
            while (live == self)
            {
                byte[] frame = FetchFrame(IPAddress, Port, camera + 1, UserName, Password);
                if (answering && frame == null) Raise("OnEvent", OnDisconnect, 0);
                answering = frame != null;
                Show(frame == null ? null : Image.FromStream(new MemoryStream(frame)), self);
                Thread.Sleep(500);
            }
        }

        /// <summary>Shows the frame (null: black) on the window and the full-screen view, on the window's thread.</summary>
        private void Show(Image frame, Thread from)
        {
            Control w = window;
            if (w != null && w.IsHandleCreated)
            {
                try
                {
                    w.BeginInvoke(new MethodInvoker(delegate
                    {
                        if (live != from) frame = null;
                        Image old = picture;
                        picture = frame;
                        w.BackgroundImage = frame;
                        if (fullScreen != null) fullScreen.BackgroundImage = frame;
                        if (old != null) old.Dispose();
                    }));
                    return;
                }
                catch (InvalidOperationException)
                {
                    // The window is gone.
                }
            }
            if (frame != null) frame.Dispose();
        }

        public void Snapshot(int iViewIndex, string strFileName)
        {
            byte[] frame = FetchFrame(IPAddress, Port, camera + 1, UserName, Password);
            if (frame != null) File.WriteAllBytes(strFileName, frame);
        }

        public void SetViewFullScreen()
        {
            if (fullScreen != null || window == null) return;
            fullScreen = new Form();
            fullScreen.FormBorderStyle = FormBorderStyle.None;
            fullScreen.TopMost = true;
            fullScreen.ShowInTaskbar = false;
            fullScreen.StartPosition = FormStartPosition.Manual;
            fullScreen.Bounds = Screen.FromControl(window).Bounds;
            fullScreen.BackColor = Color.Black;
            fullScreen.BackgroundImageLayout = ImageLayout.Stretch;
            fullScreen.BackgroundImage = picture;
            fullScreen.DoubleClick += delegate { fullScreen.Close(); };
            fullScreen.KeyDown += (sender, e) => { if (e.KeyCode == Keys.Escape) fullScreen.Close(); };
            fullScreen.FormClosed += delegate { fullScreen = null; };
            fullScreen.Show();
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
