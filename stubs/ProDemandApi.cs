// Stand-in for the ProDemand REST API that src/ProDemand calls: discovery (GET {base}/discovery
// answers each requested name with an address on this server), the token endpoint and the refresh
// endpoint (Digest header checked against the user's password), and the update endpoint (bearer
// token checked; only a grant the user holds is given). Refusals answer the error JSON that
// ProDemand's M1HttpServerError reads.
using System.Security.Cryptography;
using System.Text;
using System.Text.RegularExpressions;
using Microsoft.AspNetCore.Http.Extensions;

namespace StandIn;

static class ProDemandApi
{
    // The realm ProDemand's DigestAuthenticator hashes with.
    const string Realm = "auth.renrizo.com";

    public sealed record User(string Name, string Password, string[] Grants);

    sealed record Token(User User, string Grant);

    static readonly Dictionary<string, Token> AccessTokens = new();
    static readonly Dictionary<string, User> RefreshTokens = new();

    /// <summary>
    /// One user a line: name, password, then the grants the user holds; # starts a comment.
    /// </summary>
    public static Dictionary<string, User> ReadUsers(string path) =>
        File.ReadAllLines(path)
            .Select(line => line.Split('#')[0].Split(' ', StringSplitOptions.RemoveEmptyEntries))
            .Where(f => f.Length >= 2)
            .ToDictionary(f => f[0], f => new User(f[0], f[1], f[2..]));

    public static void Map(WebApplication app, Dictionary<string, User> users)
    {
        // {area} is the API (baseURI) or the auth service (authURI).
        app.MapGet("/prodemand/{area}/discovery", (HttpContext ctx, string area) =>
        {
            string names = ctx.Request.Query["names"];
            if (string.IsNullOrEmpty(names))
                return Refuse(400, "invalid_request", "No endpoint names asked for.");
            string root = $"{ctx.Request.Scheme}://{ctx.Request.Host}/prodemand/{area}/";
            var endpoints = names.Split(',').Select(n => new { name = n, uri = root + n });
            return Results.Json(new { endpoints });
        });

        app.MapPost("/prodemand/auth/auth_token", async ctx =>
        {
            IFormCollection form = await ctx.Request.ReadFormAsync();
            User user = DigestUser(ctx, users);
            IResult result = user == null ? Refuse(401, "invalid_client", "Digest authentication failed.")
                : form["grant_type"] != "client_credentials" ? Refuse(400, "unsupported_grant_type", "grant_type must be client_credentials.")
                : Issue(user, null);
            await result.ExecuteAsync(ctx);
        });

        app.MapPost("/prodemand/auth/token_refresh", async ctx =>
        {
            IFormCollection form = await ctx.Request.ReadFormAsync();
            User user = DigestUser(ctx, users);
            string refresh = form["refresh_token"];
            IResult result;
            lock (AccessTokens)
            {
                if (user == null)
                    result = Refuse(401, "invalid_client", "Digest authentication failed.");
                else if (form["grant_type"] != "refresh_token")
                    result = Refuse(400, "unsupported_grant_type", "grant_type must be refresh_token.");
                else if (!RefreshTokens.TryGetValue(refresh ?? "", out User owner) || owner != user)
                    result = Refuse(400, "invalid_grant", "Unknown refresh token.");
                else
                {
                    RefreshTokens.Remove(refresh);
                    result = Issue(user, null);
                }
            }
            await result.ExecuteAsync(ctx);
        });

        app.MapPost("/prodemand/auth/update_auth_token", async ctx =>
        {
            IFormCollection form = await ctx.Request.ReadFormAsync();
            string header = ctx.Request.Headers.Authorization.ToString();
            string grant = form["grant"];
            Token token;
            lock (AccessTokens)
                AccessTokens.TryGetValue(header.StartsWith("Bearer ") ? header[7..] : "", out token);
            IResult result = token == null ? Refuse(401, "invalid_token", "Unknown access token.")
                : !token.User.Grants.Contains(grant) ? Refuse(401, "access_denied", $"User {token.User.Name} does not hold grant {grant}.")
                : Issue(token.User, grant);
            await result.ExecuteAsync(ctx);
        });
    }

    static IResult Issue(User user, string grant)
    {
        string access = Guid.NewGuid().ToString("N"), refresh = Guid.NewGuid().ToString("N");
        lock (AccessTokens)
        {
            AccessTokens[access] = new Token(user, grant);
            RefreshTokens[refresh] = user;
        }
        return Results.Json(new { access_token = access, token_type = "bearer", expires_in = 3600, refresh_token = refresh });
    }

    /// <summary>
    /// The user whose password gives the header's response for this request, or null.
    /// </summary>
    static User DigestUser(HttpContext ctx, Dictionary<string, User> users)
    {
        string header = ctx.Request.Headers.Authorization.ToString();
        if (!header.StartsWith("Digest "))
            return null;
        var fields = Regex.Matches(header, "(\\w+)=\"([^\"]*)\"").ToDictionary(m => m.Groups[1].Value, m => m.Groups[2].Value);
        string Field(string name) => fields.TryGetValue(name, out string v) ? v : "";
        string uri = ctx.Request.GetEncodedPathAndQuery();
        if (!users.TryGetValue(Field("username"), out User user) || Field("uri") != uri)
            return null;
        // This hashes the response without qop, so nc, cnonce and qop are never used. It also
        // accepts any nonce the client sends and refuses without a WWW-Authenticate challenge,
        // unlike HTTP Digest (RFC 7616), where the server sends a challenge carrying its own
        // nonce, and the response hash covers nc, cnonce and qop whenever qop is used.
        string expected = Md5(Md5($"{user.Name}:{Realm}:{user.Password}") + ":" + Field("nonce") + ":" + Md5($"{ctx.Request.Method}:{uri}"));
        return expected == Field("response") ? user : null;
    }

    static string Md5(string text) => Convert.ToHexString(MD5.HashData(Encoding.UTF8.GetBytes(text)));

    static IResult Refuse(int status, string error, string message) =>
        Results.Json(new { http_status_code = status.ToString(), error, message, details = (object)null }, statusCode: status);
}
