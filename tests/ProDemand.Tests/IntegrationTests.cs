using ProDemand.Intents;
using ProDemand.Models;
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Windows.Forms;
using Xunit;

namespace ProDemand.Tests
{
    /// <summary>
    /// Discovery, intents, transfer, closing and tokens through integration as a shop calls it,
    /// with the COM request and response, against the stand-in (users in stubs/users.txt). Needs a
    /// display: xvfb-run.
    /// </summary>
    public class IntegrationTests : IDisposable
    {
        public IntegrationTests()
        {
            Properties.Settings.Default.DiscoveryDate = DateTime.MinValue;
        }

        public void Dispose()
        {
            foreach (Form form in Application.OpenForms.Cast<Form>().ToList())
                form.Close();
        }

        private static IntentRequest Request(string year = "2015")
        {
            var request = new IntentRequest { initialTab = "Parts" };
            request.vehicle.year = year;
            request.vehicle.make = "Ford";
            request.vehicle.model = "F-150";
            return request;
        }

        private static integration Started(string user)
        {
            var shop = new integration(user, user + "-secret");
            Assert.True(shop.InitIntegration());
            return shop;
        }

        private static IntentWindow[] Windows()
        {
            return Application.OpenForms.OfType<IntentWindow>().ToArray();
        }

        /// <summary>
        /// Runs the action and closes each dialog it shows, giving back their titles.
        /// </summary>
        private static List<string> Dialogs(Action action)
        {
            var titles = new List<string>();
            var timer = new Timer { Interval = 100 };
            timer.Tick += (sender, e) =>
            {
                foreach (Form form in Application.OpenForms.Cast<Form>().Where(f => f.Modal).ToList())
                {
                    titles.Add(form.Text);
                    form.Close();
                }
            };
            timer.Start();
            try { action(); }
            finally { timer.Dispose(); }
            return titles;
        }

        [Fact]
        public void InitIntegrationDiscoversBothSetsAndReusesTheSavedFilesTheSameDay()
        {
            string endPoints = AppDomain.CurrentDomain.BaseDirectory + Properties.Settings.Default.EndPoints;
            string authEndPoints = AppDomain.CurrentDomain.BaseDirectory + Properties.Settings.Default.EndPointsAuth;
            File.Delete(endPoints);
            File.Delete(authEndPoints);

            Started("shop");
            var auth = M1EndPoints.ReadFromJsonFile<M1EndPoints>(authEndPoints);
            Assert.Equal("https://localhost:5443/prodemand/auth/auth_token", auth.GetEndPointUriByName(auth.auth_token_lookup));
            var saved = M1EndPoints.ReadFromJsonFile<M1EndPoints>(endPoints);
            Assert.Equal("https://localhost:5443/prodemand/api/intent_script", saved.GetEndPointUriByName(saved.intent_script));

            saved.endpoints[0].uri = "https://localhost:5443/saved/intent.js";
            M1EndPoints.WriteToJsonFile(endPoints, saved, false, true);
            Started("shop").StartIntegration(Request(), IntentFactory.Intents.PartsAndLabor);
            Assert.Contains("<script src = \"https://localhost:5443/saved/intent.js\">", Windows().Single().Html);
        }

        [Fact]
        public void StartIntegrationOpensTheIntentsWindowAndAChangedRequestReplacesIt()
        {
            var shop = Started("tech");
            Assert.Empty(Dialogs(() => shop.StartIntegration(Request(), IntentFactory.Intents.PartsAndLabor)));
            IntentWindow partsAndLabor = Windows().Single();
            Assert.Equal(770, partsAndLabor.Width);
            Assert.Equal(600, partsAndLabor.Height);
            Assert.Contains("new window.ShopIntegration.Intent('PartsAndLabor','prodemand.partsandlabor' ,", partsAndLabor.Html);
            Assert.Contains("\"model\":\"F-150\"", partsAndLabor.Html);

            shop.StartIntegration(Request(), IntentFactory.Intents.VehicleResolver);
            IntentWindow resolver = Windows().Single();
            Assert.NotSame(partsAndLabor, resolver);
            Assert.Equal(500, resolver.Height);
            Assert.Equal(500, resolver.MaximumSize.Height);
            Assert.Contains("'VehicleResolver','prodemand.vehicleresolver'", resolver.Html);
        }

        [Fact]
        public void RefusalsAndBadRequestsAreShownAsDialogs()
        {
            var noGrant = Started("none");
            Assert.Equal(new[] { "ProDemand Error access_denied 401" }, Dialogs(() => noGrant.StartIntegration(Request(), IntentFactory.Intents.BulletinList)));
            Assert.Equal(new[] { "Intent validation error" }, Dialogs(() => noGrant.StartIntegration(Request(""), IntentFactory.Intents.PartsAndLabor)));
            Assert.Empty(Windows());

            var wrongPassword = new integration("shop", "wrong");
            Assert.True(wrongPassword.InitIntegration());
            Assert.Equal(new[] { "ProDemand Error invalid_client 401" }, Dialogs(() => wrongPassword.StartIntegration(Request(), IntentFactory.Intents.PartsAndLabor)));
        }

        [Fact]
        public void TransferReachesTheShopOnceAndItsVehicleGoesIntoTheNextRequest()
        {
            var shop = Started("shop");
            var received = new List<APITransferResponse>();
            shop.oDataTransfer.OnDataTransfer += (sender, e) => received.Add(e.data);
            shop.StartIntegration(Request(), IntentFactory.Intents.VehicleResolver);

            Windows().Single().OnTransfer("{\"resolvedvehicle\":{\"vehicleInformation\":{\"vin\":\"1FTFW1EF5FFA00001\",\"qualifiers\":{\"year\":\"2015\",\"make\":\"Ford\",\"model\":\"F-150\"}}},"
                + "\"parts\":[{\"level\":[\"Brakes\"],\"data\":[{\"name\":\"Pad\",\"item\":{\"partNo\":\"BP-1\",\"price\":\"42.50\"},\"levels\":[\"Front\"]}]}],"
                + "\"labor\":[{\"data\":[{\"name\":\"Replace pads\",\"item\":{\"laborTime\":\"1.5\"}}]}]}");

            var log = new StringWriter();
            var listener = new System.Diagnostics.TextWriterTraceListener(log);
            System.Diagnostics.Trace.Listeners.Add(listener);
            Windows().Single().LogError("{\"message\":\"vehicle not found\"}");
            System.Diagnostics.Trace.Listeners.Remove(listener);
            listener.Flush();
            Assert.Contains("vehicle not found", log.ToString());

            APITransferResponse data = received.Single();
            Assert.Equal("BP-1", data.parts[0].data[0].item.partNo);
            Assert.Equal("1.5", data.labor[0].data[0].item.laborTime);
            var next = Request();
            next.vehicleInformation = data.resolvedvehicle;
            Assert.Equal("1FTFW1EF5FFA00001", next.vehicleInformation.vehicleInformation.vin);
            Assert.Equal("F-150", next.vehicleInformation.vehicleInformation.qualifiers.model);
        }

        [Fact]
        public void TheSameRequestShowsTheOpenWindowAndClosingItEndsTheIntent()
        {
            var shop = Started("shop");
            shop.CloseIntegration();
            shop.StartIntegration(Request(), IntentFactory.Intents.PartsAndLabor);
            IntentWindow first = Windows().Single();
            shop.StartIntegration(Request(), IntentFactory.Intents.PartsAndLabor);
            Assert.Same(first, Windows().Single());

            first.Close();
            Assert.Empty(Windows());
            shop.StartIntegration(Request(), IntentFactory.Intents.PartsAndLabor);
            Assert.NotSame(first, Windows().Single());
        }

        [Fact]
        public void RefreshTokenReplacesTheToken()
        {
            var shop = Started("shop");
            shop.StartIntegration(Request(), IntentFactory.Intents.PartsAndLabor);
            var info = (integrationInfo)typeof(integration).GetField("integration_info", BindingFlags.NonPublic | BindingFlags.Instance).GetValue(shop);
            TokenResponse before = info.tm.M1Token;

            Assert.Empty(Dialogs(shop.RefreshToken));
            Assert.NotEqual(before.access_token, info.tm.M1Token.access_token);
            Assert.NotEqual(before.refresh_token, info.tm.M1Token.refresh_token);
        }
    }
}
