/*
 * COM-visible entry point that a host program drives to open ProDemand intent windows against the
 * M1 services. The constructor builds the shared integrationInfo (request runner, endpoint
 * lookups, credentials), and InitIntegration must run next: it creates the TokenManagement and
 * loads the API and auth endpoint lists, either from cached JSON files (when discovery already ran
 * today) or from the network. StartIntegration then validates the request, fetches a digest token,
 * upgrades it through the grant update call, and either creates a new intent window or shows the
 * open one again. InitIntegration, StartIntegration, RefreshToken and UpdateToken show
 * HttpResponseException as a warning box instead of passing it on, while CloseIntegration
 * rethrows.
 */
using ProDemand.Intents;
using ProDemand.Models;
using System;
using System.Security.Permissions;
using System.Runtime.InteropServices;
using System.Windows.Forms;
using Newtonsoft.Json;
using RestSharp;
using System.Net;
using System.Collections.Generic;
using static ProDemand.Intents.IntentFactory;

namespace ProDemand
{
    [ComVisible(true)]
    [PermissionSet(SecurityAction.Demand, Name = "FullTrust")]

    public class integration
    {
        // Evolution
        private IntentFactory factory;
        /// <summary>
        /// The open intent window. It is replaced when the intent kind or the request changes, and
        /// closed on termination or by CloseIntegration.
        /// </summary>
        private IIntent intent;

        // M1 Data Transfer
        public M1DataTransfer oDataTransfer;

        private bool disposed = false;
        /// <summary>
        /// The trailing slash lets IntentDiscovery form the discovery URL as baseURI +
        /// apiDiscoveryService. authURI below is built the same way for AuthDiscovery.
        /// </summary>
        private String baseURI = Properties.Settings.Default.baseURI + "/";
        private String authURI = Properties.Settings.Default.authURI + "/";
        private String apiDiscoveryService = Properties.Settings.Default.apiDiscoveryService;

        private integrationInfo integration_info;
        /// <summary>
        /// Intent kind of the open window, which StartIntegration compares against the requested
        /// kind.
        /// </summary>
        private Intents.IntentFactory.Intents intent_current;

        /// <summary>
        /// Date of the last discovery run. When it equals today and the cached files load, both
        /// discoveries skip the network.
        /// </summary>
        DateTime lastSavedDiscoveryDate;

        /// <summary>
        /// Builds the shared state only. No network call is made here, and integration_info.tm
        /// stays unset until InitIntegration.
        /// </summary>
        public integration(String userId, String userPassword, bool isShopKey=false)
        {
            // API.
            integration_info = new integrationInfo(isShopKey);
            integration_info.oM1 = new APIRequests();
            integration_info.M1EndPointsLookup = new M1EndPoints();
            integration_info.M1AuthEndPointsLookup = new M1EndPoints(true, false);

            integration_info.uc = new UserCredentials(userId, userPassword);

            // M1 Data Transfer.
            oDataTransfer = new M1DataTransfer();
        }

        /// <summary>
        /// Forwards the event payload to the shared M1DataTransfer.
        /// </summary>
        public void oDataTransfer_OnDataTransfer(object sender, DataTransferEventArgs e)
        {
            oDataTransfer.Transfer(e.data);
        }

        // SHOP.
        public bool InitIntegration()
        {
            // Dictated by Integration Owner.

            try
            {
                // If reading the saved date throws NullReferenceException, MinValue is used. Its
                // date never equals today, so both discoveries then go to the network.
                try
                {
                    lastSavedDiscoveryDate = Properties.Settings.Default.DiscoveryDate;
                } 
                catch(NullReferenceException)
                {
                    lastSavedDiscoveryDate = DateTime.MinValue;
                }
                
                // getToken, refreshToken and updateAuthToken all call into integration_info.tm, so
                // it must exist before any of them runs.
                integration_info.tm = new TokenManagement(integration_info.uc);
                IntentDiscovery();
                // The date is saved only after both discoveries return without throwing. If either
                // throws HttpResponseException, the old date stays and discovery repeats on the
                // next call.
                AuthDiscovery();
                Properties.Settings.Default.DiscoveryDate = DateTime.Today;
                Properties.Settings.Default.Save();
                return true;
            }
            catch (HttpResponseException ex)
            {
                // The title shows the error text and status code, which are empty unless the
                // exception was built from an M1HttpServerError.
                MessageBox.Show(string.Format("{0}", ex.Message), string.Format("ProDemand Error {0} {1}", ex.error, ex.http_status_code), MessageBoxButtons.OK, MessageBoxIcon.Warning);
                return false;
            }
        }

        // SHOP.
        public void CloseIntegration()
        {
            // Dictated by Integration Owner.

            try
            {
                // The null-conditional makes closing before any intent exists do nothing.
                intent?.Close();
            }
            catch (Exception e)
            {
                throw e;
            }
        }

        #region StartIntegration 

        // SHOP.
        public void StartIntegration(IntentRequest intentData, IntentFactory.Intents showIntent)
        {
            // Dictated by Integration Owner.
            try {
                // Validation runs before any network call, so bad data never costs a token
                // request.
                ValidateIntentData(intentData, showIntent);

                // Get A Token.
                getToken();
                // Update To Digest.
                updateAuthToken();

                // Create Evo Object, Show Evo.
                if (factory == null || intent_current != showIntent || IsIntentRequestChanged(intentData))
                {
                    // This branch is reached on first use, after termination, on a new intent
                    // kind, or on a changed request. A previous window is closed only when factory
                    // is non-null, because IntentTerminated clears factory.
                    if (factory != null)
                        intent.Close(); // Clean Up the intent
                                        
                    intent_current = showIntent;   

                    // Evolution
                    factory = new IntentFactory();
                    // The handler is attached before Show, so if this window terminates, factory
                    // is cleared and the next start rebuilds the intent.
                    intent = factory.CreateIntent(intentData, integration_info, showIntent);
                    intent.IntentTerminated += IntentTerminated;
                    // Only a newly created intent receives oDataTransfer; a reused intent is shown
                    // with the parameterless overload.
                    intent.Show(oDataTransfer);
                }
                else
                    intent.Show();
            }
            catch (HttpResponseException ex)
            {
                MessageBox.Show(string.Format("{0}", ex.Message), string.Format("ProDemand Error {0} {1}", ex.error, ex.http_status_code), MessageBoxButtons.OK, MessageBoxIcon.Warning);
            }
            catch (DataValidationException ex)
            {
                // Validation failures get a fixed title, and their message is always the generic
                // text from ValidateIntentData's catch.
                MessageBox.Show(string.Format("{0}", ex.Message), string.Format("Intent validation error"), MessageBoxButtons.OK, MessageBoxIcon.Warning);
            }
        }

        /// <summary>
        /// Equality comes from IntentRequest.Equals. This is only evaluated after the factory null
        /// check has passed.
        /// </summary>
        bool IsIntentRequestChanged(IntentRequest intentData)
        {
            // Compares the new IntentRequest object to that last open.
            // If the stored value is not an IntentRequest, the cast gives null and the new request
            // is compared against null.
            IntentRequest origRequest = intent.intent_type.M1Intent as ProDemand.Models.IntentRequest;
            return !intentData.Equals(origRequest);
        }

        /// <summary>
        /// Runs when the intent raises IntentTerminated: it closes the intent and clears factory,
        /// so the next StartIntegration creates a new one instead of reshowing.
        /// </summary>
        private void IntentTerminated(object sender, EventArgs e)
        {
            CloseIntegration();
            factory = null;
        }

        private void ValidateIntentData(IntentRequest ir, IntentFactory.Intents showIntent)
        {
            // The catch rewraps every failure into one generic message, including both explicit
            // throws and any NullReferenceException from a missing vehicle or field, so the
            // specific texts never reach the caller. Example: a null vehicle passes for
            // VehicleResolver but becomes the generic error for any other intent.
            try
            {
                if (ir == null)
                    throw new DataValidationException("Missing intent data.");
           
                // VehicleResolver skips the year/make/model check because of the short-circuit;
                // for other intents, an empty string in any of the three fails.
                if (showIntent != IntentFactory.Intents.VehicleResolver &&
                   (ir.vehicle.year.Length <= 0 || ir.vehicle.make.Length <= 0 || ir.vehicle.model.Length <= 0)) { 
                    throw new DataValidationException("Invalid vehicle parameter (Year,Make,Model).");
                }
            }
            catch (Exception)    
            {
                throw new DataValidationException(string.Format("Invalid intent data.{0} Missing or incorrect vehicle selected.", Environment.NewLine));
            }                     
        }
        
        #endregion

        /// <summary>
        /// Public wrapper that shows HTTP errors in a message box instead of throwing.
        /// </summary>
        public void RefreshToken()
        {
            try
            {
                refreshToken();
            }
            catch(HttpResponseException ex)
            {
                MessageBox.Show(string.Format("{0}", ex.Message), string.Format("ProDemand Error {0} {1}", ex.error, ex.http_status_code), MessageBoxButtons.OK, MessageBoxIcon.Warning);
            }
            finally { }
        }

        public void UpdateToken()
        {
            try
            {
                updateAuthToken();
            }
            catch (HttpResponseException ex)
            {
                MessageBox.Show(string.Format("{0}", ex.Message), string.Format("ProDemand Error {0} {1}", ex.error, ex.http_status_code), MessageBoxButtons.OK, MessageBoxIcon.Warning);
            }
            finally { }
        }

        private void CleanUp()
        {
            oDataTransfer = null;
            integration_info.oM1 = null;
            integration_info.M1EndPointsLookup = null;
            integration_info.M1AuthEndPointsLookup = null;
            integration_info.tm = null;
            integration_info.M1EndPointsResponse = null;
            integration_info.M1AuthEndPointsResponse = null;
        }

        /// <summary>
        /// The token endpoint is looked up by name in the auth discovery result, so AuthDiscovery
        /// must have filled M1AuthEndPointsResponse. Credentials are posted with a digest
        /// authenticator, and M1Token is replaced only when validateResponse returns true.
        /// </summary>
        private void getToken()
        {
            string endpoint = integration_info.M1AuthEndPointsResponse.GetEndPointUriByName(integration_info.M1AuthEndPointsLookup.auth_token_lookup);
            var resp = integration_info.oM1.ExecutePostRequest(endpoint, integration_info.tm.CreateTokenRequestParameters(), integration_info.tm.CreateDigestAuthenticator());

            // Do Response Checking
            // Store Token
            if (integration_info.oM1.validateResponse(resp))
                integration_info.tm.M1Token = JsonConvert.DeserializeObject<TokenResponse>(resp.Content);                  
        }

        /// <summary>
        /// Same flow as getToken, but it uses the refresh parameters and the refresh authenticator.
        /// </summary>
        private void refreshToken()
        {
            string endpoint = integration_info.M1AuthEndPointsResponse.GetEndPointUriByName(integration_info.M1AuthEndPointsLookup.token_refresh);
            var resp = integration_info.oM1.ExecutePostRequest(endpoint, integration_info.tm.CreateRefreshTokenRequestParameters(), integration_info.tm.CreateDigestRefreshAuthenticator());

            // Do Response Checking
            // Store Token
            if (integration_info.oM1.validateResponse(resp))
                integration_info.tm.M1Token = JsonConvert.DeserializeObject<TokenResponse>(resp.Content);
        }

        /// <summary>
        /// Grants are tried in list order, skpro1 then tusc1. A 200 for skpro1 is used and ends the
        /// loop, while any other status moves on to tusc1, whose reply is always checked. Example:
        /// skpro1 returns 403 and tusc1 returns 200, so the tusc1 token replaces M1Token. If
        /// validateResponse returns false, the loop stops and the previous token stays.
        /// </summary>
        private void updateAuthToken()
        {
            List<string> grants = new List<string>();
            grants.Add("skpro1");
            grants.Add("tusc1");

            string endpoint = integration_info.M1AuthEndPointsResponse.GetEndPointUriByName(integration_info.M1AuthEndPointsLookup.update_auth_token);

            foreach (string grant in grants)
            {
              // StartIntegration calls getToken right before this, so integration_info.tm already
              // holds the digest token when these requests are built.
              var resp = integration_info.oM1.ExecutePostRequest(endpoint, integration_info.tm.CreateUpdateAuthTokenRequestParameters(grant), integration_info.tm.CreateOAuthAuthenticator());

                // The condition reduces to: status is OK, or this is the last grant.
                if (resp.StatusCode == HttpStatusCode.OK || (resp.StatusCode != HttpStatusCode.OK && grant == "tusc1"))
                {
                    if (!integration_info.oM1.validateResponse(resp))
                        break;

                    integration_info.tm.M1Token = JsonConvert.DeserializeObject<TokenResponse>(resp.Content);
                    break;
                }
            }
        }

        /// <summary>
        /// Loads the API endpoint list from the cache file when discovery already ran today.
        /// Otherwise it fetches the list from baseURI and rewrites the cache. If validateResponse
        /// returns false, M1EndPointsResponse keeps its previous value, which is null on a first
        /// run.
        /// </summary>
        private void IntentDiscovery()
        {
            // Get local endpoints from file;
            M1EndPoints oM1EndPointsResponse = M1EndPoints.ReadFromJsonFile<M1EndPoints>(String.Format("{0}{1}", AppDomain.CurrentDomain.BaseDirectory, Properties.Settings.Default.EndPoints));

            // Only the date part is compared, so any run earlier today counts as fresh.
            DateTime compareDate = lastSavedDiscoveryDate.Date;

            // Discover once a day or if endpoints could not be loaded from file.

            // if has been run today and endpoint file is not corrupt/empty, load today's endponts from file
            if (compareDate.CompareTo(DateTime.Today) == 0 && oM1EndPointsResponse != null)
            {
                integration_info.M1EndPointsResponse = oM1EndPointsResponse;
                return;
            }
            
            // Discover endpoints.
            var resp = integration_info.oM1.ExecuteGetRequest(baseURI + apiDiscoveryService, integration_info.M1EndPointsLookup.ParametersLookup, null);

            if (integration_info.oM1.validateResponse(resp))
            {
                integration_info.M1EndPointsResponse = JsonConvert.DeserializeObject<M1EndPoints>(resp.Content);

                // Store endpoints in file for future use;
                M1EndPoints.WriteToJsonFile<M1EndPoints>(String.Format("{0}{1}", AppDomain.CurrentDomain.BaseDirectory, Properties.Settings.Default.EndPoints), integration_info.M1EndPointsResponse, false, true);           
            }
        }

        /// <summary>
        /// Mirrors IntentDiscovery for the auth service, using authURI and the EndPointsAuth cache
        /// file. getToken, refreshToken and updateAuthToken all resolve their endpoints from the
        /// result.
        /// </summary>
        private void AuthDiscovery()
        {
            // Get local endpoints from file;
            M1EndPoints oM1AuthEndPointsResponse = M1EndPoints.ReadFromJsonFile<M1EndPoints>(String.Format("{0}{1}", AppDomain.CurrentDomain.BaseDirectory, Properties.Settings.Default.EndPointsAuth));

            DateTime compareDate = lastSavedDiscoveryDate.Date;

            // Discover once a day or if endpoints could not be loaded from file.

            // if has been run today and endpoint file is not corrupt/empty, load today's endponts from file
            if (compareDate.CompareTo(DateTime.Today) == 0 && oM1AuthEndPointsResponse != null)
            {
                integration_info.M1AuthEndPointsResponse = oM1AuthEndPointsResponse;
                return;
            }

            // Discover endpoints.
            var resp = integration_info.oM1.ExecuteGetRequest(authURI + apiDiscoveryService, integration_info.M1AuthEndPointsLookup.ParametersLookup, null);

            if (integration_info.oM1.validateResponse(resp))
            {
                integration_info.M1AuthEndPointsResponse = JsonConvert.DeserializeObject<M1EndPoints>(resp.Content);

                // Store endpoints in file for future use;
                M1EndPoints.WriteToJsonFile<M1EndPoints>(String.Format("{0}{1}", AppDomain.CurrentDomain.BaseDirectory, Properties.Settings.Default.EndPointsAuth), integration_info.M1AuthEndPointsResponse, false, true);
            }
        }

        /// <summary>
        /// Marks the object disposed and suppresses the finalizer; no other resources are released
        /// here.
        /// </summary>
        public void Dispose()
        {
            Dispose(true);
            GC.SuppressFinalize(this);
        }

        protected virtual void Dispose(bool disposing)
        {
            if (!this.disposed)
            {
                this.disposed = true;
            }
        }

        ~integration()
        {
            // Runs only if Dispose was never called, and likewise only sets the flag.
            Dispose(false);
        }
    }
}
