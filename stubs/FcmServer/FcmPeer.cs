// Stand-in for Google's OAuth token endpoint and Firebase Cloud Messaging, which cannot be reached
// here. An HTTP peer on 127.0.0.1: POST /token takes a signed JWT-bearer assertion and issues an
// access token; POST /v1/projects/<project>/messages:send, with that token as Bearer, answers 200
// for a device token the test has registered and 404 UNREGISTERED for any other, as FCM does for a
// retired token. A service-account file whose token_uri is this peer's /token points the service's
// FirebaseProbe at it.
using System;
using System.Collections.Generic;
using System.IO;
using System.Net;
using System.Net.Sockets;
using System.Text;
using System.Threading;
using System.Web.Script.Serialization;

namespace FcmServer
{
    public sealed class FcmPeer : IDisposable
    {
        private readonly HttpListener _http = new HttpListener();
        private readonly HashSet<string> _issued = new HashSet<string>();
        private int _next;

        /// <summary>Device tokens that belong to an installed app.</summary>
        public readonly HashSet<string> LiveTokens = new HashSet<string>();
        /// <summary>Every device token asked about, in order.</summary>
        public readonly List<string> Checked = new List<string>();
        public int Port { get; }
        public string TokenUri => "http://127.0.0.1:" + Port + "/token";

        public FcmPeer()
        {
            var l = new TcpListener(IPAddress.Loopback, 0);
            l.Start();
            Port = ((IPEndPoint)l.LocalEndpoint).Port;
            l.Stop();
            _http.Prefixes.Add("http://127.0.0.1:" + Port + "/");
            _http.Start();
            new Thread(Serve) { IsBackground = true }.Start();
        }

        private void Serve()
        {
            while (_http.IsListening)
            {
                HttpListenerContext ctx;
                try { ctx = _http.GetContext(); } catch { return; }
                try { Handle(ctx); } catch { Reply(ctx, 500, "{}"); }
            }
        }

        private void Handle(HttpListenerContext ctx)
        {
            string body;
            using (var sr = new StreamReader(ctx.Request.InputStream, Encoding.UTF8)) body = sr.ReadToEnd();
            string path = ctx.Request.Url.AbsolutePath;
            if (ctx.Request.HttpMethod != "POST") { Reply(ctx, 405, "{}"); return; }
            if (path == "/token")
            {
                var form = ParseForm(body);
                string assertion;
                form.TryGetValue("assertion", out assertion);
                string grant;
                form.TryGetValue("grant_type", out grant);
                // Google's token endpoint checks the assertion's signature, issuer, audience and
                // expiry; this stub checks only the grant type and that the assertion has three
                // dot-separated parts, so any such string gets a token.
                if (grant != "urn:ietf:params:oauth:grant-type:jwt-bearer" || assertion == null || assertion.Split('.').Length != 3)
                {
                    Reply(ctx, 400, "{\"error\":\"invalid_grant\"}");
                    return;
                }
                string token;
                lock (_issued) { token = "stand-in-" + (++_next); _issued.Add(token); }
                Reply(ctx, 200, "{\"access_token\":\"" + token + "\",\"token_type\":\"Bearer\",\"expires_in\":3600}");
                return;
            }
            if (path.StartsWith("/v1/projects/") && path.EndsWith("/messages:send"))
            {
                string auth = ctx.Request.Headers["Authorization"] ?? "";
                bool known;
                lock (_issued) known = auth.StartsWith("Bearer ") && _issued.Contains(auth.Substring(7));
                if (!known) { Reply(ctx, 401, "{\"error\":{\"code\":401,\"status\":\"UNAUTHENTICATED\"}}"); return; }
                var msg = new JavaScriptSerializer().Deserialize<Dictionary<string, object>>(body);
                var message = msg.ContainsKey("message") ? msg["message"] as Dictionary<string, object> : null;
                string device = message != null && message.ContainsKey("token") ? Convert.ToString(message["token"]) : "";
                lock (Checked) Checked.Add(device);
                // A message with no token is answered here with 404 UNREGISTERED, where FCM
                // refuses it with 400 INVALID_ARGUMENT; any project name in the path is accepted.
                if (LiveTokens.Contains(device))
                {
                    string project = path.Substring(13, path.Length - 13 - "/messages:send".Length);
                    Reply(ctx, 200, "{\"name\":\"projects/" + project + "/messages/" + Interlocked.Increment(ref _next) + "\"}");
                }
                else
                {
                    Reply(ctx, 404, "{\"error\":{\"code\":404,\"message\":\"Requested entity was not found.\",\"status\":\"NOT_FOUND\"," +
                        "\"details\":[{\"@type\":\"type.googleapis.com/google.firebase.fcm.v1.FcmError\",\"errorCode\":\"UNREGISTERED\"}]}}");
                }
                return;
            }
            Reply(ctx, 404, "{}");
        }

        private static Dictionary<string, string> ParseForm(string body)
        {
            var d = new Dictionary<string, string>();
            foreach (var pair in body.Split('&'))
            {
                int i = pair.IndexOf('=');
                if (i > 0) d[Uri.UnescapeDataString(pair.Substring(0, i).Replace('+', ' '))] = Uri.UnescapeDataString(pair.Substring(i + 1).Replace('+', ' '));
            }
            return d;
        }

        private static void Reply(HttpListenerContext ctx, int status, string json)
        {
            try
            {
                var b = Encoding.UTF8.GetBytes(json);
                ctx.Response.StatusCode = status;
                ctx.Response.ContentType = "application/json";
                ctx.Response.OutputStream.Write(b, 0, b.Length);
                ctx.Response.Close();
            }
            catch { }
        }

        public void Dispose()
        {
            try { _http.Stop(); _http.Close(); } catch { }
        }
    }
}
