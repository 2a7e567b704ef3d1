/*
 * Holds the API client, endpoint sets, token manager and credentials for one integration. The
 * constructor creates only the two lookup endpoint sets; the other properties stay null until
 * assigned.
 */
using RestSharp;
using Newtonsoft.Json;
using ProDemand.Models;

namespace ProDemand
{
    public class integrationInfo
    {
		public APIRequests oM1 { get; set; }
		public M1EndPoints M1EndPointsLookup { get; set; }
		public M1EndPoints M1AuthEndPointsLookup { get; set; }
		public TokenManagement tm { get; set; }
		public M1EndPoints M1EndPointsResponse { get; set; }
		public M1EndPoints M1AuthEndPointsResponse { get; set; }
		public UserCredentials uc { get; set; }
        public bool isShopKeyIntegration;
        public integrationInfo(bool isShopKey = false) {
            isShopKeyIntegration = isShopKey;           
            M1EndPointsLookup = new M1EndPoints(isShopKeyIntegration, false);
            // Argument order differs from the line above: true comes first and the shop-key flag
            // second.
            M1AuthEndPointsLookup = new M1EndPoints(true, isShopKeyIntegration);           
        }
      
    }   
}
