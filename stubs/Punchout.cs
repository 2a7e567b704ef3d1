// Stand-in for the punch-out ordering service, in both of the forms CyviFen calls: the SOAP 1.1
// 'Integrator' service (SOLDEMEXPunchout and SOLDEMEXPunchout_Test clients, namespace
// http://tempuri.org/) and the WCF basicHttp 'PunchoutIntegratorService' (namespace
// http://www.partsorders.example). Both are document/literal wrapped: the operation element holds
// one element a parameter, and the answer is <OpResponse><OpResult>. Each address path is a
// service of its own, with its users and stores in memory.
using System.Collections.Concurrent;
using System.Xml.Linq;

namespace StandIn;

static class Punchout
{
    static readonly XNamespace Soap = "http://schemas.xmlsoap.org/soap/envelope/";

    sealed class Service
    {
        // ProLink id -> the store ids recorded for it.
        public readonly Dictionary<string, HashSet<long>> Users = new();
    }

    static readonly ConcurrentDictionary<string, Service> Services = new();

    public static void Map(WebApplication app)
    {
        app.MapPost("/punchout/{service}", async (HttpContext ctx, string service) =>
        {
            XDocument request = await XDocument.LoadAsync(ctx.Request.Body, LoadOptions.None, ctx.RequestAborted);
            XElement call = request.Root?.Element(Soap + "Body")?.Elements().FirstOrDefault();
            if (call == null)
                return Fault("No SOAP body.");
            XNamespace ns = call.Name.Namespace;
            string Arg(string name) => ((string)call.Element(ns + name) ?? "").Trim();

            Service state = Services.GetOrAdd(service, _ => new Service());
            object result;
            lock (state)
            {
                switch (call.Name.LocalName)
                {
                    case "AddUser": result = AddUser(state, Arg("integratorId"), Arg("shopName")); break;
                    case "AddStore": result = AddStore(state, Arg("prolinkId"), Arg("tamsStoreId"), Arg("tamsAccountId")); break;
                    case "RemoveStore": result = RemoveStore(state, Arg("prolinkId"), Arg("tamsStoreId")); break;
                    default: return Fault("Unknown operation " + call.Name.LocalName + ".");
                }
            }
            string op = call.Name.LocalName;
            return Envelope(new XElement(ns + (op + "Response"), new XElement(ns + (op + "Result"), result)), 200);
        });
    }

    static string AddUser(Service state, string integratorId, string shopName)
    {
        if (integratorId == "")
            return "Integrator id is required.";
        if (shopName == "")
            return "Shop name is required.";
        string prolinkId = Guid.NewGuid().ToString();
        state.Users[prolinkId] = new HashSet<long>();
        return prolinkId;
    }

    static int AddStore(Service state, string prolinkId, string storeId, string accountId)
    {
        if (!state.Users.TryGetValue(prolinkId, out var stores))
            return 2;
        if (!long.TryParse(storeId, out long id) || id <= 0)
            return 3;
        if (accountId == "")
            return 4;
        stores.Add(id);
        return 0;
    }

    static int RemoveStore(Service state, string prolinkId, string storeId)
    {
        if (!state.Users.TryGetValue(prolinkId, out var stores))
            return 2;
        return long.TryParse(storeId, out long id) && stores.Remove(id) ? 0 : 3;
    }

    static IResult Fault(string text) =>
        Envelope(new XElement(Soap + "Fault", new XElement("faultcode", "soap:Client"), new XElement("faultstring", text)), 500);

    static IResult Envelope(XElement body, int status) =>
        Results.Content(new XDocument(new XElement(Soap + "Envelope", new XAttribute(XNamespace.Xmlns + "soap", Soap), new XElement(Soap + "Body", body))).ToString(SaveOptions.DisableFormatting),
            "text/xml; charset=utf-8", null, status);
}
