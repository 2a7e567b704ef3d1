/*
 * Maps an Intents value to its intent type, built from the shop's request and the integration's
 * ShopKey flag. It then wraps that type in an IntentWindow, which callers receive only as IIntent.
 */
namespace ProDemand.Intents
{
    public class IntentFactory
    {
        public enum Intents { PartsAndLabor, BulletinList, VehicleResolver }

        /// <summary>
        /// Builds the intent type that matches the intent and the window that shows it.
        /// </summary>
        public IIntent CreateIntent(Models.IntentRequest request, integrationInfo info, Intents intent)
        {
            IIntentType type;
            switch (intent)
            {
                case Intents.BulletinList:
                    type = new IntentTypes.BulletinListIntentType(request, info.isShopKeyIntegration);
                    break;
                case Intents.VehicleResolver:
                    type = new IntentTypes.VehicleResolverIntentType(request, info.isShopKeyIntegration);
                    break;
                // PartsAndLabor lands here, and so does any value outside the enum: Enum.Parse
                // accepts a numeric string such as "7" and gives (Intents)7, which opens parts and
                // labor.
                default:
                    type = new IntentTypes.PartsAndLaborIntentType(request, info.isShopKeyIntegration);
                    break;
            }
            return new IntentWindow(type, info);
        }
    }
}
