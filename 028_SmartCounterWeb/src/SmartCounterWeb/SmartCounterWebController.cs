using System;
using System.Collections.Generic;
using System.Linq;
using System.Net.Http;
using System.Text;
using System.Threading.Tasks;
using BelsaZo.Legacy;
using EPDM.Interop.epdm;
using Newtonsoft.Json;

namespace SmartCounterWeb
{
    /// <summary>
    /// Client of the counter web service. The service address is the setting
    /// Variables/SmartCounterWebUrl of the product (default http://localhost:5080/); the access
    /// token it hands out is kept in the setting Variables/SmartCounterWebToken.
    /// </summary>
    public class SmartCounterWebController
    {
        private const string UrlSetting = "SmartCounterWebUrl", TokenSetting = "SmartCounterWebToken";
        private readonly HttpClient client;

        public IEdmVault5 Vault { get; }
        public Company LoggedCompany { get; private set; }
        public int CounterNbrOfErrorNextValue { get; set; }

        public SmartCounterWebController(string baseUrl, IEdmVault5 vault = null)
        {
            Vault = vault;
            if (string.IsNullOrEmpty(baseUrl))
                baseUrl = ClLightLibrary.GetInstance().GetXMLSetting("Variables", UrlSetting, "http://localhost:5080/", Shared.Version, Shared.AppName);
            client = new HttpClient { BaseAddress = new Uri(baseUrl.EndsWith("/") ? baseUrl : baseUrl + "/") };
        }

        /// <summary>Gets a token when none is stored (or the stored one is refused), then reads the logged company.</summary>
        public async Task SetupController()
        {
            try
            {
                await SignIn().ConfigureAwait(false);
            }
            catch (ApiException ex) when (ex.StatusCode == 401)
            {
                RemoveStoredToken();
                await SignIn().ConfigureAwait(false);
            }
        }

        private async Task SignIn()
        {
            var token = ClLightLibrary.GetInstance().GetXMLSetting("Variables", TokenSetting, "", Shared.Version, Shared.AppName);
            if (string.IsNullOrEmpty(token))
            {
                token = await Send<string>(HttpMethod.Post, "api/token", new { User = Environment.UserName, Machine = Environment.MachineName }, false).ConfigureAwait(false);
                ClLightLibrary.GetInstance().SaveXMLSetting("Variables", TokenSetting, token, Shared.Version, Shared.AppName);
            }
            client.DefaultRequestHeaders.Remove("Authorization");
            client.DefaultRequestHeaders.TryAddWithoutValidation("Authorization", "Bearer " + token);
            LoggedCompany = await Send<Company>(HttpMethod.Get, "api/company").ConfigureAwait(false);
        }

        public static void RemoveStoredToken() =>
            ClLightLibrary.GetInstance().SaveXMLSetting("Variables", TokenSetting, "", Shared.Version, Shared.AppName);

        public Task RemoveStoredTokenAndRefresh()
        {
            RemoveStoredToken();
            return SetupController();
        }

        public Task<string> GetNextValue(string id, string autoName, bool preview, string configuration, string path, string fileName, string login) =>
            Send<string>(HttpMethod.Post, $"api/counters/{Uri.EscapeDataString(id)}/next",
                new { AutoName = autoName, Preview = preview, Configuration = configuration, Path = path, FileName = fileName, Login = login });

        public async Task<ICollection<SmartCounter>> GetAllCounter() => Loaded(await Send<List<SmartCounter>>(HttpMethod.Get, "api/counters").ConfigureAwait(false));

        public async Task<SmartCounter> GetCounterById(string id) => Loaded(await Send<SmartCounter>(HttpMethod.Get, $"api/counters/{Uri.EscapeDataString(id)}").ConfigureAwait(false));

        public async Task<SmartCounter> AddSmartCounterWeb(SmartCounter counter) => Loaded(await Send<SmartCounter>(HttpMethod.Post, "api/counters", counter).ConfigureAwait(false));

        public async Task<SmartCounter> UpdateSmartCounterWeb(SmartCounter counter) =>
            Loaded(await Send<SmartCounter>(HttpMethod.Put, $"api/counters/{Uri.EscapeDataString(counter.Id)}", counter).ConfigureAwait(false));

        public Task DeleteSmartCounterWeb(SmartCounter counter) => Send<object>(HttpMethod.Delete, $"api/counters/{Uri.EscapeDataString(counter.Id)}");

        /// <summary>Shares the counter (or gives it a new share code); the code comes back on the counter.</summary>
        public async Task ShareCounter(SmartCounter counter)
        {
            var shared = await Send<SmartCounter>(HttpMethod.Post, $"api/counters/{Uri.EscapeDataString(counter.Id)}/share");
            counter.ShareCode = shared.ShareCode;
            counter.CounterShared = shared.CounterShared;
        }

        public async Task UnshareCounter(SmartCounter counter)
        {
            await Send<object>(HttpMethod.Delete, $"api/counters/{Uri.EscapeDataString(counter.Id)}/share");
            counter.ShareCode = "";
            counter.CounterShared = false;
        }

        /// <summary>Adds the counter another company shares under this code.</summary>
        public async Task<SmartCounter> UseShareCounter(string code) => Loaded(await Send<SmartCounter>(HttpMethod.Post, $"api/shared/{Uri.EscapeDataString(code)}").ConfigureAwait(false));

        public Task<int> GetAutoCounterCount(string id, string search) =>
            Send<int>(HttpMethod.Get, $"api/counters/{Uri.EscapeDataString(id)}/autocounters/count?search={Uri.EscapeDataString(search ?? "")}");

        /// <summary>One page of per-name values, grouped by name.</summary>
        public Task<Dictionary<string, List<AutoCounters>>> GetAutoCounters(string id, int start, int pageSize, Field field, bool asc, string search) =>
            Send<Dictionary<string, List<AutoCounters>>>(HttpMethod.Get,
                $"api/counters/{Uri.EscapeDataString(id)}/autocounters?start={start}&size={pageSize}&field={field}&asc={asc}&search={Uri.EscapeDataString(search ?? "")}");

        public Task<AutoCounters> AddAutoCounter(SmartCounter counter, string name) =>
            Send<AutoCounters>(HttpMethod.Post, $"api/counters/{Uri.EscapeDataString(counter.Id)}/autocounters", new AutoCounters { CounterId = counter.Id, Name = name });

        public Task UpdateAutoCounter(AutoCounters autoCounter) => Send<object>(HttpMethod.Put, $"api/autocounters/{Uri.EscapeDataString(autoCounter.Id)}", autoCounter);

        public Task DeleteAutoCounter(AutoCounters autoCounter) => Send<object>(HttpMethod.Delete, $"api/autocounters/{Uri.EscapeDataString(autoCounter.Id)}");

        /// <summary>Sends the counters of an XML counter file to the service.</summary>
        public Task ImportXML(string xml) => Send<object>(HttpMethod.Post, "api/import", new { Xml = xml });

        /// <summary>The service's counters as an XML counter file.</summary>
        public Task<string> ExportWebToXML() => Send<string>(HttpMethod.Get, "api/export");

        private static SmartCounter Loaded(SmartCounter counter)
        {
            if (counter == null) return null;
            foreach (var sub in counter.SubCounters) sub.Modify = false;
            counter.Modify = false;
            return counter;
        }

        private static ICollection<SmartCounter> Loaded(List<SmartCounter> counters)
        {
            counters.ForEach(c => Loaded(c));
            return counters;
        }

        private async Task<T> Send<T>(HttpMethod method, string uri, object body = null, bool signedIn = true)
        {
            var request = new HttpRequestMessage(method, uri);
            if (body != null) request.Content = new StringContent(JsonConvert.SerializeObject(body), Encoding.UTF8, "application/json");
            if (!signedIn) request.Headers.Authorization = null;
            using (var response = await client.SendAsync(request).ConfigureAwait(false))
            {
                var text = await response.Content.ReadAsStringAsync().ConfigureAwait(false);
                if (!response.IsSuccessStatusCode)
                    throw new ApiException($"The counter service answered {(int)response.StatusCode} {response.ReasonPhrase}.", (int)response.StatusCode, text);
                return string.IsNullOrEmpty(text) ? default(T) : JsonConvert.DeserializeObject<T>(text);
            }
        }
    }
}
