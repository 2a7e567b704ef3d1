/*
 * Keeps the current token and builds the form parameters and RestSharp authenticators that each
 * token call needs. The first token and its refresh authenticate with Digest from the stored
 * credentials, while the update call authenticates with an OAuth2 authenticator built from the
 * current access token.
 */
using RestSharp.Authenticators;

namespace ProDemand.Models
{
    /// <summary>
    /// Holds the current token and builds the parameters and authenticators of the token calls.
    /// </summary>
    public class TokenManagement
    {
        private readonly UserCredentials uc;

        public TokenResponse M1Token { get; set; }

        public TokenManagement(UserCredentials userCredentials)
        {
            uc = userCredentials;
        }

        public RequestParameters CreateTokenRequestParameters()
        {
            return new RequestParameters().Add("grant_type", "client_credentials");
        }

        public RequestParameters CreateRefreshTokenRequestParameters()
        {
            // This reads M1Token, so a token must already be set; with M1Token still null the call
            // throws NullReferenceException.
            return new RequestParameters().Add("grant_type", "refresh_token").Add("refresh_token", M1Token.refresh_token);
        }

        public RequestParameters CreateUpdateAuthTokenRequestParameters(string grant)
        {
            return new RequestParameters().Add("grant", grant);
        }

        public IAuthenticator CreateDigestAuthenticator()
        {
            return new Authentication.DigestAuthenticator(uc.userId, uc.password);
        }

        public IAuthenticator CreateDigestRefreshAuthenticator()
        {
            // A refresh authenticates exactly as the first token request does.
            return CreateDigestAuthenticator();
        }

        public IAuthenticator CreateOAuthAuthenticator()
        {
            // This has the same precondition: M1Token must hold a token before it is called.
            return new Authentication.OAuth2Authenticator(M1Token.access_token);
        }
    }
}
