using System.Net;
using Newtonsoft.Json.Linq;
using RestSharp;
using Publish.Properties;

namespace Publish.Client
{
    /// <summary>Client of the CAD conversion server (Settings.cadconverter_api) that turns a packed model into a viewer document.</summary>
    public class CadConverterClient
    {
        private readonly RestClient client = new RestClient(Settings.Default.cadconverter_api);

        /// <summary>Sends the packed file; the ID of the converted document, or null when refused.</summary>
        public string UploadFileToDataKit(string name, string filePath, out IRestResponse response)
        {
            var request = new RestRequest("documents", Method.POST);
            request.AddParameter("name", name);
            request.AddFile("file", filePath);
            response = client.Execute(request);
            return response.StatusCode == HttpStatusCode.OK ? (string)JObject.Parse(response.Content)["id"] : null;
        }
    }
}
