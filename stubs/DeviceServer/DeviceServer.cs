// Stands in for the cameras, encoders, DVRs and NVRs on the network that the suite talks to over
// HTTP (PSIA cameras and encoders, NEVIO cgiStream, Dynacolor and Afreey cameras, DVRs with
// Disk.xml/Archive.cgi/Live.cgi, the NVR of 014) and for the stream the device controls show.
// One small HTTP server on 127.0.0.1 answers every URL the code requests, in the shape the code
// parses, from its own small state, and the device's web page at /. Every URL asks for Basic
// credentials (admin/1234); wrong ones get 401. GET /Control/Offline makes it stop answering (each
// connection is reset at once, as an unreachable device), GET /Control/Online starts it again; the
// console takes offline/online too.
//   mono bin/DeviceServer.exe [port]      (default 8090)
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Drawing.Imaging;
using System.IO;
using System.Linq;
using System.Net;
using System.Net.Sockets;
using System.Text;
using System.Text.RegularExpressions;
using System.Threading;

class DeviceServer
{
    const string User = "admin", Password = "1234";
    const int Channels = 8;                 // PSIA streaming channels 1-8 (4 inputs, 2 streams each)
    const long BytesPerSecond = 16000;      // what the DVR records per camera
    static readonly DateTime Epoch = new DateTime(1970, 1, 1);
    static readonly DateTime Started = DateTime.Now;
    // The DVR holds recordings from a day before the server started until now.
    static readonly DateTime RecordedFrom = Started.AddDays(-1);
    static readonly HashSet<string> Sessions = new HashSet<string>();
    static readonly Random Rng = new Random();
    static volatile bool offline;
    static int port;

    static void Main(string[] args)
    {
        port = args.Length > 0 ? int.Parse(args[0]) : 8090;
        var listener = new TcpListener(IPAddress.Loopback, port);
        listener.Start();
        Log("DeviceServer listening on http://127.0.0.1:" + port + "/ (user " + User + ", password " + Password + "); type offline/online");
        new Thread(Console_) { IsBackground = true }.Start();
        while (true)
        {
            TcpClient client = listener.AcceptTcpClient();
            ThreadPool.QueueUserWorkItem(_ => Serve(client));
        }
    }

    static void Console_()
    {
        string line;
        while ((line = Console.ReadLine()) != null)
        {
            if (line.Trim() == "offline") SetOffline(true);
            else if (line.Trim() == "online") SetOffline(false);
        }
    }

    static void SetOffline(bool value)
    {
        offline = value;
        Log(value ? "offline: not answering" : "online: answering");
    }

    static void Log(string text)
    {
        Console.WriteLine(DateTime.Now.ToString("HH:mm:ss") + " " + text);
        Console.Out.Flush();
    }

    static void Serve(TcpClient client)
    {
        try
        {
            client.ReceiveTimeout = 10000;
            NetworkStream net = client.GetStream();
            // Request line and headers.
            var head = new StringBuilder();
            while (!head.ToString().EndsWith("\r\n\r\n"))
            {
                int b = net.ReadByte();
                if (b < 0) { client.Close(); return; }
                head.Append((char)b);
            }
            string[] lines = head.ToString().Split(new[] { "\r\n" }, StringSplitOptions.RemoveEmptyEntries);
            string[] first = lines[0].Split(' ');
            string method = first[0], target = first[1];
            var headers = new Dictionary<string, string>(StringComparer.OrdinalIgnoreCase);
            foreach (string l in lines.Skip(1))
            {
                int c = l.IndexOf(':');
                if (c > 0) headers[l.Substring(0, c).Trim()] = l.Substring(c + 1).Trim();
            }
            Uri proxied;
            if (target.StartsWith("http://") && Uri.TryCreate(target, UriKind.Absolute, out proxied))
            {
                // Asked as an HTTP proxy (http_proxy pointing here): a device's DDNS name is
                // resolved to this device by a redirect; an address of this machine is served.
                if (!proxied.IsLoopback)
                {
                    Write(net, Encoding.ASCII.GetBytes("HTTP/1.1 302 Found\r\nLocation: http://127.0.0.1:" + port + "/\r\nConnection: close\r\n\r\n"));
                    Log(method + " " + target + " -> 302 (DDNS name of this device)");
                    client.Close();
                    return;
                }
                target = proxied.PathAndQuery;
            }
            string path = target.Split('?')[0];
            var query = new Dictionary<string, string>(StringComparer.OrdinalIgnoreCase);
            if (target.Contains("?"))
                foreach (string p in target.Substring(target.IndexOf('?') + 1).Split('&'))
                {
                    int e = p.IndexOf('=');
                    query[Uri.UnescapeDataString(e < 0 ? p : p.Substring(0, e))] = e < 0 ? "" : Uri.UnescapeDataString(p.Substring(e + 1));
                }

            if (offline && !path.StartsWith("/Control/"))
            {
                // No answer: the connection is reset, so the caller fails at once.
                client.Client.LingerState = new LingerOption(true, 0);
                client.Close();
                Log(method + " " + target + " -> no answer (offline)");
                return;
            }
            if (headers.ContainsKey("Expect")) Write(net, Encoding.ASCII.GetBytes("HTTP/1.1 100 Continue\r\n\r\n"));
            string body = "";
            string length;
            if (headers.TryGetValue("Content-Length", out length) && int.Parse(length) > 0)
            {
                var buffer = new byte[int.Parse(length)];
                int read = 0;
                while (read < buffer.Length)
                {
                    int n = net.Read(buffer, read, buffer.Length - read);
                    if (n <= 0) break;
                    read += n;
                }
                body = Encoding.ASCII.GetString(buffer, 0, read);
            }

            int status = 200;
            string type = "text/xml";
            byte[] answer;
            string auth;
            bool given = headers.TryGetValue("Authorization", out auth);
            if (path.StartsWith("/Control/"))
            {
                if (path == "/Control/Offline") SetOffline(true);
                else if (path == "/Control/Online") SetOffline(false);
                else status = 404;
                type = "text/plain";
                answer = Encoding.ASCII.GetBytes(offline ? "offline" : "online");
            }
            else if (given ? auth != "Basic " + Convert.ToBase64String(Encoding.ASCII.GetBytes(User + ":" + Password))
                           : path != "/Device/Frame")
            {
                status = 401;
                type = "text/html";
                answer = Encoding.ASCII.GetBytes("<html><head><title>401 Unauthorized</title></head><body><h1>401 Unauthorized</h1></body></html>");
            }
            else if (path == "/Device/Frame")
            {
                type = "image/jpeg";
                answer = Frame(query.ContainsKey("channel") ? query["channel"] : "1");
            }
            else
            {
                string text = Answer(path, query, body);
                if (text == null) { status = 404; text = "<html><body>404 Not Found</body></html>"; type = "text/html"; }
                else if (text.StartsWith("<html>")) type = "text/html";
                else if (!text.StartsWith("<")) type = "text/plain";
                answer = Encoding.ASCII.GetBytes(text);
            }
            string reason = status == 200 ? "OK" : status == 401 ? "Unauthorized" : "Not Found";
            // No Content-Length: the body ends where the connection closes. Mono's HttpWebRequest then
            // frees the connection when the body is read to its end, also for callers that never
            // close the response (with a length it waits for Close, and the third such request
            // to the same device times out).
            string response = "HTTP/1.1 " + status + " " + reason + "\r\nContent-Type: " + type + "\r\nConnection: close\r\n"
                + (status == 401 ? "WWW-Authenticate: Basic realm=\"Device\"\r\n" : "") + "\r\n";
            Write(net, Encoding.ASCII.GetBytes(response));
            Write(net, answer);
            if (!(path == "/Device/Frame" && status == 200)) Log(method + " " + target + " -> " + status);
            client.Client.Shutdown(SocketShutdown.Send);
            client.Close();
        }
        catch (Exception ex)
        {
            Log("error: " + ex.Message);
            client.Close();
        }
    }

    static void Write(Stream s, byte[] data) { s.Write(data, 0, data.Length); s.Flush(); }

    // The answer to a device URL, or null when the device knows no such URL.
    static string Answer(string path, Dictionary<string, string> query, string body)
    {
        switch (path)
        {
            case "/":
                // The device's own web page, as a browser opens it.
                return "<html><head><title>DeviceServer</title></head><body><h1>DeviceServer</h1><p>Model IPCAM, serial number DS" + port
                    + ", " + Channels / 2 + " cameras, device time " + DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss") + "</p></body></html>";
            case "/PSIA/System/deviceInfo":
                return "<DeviceInfo version=\"1.0\"><deviceName>DeviceServer</deviceName><deviceID>" + port + "</deviceID><model>IPCAM</model>"
                    + "<serialNumber>DS" + port + "</serialNumber><firmwareVersion>1.0</firmwareVersion></DeviceInfo>";
            case "/PSIA/System/status":
                return "<DeviceStatus version=\"1.0\"><currentDeviceTime>" + DateTime.Now.ToString("yyyy-MM-ddTHH:mm:ss")
                    + "</currentDeviceTime><deviceUpTime>" + (long)(DateTime.Now - Started).TotalSeconds + "</deviceUpTime></DeviceStatus>";
            case "/PSIA/Streaming/channels":
                var list = new StringBuilder("<StreamingChannelList version=\"1.0\">");
                for (int i = 1; i <= Channels; i++)
                    list.Append("<StreamingChannel version=\"1.0\"><id>" + i + "</id><channelName>Camera " + ((i + 1) / 2) + " Stream " + (2 - i % 2)
                        + "</channelName><enabled>true</enabled><Video><enabled>true</enabled><videoInputChannelID>" + ((i + 1) / 2)
                        + "</videoInputChannelID><videoCodecType>H.264</videoCodecType><videoResolutionWidth>160</videoResolutionWidth>"
                        + "<videoResolutionHeight>120</videoResolutionHeight></Video></StreamingChannel>");
                return list.Append("</StreamingChannelList>").ToString();
            case "/PSIA/Custom/EverFocus":
                // Ten user slots; the first is the device's account, the others are free.
                var users = new StringBuilder();
                for (int i = 1; i <= 10; i++)
                    users.Append(i == 1 ? "<EverFocusUser><UserAccount>" + User.ToUpper() + "</UserAccount><Password>" + Password + "</Password><Status>ACTIVE</Status></EverFocusUser>"
                                        : "<EverFocusUser><UserAccount></UserAccount><Password></Password><Status>INACTIVE</Status></EverFocusUser>");
                return "<EverFocus><RtspPortNo>" + port + "</RtspPortNo>" + users
                    + "<EverFocusRecSetting><StreamID>1</StreamID><FileFormat>0</FileFormat></EverFocusRecSetting><ExportSetting><FileSize>5</FileSize></ExportSetting></EverFocus>";
            case "/cgi-bin/cgiStream":
                return CgiStream(body);
            case "/cgi-bin/admin/param.cgi":
                string group = query.ContainsKey("group") ? query["group"] : "";
                return group == "Brand.ProdShortName" ? group + "=IPCAM\r\n" : "Error -1 getting param in group '" + group + "'\r\n";
            case "/cgi-bin/config_frminfo.cgi":
                return "ModelName=IPCAM\r\n";
            case "/Login_Info.cgi":
            case "/cgi-bin/Login_Info.cgi":
                return "<Login_Info><UserName>" + User + "</UserName><Authority>Admin</Authority></Login_Info>";
            case "/Disk.xml":
            case "/cgi-bin/Disk.xml":
                return "<?xml version=\"1.0\"?><DiskInfo><Disk><Status>1</Status><Capacity>500000000000</Capacity><Used>"
                    + Recorded(Seconds(RecordedFrom), Seconds(DateTime.Now)) + "</Used></Disk></DiskInfo>";
            case "/cgi-bin/DateTime.xml":
                TimeSpan zone = TimeZoneInfo.Local.GetUtcOffset(DateTime.Now);
                return "<DateTime><time>" + DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss") + "</time><timeZone>GMT" + (zone < TimeSpan.Zero ? "-" : "+")
                    + zone.Duration().ToString(@"hh\:mm") + "</timeZone></DateTime>";
            case "/Archive.cgi":
            case "/cgi-bin/Archive.cgi":
                if (!query.ContainsKey("cmd") || query["cmd"] != "query") return null;
                // Times are seconds since 1970 on the device's clock, as the caller counts them.
                long start = long.Parse(query["start_time"]), end = long.Parse(query["end_time"]);
                return "<?xml version=\"1.0\"?><Archive><Camera>" + query["camera"] + "</Camera><StartTime>" + start + "</StartTime><EndTime>" + end
                    + "</EndTime><Size>" + Recorded(start, end) + "</Size></Archive>";
            case "/cgi-bin/ret.cgi":
                var ret = new StringBuilder();
                for (int i = 1; i <= 2; i++) ret.Append("stream" + i + "_enable=1\r\nstream" + i + "_codec=H.264\r\n");
                return ret.ToString();
            case "/Live.cgi":
                string cmd = query.ContainsKey("cmd") ? query["cmd"] : "";
                // One line with no line end, so a caller reading one line reads the body to its end.
                if (cmd == "register_stream") return NewSession();
                if (cmd == "stream_ctrl") return query.ContainsKey("stream_id") && HasSession(query["stream_id"]) ? "OK" : "ERROR";
                return null;
        }
        return null;
    }

    // NEVIO commands: body "video=2&xml=<CMD>nnnnnnnn...</CMD>".
    static string CgiStream(string body)
    {
        Match m = Regex.Match(body, "<CMD>(\\d{8})");
        string cmd = m.Success ? m.Groups[1].Value : "";
        string ack = "<ACK><CMD>" + cmd + "</CMD>";
        switch (cmd)
        {
            case "00010101": return ack + "<CID>" + NewSession() + "</CID><USERNAME>" + User + "</USERNAME><PASSWORD>" + Password + "</PASSWORD></ACK>";
            case "00020104":
            case "00010201": return ack + "<RESULT>OK</RESULT></ACK>";
            case "00030106":
                var streams = new StringBuilder(ack);
                for (int i = 1; i <= 4; i++) streams.Append("<STREAMID><ID>" + i + "</ID><ENABLE>1</ENABLE><FORMAT>H264</FORMAT></STREAMID>");
                return streams.Append("</ACK>").ToString();
            case "00030202": return ack + "<STREAMID>1</STREAMID><STREAMFORMAT>0</STREAMFORMAT></ACK>";
        }
        return ack + "<RESULT>ERR</RESULT></ACK>";
    }

    static long Seconds(DateTime time) { return (long)(time - Epoch).TotalSeconds; }

    // Bytes recorded between two device times: the part of the period inside the recorded span.
    static long Recorded(long start, long end)
    {
        long from = Math.Max(start, Seconds(RecordedFrom)), to = Math.Min(end, Seconds(DateTime.Now));
        return to > from ? (to - from) * BytesPerSecond : 0;
    }

    static string NewSession()
    {
        lock (Sessions)
        {
            string id = Rng.Next(0x10000000, int.MaxValue).ToString("x8");
            Sessions.Add(id);
            return id;
        }
    }

    static bool HasSession(string id) { lock (Sessions) return Sessions.Contains(id); }

    // A small JPEG with the channel and the time on it, so each frame differs.
    // libgdiplus draws one picture at a time.
    static readonly object drawing = new object();

    static byte[] Frame(string channel)
    {
        lock (drawing)
        using (var bitmap = new Bitmap(160, 120))
        using (Graphics g = Graphics.FromImage(bitmap))
        using (var font = new Font(FontFamily.GenericSansSerif, 10))
        using (var stream = new MemoryStream())
        {
            g.Clear(Color.DarkSlateGray);
            g.DrawString("Channel " + channel, font, Brushes.White, 8, 30);
            g.DrawString(DateTime.Now.ToString("HH:mm:ss.fff"), font, Brushes.Yellow, 8, 60);
            bitmap.Save(stream, ImageFormat.Jpeg);
            return stream.ToArray();
        }
    }
}
