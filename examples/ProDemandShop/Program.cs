using Newtonsoft.Json;
using ProDemand;
using ProDemand.Intents;
using ProDemand.Models;
using System;
using System.Windows.Forms;

namespace ProDemandShop
{
    /// <summary>
    /// Example shop program: does the shop's part with ProDemand's integration and no more.
    /// ProDemandShop user password isShopKey intent [year make model]
    /// intent is PartsAndLabor, BulletinList or VehicleResolver.
    /// </summary>
    static class Program
    {
        [STAThread]
        static int Main(string[] args)
        {
            if (args.Length < 4)
            {
                Console.WriteLine("usage: ProDemandShop user password isShopKey intent [year make model]");
                return 2;
            }
            var shop = new integration(args[0], args[1], bool.Parse(args[2]));
            shop.oDataTransfer.OnDataTransfer += (sender, e) => Console.WriteLine("Transfer: " + JsonConvert.SerializeObject(e.data));
            if (!shop.InitIntegration())
                return 1;

            var request = new IntentRequest();
            request.vehicle.year = args.Length > 4 ? args[4] : "";
            request.vehicle.make = args.Length > 5 ? args[5] : "";
            request.vehicle.model = args.Length > 6 ? args[6] : "";
            shop.StartIntegration(request, (IntentFactory.Intents)Enum.Parse(typeof(IntentFactory.Intents), args[3]));

            // Runs until the intent window is closed.
            Application.Idle += (sender, e) => { if (Application.OpenForms.Count == 0) Application.ExitThread(); };
            Application.Run();
            return 0;
        }
    }
}
