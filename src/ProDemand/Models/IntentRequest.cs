using ProDemand.Intents;
using ProDemandHub;

namespace ProDemand.Models
{
    /// <summary>
    /// The shop's request: ProDemandHub's COMIntentRequest. Two requests are equal when their
    /// vehicles' fields and initialTab are, so a repeated request finds the intent already open.
    /// </summary>
    public class IntentRequest : COMIntentRequest, IIntentRequest
    {
        public override bool Equals(object obj)
        {
            IntentRequest other = obj as IntentRequest;
            return other != null && initialTab == other.initialTab && VehicleKey(vehicle) == VehicleKey(other.vehicle);
        }

        public override int GetHashCode()
        {
            return (VehicleKey(vehicle) + "|" + initialTab).GetHashCode();
        }

        private static string VehicleKey(VehicleParam v)
        {
            return v == null ? null : string.Join("|", v.year, v.make, v.model, v.engine, v.subModel, v.odometerUnit, v.vin);
        }
    }

    /// <summary>
    /// The vehicle resolver's request: the vehicle alone.
    /// </summary>
    public class IntentVehicleResolverRequest : IIntentRequest
    {
        public COMIntentRequest.VehicleParam vehicle { get; set; }

        public IntentVehicleResolverRequest(COMIntentRequest.VehicleParam vehicle)
        {
            this.vehicle = vehicle;
        }
    }
}
