/*
 * Sends GET and POST requests through RestSharp and turns responses into either success or an
 * HttpResponseException. Each execute method builds a new RestClient for the given URI, attaches
 * the optional authenticator, adds every name/value pair from the RequestParameters, and returns
 * the raw response without checking it. validateResponse is a separate step callers apply to that
 * response: a 200 returns true, and every other status throws, carrying an M1HttpServerError read
 * from the JSON body or built from the status line.
 */
using Newtonsoft.Json;
using ProDemand.Models;
using RestSharp;
using RestSharp.Authenticators;
using System;
using System.Net;

namespace ProDemand
{
    public class APIRequests
    {
        /// <summary>
        /// Parameters are added with RestSharp's default GetOrPost type, so for this POST they are
        /// sent as form body values rather than in the query string.
        /// </summary>
        public IRestResponse ExecutePostRequest(string serviceUri, RequestParameters paramList, IAuthenticator Authenticator = null)
        {
            var client = new RestClient(new Uri(serviceUri));
            // With a null authenticator the request goes out with no Authorization header; a
            // supplied one is invoked by RestSharp while the request executes.
            if (Authenticator != null)
            {
                client.Authenticator = Authenticator;
            }
            var request = new RestRequest(Method.POST);
            foreach (RequestParameters.Param param in paramList.Parameters)
            {
                request.AddParameter(param.name, param.value);
            }
            
            // RestSharp's Execute reports HTTP error statuses and transport failures inside the
            // response instead of throwing, which is why callers need validateResponse.
            return client.Execute(request);

        }
        
        public IRestResponse ExecuteGetRequest(string serviceUri, RequestParameters paramList, IAuthenticator Authenticator = null)
        {
            var client = new RestClient(new Uri(serviceUri));
            if (Authenticator != null)
            {
                client.Authenticator = Authenticator;
            }
            // Here the same GetOrPost parameters end up in the query string, so they are part of
            // the URI an authenticator sees.
            var request = new RestRequest(Method.GET);
            foreach (RequestParameters.Param param in paramList.Parameters)
            {
                request.AddParameter(param.name, param.value);
            }
            
            return client.Execute(request);
        }
        
        public void ValidateTokenRequest()
        {

        }

        /// <summary>
        /// Never returns false: any status except 200 throws, so a caller only sees a return value
        /// on success.
        /// </summary>
        public bool validateResponse(IRestResponse response)
        {
            M1HttpServerError er;
            switch (response.StatusCode)
            {
                case HttpStatusCode.OK:
                {

                    return true;
                }
                case HttpStatusCode.NotFound:
                    {
                        // A 404 never reads the body; the error holds only the status name, number
                        // and description.
                        er = ErrorFromStatus(response);
                        throw new HttpResponseException(er.message, er);
                    }
                case HttpStatusCode.Unauthorized:
                    {
                        // For 401 and 400 the body is tried as server error JSON first, falling
                        // back to the status line.
                        er = ReadError(response);
                        throw new HttpResponseException(er.message, er); 
                    }
                case HttpStatusCode.BadRequest:
                    {
                        er = ReadError(response);
                        throw new HttpResponseException(er.message, er);
                    }
                default:
                {
                        // An empty body on an unlisted status usually means no HTTP response
                        // arrived at all (RestSharp then reports status 0), so RestSharp's own
                        // error message and exception are thrown instead.
                        if (string.IsNullOrEmpty(response.Content))
                        {
                            throw new HttpResponseException(response.ErrorMessage, response.ErrorException);
                        }
                        else
                        {
                            er = ReadError(response);
                            throw new HttpResponseException(er.message, er);
                        }
                }
            }
        } 

        /// <summary>
        /// The server's error JSON, or, for an empty or non-JSON body, an error built from the
        /// status as for a 404.
        /// </summary>
        private static M1HttpServerError ReadError(IRestResponse response)
        {
            try
            {
                var er = JsonConvert.DeserializeObject<M1HttpServerError>(response.Content);
                // A body such as the JSON literal null deserializes to null and also falls through
                // to the status-based error.
                if (er != null)
                    return er;
            }
            catch (JsonException)
            {
            }
            return ErrorFromStatus(response);
        }

        /// <summary>
        /// An error built from the status code and description alone.
        /// </summary>
        private static M1HttpServerError ErrorFromStatus(IRestResponse response)
        {
            var m1error = new M1HttpServerError();
            // For a 404 this yields error "NotFound" and http_status_code "404", with the message
            // taken from the status description.
            m1error.error = response.StatusCode.ToString();
            m1error.http_status_code = ((int)response.StatusCode).ToString();
            m1error.message = response.StatusDescription;
            m1error.details = null;
            return m1error;
        }
    }
}
