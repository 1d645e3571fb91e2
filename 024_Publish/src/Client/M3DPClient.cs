using System.Net;
using Newtonsoft.Json;
using Newtonsoft.Json.Linq;
using RestSharp;
using Publish.Properties;

namespace Publish.Client
{
    /// <summary>
    /// Client of the 3D viewer's players server (Settings.m3dp_api): signs in with the account,
    /// then creates, reads and updates the players that show a converted document.
    /// </summary>
    public class M3DPClient
    {
        public class PlayerPublication
        {
            [JsonProperty("pubCode")] public string PubCode { get; set; }
        }

        public class Player
        {
            [JsonProperty("id")] public string Id { get; set; }
            [JsonProperty("publication")] public PlayerPublication Publication { get; set; }
        }

        private readonly RestClient client = new RestClient(Settings.Default.m3dp_api);
        private readonly string token;

        /// <summary>The answer to the sign-in: OK with a token, Unauthorized for a wrong login; null when the server can't be reached.</summary>
        public IRestResponse TokenResponse { get; }

        public M3DPClient(string login, string password)
        {
            var request = new RestRequest("token", Method.POST);
            request.AddJsonBody(new { login, password });
            IRestResponse response = client.Execute(request);
            if (response.ResponseStatus != ResponseStatus.Completed)
                return;
            TokenResponse = response;
            if (response.StatusCode == HttpStatusCode.OK)
                token = (string)JObject.Parse(response.Content)["access_token"];
        }

        private RestRequest Request(string resource, Method method)
        {
            var request = new RestRequest(resource, method);
            request.AddHeader("Authorization", "Bearer " + token);
            return request;
        }

        /// <summary>A new player of the converted document; null when the server refuses it.</summary>
        public Player CreateSimplePlayer(string documentId, string name, out IRestResponse response)
        {
            var request = Request("players", Method.POST);
            request.AddJsonBody(new { documentId, name });
            response = client.Execute(request);
            return response.StatusCode == HttpStatusCode.OK ? JsonConvert.DeserializeObject<Player>(response.Content) : null;
        }

        /// <summary>The player as JSON; null when the server has none.</summary>
        public string GetPlayer(string playerId, out IRestResponse response)
        {
            response = client.Execute(Request("players/" + playerId, Method.GET));
            return response.StatusCode == HttpStatusCode.OK ? response.Content : null;
        }

        /// <summary>Stores the player given as JSON for its owner; the stored player as JSON, or null when refused.</summary>
        public string SetPlayer(string playerJson, string owner, out IRestResponse response)
        {
            var request = Request("players/" + (string)JObject.Parse(playerJson)["id"], Method.PUT);
            request.AddQueryParameter("owner", owner);
            request.AddParameter("application/json", playerJson, ParameterType.RequestBody);
            response = client.Execute(request);
            return response.StatusCode == HttpStatusCode.OK ? response.Content : null;
        }
    }
}
