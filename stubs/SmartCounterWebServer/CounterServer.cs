// Stand-in for the counter web service that SmartCounterWebController calls: a small HTTP
// server on this machine. Its counters are an XML counter file of the same layout as the
// counters' XML store, and the values are issued by the counters' own rules (clTypeCounter).
// One company ("Local") holds every counter; any caller gets a token for it. Share codes live
// as long as the process.
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Net;
using System.Text;
using System.Threading;
using System.Xml;
using Newtonsoft.Json;
using Newtonsoft.Json.Linq;
using SmartCounterWeb;
using torneLix.RD.Tools.SmartCounter;

namespace SmartCounterWebServer
{
    public class CounterServer : IDisposable
    {
        private readonly HttpListener listener = new HttpListener();
        private readonly string dataFile;
        private readonly ClLightLibrary library = new ClLightLibrary();
        private readonly Company company = new Company { Id = "local", Name = "Local" };
        private readonly HashSet<string> tokens = new HashSet<string>();
        private readonly Dictionary<string, string> shareCodes = new Dictionary<string, string>();
        private readonly object storeLock = new object();

        /// <param name="prefix">The address served, e.g. http://localhost:5080/.</param>
        /// <param name="dataFile">The XML counter file; created empty when missing.</param>
        public CounterServer(string prefix, string dataFile)
        {
            this.dataFile = dataFile;
            if (!File.Exists(dataFile))
            {
                Directory.CreateDirectory(Path.GetDirectoryName(Path.GetFullPath(dataFile)));
                File.WriteAllText(dataFile, "<Counters></Counters>");
            }
            listener.Prefixes.Add(prefix);
        }

        public void Start()
        {
            listener.Start();
            new Thread(() =>
            {
                while (listener.IsListening)
                {
                    HttpListenerContext context;
                    try { context = listener.GetContext(); } catch (Exception) { return; }
                    ThreadPool.QueueUserWorkItem(_ => Handle(context));
                }
            }) { IsBackground = true }.Start();
        }

        public void Dispose() => listener.Close();

        private void Handle(HttpListenerContext context)
        {
            int status = 200;
            object result;
            try
            {
                string body;
                using (var reader = new StreamReader(context.Request.InputStream, Encoding.UTF8)) body = reader.ReadToEnd();
                var path = context.Request.Url.AbsolutePath.Trim('/').Split('/').Select(Uri.UnescapeDataString).ToArray();
                var method = context.Request.HttpMethod;
                if (path.Length == 2 && path[1] == "token" && method == "POST")
                {
                    var token = Guid.NewGuid().ToString("N");
                    lock (tokens) tokens.Add(token);
                    result = token;
                }
                else if (!Authorized(context.Request)) { status = 401; result = "No valid token."; }
                else lock (storeLock) result = Route(method, path, context.Request.QueryString, body, ref status);
            }
            catch (Exception ex) { status = 500; result = ex.Message; }
            var bytes = Encoding.UTF8.GetBytes(JsonConvert.SerializeObject(result));
            context.Response.StatusCode = status;
            context.Response.ContentType = "application/json";
            context.Response.OutputStream.Write(bytes, 0, bytes.Length);
            context.Response.Close();
        }

        private bool Authorized(HttpListenerRequest request)
        {
            var header = request.Headers["Authorization"] ?? "";
            lock (tokens) return header.StartsWith("Bearer ") && tokens.Contains(header.Substring(7));
        }

        private object Route(string method, string[] path, System.Collections.Specialized.NameValueCollection query, string body, ref int status)
        {
            var doc = new XmlDocument();
            doc.Load(dataFile);
            var counters = doc.DocumentElement.ChildNodes.OfType<XmlElement>().Select(n => new clTypeCounter(library, n, clTypeCounter.enmVersion.Counter)).ToList();
            var key = string.Join("/", path.Skip(1).Select((p, i) => i == 1 && path[1] != "import" && path[1] != "export" ? "{id}" : p));
            var counter = path.Length > 2 ? counters.FirstOrDefault(c => c.ID == path[2]) : null;
            bool save = false;
            object result = null;
            switch (method + " " + key)
            {
                case "GET company": result = company; break;
                case "GET counters": result = counters.Select(ToWeb).ToList(); break;
                case "POST counters":
                    counter = FromWeb(JsonConvert.DeserializeObject<SmartCounter>(body), "");
                    counters.Add(counter); save = true; result = ToWeb(counter); break;
                case "POST import":
                    var imported = new XmlDocument();
                    imported.LoadXml((string)JObject.Parse(body)["Xml"]);
                    foreach (XmlElement node in imported.DocumentElement.ChildNodes.OfType<XmlElement>())
                    {
                        var one = new clTypeCounter(library, node, clTypeCounter.enmVersion.Counter);
                        counters.RemoveAll(c => c.ID == one.ID);
                        counters.Add(one);
                    }
                    save = true; break;
                case "GET export": result = doc.OuterXml; break;
                case "POST shared/{id}":
                    var sharedId = shareCodes.FirstOrDefault(s => s.Value == path[2]).Key;
                    counter = counters.FirstOrDefault(c => c.ID == sharedId);
                    if (counter == null) { status = 404; return "No counter is shared under this code."; }
                    result = ToWeb(counter); break;
                case "PUT autocounters/{id}":
                case "DELETE autocounters/{id}":
                    var parts = path[2].Split('|');
                    counter = counters.FirstOrDefault(c => c.ID == parts[0]);
                    if (counter == null) { status = 404; return "No such counter."; }
                    foreach (var owner in WithSubCounters(counter))
                    {
                        var auto = owner._lstCounterAuto.FirstOrDefault(a => a.Name == parts[1]);
                        if (auto == null) continue;
                        if (method == "DELETE") owner._lstCounterAuto.Remove(auto);
                        else if (owner == counter || counter.Type != clTypeCounter.enmTypeCounter._ListOfCounter) auto.Value = JsonConvert.DeserializeObject<AutoCounters>(body).Value;
                    }
                    save = true; break;
                default:
                    if (counter == null) { status = 404; return "No such counter."; }
                    result = RouteCounter(method + " " + key, counter, counters, query, body, ref save);
                    break;
            }
            if (save)
            {
                doc.DocumentElement.RemoveAll();
                foreach (var c in counters) doc.DocumentElement.AppendChild(c.SaveCounter(doc, false, true));
                doc.Save(dataFile);
            }
            return result;
        }

        private object RouteCounter(string route, clTypeCounter counter, List<clTypeCounter> counters, System.Collections.Specialized.NameValueCollection query, string body, ref bool save)
        {
            switch (route)
            {
                case "GET counters/{id}": return ToWeb(counter);
                case "PUT counters/{id}":
                    counters[counters.IndexOf(counter)] = FromWeb(JsonConvert.DeserializeObject<SmartCounter>(body), counter.ID);
                    save = true; return ToWeb(counters.First(c => c.ID == counter.ID));
                case "DELETE counters/{id}":
                    counters.Remove(counter); shareCodes.Remove(counter.ID); save = true; return null;
                case "POST counters/{id}/next":
                    var request = JObject.Parse(body);
                    var value = counter.GetNextValue((bool)request["Preview"], (string)request["AutoName"] ?? "", null);
                    save = !(bool)request["Preview"]; return value;
                case "POST counters/{id}/share":
                    shareCodes[counter.ID] = Guid.NewGuid().ToString("N").Substring(0, 10).ToUpperInvariant();
                    return ToWeb(counter);
                case "DELETE counters/{id}/share":
                    shareCodes.Remove(counter.ID); return null;
                case "GET counters/{id}/autocounters/count": return AutoValues(counter, query["search"]).Count();
                case "GET counters/{id}/autocounters":
                    var values = AutoValues(counter, query["search"]);
                    values = bool.Parse(query["asc"] ?? "true") ? values.OrderBy(a => a.Name) : values.OrderByDescending(a => a.Name);
                    return values.Skip(int.Parse(query["start"] ?? "0")).Take(int.Parse(query["size"] ?? "10"))
                        .GroupBy(a => a.Name).ToDictionary(g => g.Key, g => g.ToList());
                case "POST counters/{id}/autocounters":
                    var name = JsonConvert.DeserializeObject<AutoCounters>(body).Name;
                    foreach (var owner in WithSubCounters(counter).Where(c => c.Type != clTypeCounter.enmTypeCounter._Text && c.Type != clTypeCounter.enmTypeCounter._ListOfCounter))
                        owner._lstCounterAuto.Add(new clAutoCounter(name, owner.StartCounter));
                    save = true;
                    return AutoValues(counter, name).FirstOrDefault();
            }
            throw new InvalidOperationException("Unknown request " + route);
        }

        private static IEnumerable<clTypeCounter> WithSubCounters(clTypeCounter counter) =>
            new[] { counter }.Concat(counter.HightCounter ?? Enumerable.Empty<clTypeCounter>());

        /// <summary>The per-name values of the counter (of each part for a list of counters), filtered on the name.</summary>
        private static IEnumerable<AutoCounters> AutoValues(clTypeCounter counter, string search) =>
            WithSubCounters(counter).SelectMany(c => c._lstCounterAuto ?? new List<clAutoCounter>())
                .Where(a => string.IsNullOrEmpty(search) || a.Name.IndexOf(search, StringComparison.OrdinalIgnoreCase) >= 0)
                .Select(a => new AutoCounters { Id = counter.ID + "|" + a.Name, CounterId = counter.ID, Name = a.Name, Value = Convert.ToString(a.Value) });

        private SmartCounter ToWeb(clTypeCounter c)
        {
            var web = new SmartCounter(c.Name)
            {
                Id = c.ID, Type = (SmartCounterType)(int)c.Type, Auto = c.Auto == clTypeCounter.enmAuto._True, AutoName = c.AutoName,
                Value = c.ValueCounter, StartValue = c.StartCounter, StepValue = c.StepCounter, EndValue = c.EndCounter,
                CustomList = c.List, SeparatorList = c.SeparatorList, Format = c.Format, Level = (c as clhigthCounter)?.Level ?? 0,
                Compagny = company, CounterShared = shareCodes.ContainsKey(c.ID), ShareCode = shareCodes.TryGetValue(c.ID, out var code) ? code : "",
                SubCounters = (c.HightCounter ?? new List<clhigthCounter>()).Select(ToWeb).ToList(),
                AutoCounters = AutoValues(c, "").ToList()
            };
            return web;
        }

        private clTypeCounter FromWeb(SmartCounter web, string id)
        {
            var c = new clTypeCounter(library, web.Name, (clTypeCounter.enmTypeCounter)(int)web.Type, web.StartValue, web.Value, web.StepValue, web.Format, web.EndValue, web.CustomList);
            if (id != "") c.ID = id;
            c.SeparatorList = web.SeparatorList;
            c.Auto = web.Auto ? clTypeCounter.enmAuto._True : clTypeCounter.enmAuto._False;
            c.AutoName = web.AutoName;
            c._lstCounterAuto = web.AutoCounters.Where(a => a.CounterId == id || id == "").Select(a => new clAutoCounter(a.Name, a.Value)).ToList();
            c.HightCounter = web.SubCounters.Select(s => new clhigthCounter(library, s.Name, (clTypeCounter.enmTypeCounter)(int)s.Type, s.StartValue, s.Value, s.StepValue, s.Format, s.EndValue, s.CustomList, s.Level)
            { SeparatorList = s.SeparatorList }).ToList();
            return c;
        }
    }
}
