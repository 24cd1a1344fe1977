// Plain stand-in of the maker's message web service (what PTCalc's _manipulatingMessages calls): an HTTP server on 127.0.0.1 answering from a data folder.
using System;
using System.Collections.Generic;
using System.IO;
using System.IO.Compression;
using System.Linq;
using System.Net;
using System.Text;
using System.Threading;
using Newtonsoft.Json.Linq;

namespace MessageService
{
    /// <summary>
    /// Answers GET Service/GetAppVersion?appId=&amp;lngId=, GET Service/GetAppLngMessageIdList?appId=&amp;lngId=,
    /// POST Service/GetMessagesList (form body ALM_Ids=5&amp;ALM_Ids=9) and GET &lt;Path&gt; of a message (the folder
    /// &lt;data&gt;/&lt;Path without .zip&gt; zipped). messages.json in the data folder is read anew for every call.
    /// </summary>
    public class Server
    {
        private readonly HttpListener listener = new HttpListener();
        private readonly string dataFolder;

        public Server(int port, string dataFolder)
        {
            this.dataFolder = Path.GetFullPath(dataFolder);
            listener.Prefixes.Add("http://127.0.0.1:" + port + "/");
        }

        public void Start()
        {
            listener.Start();
            var thread = new Thread(Serve);
            thread.IsBackground = true;
            thread.Start();
        }

        public void Stop()
        {
            listener.Close();
        }

        private void Serve()
        {
            while (listener.IsListening)
            {
                HttpListenerContext context;
                try
                {
                    context = listener.GetContext();
                }
                catch (Exception)
                {
                    return;
                }
                try
                {
                    Answer(context);
                }
                catch (Exception ex)
                {
                    Send(context.Response, 500, "text/plain", Encoding.UTF8.GetBytes(ex.Message));
                }
            }
        }

        private void Answer(HttpListenerContext context)
        {
            HttpListenerRequest request = context.Request;
            string path = request.Url.AbsolutePath.TrimStart('/');
            JObject data = JObject.Parse(File.ReadAllText(Path.Combine(dataFolder, "messages.json")));
            int appId, lngId;
            int.TryParse(request.QueryString["appId"], out appId);
            int.TryParse(request.QueryString["lngId"], out lngId);
            IEnumerable<JToken> messages = data["Messages"];

            if (path == "Service/GetAppVersion")
            {
                JToken version = data["Versions"].FirstOrDefault(v => (int)v["ApplicationID"] == appId && (int)v["LngID"] == lngId);
                SendJson(context.Response, new JObject(new JProperty("VersionNumber", version == null ? 0 : (int)version["VersionNumber"])));
            }
            else if (path == "Service/GetAppLngMessageIdList")
            {
                var ids = messages.Where(m => (int)m["ApplicationID"] == appId && (int)m["LngID"] == lngId).Select(m => (int)m["ID"]);
                SendJson(context.Response, new JObject(new JProperty("listALM_Ids", new JArray(ids))));
            }
            else if (path == "Service/GetMessagesList" && request.HttpMethod == "POST")
            {
                string body;
                using (var reader = new StreamReader(request.InputStream, Encoding.UTF8))
                {
                    body = reader.ReadToEnd();
                }
                var asked = new HashSet<string>(body.Split('&').Where(p => p.StartsWith("ALM_Ids=")).Select(p => Uri.UnescapeDataString(p.Substring(8)).Trim()));
                var list = messages.Where(m => asked.Contains(((int)m["ID"]).ToString()));
                SendJson(context.Response, new JObject(new JProperty("messagesList", new JArray(list))));
            }
            else if (path.EndsWith(".zip", StringComparison.OrdinalIgnoreCase) && messages.Any(m => (string)m["Path"] == path)
                     && Directory.Exists(Path.Combine(dataFolder, path.Substring(0, path.Length - 4))))
            {
                Send(context.Response, 200, "application/zip", Zip(Path.Combine(dataFolder, path.Substring(0, path.Length - 4))));
            }
            else
            {
                Send(context.Response, 404, "text/plain", Encoding.UTF8.GetBytes("Not found: " + path));
            }
        }

        /// <summary>Every file below folder as a deflated entry named by its path relative to folder ('/' separated).</summary>
        private static byte[] Zip(string folder)
        {
            using (var memory = new MemoryStream())
            {
                using (var archive = new ZipArchive(memory, ZipArchiveMode.Create, true))
                {
                    foreach (string file in Directory.GetFiles(folder, "*", SearchOption.AllDirectories).OrderBy(f => f, StringComparer.Ordinal))
                    {
                        string name = file.Substring(folder.Length).TrimStart(Path.DirectorySeparatorChar).Replace(Path.DirectorySeparatorChar, '/');
                        using (Stream entry = archive.CreateEntry(name).Open())
                        {
                            byte[] bytes = File.ReadAllBytes(file);
                            entry.Write(bytes, 0, bytes.Length);
                        }
                    }
                }
                return memory.ToArray();
            }
        }

        private static void SendJson(HttpListenerResponse response, JObject answer)
        {
            Send(response, 200, "application/json; charset=utf-8", Encoding.UTF8.GetBytes(answer.ToString(Newtonsoft.Json.Formatting.None)));
        }

        private static void Send(HttpListenerResponse response, int status, string contentType, byte[] body)
        {
            response.StatusCode = status;
            response.ContentType = contentType;
            response.ContentLength64 = body.Length;
            response.OutputStream.Write(body, 0, body.Length);
            response.OutputStream.Close();
        }
    }

    public static class Program
    {
        /// <summary>MessageService.exe [--port 8766] [--data folder]; the data folder defaults to MessageServiceData next to the program.</summary>
        public static void Main(string[] args)
        {
            int port = 8766;
            string data = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "MessageServiceData");
            for (int i = 0; i < args.Length; i += 2)
            {
                if (args[i] == "--port" && i + 1 < args.Length) port = int.Parse(args[i + 1]);
                else if (args[i] == "--data" && i + 1 < args.Length) data = args[i + 1];
                else throw new ArgumentException("Usage: MessageService.exe [--port 8766] [--data folder]");
            }
            new Server(port, data).Start();
            Console.WriteLine("Message service stand-in on http://127.0.0.1:" + port + "/Service/ (data: " + Path.GetFullPath(data) + ")");
            Thread.Sleep(Timeout.Infinite);
        }
    }
}
