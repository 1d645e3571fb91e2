// Stand-in for the 3D viewer's servers, which can't be had here: one small HTTP server on this
// machine that serves both APIs the Publish action calls, keeping its data in a folder.
//   <prefix>api/token            POST {login,password}: a token for an account of accounts.txt
//                                (lines "login;password"), else 401.
//   <prefix>api/players          POST {documentId,name}: a new player of a converted document.
//   <prefix>api/players/{id}     GET: the player; PUT (JSON body): replaces it.
//   <prefix>converter/documents  POST multipart (name, file): keeps the packed file under
//                                documents/<id>/ and answers {"id": id}.
// The players answer only requests that carry a token it gave. Players are kept in players/<id>.json.
using System;
using System.Collections.Concurrent;
using System.IO;
using System.Linq;
using System.Net;
using System.Text;
using System.Threading;
using Newtonsoft.Json.Linq;

namespace ViewerServers
{
    public class ViewerServer : IDisposable
    {
        private readonly HttpListener listener = new HttpListener();
        private readonly string dataFolder;
        private readonly ConcurrentDictionary<string, string> tokens = new ConcurrentDictionary<string, string>();

        /// <param name="prefix">e.g. http://localhost:8024/</param>
        public ViewerServer(string prefix, string dataFolder)
        {
            this.dataFolder = dataFolder;
            Directory.CreateDirectory(Path.Combine(dataFolder, "players"));
            Directory.CreateDirectory(Path.Combine(dataFolder, "documents"));
            listener.Prefixes.Add(prefix);
            listener.Start();
            new Thread(Serve) { IsBackground = true }.Start();
        }

        public static void Main(string[] args)
        {
            string prefix = args.Length > 0 ? args[0] : "http://localhost:8024/";
            string folder = args.Length > 1 ? args[1] : Path.Combine(Path.GetTempPath(), "ViewerServers");
            using (new ViewerServer(prefix, folder))
            {
                Console.WriteLine("Serving " + prefix + " from " + folder + "; Enter stops.");
                Console.ReadLine();
            }
        }

        private void Serve()
        {
            while (listener.IsListening)
            {
                HttpListenerContext context;
                try { context = listener.GetContext(); }
                catch (HttpListenerException) { return; }
                catch (ObjectDisposedException) { return; }
                try { Answer(context); }
                catch (Exception ex) { Reply(context, 500, new JObject { ["error"] = ex.Message }.ToString()); }
            }
        }

        private void Answer(HttpListenerContext context)
        {
            HttpListenerRequest request = context.Request;
            string[] path = request.Url.AbsolutePath.Trim('/').Split('/');
            string method = request.HttpMethod;
            if (path.Length == 2 && path[0] == "api" && path[1] == "token" && method == "POST")
            {
                JObject body = JObject.Parse(Body(request));
                string file = Path.Combine(dataFolder, "accounts.txt");
                bool known = File.Exists(file) && File.ReadAllLines(file).Contains((string)body["login"] + ";" + (string)body["password"]);
                if (!known) { Reply(context, 401, "{}"); return; }
                string token = Guid.NewGuid().ToString("N");
                tokens[token] = (string)body["login"];
                Reply(context, 200, new JObject { ["access_token"] = token }.ToString());
            }
            else if (path.Length >= 2 && path[0] == "api" && path[1] == "players")
            {
                string auth = request.Headers["Authorization"] ?? "";
                if (!auth.StartsWith("Bearer ") || !tokens.ContainsKey(auth.Substring(7))) { Reply(context, 401, "{}"); return; }
                if (path.Length == 2 && method == "POST")
                {
                    JObject body = JObject.Parse(Body(request));
                    if (!Directory.Exists(Path.Combine(dataFolder, "documents", (string)body["documentId"] ?? ""))) { Reply(context, 404, "{\"error\":\"no such document\"}"); return; }
                    string id = (Directory.GetFiles(Path.Combine(dataFolder, "players")).Length + 1).ToString();
                    var player = new JObject { ["id"] = id, ["name"] = body["name"], ["documentId"] = body["documentId"], ["publication"] = new JObject { ["pubCode"] = Guid.NewGuid().ToString("N").Substring(0, 8) } };
                    File.WriteAllText(PlayerFile(id), player.ToString());
                    Reply(context, 200, player.ToString());
                }
                else if (path.Length == 3 && !File.Exists(PlayerFile(path[2])))
                    Reply(context, 404, "{}");
                else if (path.Length == 3 && method == "GET")
                    Reply(context, 200, File.ReadAllText(PlayerFile(path[2])));
                else if (path.Length == 3 && method == "PUT")
                {
                    JObject player = JObject.Parse(Body(request));
                    player["id"] = path[2];
                    File.WriteAllText(PlayerFile(path[2]), player.ToString());
                    Reply(context, 200, player.ToString());
                }
                else Reply(context, 405, "{}");
            }
            else if (path.Length == 2 && path[0] == "converter" && path[1] == "documents" && method == "POST")
            {
                var parts = Multipart(request);
                if (!parts.TryGetValue("file", out var file)) { Reply(context, 400, "{\"error\":\"no file\"}"); return; }
                string id = Guid.NewGuid().ToString("N");
                string folder = Path.Combine(dataFolder, "documents", id);
                Directory.CreateDirectory(folder);
                string name = parts.TryGetValue("name", out var n) ? Encoding.UTF8.GetString(n.Item2) : file.Item1;
                File.WriteAllBytes(Path.Combine(folder, Path.GetFileName(name)), file.Item2);
                Reply(context, 200, new JObject { ["id"] = id }.ToString());
            }
            else Reply(context, 404, "{}");
        }

        private string PlayerFile(string id) => Path.Combine(dataFolder, "players", Path.GetFileName(id) + ".json");

        private static string Body(HttpListenerRequest request)
        {
            using (var reader = new StreamReader(request.InputStream, Encoding.UTF8)) return reader.ReadToEnd();
        }

        /// <summary>The parts of a multipart/form-data body: name to (file name, content).</summary>
        private static System.Collections.Generic.Dictionary<string, Tuple<string, byte[]>> Multipart(HttpListenerRequest request)
        {
            var result = new System.Collections.Generic.Dictionary<string, Tuple<string, byte[]>>();
            string boundary = "--" + request.ContentType.Split(';').Select(p => p.Trim()).First(p => p.StartsWith("boundary=")).Substring(9).Trim('"');
            byte[] body;
            using (var ms = new MemoryStream()) { request.InputStream.CopyTo(ms); body = ms.ToArray(); }
            Encoding latin = Encoding.GetEncoding("ISO-8859-1");
            string text = latin.GetString(body);
            foreach (string part in text.Split(new[] { boundary }, StringSplitOptions.None))
            {
                int split = part.IndexOf("\r\n\r\n", StringComparison.Ordinal);
                if (split < 0) continue;
                string head = part.Substring(0, split);
                string content = part.Substring(split + 4);
                if (content.EndsWith("\r\n")) content = content.Substring(0, content.Length - 2);
                string name = Attribute(head, "name");
                if (name != null) result[name] = Tuple.Create(Attribute(head, "filename"), latin.GetBytes(content));
            }
            return result;
        }

        private static string Attribute(string head, string key)
        {
            int i = head.IndexOf(" " + key + "=\"", StringComparison.Ordinal);
            if (i < 0) i = head.IndexOf(";" + key + "=\"", StringComparison.Ordinal);
            if (i < 0) return null;
            int start = i + key.Length + 3;
            return head.Substring(start, head.IndexOf('"', start) - start);
        }

        private static void Reply(HttpListenerContext context, int status, string json)
        {
            byte[] data = Encoding.UTF8.GetBytes(json);
            context.Response.StatusCode = status;
            context.Response.ContentType = "application/json";
            context.Response.OutputStream.Write(data, 0, data.Length);
            context.Response.Close();
        }

        public void Dispose() => listener.Close();
    }
}
