// Stands in for the ElneTec2 (DaltaVik, CLSID 9824A571-3692-4D71-876A-33EC502113BA) and ElneTec3
// (VelviFen, CLSID 4AFF5801-9094-425F-98B3-41D16D3EC468) camera ActiveX controls, with the members
// the ElneTec2Wrapper and ElneTec3Wrapper controls of 007/008 call. Play fetches the channel's
// frames from the device server (an rtsp:// Source: host of the Source, HTTP port from
// SetRtspExtendInfo, channel = last number of the path; an http:// Source: host and port of the
// Source, channel from SetLiveStreamID) on a worker thread. While recording is on (SetRtspRecord
// or SetRecord with sEnable 1), each frame is appended to a file in the record path; the real
// control writes its own container by sFileType, the stand-in writes the frames as received (a
// motion-JPEG stream, yyyyMMddHHmmss.evf), a new file every nSectorSec seconds (0: one file).
namespace DeviceStandIns
{
    using System;
    using System.IO;
    using System.Threading;

    internal abstract class ElneTecDevice : Device
    {
        private readonly object sync = new object();
        private Thread worker;
        private volatile bool playing;
        private string recordDir;
        private int sectorSec;
        private FileStream file;
        private DateTime fileStart;
        private string httpPort = "";
        private short liveStreamID = 1;

        public string Source { get; set; }
        public string Username { get; set; }
        public string Password { get; set; }
        public string RecordPath { get; set; }
        public string Model { get; set; }
        public string Cid { get; set; }

        public void SetRtspExtendInfo(string szHttpPort, string szFps)
        {
            httpPort = szHttpPort;
        }

        public short SetLiveStreamID(short sStream)
        {
            liveStreamID = sStream;
            return 1;
        }

        public int Play()
        {
            if (playing) return 1;
            playing = true;
            worker = Run(Stream);
            return 1;
        }

        public bool Stop()
        {
            playing = false;
            CloseFile();
            return true;
        }

        public void DestroyOcx()
        {
            SetRecording(0, null, 0);
            Stop();
        }

        public override void Release()
        {
            DestroyOcx();
        }

        public short SetRtspRecord(short sEnable, short sStream, string strPath, short sFileType, int nSectorSec)
        {
            return SetRecording(sEnable, strPath, nSectorSec);
        }

        public short SetRecord(short sEnable, short sStream, string strPath, short sFileType, int nMinMB)
        {
            return SetRecording(sEnable, strPath, 0);
        }

        private short SetRecording(short enable, string path, int seconds)
        {
            lock (sync)
            {
                CloseFile();
                recordDir = enable == 1 ? path : null;
                sectorSec = seconds;
            }
            return 1;
        }

        private void CloseFile()
        {
            lock (sync)
            {
                if (file != null) file.Close();
                file = null;
            }
        }

        private void Stream()
        {
            while (playing)
            {
                Uri source;
                byte[] frame = null;
                if (Uri.TryCreate(Source, UriKind.Absolute, out source))
                {
                    bool rtsp = source.Scheme == "rtsp";
                    int port = rtsp ? int.Parse(httpPort) : source.Port;
                    int channel = rtsp ? int.Parse(source.Segments[source.Segments.Length - 1]) : liveStreamID;
                    frame = FetchFrame(source.Host, port, channel, Username, Password);
                }
                if (frame != null) Store(frame);
                Thread.Sleep(frame == null ? 1000 : 200);
            }
        }

        private void Store(byte[] frame)
        {
            lock (sync)
            {
                if (recordDir == null || !playing) return;
                if (file != null && sectorSec > 0 && (DateTime.Now - fileStart).TotalSeconds >= sectorSec) CloseFile();
                if (file == null)
                {
                    Directory.CreateDirectory(recordDir);
                    fileStart = DateTime.Now;
                    file = new FileStream(Path.Combine(recordDir, fileStart.ToString("yyyyMMddHHmmss") + ".evf"), FileMode.Append);
                }
                file.Write(frame, 0, frame.Length);
                file.Flush();
            }
        }
    }

    [DeviceClsid("9824A571-3692-4D71-876A-33EC502113BA")]
    internal sealed class ElneTec2Device : ElneTecDevice
    {
    }

    [DeviceClsid("4AFF5801-9094-425F-98B3-41D16D3EC468")]
    internal sealed class ElneTec3Device : ElneTecDevice
    {
    }
}
