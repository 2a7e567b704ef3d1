/*
 * Gives a typed shape to the JSON the page sends through OnTransfer, which Newtonsoft fills by
 * matching property names. Each of parts, labor, maintenance and fluids is a list of groups. Each
 * group pairs a level list with its data entries, and the items inside reuse ProDemandHub's
 * COMTransferResponse classes. A key absent from the JSON leaves its property null, so a result
 * with parts but no labor gives labor == null, not an empty list.
 */
using ProDemandHub;
using System.Collections.Generic;

namespace ProDemand.Models
{
    /// <summary>
    /// What the page transfers, in COMTransferResponse's shape. The resolved vehicle and the item
    /// classes are ProDemandHub's own, so the shop can hand resolvedvehicle to its next request's
    /// vehicleInformation; the lists are typed here, where ProDemandHub's are Collections.
    /// </summary>
    public class APITransferResponse
    {
        public COMTransferResponse.VehicleResolver resolvedvehicle { get; set; }
        public List<PartType> parts { get; set; }
        public List<LaborType> labor { get; set; }
        public List<MaintenanceType> maintenance { get; set; }
        public List<FluidType> fluids { get; set; }

        public class PartType
        {
            /// <summary>
            /// level belongs to the group, while levels belongs to each entry in data; both are
            /// filled separately from their own JSON arrays.
            /// </summary>
            public List<string> level { get; set; }
            public List<PartData> data { get; set; }
        }

        public class PartData
        {
            public string name { get; set; }
            public string note { get; set; }
            /// <summary>
            /// The item is read straight into ProDemandHub's PartItem, so the JSON must match that
            /// class's property names.
            /// </summary>
            public COMTransferResponse.PartType.PartItem item { get; set; }
            public List<string> levels { get; set; }
        }

        public class LaborType
        {
            public List<string> level { get; set; }
            public List<LaborData> data { get; set; }
        }

        public class LaborData
        {
            public string name { get; set; }
            public string note { get; set; }
            public string operation { get; set; }
            public string type { get; set; }
            public COMTransferResponse.LaborType.LaborItem item { get; set; }
            public List<string> levels { get; set; }
        }

        public class MaintenanceType
        {
            public List<string> level { get; set; }
            public List<MaintenanceData> data { get; set; }
        }

        public class MaintenanceData
        {
            /// <summary>
            /// labor holds MaintenanceItem rather than a plain LaborItem, so each maintenance labor
            /// entry keeps LaborItem's fields plus its own type and levels.
            /// </summary>
            public List<MaintenanceItem> labor { get; set; }
            public List<MaintenanceNote> notes { get; set; }
        }

        public class MaintenanceNote
        {
            public string heading { get; set; }
            public List<MaintenanceLine> lines { get; set; }
            public string type { get; set; }
            public List<string> levels { get; set; }
        }

        public class MaintenanceLine
        {
            public string nMvcq { get; set; }
            public string name { get; set; }
            public string operation { get; set; }
            public string note { get; set; }
            /// <summary>
            /// Untyped elements are filled by Newtonsoft as it finds them: a JSON object becomes a
            /// JObject, an array a JArray, and a number or string a CLR primitive.
            /// </summary>
            public List<object> maintComponents { get; set; }
        }

        /// <summary>
        /// Deriving from ProDemandHub's LaborItem lets a MaintenanceItem go wherever that class is
        /// expected, and a JSON labor entry fills both the base and these fields.
        /// </summary>
        public class MaintenanceItem : COMTransferResponse.LaborType.LaborItem
        {
            public string type { get; set; }
            public List<string> levels { get; set; }
        }

        public class FluidType
        {
            public List<string> level { get; set; }
            public List<FluidData> data { get; set; }
        }

        public class FluidData
        {
            public string name { get; set; }
            public COMTransferResponse.FluidType.FluidItem item { get; set; }
            public List<string> levels { get; set; }
        }
    }
}
