namespace ProDemand.Models
{
    /// <summary>
    /// The error JSON the service answers with; validateResponse also builds one for a 404 or a
    /// body that is empty or not JSON.
    /// </summary>
    public class M1HttpServerError
    {
        public string http_status_code { get; set; }
        public string error { get; set; }
        public string message { get; set; }
        public object details { get; set; }
    }
}
