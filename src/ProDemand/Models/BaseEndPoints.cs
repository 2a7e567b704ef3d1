namespace ProDemand.Models
{
    /// <summary>
    /// The intent ids and action names the page launches, one set for ProDemand and one for
    /// ShopKey.
    /// </summary>
    public class BaseEndPoints
    {
        protected readonly string intent_id_pl;
        protected readonly string intent_action_name_id_pl;
        protected readonly string intent_id_bl;
        protected readonly string intent_action_name_id_bl;
        protected readonly string intent_id_vr;
        protected readonly string intent_action_name_id_vr;

        public BaseEndPoints(bool isShopKey = false)
        {
            string product = isShopKey ? "shopkey" : "prodemand";
            intent_id_pl = product + ".partsandlabor";
            intent_action_name_id_pl = "PartsAndLabor";
            intent_id_bl = product + ".bulletinlist";
            intent_action_name_id_bl = "BulletinList";
            intent_id_vr = product + ".vehicleresolver";
            intent_action_name_id_vr = "VehicleResolver";
        }
    }
}
