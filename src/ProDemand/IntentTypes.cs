/*
 * Defines three intent types. Each pairs a request payload with an id and action name read from
 * inherited BaseEndPoints fields and with fixed window sizes, and exposes them through explicit
 * IIntentType members. Every constructor first runs the base constructor with the shop-key flag
 * and only then reads those inherited fields. The interface setters are empty, so assignments made
 * through IIntentType are discarded and all values stay as set at construction. The payloads
 * differ: parts and labor copies vehicle and initial tab, bulletin list copies vehicle and adds
 * printLogo, and vehicle resolver wraps only the vehicle.
 */
using ProDemand.Intents;
using ProDemand.Models;
using System;

namespace ProDemand
{
    public class IntentTypes
    {
        public class PartsAndLaborIntentType : BaseEndPoints, IIntentType
        {
            string intent_id;
            string intent_action_name;
            private Intent _M1Intent;
            /// <summary>
            /// Height 600 and width 770 are reported as the window size through windowHeight and
            /// windowWidth.
            /// </summary>
            private const Int32 wh = 600;
            private const int ww = 770;
            private bool isShopKeyIntegration;

            /// <summary>
            /// Empty setters make these interface properties effectively read-only.
            /// </summary>
            IIntentRequest IIntentType.M1Intent { get { return _M1Intent; } set { } }
            string IIntentType.intent_id { get { return intent_id; } set { } }
            string IIntentType.intent_action_name { get { return intent_action_name; } set { } }
            int IIntentType.windowHeight { get { return wh; } set { } }
            int IIntentType.windowWidth { get { return ww; } set { } }
            /// <summary>
            /// Reports 0 for both maximum sizes, unlike VehicleResolverIntentType, which reports
            /// its normal size as the maximum.
            /// </summary>
            int IIntentType.windowMaxSizeHeight { get { return 0; } set { } }
            int IIntentType.windowMaxSizeWidth { get { return 0; } set { } }

            public string IntentId()
            {
                return intent_id;
            }

            public string IntentActionName()
            {
                return intent_action_name;
            }
            public PartsAndLaborIntentType(IntentRequest ir, bool isShopKey = false) : base(isShopKey)
            {
                // Only vehicle and initialTab are copied from the request; other fields of ir are
                // not carried over.
                _M1Intent = new Intent(ir);
                isShopKeyIntegration = isShopKey;
                // Read in the constructor body, after BaseEndPoints has been initialised with
                // isShopKey.
                intent_id = intent_id_pl;
                intent_action_name = intent_action_name_id_pl;
            }

            public class Intent : IntentRequest
            {
                public Intent()
                {
                    // The parameterless form opens on "Parts", while the copying form takes the
                    // tab from ir, so a null tab there stays null.
                    base.initialTab = "Parts";
                }
                public Intent(IntentRequest ir)
                {
                    base.vehicle = ir.vehicle;
                    base.initialTab = ir.initialTab;
                }
            }
            
        }

        public class BulletinListIntentType : BaseEndPoints, IIntentType
        {
           
            string intent_id;
            string intent_action_name;
            private Intent _M1Intent;
            private bool isShopKeyIntegration;
            private const Int32 wh = 600;
            private const int ww = 770;

            public string IntentId()
            {
                return intent_id;
            }

            public string IntentActionName()
            {
                return intent_action_name;
            }
            IIntentRequest IIntentType.M1Intent { get { return _M1Intent; } set { } }
            string IIntentType.intent_id { get { return intent_id; } set { } }
            string IIntentType.intent_action_name { get { return intent_action_name; } set { } }
            int IIntentType.windowHeight { get { return wh; } set { } }
            int IIntentType.windowWidth { get { return ww; } set { } }
            int IIntentType.windowMaxSizeHeight { get { return 0; } set { } }
            int IIntentType.windowMaxSizeWidth { get { return 0; } set { } }
            public BulletinListIntentType(IntentRequest ir, bool isShopKey = false) : base(isShopKey)
            {
                // Only the vehicle is copied; initialTab is left unset for bulletin lists.
                _M1Intent = new Intent(ir);
                isShopKeyIntegration = isShopKey;
                intent_id = intent_id_bl;
                intent_action_name = intent_action_name_id_bl;
            }
            public class Intent : IntentRequest
            {
                public string printLogo { get; set; }

                public Intent()
                {
                    // printLogo is the string "false" rather than a bool, in both constructors.
                    printLogo = "false";
                }
                public Intent(IntentRequest ir)
                {
                    base.vehicle = ir.vehicle;
                    printLogo = "false";
                }
            }
            
        }

        public class VehicleResolverIntentType : BaseEndPoints, IIntentType
        {
            string intent_id;
            string intent_action_name;
            private IntentVehicleResolverRequest _M1Intent;
            private bool isShopKeyIntegration;
            private const Int32 wh = 500;
            private const int ww = 770;
            public string IntentId()
            {
                return intent_id;
            }

            public string IntentActionName()
            {
                return intent_action_name;
            }
            IIntentRequest IIntentType.M1Intent { get { return _M1Intent; } set { } }
            string IIntentType.intent_id { get { return intent_id; } set { } }
            string IIntentType.intent_action_name { get { return intent_action_name; } set { } }
            int IIntentType.windowHeight { get { return wh; } set { } }
            int IIntentType.windowWidth { get { return ww; } set { } }
            /// <summary>
            /// Maximum size equals the normal 500 by 770 size, unlike the other two types, which
            /// report 0.
            /// </summary>
            int IIntentType.windowMaxSizeHeight { get { return wh; } set { } }
            int IIntentType.windowMaxSizeWidth { get { return ww; } set { } }

            public VehicleResolverIntentType(IntentRequest ir, bool isShopKey = false) : base(isShopKey)
            {
                // Only the vehicle is passed on; other IntentRequest fields, such as initialTab,
                // are dropped.
                _M1Intent = new IntentVehicleResolverRequest(ir.vehicle);
                isShopKeyIntegration = isShopKey;
                intent_id = intent_id_vr;
                intent_action_name = intent_action_name_id_vr;
            }         
        }
    }
}
