using ProDemand;
using ProDemand.Models;
using RestSharp;
using System;
using System.IO;
using System.Net;
using System.Security.Cryptography;
using System.Text;
using System.Text.RegularExpressions;
using Xunit;

namespace ProDemand.Tests
{
    /// <summary>
    /// The rules ProDemand's jobs rest on: the service's answers, the Digest header, the saved
    /// endpoint files, request equality and the intent page.
    /// </summary>
    public class RulesTests
    {
        private static HttpResponseException Refusal(HttpStatusCode status, string content, string description = null)
        {
            var response = new RestResponse { StatusCode = status, Content = content, StatusDescription = description };
            return Assert.Throws<HttpResponseException>(() => new APIRequests().validateResponse(response));
        }

        [Fact]
        public void ValidateResponseTurnsEachStatusIntoTheRightError()
        {
            Assert.True(new APIRequests().validateResponse(new RestResponse { StatusCode = HttpStatusCode.OK }));

            var notFound = Refusal(HttpStatusCode.NotFound, "{\"message\":\"ignored\"}", "Not Found");
            Assert.Equal("404", notFound.http_status_code);
            Assert.Equal("NotFound", notFound.error);
            Assert.Equal("Not Found", notFound.Message);

            string body = "{\"http_status_code\":\"401\",\"error\":\"invalid_client\",\"message\":\"Bad digest\"}";
            var unauthorized = Refusal(HttpStatusCode.Unauthorized, body);
            Assert.Equal("401", unauthorized.http_status_code);
            Assert.Equal("invalid_client", unauthorized.error);
            Assert.Equal("Bad digest", unauthorized.Message);

            Assert.Equal("invalid_grant", Refusal(HttpStatusCode.BadRequest, "{\"error\":\"invalid_grant\",\"message\":\"m\"}").error);
            Assert.Equal("server", Refusal(HttpStatusCode.InternalServerError, "{\"error\":\"server\",\"message\":\"m\"}").error);

            var empty = Refusal(HttpStatusCode.InternalServerError, "");
            Assert.Null(empty.http_status_code);

            // A refusal whose body is empty or not JSON still gives its status.
            Assert.Equal("401", Refusal(HttpStatusCode.Unauthorized, "").http_status_code);
            var html = Refusal(HttpStatusCode.BadRequest, "<html>Bad Request</html>", "Bad Request");
            Assert.Equal("400", html.http_status_code);
            Assert.Equal("BadRequest", html.error);
            Assert.Equal("Bad Request", html.Message);
        }

        private static string Md5(string text)
        {
            using (var md5 = MD5.Create())
                return BitConverter.ToString(md5.ComputeHash(Encoding.UTF8.GetBytes(text))).Replace("-", "");
        }

        [Fact]
        public void DigestHeaderCarriesAResponseThatCanBeRecomputed()
        {
            var client = new RestClient("https://localhost:5001/auth/token");
            var request = new RestRequest(Method.POST);
            new TokenManagement(new UserCredentials("shop1", "secret")).CreateDigestAuthenticator().Authenticate(client, request);

            string header = (string)request.Parameters.Find(p => p.Name == "Authorization").Value;
            Func<string, string> field = name => Regex.Match(header, name + "=\"([^\"]*)\"").Groups[1].Value;
            Assert.StartsWith("Digest ", header);
            Assert.Equal("shop1", field("username"));
            Assert.Equal("/auth/token", field("uri"));

            string expected = Md5(Md5("shop1:" + field("realm") + ":secret") + ":" + field("nonce") + ":" + Md5("POST:/auth/token"));
            Assert.Equal(expected, field("response"));
        }

        [Fact]
        public void EndPointFilesRoundTripAndAMissingOrCorruptFileReadsAsNull()
        {
            string path = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") + ".json");
            var saved = new M1EndPoints();
            saved.endpoints.Add(new M1EndPoints.EndPoint { name = saved.intent_script, uri = "https://localhost/intent.js" });
            M1EndPoints.WriteToJsonFile(path, saved, false, true);

            Assert.Equal("https://localhost/intent.js", M1EndPoints.ReadFromJsonFile<M1EndPoints>(path).GetEndPointUriByName(saved.intent_script));

            File.WriteAllText(path, "{ not json");
            Assert.Null(M1EndPoints.ReadFromJsonFile<M1EndPoints>(path));
            File.Delete(path);
            Assert.Null(M1EndPoints.ReadFromJsonFile<M1EndPoints>(path));
        }

        private static IntentRequest Request(string model, string tab)
        {
            var request = new IntentRequest { initialTab = tab };
            request.vehicle.year = "2015";
            request.vehicle.make = "Ford";
            request.vehicle.model = model;
            return request;
        }

        [Fact]
        public void IntentRequestsCompareByVehicleAndTab()
        {
            Assert.Equal(Request("F-150", "Parts"), Request("F-150", "Parts"));
            Assert.Equal(Request("F-150", "Parts"), ((Intents.IIntentType)new IntentTypes.PartsAndLaborIntentType(Request("F-150", "Parts"))).M1Intent);
            Assert.NotEqual(Request("F-150", "Parts"), Request("Focus", "Parts"));
            Assert.NotEqual(Request("F-150", "Parts"), Request("F-150", "Labor"));
            Assert.False(Request("F-150", "Parts").Equals(null));
        }

        [Fact]
        public void IntentPageCarriesTheIdActionNameAndData()
        {
            string html = new HtmlHelper("https://localhost/intent.js", "{\"initialTab\":\"Parts\"}", "prodemand.partsandlabor", "PartsAndLabor").GetFormattedHtml();

            Assert.Contains("<script src = \"https://localhost/intent.js\"></script>", html);
            Assert.Contains("var data={\"initialTab\":\"Parts\"};", html);
            Assert.Contains("new window.ShopIntegration.Intent('PartsAndLabor','prodemand.partsandlabor' , data,", html);
        }
    }
}
