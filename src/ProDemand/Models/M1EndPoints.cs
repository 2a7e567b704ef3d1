using Newtonsoft.Json;
using System;
using System.Collections.Generic;
using System.IO;

namespace ProDemand.Models
{
    /// <summary>
    /// A discovery: the names it asks for (ParametersLookup) and, once answered, the address of
    /// each name. Only the answered endpoints go to JSON.
    /// </summary>
    [JsonObject(MemberSerialization.OptIn)]
    public class M1EndPoints
    {
        public readonly string auth_token_lookup = "auth_token";
        public readonly string token_refresh = "token_refresh";
        public readonly string update_auth_token = "update_auth_token";
        public readonly string intent_script = "intent_script";

        [JsonProperty]
        public List<EndPoint> endpoints { get; set; } = new List<EndPoint>();

        public RequestParameters ParametersLookup { get; }

        public M1EndPoints() : this(false, false)
        {
        }

        /// <summary>
        /// The auth discovery asks for the three token endpoints, the intent discovery for the
        /// intent script of the ProDemand or ShopKey product.
        /// </summary>
        public M1EndPoints(bool isAuth, bool isShopKey)
        {
            string names = isAuth ? string.Join(",", auth_token_lookup, token_refresh, update_auth_token) : intent_script;
            ParametersLookup = new RequestParameters().Add("names", names).Add("product", isShopKey ? "shopkey" : "prodemand");
        }

        /// <summary>
        /// Null when the discovery did not answer that name.
        /// </summary>
        public string GetEndPointUriByName(string name)
        {
            EndPoint ep = endpoints.Find(e => e.name == name);
            return ep == null ? null : ep.uri;
        }

        /// <summary>
        /// Null for a missing, empty or unreadable file, so the caller discovers again.
        /// </summary>
        public static T ReadFromJsonFile<T>(string filePath) where T : class
        {
            try
            {
                return JsonConvert.DeserializeObject<T>(File.ReadAllText(filePath));
            }
            catch (Exception)
            {
                return null;
            }
        }

        public static void WriteToJsonFile<T>(string filePath, T objectToWrite, bool append = false, bool indented = false)
        {
            string json = JsonConvert.SerializeObject(objectToWrite, indented ? Formatting.Indented : Formatting.None);
            using (var writer = new StreamWriter(filePath, append))
            {
                writer.Write(json);
            }
        }

        public class EndPoint
        {
            public string name { get; set; }
            public string uri { get; set; }
        }
    }
}
