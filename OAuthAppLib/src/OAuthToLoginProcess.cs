// OAuthAppLib: the maker's sign-in library (its login process), written for this project from its caller OAuthPopupIENew.
using System;
using System.Diagnostics;
using System.Net;
using System.Net.Sockets;
using System.Reflection;
using System.Runtime.CompilerServices;
using System.Text;
using System.Threading;

namespace OAuthAppLib
{
    /// <summary>
    /// What the login process reports when it ends: on success the URL the sign-in relay sent the
    /// browser back to (its query holds e, c and r), otherwise Failed or TimeOut and a reason.
    /// </summary>
    public class OAuthEventArgs : EventArgs
    {
        public string URL { get; set; }
        public OAuthLoginStatus Status { get; set; }
        public string OutReason { get; set; }
    }

    /// <summary>
    /// Signs a user in through the sign-in relay in a web browser. Start opens the relay's page
    /// {OAuth2URL}OAuthApp{appNo}.aspx with redirect_uri set to a loopback address this process
    /// listens on; the relay sends the browser back there when the sign-in is done, and Complete is
    /// raised once, on a worker thread. OAuth2URL is the calling program's own public shared
    /// OAuth2URL property, read at Start, so a relay address the program has changed is used.
    /// </summary>
    public class OAuthToLoginProcess
    {
        const int WaitMs = 600000;
        readonly int appNo;
        readonly int port;
        readonly string useBrowser;
        readonly Assembly caller;
        HttpListener listener;
        Timer timer;
        int completed;

        public event EventHandler<OAuthEventArgs> Complete;

        /// <param name="prodPath">The program's working folder (nothing is kept there).</param>
        /// <param name="port">Loopback port for the way back; 0 takes a free one.</param>
        /// <param name="useBrowser">Browser program to open the page with; blank for the system's default.</param>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public OAuthToLoginProcess(int appNo, int port, string prodPath, string useBrowser)
        {
            this.appNo = appNo;
            this.port = port;
            this.useBrowser = useBrowser;
            caller = Assembly.GetCallingAssembly();
        }

        public bool Start(ref string outReason)
        {
            outReason = "";
            try
            {
                string baseUrl = CallerOAuth2URL();
                if (string.IsNullOrEmpty(baseUrl))
                {
                    outReason = "The program has no OAuth2URL";
                    return false;
                }
                string back = "http://127.0.0.1:" + (port > 0 ? port : FreePort()) + "/";
                listener = new HttpListener();
                listener.Prefixes.Add(back);
                listener.Start();
                listener.BeginGetContext(OnRequest, back);
                string url = string.Format("{0}OAuthApp{1}.aspx?redirect_uri={2}", baseUrl, appNo, Uri.EscapeDataString(back));
                timer = new Timer(_ => Finish(null, OAuthLoginStatus.TimeOut, "No answer from the sign-in page within " + WaitMs / 60000 + " minutes"), null, WaitMs, Timeout.Infinite);
                // The system's default browser: Windows opens the URL itself, elsewhere xdg-open does.
                string program = !string.IsNullOrWhiteSpace(useBrowser) ? useBrowser.Trim() : Environment.OSVersion.Platform == PlatformID.Unix ? "xdg-open" : null;
                Process browser = program == null ? Process.Start(url) : Process.Start(program, url);
                if (browser != null) browser.Dispose();
                return true;
            }
            catch (Exception ex)
            {
                outReason = ex.Message;
                completed = 1;
                if (timer != null) timer.Dispose();
                if (listener != null) listener.Close();
                return false;
            }
        }

        string CallerOAuth2URL()
        {
            Type[] types;
            try { types = caller.GetTypes(); }
            catch (ReflectionTypeLoadException ex) { types = ex.Types; }
            foreach (Type t in types)
            {
                if (t == null) continue;
                try
                {
                    PropertyInfo p = t.GetProperty("OAuth2URL", BindingFlags.Public | BindingFlags.Static);
                    if (p != null && p.PropertyType == typeof(string)) return (string)p.GetValue(null, null);
                }
                catch (Exception) { }
            }
            return null;
        }

        static int FreePort()
        {
            var l = new TcpListener(IPAddress.Loopback, 0);
            l.Start();
            int p = ((IPEndPoint)l.LocalEndpoint).Port;
            l.Stop();
            return p;
        }

        void OnRequest(IAsyncResult ar)
        {
            HttpListenerContext ctx;
            try { ctx = listener.EndGetContext(ar); }
            catch (Exception) { return; }
            var q = ctx.Request.QueryString;
            if (ctx.Request.Url.AbsolutePath != "/" || (q["e"] == null && q["error"] == null))
            {
                // Not the relay's answer (a browser's icon request, say): keep waiting.
                Answer(ctx, 404, "Not found");
                try { listener.BeginGetContext(OnRequest, ar.AsyncState); } catch (Exception) { }
                return;
            }
            string url = ((string)ar.AsyncState).TrimEnd('/') + ctx.Request.RawUrl;
            if (!string.IsNullOrEmpty(q["e"]))
            {
                Answer(ctx, 200, "Sign-in complete. You can close this window.");
                Finish(url, OAuthLoginStatus.Success, "");
            }
            else
            {
                string reason = string.IsNullOrEmpty(q["error"]) ? "The sign-in page sent no user" : q["error"];
                Answer(ctx, 200, "Sign-in failed: " + WebUtility.HtmlEncode(reason));
                Finish(url, OAuthLoginStatus.Failed, reason);
            }
        }

        static void Answer(HttpListenerContext ctx, int status, string text)
        {
            try
            {
                byte[] body = Encoding.UTF8.GetBytes("<!DOCTYPE html><html><body><p>" + text + "</p></body></html>");
                ctx.Response.StatusCode = status;
                ctx.Response.ContentType = "text/html; charset=utf-8";
                ctx.Response.ContentLength64 = body.Length;
                ctx.Response.OutputStream.Write(body, 0, body.Length);
                ctx.Response.Close();
            }
            catch (Exception) { }
        }

        void Finish(string url, OAuthLoginStatus status, string reason)
        {
            if (Interlocked.Exchange(ref completed, 1) != 0) return;
            if (timer != null) timer.Dispose();
            try { listener.Close(); } catch (Exception) { }
            var handler = Complete;
            if (handler != null) handler(this, new OAuthEventArgs { URL = url ?? "", Status = status, OutReason = reason });
        }
    }
}
