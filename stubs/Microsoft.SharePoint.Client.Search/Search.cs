// Stand-in for the document server's search client (Microsoft.SharePoint.Client.Search.Query): a
// plain one over the sites kept in folders (see Microsoft.SharePoint.Client). A query for sites
// (contentclass:STS_Site) lists the site folders in the sites folder of the host (of the context's folder, for a file: URL); each row gives the
// site's Path (its URL) and Title (its folder name). Other queries find nothing.
using System;
using System.Collections;
using System.Collections.Generic;
using System.IO;
using System.Linq;

namespace Microsoft.SharePoint.Client.Search.Query
{
    public class KeywordQuery : ClientObject
    {
        public KeywordQuery(ClientContext context) : base(context) { }
        public string QueryText { get; set; }
    }

    public class ResultTable
    {
        internal ResultTable(List<IDictionary<string, object>> rows) { ResultRows = rows; }
        public IEnumerable<IDictionary<string, object>> ResultRows { get; }
        public int RowCount => ResultRows.Count();
    }

    public class ResultTableCollection : IEnumerable<ResultTable>
    {
        private readonly List<ResultTable> _tables;
        internal ResultTableCollection(List<ResultTable> tables) { _tables = tables; }
        public ResultTable this[int index] => _tables[index];
        public int Count => _tables.Count;
        public IEnumerator<ResultTable> GetEnumerator() => _tables.GetEnumerator();
        IEnumerator IEnumerable.GetEnumerator() => GetEnumerator();
    }

    public class SearchExecutor : ClientObject
    {
        public SearchExecutor(ClientContext context) : base(context) { }

        /// <summary>The result is filled when the context's query is executed.</summary>
        public ClientResult<ResultTableCollection> ExecuteQuery(KeywordQuery query)
        {
            var result = new ClientResult<ResultTableCollection>();
            Context.Pending.Add(() =>
            {
                var rows = new List<IDictionary<string, object>>();
                if ((query.QueryText ?? "").IndexOf("STS_Site", StringComparison.OrdinalIgnoreCase) >= 0)
                {
                    var uri = new Uri(Context.Url);
                    string sitesRoot = uri.IsFile ? Path.Combine(Context.LocalPath(Context.Web.ServerRelativeUrl), "sites") : Context.LocalPath("/sites");
                    if (Directory.Exists(sitesRoot))
                        foreach (var d in Directory.GetDirectories(sitesRoot).OrderBy(x => x))
                        {
                            string url = uri.IsFile ? new Uri(d).ToString() : uri.GetLeftPart(UriPartial.Authority) + "/sites/" + Uri.EscapeDataString(Path.GetFileName(d));
                            rows.Add(new Dictionary<string, object> { ["Path"] = url, ["Title"] = Path.GetFileName(d) });
                        }
                }
                result.Value = new ResultTableCollection(new List<ResultTable> { new ResultTable(rows) });
            });
            return result;
        }
    }
}
