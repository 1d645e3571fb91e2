using System;
using System.IO;
using System.Linq;
using System.Security.Cryptography.X509Certificates;
using System.Text;
using System.Text.RegularExpressions;
using System.Threading.Tasks;
using System.Xml;
using EPDM.Interop.epdm;
using Microsoft.SharePoint.Client;
using myPDMStandard2013;

namespace Publish
{
    /// <summary>What the Publish action and its windows share: the vault and Standard in use, the document server's sign-in and folders, and small helpers.</summary>
    public static class PublishShared
    {
        public static EdmVault5 PDMVault { get; set; }
        public static Standard Standard { get; set; }

        /// <summary>
        /// The app-only token for the document server: the application (appId) of the tenant signs
        /// in with its certificate, found by its thumbprint in the user's or the machine's personal
        /// store. The sign-in service is not rebuilt: the token names the application, the
        /// certificate and the server, for ten minutes.
        /// </summary>
        public static Task<string> GetAccessToken(string appId, string certificateThumbprint, string sharePointUrl, string tenantId)
        {
            return Task.Run(() =>
            {
                X509Certificate2 certificate = FindCertificate(certificateThumbprint);
                if (certificate == null)
                    throw new InvalidOperationException("No certificate with the thumbprint " + certificateThumbprint + " in the personal stores.");
                long now = DateTimeOffset.UtcNow.ToUnixTimeSeconds();
                string header = "{\"alg\":\"none\",\"typ\":\"JWT\",\"x5t\":\"" + Base64Url(certificate.GetCertHash()) + "\"}";
                string payload = "{\"tid\":\"" + tenantId + "\",\"appid\":\"" + appId + "\",\"aud\":\"" + new Uri(sharePointUrl).GetLeftPart(UriPartial.Authority) + "\",\"nbf\":" + now + ",\"exp\":" + (now + 600) + "}";
                return Base64Url(Encoding.UTF8.GetBytes(header)) + "." + Base64Url(Encoding.UTF8.GetBytes(payload)) + ".";
            });
        }

        private static X509Certificate2 FindCertificate(string thumbprint)
        {
            foreach (StoreLocation location in new[] { StoreLocation.CurrentUser, StoreLocation.LocalMachine })
            {
                X509Store store = new X509Store(StoreName.My, location);
                try
                {
                    store.Open(OpenFlags.ReadOnly);
                    X509Certificate2Collection found = store.Certificates.Find(X509FindType.FindByThumbprint, (thumbprint ?? "").Replace(" ", ""), false);
                    if (found.Count > 0)
                        return found[0];
                }
                finally
                {
                    store.Close();
                }
            }
            return null;
        }

        private static string Base64Url(byte[] data) => Convert.ToBase64String(data).TrimEnd('=').Replace('+', '-').Replace('/', '_');

        /// <summary>
        /// A context of the site: the site URL given (absolute, or relative to the server's URL), or
        /// the server's URL itself. The token is what the real server asks of each request; the
        /// folder-backed stand-in of the server asks none.
        /// </summary>
        public static ClientContext GetSharePointContextWithToken(string accessToken, string sharePointUrl, string site = "")
        {
            string url = sharePointUrl;
            if (!string.IsNullOrWhiteSpace(site))
                url = Uri.IsWellFormedUriString(site, UriKind.Absolute) ? site : sharePointUrl.TrimEnd('/') + "/" + site.TrimStart('/');
            return new ClientContext(url);
        }

        /// <summary>
        /// The tools' settings file of that name, as the library keeps it in the user's data folder
        /// (taken from the library's own copy when it isn't there yet); null when it can't be read.
        /// </summary>
        public static XmlDocument GetXMLSettings(string fileName)
        {
            try
            {
                StreamWriter log = null;
                string folder = Standard.mcIO.GetUserDataFolderPath2(string.Empty, "myCADpassport", ref log);
                string path = Path.Combine(folder, fileName);
                if (!System.IO.File.Exists(path))
                {
                    Directory.CreateDirectory(folder);
                    Standard.mcmyCAD.ExtractXmlFromRessources(folder);
                }
                XmlDocument doc = new XmlDocument();
                doc.Load(path);
                return doc;
            }
            catch (Exception ex)
            {
                Standard?.myCAD_WriteErrInLog(ex);
                return null;
            }
        }

        public static void RemoveTempFolder(string folder)
        {
            if (Directory.Exists(folder))
                Directory.Delete(folder, true);
        }

        /// <summary>
        /// Finds or creates, under the folder, each folder of the path (separated by \ or /).
        /// folders gets the chain from the first level to the deepest; on failure the message says why.
        /// </summary>
        public static bool CreateSPFoldersFromPath(Standard standard, ClientContext context, Folder parent, string path, out Folder[] folders, out string errMsg)
        {
            var chain = new System.Collections.Generic.List<Folder>();
            errMsg = "";
            try
            {
                Folder current = parent;
                foreach (string name in path.Split(new[] { '\\', '/' }, StringSplitOptions.RemoveEmptyEntries))
                {
                    context.Load(current, f => f.Folders);
                    context.ExecuteQuery();
                    Folder next = current.Folders.FirstOrDefault(f => string.Equals(f.Name, name, StringComparison.OrdinalIgnoreCase));
                    if (next == null)
                    {
                        next = current.Folders.Add(name);
                        context.Load(next);
                        context.ExecuteQuery();
                    }
                    chain.Add(next);
                    current = next;
                }
            }
            catch (Exception ex)
            {
                errMsg = ex.Message;
                standard?.myCAD_WriteErrInLog(ex);
                folders = chain.ToArray();
                return false;
            }
            folders = chain.ToArray();
            return true;
        }

        /// <summary>The internal name of the list's column whose title or internal name is the name; "" when it has none.</summary>
        public static string ContainsField(List list, string name)
        {
            Field field = list.Fields.FirstOrDefault(f => f.Title == name || f.InternalName == name);
            return field?.InternalName ?? "";
        }

        /// <summary>The name with only letters, digits and underscores, as a column's internal name.</summary>
        public static string RemoveSpecialCharacters(string name) => Regex.Replace(name ?? "", "[^A-Za-z0-9_]", "");
    }
}
