// Stand-in for the broker's server (not part of the product): option exercise requests. AddExercise
// keeps the posted request (the EX fields of the exercise screen) in an Exercise table with its id and
// user, when its token is an option contract (any contract for a delivery, EXFlag 3) and its quantity
// whole lots of it; EditExercise changes the user's request of that id. The NCDEX delivery screen
// and the Warehouse Details screen list warehouses from the NCDEXWarehouse rows (ListNCDEXWarehouse),
// each in the column order that it reads.
using System;
using System.Collections.Generic;
using System.Collections.Specialized;

namespace BrokerServer
{
    public partial class Servlets
    {
        /// <summary>
        /// The columns of the Warehouse Details screen: id, location, series, symbol, last update, delete flag.
        /// </summary>
        static readonly string[] WAREHOUSE_FIELDS = { "WHID", "WHLocationName", "WHSeries", "WHSymbol", "WHLastUpdateTime", "WHDeleteFlag" };

        /// <summary>
        /// The warehouses that match the posted fields: for the Warehouse Details screen, which posts
        /// a location to search by, in its columns; for the delivery screen (symbol alone) in the
        /// rows' own order, the location fourth.
        /// </summary>
        string ListWarehouses(NameValueCollection pobjParameters, string pstrKey)
        {
            List<Dictionary<string, string>> lobjRows = mobjStore.Table("NCDEXWarehouse");
            if (pobjParameters["WHLocationName"] == null) return Rows(lobjRows, pobjParameters, pstrKey);
            return BrokerServer.Answer.Table("", WAREHOUSE_FIELDS, Filter(lobjRows, pobjParameters, pstrKey));
        }

        string AddExercise(Dictionary<string, string> pobjUser, NameValueCollection pobjParameters, bool pblnEdit)
        {
            Dictionary<string, string> lobjContract = Contract(pobjParameters["EXToken"], pobjParameters["EXDestination"]);
            bool lblnDelivery = pobjParameters["EXFlag"] == "3"; // the NCDEX screen's delivery of a future
            if (lobjContract == null || (!lblnDelivery && lobjContract["OptionType"] != "CE" && lobjContract["OptionType"] != "PE")) return BrokerServer.Answer.Failure((lblnDelivery ? "Contract " : "Option contract ") + pobjParameters["EXToken"] + " not found");
            long llngQuantity, llngLot;
            if (!long.TryParse(pobjParameters["EXQuantity"], out llngQuantity) || llngQuantity <= 0 || !long.TryParse(lobjContract["LotSize"], out llngLot) || llngQuantity % (llngLot / (long)Units(lobjContract)) != 0)
                return BrokerServer.Answer.Failure("Quantity should be in multiples of lot size " + lobjContract["LotSize"]);
            Dictionary<string, string> lobjExercise;
            if (pblnEdit)
            {
                lobjExercise = mobjStore.Table("Exercise").Find(r => r["EXID"] == pobjParameters["EXID"] && r["EXUSID"] == pobjUser["USID"]);
                if (lobjExercise == null) return BrokerServer.Answer.Failure("Exercise request " + pobjParameters["EXID"] + " not found");
            }
            else
            {
                lobjExercise = Store.NewRow();
                lobjExercise["EXID"] = mobjStore.NextId("Exercise", "EXID").ToString();
                lobjExercise["EXUSID"] = pobjUser["USID"];
                mobjStore.Table("Exercise").Add(lobjExercise);
            }
            foreach (string lstrName in pobjParameters.AllKeys)
                if (lstrName != null && lstrName.StartsWith("EX", StringComparison.OrdinalIgnoreCase) && lstrName != "EXID" && lstrName != "EXUSID") lobjExercise[lstrName] = pobjParameters[lstrName];
            lobjExercise["EXBackOfficeId"] = pobjParameters["USBackOfficeId"] ?? pobjUser["USBackOfficeId"];
            mobjStore.Save();
            return BrokerServer.Answer.Success("Exercise request " + lobjExercise["EXID"] + (pblnEdit ? " modified" : " placed"));
        }
    }
}
