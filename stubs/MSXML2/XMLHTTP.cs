// Stands in for the COM object MSXML2.XMLHTTP (msxml), which does not exist outside Windows.
// Only the members the suite calls: open, setRequestHeader, send, responseText. The request is
// made for real with HttpWebRequest; like XMLHTTP, an error status is not an error: its body is
// the responseText. A connection that fails or gets no answer throws from send.
using System;
using System.IO;
using System.Net;
using System.Runtime.InteropServices;
using System.Text;

namespace MSXML2
{
    // As in a COM interop assembly: New XMLHTTP makes an XMLHTTPClass.
    [ComImport, Guid("ED8C108D-4349-11D2-91A4-00C04F7969E8"), CoClass(typeof(XMLHTTPClass))]
    public interface XMLHTTP
    {
        void open(string bstrMethod, string bstrUrl, object varAsync, object bstrUser, object bstrPassword);
        void setRequestHeader(string bstrHeader, string bstrValue);
        void send(object varBody = null);
        string responseText { get; }
    }

    public class XMLHTTPClass : XMLHTTP
    {
        private HttpWebRequest request;
        private string method;
        private string text = "";

        public virtual void open(string bstrMethod, string bstrUrl, object varAsync, object bstrUser, object bstrPassword)
        {
            var uri = new Uri(bstrUrl);
            string user = Text(bstrUser), password = Text(bstrPassword);
            // user:pass@ in the URL counts when open gives no user.
            if (user == "" && uri.UserInfo != "")
            {
                string[] info = uri.UserInfo.Split(new[] { ':' }, 2);
                user = Uri.UnescapeDataString(info[0]);
                password = info.Length > 1 ? Uri.UnescapeDataString(info[1]) : "";
            }
            method = bstrMethod.ToUpperInvariant();
            request = (HttpWebRequest)WebRequest.Create(uri);
            request.Method = method;
            request.Proxy = null;
            request.KeepAlive = false;
            if (user != "") request.Credentials = new NetworkCredential(user, password);
            text = "";
        }

        public virtual void setRequestHeader(string bstrHeader, string bstrValue)
        {
            if (string.Equals(bstrHeader, "Content-Type", StringComparison.OrdinalIgnoreCase)) request.ContentType = bstrValue;
            else request.Headers[bstrHeader] = bstrValue;
        }

        public virtual void send(object varBody = null)
        {
            // A body given on a GET is not sent.
            if (varBody != null && !(varBody is DBNull) && method != "GET" && method != "HEAD")
            {
                byte[] body = Encoding.UTF8.GetBytes(varBody.ToString());
                request.ContentLength = body.Length;
                using (Stream s = request.GetRequestStream()) s.Write(body, 0, body.Length);
            }
            HttpWebResponse response;
            try
            {
                response = (HttpWebResponse)request.GetResponse();
            }
            catch (WebException ex) when (ex.Response != null)
            {
                response = (HttpWebResponse)ex.Response;
            }
            using (response)
            using (var reader = new StreamReader(response.GetResponseStream()))
                text = reader.ReadToEnd();
        }

        public virtual string responseText { get { return text; } }

        private static string Text(object value)
        {
            return value == null || value is DBNull || value is System.Reflection.Missing ? "" : value.ToString();
        }
    }
}
