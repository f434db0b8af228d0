// Stands in for the LightWeightOcx DVR control (CLSID 6EEB869F-2202-4493-8864-AA82DFCF5B86), as
// 001 ArchiveScheduler (archive download) and 022 RecordingServer (live frame capture) call it
// through AxLightWeightOcxLib.AxLightWeightOcx. Frames come from the device server
// (Device.FetchFrame); a device that does not answer gives OnConnectionLoss.
namespace DeviceStandIns
{
    using System;
    using System.Collections.Generic;
    using System.Drawing;
    using System.IO;
    using System.Runtime.InteropServices;
    using System.Threading;

    [DeviceClsid("6EEB869F-2202-4493-8864-AA82DFCF5B86")]
    internal sealed class LightWeightOcxDevice : Device
    {
        /// <summary>StateCode of OnConnectionLoss for a device that stopped answering (1 is not a loss).</summary>
        private const uint ConnectionLost = 0;

        private sealed class Stream
        {
            public string IP, SessionID, Path, UserName, Password;
            public int Port, Channel, StreamType;
            public readonly List<int> Channels = new List<int>();
            public volatile bool Closed;
        }

        private readonly Dictionary<uint, Stream> streams = new Dictionary<uint, Stream>();
        private uint lastHandle;

        private uint Open(Stream s)
        {
            lock (streams)
            {
                streams[++lastHandle] = s;
                return lastHandle;
            }
        }

        private Stream Take(uint handle)
        {
            lock (streams)
            {
                Stream s;
                if (streams.TryGetValue(handle, out s)) streams.Remove(handle);
                return s;
            }
        }

        private Stream Find(uint handle)
        {
            lock (streams)
            {
                Stream s;
                return streams.TryGetValue(handle, out s) ? s : null;
            }
        }

        public void InitialStream()
        {
        }

        public uint OpenArchiveStream(string ip, int port, string sessionID, uint startTime, uint endTime, int streamType, int isAutoSave, string path, int splitSize, string userName, string password)
        {
            return Open(new Stream { IP = ip, Port = port, SessionID = sessionID, StreamType = streamType, Path = path, UserName = userName, Password = password });
        }

        public uint AddArchiveChannel(uint handle, int channel)
        {
            Stream s = Find(handle);
            if (s == null) return 1;
            s.Channels.Add(channel);
            return 0;
        }

        /// <summary>
        /// Downloads the archive of the added channels into the file at the path given, one
        /// channel at a time, reporting ArchiveStatusEvent after each (the last with received =
        /// total); OnConnectionLoss when the device does not answer.
        /// </summary>
        public uint StartArchiveStream(uint handle)
        {
            Stream s = Find(handle);
            if (s == null) return 1;
            Run(delegate
            {
                List<byte[]> frames = new List<byte[]>();
                uint total = 0;
                foreach (int channel in s.Channels)
                {
                    byte[] frame = FetchFrame(s.IP, s.Port, channel, s.UserName, s.Password);
                    if (s.Closed) return;
                    if (frame == null)
                    {
                        Raise("OnConnectionLoss", s.SessionID, ConnectionLost);
                        return;
                    }
                    frames.Add(frame);
                    total += (uint)frame.Length;
                }
                uint received = 0;
                using (FileStream archive = new FileStream(s.Path, FileMode.Create))
                {
                    foreach (byte[] frame in frames)
                    {
                        if (s.Closed) return;
                        archive.Write(frame, 0, frame.Length);
                        archive.Flush();
                        received += (uint)frame.Length;
                        Raise("ArchiveStatusEvent", handle, 0, (uint)frame.Length, 0, 0u, received, total, 0);
                        Thread.Sleep(ArchivePace);
                    }
                }
            });
            return 0;
        }

        /// <summary>Time the device takes to send one channel of an archive.</summary>
        private const int ArchivePace = 300;

        public void CloseArchiveStream(uint handle)
        {
            Stream s = Take(handle);
            if (s != null) s.Closed = true;
        }

        /// <summary>
        /// Starts delivering the channel's live frames (JPEG) as CaptureFrame events for the
        /// session, until ReleaseCaptureFrameHandler; OnConnectionLoss ends it when the device
        /// stops answering.
        /// </summary>
        public uint CreateCaptureFrameHandler(string ip, int port, string sessionID, int channel, int stream, string userName, string password)
        {
            Stream s = new Stream { IP = ip, Port = port, SessionID = sessionID, Channel = channel, StreamType = stream, UserName = userName, Password = password };
            uint handle = Open(s);
            Run(delegate
            {
                while (!s.Closed)
                {
                    byte[] frame = FetchFrame(s.IP, s.Port, s.Channel, s.UserName, s.Password);
                    if (s.Closed) break;
                    if (frame == null)
                    {
                        Raise("OnConnectionLoss", s.SessionID, ConnectionLost);
                        break;
                    }
                    DeliverFrame(s, frame);
                    Thread.Sleep(200);
                }
            });
            return handle;
        }

        public void ReleaseCaptureFrameHandler(uint handle)
        {
            Stream s = Take(handle);
            if (s != null) s.Closed = true;
        }

        public override void Release()
        {
            lock (streams)
            {
                foreach (Stream s in streams.Values) s.Closed = true;
                streams.Clear();
            }
        }

        /// <summary>
        /// CaptureFrame hands the frame as a 32-bit buffer address (FrameBuffer is an int), so the
        /// frame is put in memory below 2 GB for the length of the event.
        /// </summary>
        private void DeliverFrame(Stream s, byte[] frame)
        {
            int width = 0, height = 0;
            try
            {
                using (Image image = Image.FromStream(new MemoryStream(frame)))
                {
                    width = image.Width;
                    height = image.Height;
                }
            }
            catch (ArgumentException)
            {
            }
            DateTime now = DateTime.Now;
            TimeSpan sinceEpoch = now - new DateTime(1970, 1, 1);
            IntPtr buffer = LowMemory.Alloc(frame.Length);
            try
            {
                Marshal.Copy(frame, 0, buffer, frame.Length);
                Raise("CaptureFrame", s.SessionID, s.Channel, s.StreamType, buffer.ToInt32(), (uint)frame.Length, (uint)width, (uint)height, 1u,
                      (long)sinceEpoch.TotalMilliseconds, 0, (long)sinceEpoch.TotalSeconds, (uint)now.Millisecond);
            }
            finally
            {
                LowMemory.Free(buffer, frame.Length);
            }
        }

        /// <summary>Memory whose address fits an int: mmap with MAP_32BIT on 64-bit Linux.</summary>
        private static class LowMemory
        {
            [DllImport("libc", SetLastError = true)]
            private static extern IntPtr mmap(IntPtr addr, UIntPtr length, int prot, int flags, int fd, IntPtr offset);

            [DllImport("libc")]
            private static extern int munmap(IntPtr addr, UIntPtr length);

            private const int ProtReadWrite = 0x1 | 0x2, MapPrivateAnonymous32Bit = 0x02 | 0x20 | 0x40;

            public static IntPtr Alloc(int size)
            {
                if (IntPtr.Size == 4) return Marshal.AllocHGlobal(size);
                IntPtr p = mmap(IntPtr.Zero, (UIntPtr)(uint)size, ProtReadWrite, MapPrivateAnonymous32Bit, -1, IntPtr.Zero);
                if (p == new IntPtr(-1)) throw new OutOfMemoryException("mmap: " + Marshal.GetLastWin32Error());
                return p;
            }

            public static void Free(IntPtr p, int size)
            {
                if (IntPtr.Size == 4) Marshal.FreeHGlobal(p);
                else munmap(p, (UIntPtr)(uint)size);
            }
        }
    }
}
