// Stand-in for the document server's client object model (Microsoft.SharePoint.Client), whose server
// can't be had here: a plain one that keeps each site in a folder of this machine. A site URL of the
// file: scheme is that folder itself (file:///srv/sp/sites/docs); any other is kept under
// <temp>/SharePoint/<host>. A server-relative URL is a path below that root. As with the real
// client, Load and the changes are only queued; ExecuteQuery reads the folders and carries the
// changes out, failing for a folder that does not exist. A list (document library) is the first
// folder below the site; its fields and its items' values are kept in small XML files beside the
// documents (.fields.xml, and .<file name>.fields.xml).
using System;
using System.Collections;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Linq.Expressions;
using System.Net;
using System.Threading.Tasks;
using System.Xml.Linq;

[assembly: System.Runtime.CompilerServices.InternalsVisibleTo("Microsoft.SharePoint.Client.Search")]

namespace Microsoft.SharePoint.Client
{
    public class ServerException : Exception
    {
        public ServerException(string message) : base(message) { }
    }

    public class ClientResult<T>
    {
        public T Value { get; internal set; }
    }

    public abstract class ClientObject
    {
        protected ClientObject(ClientContext context) { Context = context; }
        public ClientContext Context { get; }
        internal virtual void Refresh() { }
    }

    public class ClientContext : IDisposable
    {
        private readonly List<ClientObject> _toLoad = new List<ClientObject>();
        internal readonly List<Action> Pending = new List<Action>();

        public ClientContext(string webFullUrl)
        {
            Url = webFullUrl.TrimEnd('/');
            var uri = new Uri(Url);
            if (uri.IsFile)
            {
                HostRoot = "";
                WebUrl = uri.LocalPath.Replace('\\', '/').TrimEnd('/');
            }
            else
            {
                HostRoot = Path.Combine(Path.GetTempPath(), "SharePoint", uri.Host);
                WebUrl = Uri.UnescapeDataString(uri.AbsolutePath).TrimEnd('/');
            }
            Web = new Web(this);
            Site = new Site(this);
        }

        public ClientContext(Uri webFullUrl) : this(webFullUrl.ToString()) { }

        public string Url { get; }
        public ICredentials Credentials { get; set; }
        public Web Web { get; }
        public Site Site { get; }
        internal string HostRoot { get; }
        internal string WebUrl { get; }

        /// <summary>The local path of a server-relative URL.</summary>
        internal string LocalPath(string serverRelativeUrl)
        {
            string rel = Uri.UnescapeDataString(serverRelativeUrl ?? "").Replace('\\', '/');
            return HostRoot.Length == 0 ? rel : Path.Combine(HostRoot, rel.TrimStart('/'));
        }

        internal string ServerRelative(string localPath)
        {
            string p = localPath.Replace('\\', '/');
            return HostRoot.Length == 0 ? p : "/" + p.Substring(HostRoot.Length).Replace('\\', '/').TrimStart('/');
        }

        /// <summary>
        /// The retrievals are ignored. The whole object is read at ExecuteQuery, so this stub never
        /// throws for a property that was not asked for, unlike the real client.
        /// </summary>
        public void Load<T>(T clientObject, params Expression<Func<T, object>>[] retrievals) where T : ClientObject => _toLoad.Add(clientObject);

        /// <summary>Carries out the queued changes, then reads the queued objects.</summary>
        public void ExecuteQuery()
        {
            var pending = Pending.ToList();
            Pending.Clear();
            var load = _toLoad.ToList();
            _toLoad.Clear();
            // The real server runs the queued actions in the order they were queued. This stub
            // first runs every change and then reads every loaded object, so a load queued before
            // a change still sees the change. The queues are cleared before anything runs, so if
            // one action throws, the actions after it are dropped.
            foreach (var a in pending) a();
            foreach (var o in load) o.Refresh();
        }

        public Task ExecuteQueryAsync() => Task.Run(() => ExecuteQuery());

        public void Dispose() { }
    }

    public sealed class ResourcePath
    {
        private ResourcePath(string url) { DecodedUrl = url; }
        public string DecodedUrl { get; }
        public static ResourcePath FromDecodedUrl(string decodedUrl) => new ResourcePath(decodedUrl);
    }

    public class Site : ClientObject
    {
        internal Site(ClientContext context) : base(context) { }
        public string Url => Context.Url;
        public string ServerRelativeUrl => Context.WebUrl.Length == 0 ? "/" : Context.WebUrl;
        public Web RootWeb => Context.Web;

        internal override void Refresh()
        {
            if (!Directory.Exists(Context.LocalPath(ServerRelativeUrl))) throw new ServerException("The site " + Url + " does not exist.");
        }
    }

    public class Web : ClientObject
    {
        internal Web(ClientContext context) : base(context) { Lists = new ListCollection(context); }
        public string Url => Context.Url;
        public string ServerRelativeUrl => Context.WebUrl.Length == 0 ? "/" : Context.WebUrl;
        /// <summary>
        /// The real Title is the title set on the site; this stub gives the site folder's name.
        /// </summary>
        public string Title => Path.GetFileName(Context.WebUrl);
        public ListCollection Lists { get; }

        public Folder GetFolderByServerRelativeUrl(string serverRelativeUrl) => new Folder(Context, serverRelativeUrl);
        public Folder GetFolderByServerRelativePath(ResourcePath serverRelativePath) => new Folder(Context, serverRelativePath.DecodedUrl);

        internal override void Refresh()
        {
            if (!Directory.Exists(Context.LocalPath(ServerRelativeUrl))) throw new ServerException("The site " + Url + " does not exist.");
        }
    }

    public class ListCollection : ClientObject
    {
        internal ListCollection(ClientContext context) : base(context) { }
        /// <summary>
        /// The real client looks a list up by its display title. Here the title is taken as the
        /// library folder's name below the site.
        /// </summary>
        public List GetByTitle(string title) => new List(Context, Context.Web.ServerRelativeUrl.TrimEnd('/') + "/" + title);
    }

    /// <summary>A document library: a folder right below the site.</summary>
    public class List : ClientObject
    {
        internal List(ClientContext context, string rootUrl) : base(context)
        {
            RootFolder = new Folder(context, rootUrl);
            Fields = new FieldCollection(this);
        }

        public Folder RootFolder { get; }
        public string Title => RootFolder.Name;
        public FieldCollection Fields { get; }
        internal string FieldsFile => Path.Combine(Context.LocalPath(RootFolder.ServerRelativeUrl), ".fields.xml");

        internal override void Refresh()
        {
            if (!Directory.Exists(Context.LocalPath(RootFolder.ServerRelativeUrl))) throw new ServerException("List '" + Title + "' does not exist.");
        }

        /// <summary>The library that holds a document or folder of the site.</summary>
        internal static List Of(ClientContext context, string serverRelativeUrl)
        {
            string web = context.Web.ServerRelativeUrl.TrimEnd('/');
            string rest = serverRelativeUrl.Substring(Math.Min(web.Length, serverRelativeUrl.Length)).TrimStart('/');
            string library = rest.Split('/')[0];
            return new List(context, web + "/" + library);
        }
    }

    public enum AddFieldOptions { DefaultValue = 0, AddToDefaultContentType = 1, AddToNoContentType = 2, AddToAllContentTypes = 4, AddFieldInternalNameHint = 8, AddFieldToDefaultView = 16 }

    public class Field : ClientObject
    {
        private readonly FieldCollection _owner;
        internal Field(ClientContext context, FieldCollection owner, string internalName, string title) : base(context)
        {
            _owner = owner;
            InternalName = StaticName = internalName;
            Title = title;
        }
        public string InternalName { get; }
        public string StaticName { get; }
        public string Title { get; set; }

        /// <summary>Queues the field's title to be stored.</summary>
        public void Update() => Context.Pending.Add(() => _owner.Store(this));
    }

    public class FieldCollection : ClientObject, IEnumerable<Field>
    {
        private readonly List _list;
        private List<Field> _fields = new List<Field>();
        internal FieldCollection(List list) : base(list.Context) { _list = list; }

        internal override void Refresh()
        {
            _list.Refresh();
            var file = _list.FieldsFile;
            _fields = System.IO.File.Exists(file)
                ? XDocument.Load(file).Root.Elements("Field").Select(e => new Field(Context, this, (string)e.Attribute("InternalName"), (string)e.Attribute("Title"))).ToList()
                : new List<Field>();
        }

        internal void Store(Field field)
        {
            var file = _list.FieldsFile;
            var doc = System.IO.File.Exists(file) ? XDocument.Load(file) : new XDocument(new XElement("Fields"));
            var e = doc.Root.Elements("Field").FirstOrDefault(x => (string)x.Attribute("InternalName") == field.InternalName);
            if (e == null) doc.Root.Add(e = new XElement("Field", new XAttribute("InternalName", field.InternalName)));
            e.SetAttributeValue("Title", field.Title ?? field.InternalName);
            doc.Save(file);
        }

        /// <summary>Adds a field from its schema (a Field element with Name or InternalName and DisplayName).</summary>
        public Field AddFieldAsXml(string schemaXml, bool addToDefaultView, AddFieldOptions options)
        {
            var e = XElement.Parse(schemaXml);
            string name = (string)e.Attribute("InternalName") ?? (string)e.Attribute("Name");
            var f = new Field(Context, this, name, (string)e.Attribute("DisplayName") ?? name);
            _fields.Add(f);
            Context.Pending.Add(() => Store(f));
            return f;
        }

        /// <summary>
        /// The real client defers the lookup and fails at ExecuteQuery. This stub searches at once,
        /// and only among the fields that were read by loading the collection or added since,
        /// throwing straight away otherwise.
        /// </summary>
        public Field GetByInternalNameOrTitle(string strName) =>
            _fields.FirstOrDefault(f => f.InternalName == strName || f.Title == strName) ?? throw new ServerException("Field '" + strName + "' does not exist.");

        public int Count => _fields.Count;
        public IEnumerator<Field> GetEnumerator() => _fields.GetEnumerator();
        IEnumerator IEnumerable.GetEnumerator() => GetEnumerator();
    }

    /// <summary>A document's values in its library's fields.</summary>
    public class ListItem : ClientObject
    {
        private readonly string _fileUrl;
        private Dictionary<string, object> _values = new Dictionary<string, object>();
        private readonly Dictionary<string, object> _changed = new Dictionary<string, object>();

        internal ListItem(ClientContext context, string fileUrl) : base(context)
        {
            _fileUrl = fileUrl;
            ParentList = List.Of(context, fileUrl);
        }

        public List ParentList { get; }

        private string Store
        {
            get
            {
                string local = Context.LocalPath(_fileUrl);
                return Path.Combine(Path.GetDirectoryName(local), "." + Path.GetFileName(local) + ".fields.xml");
            }
        }

        public object this[string fieldName]
        {
            get => _changed.TryGetValue(fieldName, out var v) || _values.TryGetValue(fieldName, out v) ? v : null;
            set => _changed[fieldName] = value;
        }

        internal override void Refresh()
        {
            if (!System.IO.File.Exists(Context.LocalPath(_fileUrl))) throw new ServerException("File Not Found.");
            // Every stored value comes back as a string, unlike the real client's typed values
            // such as dates, numbers or lookups.
            _values = System.IO.File.Exists(Store)
                ? XDocument.Load(Store).Root.Elements("Value").ToDictionary(e => (string)e.Attribute("Field"), e => (object)e.Value)
                : new Dictionary<string, object>();
            // FileLeafRef and FileRef are the only built-in fields given; the real item carries
            // many more.
            _values["FileLeafRef"] = Path.GetFileName(_fileUrl);
            _values["FileRef"] = _fileUrl;
        }

        /// <summary>Queues the set values to be stored.</summary>
        public void Update()
        {
            var changes = _changed.ToList();
            _changed.Clear();
            Context.Pending.Add(() =>
            {
                var doc = System.IO.File.Exists(Store) ? XDocument.Load(Store) : new XDocument(new XElement("Values"));
                foreach (var c in changes)
                {
                    doc.Root.Elements("Value").Where(e => (string)e.Attribute("Field") == c.Key).Remove();
                    doc.Root.Add(new XElement("Value", new XAttribute("Field", c.Key), Convert.ToString(c.Value)));
                    _values[c.Key] = c.Value;
                }
                doc.Save(Store);
            });
        }
    }

    public class FileCreationInformation
    {
        public byte[] Content { get; set; }
        public Stream ContentStream { get; set; }
        public bool Overwrite { get; set; }
        public string Url { get; set; }
    }

    public class File : ClientObject
    {
        internal File(ClientContext context, string serverRelativeUrl) : base(context)
        {
            ServerRelativeUrl = serverRelativeUrl;
            ListItemAllFields = new ListItem(context, serverRelativeUrl);
        }
        public string ServerRelativeUrl { get; }
        public string Name => Path.GetFileName(ServerRelativeUrl);
        /// <summary>
        /// The real Exists has to be loaded by ExecuteQuery before it can be read. This stub checks
        /// the disk each time it is read.
        /// </summary>
        public bool Exists => System.IO.File.Exists(Context.LocalPath(ServerRelativeUrl));
        public ListItem ListItemAllFields { get; }

        internal override void Refresh()
        {
            if (!Exists) throw new ServerException("File Not Found.");
        }
    }

    public class FileCollection : ClientObject, IEnumerable<File>
    {
        private readonly Folder _folder;
        private List<File> _files = new List<File>();
        internal FileCollection(Folder folder) : base(folder.Context) { _folder = folder; }

        /// <summary>Queues a file to be written; a relative or server-relative Url names it.</summary>
        public File Add(FileCreationInformation parameters)
        {
            string url = parameters.Url.Replace('\\', '/');
            if (!url.StartsWith("/") && !(Context.HostRoot.Length == 0 && Path.IsPathRooted(url))) url = _folder.ServerRelativeUrl.TrimEnd('/') + "/" + url;
            var file = new File(Context, url);
            byte[] content = parameters.Content;
            if (content == null && parameters.ContentStream != null)
                using (var m = new MemoryStream()) { parameters.ContentStream.CopyTo(m); content = m.ToArray(); }
            bool overwrite = parameters.Overwrite;
            Context.Pending.Add(() =>
            {
                string local = Context.LocalPath(url);
                if (!Directory.Exists(Path.GetDirectoryName(local))) throw new ServerException("File Not Found.");
                if (System.IO.File.Exists(local) && !overwrite) throw new ServerException("A file with the name " + url + " already exists.");
                System.IO.File.WriteAllBytes(local, content ?? new byte[0]);
            });
            _files.Add(file);
            return file;
        }

        internal override void Refresh() => _folder.Refresh();

        internal void Fill()
        {
            _files = Directory.GetFiles(Context.LocalPath(_folder.ServerRelativeUrl)).Where(f => !Path.GetFileName(f).StartsWith("."))
                .Select(f => new File(Context, _folder.ServerRelativeUrl.TrimEnd('/') + "/" + Path.GetFileName(f))).ToList();
        }

        public int Count => _files.Count;
        public IEnumerator<File> GetEnumerator() => _files.GetEnumerator();
        IEnumerator IEnumerable.GetEnumerator() => GetEnumerator();
    }

    public class FolderCollection : ClientObject, IEnumerable<Folder>
    {
        private readonly Folder _folder;
        private List<Folder> _folders = new List<Folder>();
        internal FolderCollection(Folder folder) : base(folder.Context) { _folder = folder; }

        /// <summary>Queues a folder to be created; a relative or server-relative url names it.</summary>
        public Folder Add(string url)
        {
            url = url.Replace('\\', '/');
            if (!url.StartsWith("/")) url = _folder.ServerRelativeUrl.TrimEnd('/') + "/" + url;
            var f = new Folder(Context, url.TrimEnd('/'));
            Context.Pending.Add(() =>
            {
                string local = Context.LocalPath(f.ServerRelativeUrl);
                if (!Directory.Exists(Path.GetDirectoryName(local))) throw new ServerException("File Not Found.");
                Directory.CreateDirectory(local);
            });
            _folders.Add(f);
            return f;
        }

        internal override void Refresh() => _folder.Refresh();

        internal void Fill()
        {
            _folders = Directory.GetDirectories(Context.LocalPath(_folder.ServerRelativeUrl)).Where(d => !Path.GetFileName(d).StartsWith("."))
                .Select(d => new Folder(Context, _folder.ServerRelativeUrl.TrimEnd('/') + "/" + Path.GetFileName(d))).ToList();
        }

        public int Count => _folders.Count;
        public IEnumerator<Folder> GetEnumerator() => _folders.GetEnumerator();
        IEnumerator IEnumerable.GetEnumerator() => GetEnumerator();
    }

    public partial class Folder : ClientObject
    {
        internal Folder(ClientContext context, string serverRelativeUrl) : base(context)
        {
            ServerRelativeUrl = serverRelativeUrl.Replace('\\', '/');
            Folders = new FolderCollection(this);
            Files = new FileCollection(this);
        }

        public string ServerRelativeUrl { get; }
        public string Name => Path.GetFileName(ServerRelativeUrl.TrimEnd('/'));
        /// <summary>
        /// Unlike the real Exists, which needs loading first, this checks the disk live on every
        /// read.
        /// </summary>
        public bool Exists => Directory.Exists(Context.LocalPath(ServerRelativeUrl));
        public FolderCollection Folders { get; }
        public FileCollection Files { get; }

        /// <summary>Reads the folder with its subfolders and files.</summary>
        internal override void Refresh()
        {
            if (!Exists) throw new ServerException("File Not Found.");
            Folders.Fill();
            Files.Fill();
        }
    }
}
