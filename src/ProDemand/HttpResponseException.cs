/*
 * Exception for a failed HTTP call that can carry the server's status code, error text and
 * details, so callers can show them. integration reads error and http_status_code to build its
 * warning message box titles. Those fields are empty unless the M1HttpServerError constructor was
 * used.
 */
using System;
using System.Runtime.Serialization;
using ProDemand.Models;

namespace ProDemand
{
    [Serializable]
    class HttpResponseException : Exception
    {
        public HttpResponseException()
        {
        }

        /// <summary>
        /// er must not be null: its fields are read directly, so a null argument throws
        /// NullReferenceException.
        /// </summary>
        public HttpResponseException(string message, M1HttpServerError er) : base(message)
        {
            http_status_code = er.http_status_code;
            error = er.error;
            details = er.details;
        }

        public HttpResponseException(string message) : base(message)
        {
        }

        public HttpResponseException(string message, Exception innerException) : base(message, innerException)
        {
        }

        public HttpResponseException(string message, object badRequest) : base(message)
        {
            this.message = message;
            this.badRequest = badRequest;
        }

        protected HttpResponseException(SerializationInfo info, StreamingContext context) : base(info, context)
        {
        }

        public string http_status_code;
        public string error;
        public object details;
        private object badRequest;
        private string message;
    }
}
