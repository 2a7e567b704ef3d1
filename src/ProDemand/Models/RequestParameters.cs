using System.Collections.Generic;

namespace ProDemand.Models
{
    /// <summary>
    /// The name and value pairs APIRequests adds to a request, in order.
    /// </summary>
    public class RequestParameters
    {
        public List<Param> Parameters { get; } = new List<Param>();

        public RequestParameters Add(string name, string value)
        {
            Parameters.Add(new Param { name = name, value = value });
            return this;
        }

        public class Param
        {
            public string name;
            public string value;
        }
    }
}
