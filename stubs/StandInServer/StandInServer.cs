// STAND-IN for the servers this suite talks to, which cannot be reached here: the push-message feed
// (/PushMesaage.aspx), the weather report (/WeatherReport.aspx), and a plain Facebook: the sign-in
// dialog (/dialog/oauth), its landing page (/connect/login_success.html), the home page (/) and the
// Graph home feed (/me/home). Each answer is read from the file given on the command line, at each
// request. Serves http on 127.0.0.1 only.
//   StandInServer --port 8642 --push push.xml --weather weather.xml --fb-app APPID --fb-feed feed.json [--fb-deny]
using System;
using System.Collections.Generic;
using System.IO;
using System.Net;
using System.Text;
using System.Threading;

namespace StandInServer
{
    public class Server
    {
        readonly Dictionary<string, string> options = new Dictionary<string, string>();
        readonly HttpListener listener = new HttpListener();
        readonly string token = Guid.NewGuid().ToString("N");

        public Server(string[] args)
        {
            for (int i = 0; i < args.Length; i++)
                options[args[i]] = i + 1 < args.Length && !args[i + 1].StartsWith("--") ? args[++i] : "";
            listener.Prefixes.Add("http://127.0.0.1:" + options["--port"] + "/");
        }

        public static void Main(string[] args)
        {
            new Server(args).Start();
            Console.WriteLine("Stand-in server listening; Ctrl+C ends it.");
            Thread.Sleep(Timeout.Infinite);
        }

        public void Start()
        {
            listener.Start();
            new Thread(() =>
            {
                while (listener.IsListening)
                {
                    HttpListenerContext context;
                    try { context = listener.GetContext(); }
                    catch (HttpListenerException) { return; }
                    catch (ObjectDisposedException) { return; }
                    try { Answer(context.Request, context.Response); }
                    catch (Exception ex) { Send(context.Response, 500, "text/plain", ex.Message); }
                }
            }) { IsBackground = true }.Start();
        }

        public void Stop()
        {
            listener.Close();
        }

        void Answer(HttpListenerRequest request, HttpListenerResponse response)
        {
            string query(string name) => request.QueryString[name] ?? "";
            switch (request.Url.AbsolutePath)
            {
                case "/PushMesaage.aspx":
                    SendFile(response, "--push", "text/xml");
                    break;
                case "/WeatherReport.aspx":
                    SendFile(response, "--weather", "text/xml");
                    break;
                case "/dialog/oauth":
                    // Only client_id is checked here: redirect_uri is used as given, while
                    // Facebook's dialog refuses a redirect_uri that is not allowed for the app. A
                    // granted sign-in always returns this instance's token with expires_in=0.
                    if (query("client_id") != options["--fb-app"])
                        Send(response, 400, "text/plain", "Invalid app id");
                    else if (options.ContainsKey("--fb-deny"))
                        Redirect(response, query("redirect_uri") + "?error_reason=user_denied&error=access_denied&error_description=The+user+denied+your+request.");
                    else
                        Redirect(response, query("redirect_uri") + "#access_token=" + token + "&expires_in=0");
                    break;
                case "/connect/login_success.html":
                    Send(response, 200, "text/html", "<html><body>Success</body></html>");
                    break;
                case "/":
                    Send(response, 200, "text/html", "<html><body>Facebook stand-in</body></html>");
                    break;
                case "/me/home":
                    // Only the token of this Server instance passes, so a token issued before
                    // StandIns restarted the server is refused here.
                    if (query("access_token") == token)
                        SendFile(response, "--fb-feed", "application/json");
                    else
                        Send(response, 400, "application/json", "{\"error\":{\"message\":\"Invalid OAuth access token.\",\"type\":\"OAuthException\"}}");
                    break;
                default:
                    Send(response, 404, "text/plain", "Not found");
                    break;
            }
        }

        void SendFile(HttpListenerResponse response, string option, string contentType)
        {
            Send(response, 200, contentType, File.ReadAllText(options[option]));
        }

        static void Redirect(HttpListenerResponse response, string location)
        {
            response.Headers["Location"] = location;
            Send(response, 302, "text/plain", "");
        }

        static void Send(HttpListenerResponse response, int status, string contentType, string body)
        {
            byte[] data = Encoding.UTF8.GetBytes(body);
            response.StatusCode = status;
            response.ContentType = contentType + "; charset=utf-8";
            response.ContentLength64 = data.Length;
            response.OutputStream.Write(data, 0, data.Length);
            response.Close();
        }
    }
}
