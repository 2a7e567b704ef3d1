namespace ProDemand.Models
{
    /// <summary>
    /// The token JSON answered by the token, refresh and update endpoints.
    /// </summary>
    public class TokenResponse
    {
        public string access_token { get; set; }
        public string token_type { get; set; }
        public int expires_in { get; set; }
        public string refresh_token { get; set; }
    }
}
