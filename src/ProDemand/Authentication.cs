/*
 * Provides two RestSharp authenticators, each adding an Authorization header as a request
 * executes. OAuth2Authenticator sends its stored access token as a bearer credential.
 * DigestAuthenticator builds a digest-style header for each request without reading any server
 * challenge: it takes the full request URI from the client, makes its own random nonce, hashes
 * credentials and method plus path with MD5, and formats the result with a fixed realm. Because
 * the nonce is fresh each time, two identical requests carry different headers.
 */
using RestSharp;
using RestSharp.Authenticators;
using System;
using System.Security.Cryptography;
using System.Text;

namespace ProDemand
{
    /// <summary>
    /// Contains a bearer token authenticator and a digest authenticator.
    /// </summary>
    /// 
    public class Authentication
     {
        public Authentication() { }    

        public class OAuth2Authenticator : IAuthenticator
        {
            private readonly string bearerToken;

            public OAuth2Authenticator(string accessToken)
            {
                bearerToken = accessToken;
            }

            /// <summary>
            /// Runs for every execution of a request, so a retried request gets the header added
            /// again.
            /// </summary>
            public void Authenticate(IRestClient client, IRestRequest request)
            {
                var header = string.Format("Bearer {0}", bearerToken);
                request.AddHeader("Authorization", header);
            }
        }

        public class DigestAuthenticator : IAuthenticator
        {

            private string username;
            private string password;

            /// <summary>
            /// The client id acts as the digest username and the secret as the password; both are
            /// held for the authenticator's lifetime.
            /// </summary>
            public DigestAuthenticator(string clientId, string clientSecret)
            {
                username = clientId;
                password = clientSecret;
            }

            public void Authenticate(IRestClient client, IRestRequest request)
            {
                var header = GetDigestAuthorizationHeader(client, request, username, password);
                request.AddHeader("Authorization", header);
            }

            /// <summary>
            /// Create a request specific nonce value.
            /// </summary>
            private static string CreateNonce()
            {
                // Format "N" gives 32 hex digits without hyphens, so the nonce needs no quoting or
                // escaping inside the header.
                return Guid.NewGuid().ToString("N");
            }

            /// <summary>
            /// Create hash of username, password, realm, http method type and the request url
            /// </summary>
            private static string CalculateResponse(string username, string password, string realm, string httpMethod, string nonce, Uri requestUri)
            {

                // One MD5 instance is reused for all three hashes; each ComputeHash call hashes
                // its input independently.
                using (var md5 = new MD5CryptoServiceProvider())
                {
                    // Credentials are hashed as username:realm:password, the same order as the
                    // header's first hashed part in the digest scheme.
                    var credentials = string.Format("{0}:{1}:{2}", username, realm, password);
                    var resource = string.Format("{0}:{1}", httpMethod, requestUri.PathAndQuery);

                    var hashedCredentials = md5.ComputeHash(Encoding.UTF8.GetBytes(credentials));
                    var hashedResource = md5.ComputeHash(Encoding.UTF8.GetBytes(resource));

                    // Combines the two hex hashes around the nonce without qop, nc or cnonce
                    // fields.
                    var concatenatedHash = string.Format("{0}:{1}:{2}", FromByteArrayToHexString(hashedCredentials), nonce, FromByteArrayToHexString(hashedResource));

                    // The final hash is uppercase hex, because FromByteArrayToHexString relies on
                    // BitConverter, which emits uppercase digits.
                    return FromByteArrayToHexString(md5.ComputeHash(Encoding.UTF8.GetBytes(concatenatedHash)));
                }
            }

            /// <summary>
            /// Generates the digest authorization header.
            /// </summary>
            private static string GetDigestAuthorizationHeader(IRestClient client, IRestRequest request, string username, string password)
            {
                // The RestSharp Method enum name, such as "GET" or "POST", is used directly as the
                // HTTP method text.
                var httpMethod = request.Method.ToString();

                // BuildUri includes query parameters, so for GET the parameters are covered by the
                // hash, while POST form values are not.
                var requestUri = client.BuildUri(request);

                var nonce = CreateNonce();

                // The same fixed realm is hashed into the credentials part and echoed in the
                // header.
                var realm = "auth.renrizo.com";

                // Calculate the response hash
                var response = CalculateResponse(username, password, realm, httpMethod, nonce, requestUri);

                // Create the header string.
                return String.Format("{0} username=\"{1}\", nonce=\"{2}\", realm=\"{3}\", uri=\"{4}\", response=\"{5}\"",
                    "Digest", username, nonce, realm, requestUri.PathAndQuery, response);
            }

            /// <summary>
            ///  Converts array of Bytes to a hex string.
            /// </summary>
            private static string FromByteArrayToHexString(byte[] bytes)
            {
                // An MD5 result is always 16 bytes, so this branch only affects other inputs.
                if (bytes.Length == 0)
                {
                    return string.Empty;
                }

                // Bytes {0x0A, 0xFF} become "0A-FF" from BitConverter, then "0AFF" once the
                // hyphens are removed.
                return  BitConverter.ToString(bytes).Replace("-", "");                
            }
        }
    }
}
