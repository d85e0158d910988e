// Stand-in for the broker's server (not part of the product): mutual funds. Its StarMFContracts
// schemes (also handed out in Masters.db) and their SIP frequencies (SIPScheme rows: frequency,
// dates, instalment amount and count ranges, amount multiplier). GetSIPSchemeDetails lists a scheme's
// frequencies; AddSip keeps a registration, of a SIP scheme, a frequency of it, an amount in its range
// and a multiple of its multiplier and a count in its range, in a SIPRegistration table and answers
// with a message (the screen shows the answer as it is). A Star MF order (AddOrder of series "*M")
// is kept pending in the Order table, in rupees and units (the screen sends them times 10000): a
// purchase of its amount as price and quantity 1, a redemption of its units at the scheme's NAV.
using System;
using System.Collections.Generic;
using System.Collections.Specialized;
using System.Linq;

namespace BrokerServer
{
    public partial class Servlets
    {
        static readonly string[] SIP_SCHEME_FIELDS = { "Frequency", "Dates", "MinimumAmount", "MaximumAmount", "MinimumInstallments", "MaximumInstallments", "Multiplier" };

        Dictionary<string, string> Scheme(string pstrName, string pstrValue)
        {
            return mobjStore.Table("StarMFContracts").FirstOrDefault(s => string.Equals(Field(s, pstrName), (pstrValue ?? "").Trim(), StringComparison.OrdinalIgnoreCase));
        }

        IEnumerable<Dictionary<string, string>> SIPFrequencies(string pstrSchemeCode)
        {
            return mobjStore.Table("SIPScheme").Where(f => string.Equals(Field(f, "SchemeCode"), (pstrSchemeCode ?? "").Trim(), StringComparison.OrdinalIgnoreCase));
        }

        string SIPSchemeDetails(NameValueCollection pobjParameters)
        {
            return BrokerServer.Answer.Rows(SIP_SCHEME_FIELDS, SIPFrequencies(pobjParameters["SchemeCode"]));
        }

        string AddSip(Dictionary<string, string> pobjUser, NameValueCollection pobjParameters)
        {
            Dictionary<string, string> lobjScheme = Scheme("SchemeCode", pobjParameters["schemecode"]);
            if (lobjScheme == null || Field(lobjScheme, "SIPFlag") != "Y") return "Scheme " + pobjParameters["schemecode"] + " has no SIP";
            Dictionary<string, string> lobjFrequency = SIPFrequencies(lobjScheme["SchemeCode"]).FirstOrDefault(f => string.Equals(f["Frequency"], pobjParameters["frequencytype"], StringComparison.OrdinalIgnoreCase));
            if (lobjFrequency == null) return "Frequency " + pobjParameters["frequencytype"] + " is not allowed for " + lobjScheme["SchemeCode"];
            decimal ldecAmount = Number(pobjParameters["installmentamount"]), ldecCount = Number(pobjParameters["numberofinstallments"]);
            if (ldecAmount < Number(lobjFrequency["MinimumAmount"]) || ldecAmount > Number(lobjFrequency["MaximumAmount"]) || ldecAmount % Math.Max(1, Number(lobjFrequency["Multiplier"])) != 0)
                return "Installment amount must be from " + lobjFrequency["MinimumAmount"] + " to " + lobjFrequency["MaximumAmount"] + " in multiples of " + lobjFrequency["Multiplier"];
            if (ldecCount < Number(lobjFrequency["MinimumInstallments"]) || ldecCount > Number(lobjFrequency["MaximumInstallments"]))
                return "Number of installments must be from " + lobjFrequency["MinimumInstallments"] + " to " + lobjFrequency["MaximumInstallments"];
            Dictionary<string, string> lobjSip = Store.NewRow();
            foreach (string lstrName in Enum.GetNames(typeof(SipField))) lobjSip[lstrName] = pobjParameters[lstrName] ?? "";
            lobjSip["SIPID"] = mobjStore.NextId("SIPRegistration", "SIPID").ToString();
            lobjSip["SIPUSID"] = pobjUser["USID"];
            mobjStore.Table("SIPRegistration").Add(lobjSip);
            mobjStore.Save();
            return "SIP registration " + lobjSip["SIPID"] + " of " + lobjScheme["SchemeCode"] + " registered";
        }

        /// <summary>The registration's fields that the SIP screen posts.</summary>
        enum SipField { SipType, clientcode, AMCCode, schemecode, transactionmode, DPtransactionmode, folionumber, frequencytype, installmentamount, generate1stordertoday, startdate, numberofinstallments, EUIN, EUINdecl, remarks, DPC }

        string AddStarMFOrder(Dictionary<string, string> pobjUser, NameValueCollection pobjParameters)
        {
            Dictionary<string, string> lobjScheme = Scheme("UniqueNo", pobjParameters["OEToken"]);
            if (lobjScheme == null) return BrokerServer.Answer.Failure("Scheme " + pobjParameters["OEToken"] + " not found");
            bool lblnPurchase = pobjParameters["OEBuySellIndicator"] == "1";
            decimal ldecVolume = lblnPurchase ? 1 : Number(pobjParameters["OEVolume"]) / 10000, ldecPrice = lblnPurchase ? Number(pobjParameters["OEPrice"]) / 10000 : Number(lobjScheme["NAV"]);
            if (Field(lobjScheme, lblnPurchase ? "PurchaseAllowed" : "RedemptionAllowed") != "Y") return BrokerServer.Answer.Failure((lblnPurchase ? "Purchase" : "Redemption") + " of " + lobjScheme["SchemeCode"] + " is not allowed");
            if (lblnPurchase ? ldecPrice < Number(lobjScheme["MinimumPurchaseAmount"]) : ldecVolume < Number(lobjScheme["MinimumRedemptionQty"]))
                return BrokerServer.Answer.Failure(lblnPurchase ? "Purchase amount must be at least " + lobjScheme["MinimumPurchaseAmount"] : "Redemption quantity must be at least " + lobjScheme["MinimumRedemptionQty"]);
            Dictionary<string, string> lobjOrder = NewOrder(pobjUser, pobjParameters, new Dictionary<string, string> { { "Exchange", pobjParameters["OEDestination"] }, { "Market", pobjParameters["OEMarket"] }, { "Token", lobjScheme["UniqueNo"] }, { "Symbol", lobjScheme["SchemeCode"] }, { "Series", "*M" } },
                lblnPurchase ? "1" : "2", ldecVolume, ldecPrice);
            mobjStore.Save();
            return BrokerServer.Answer.Table("Order " + lobjOrder["OEOrderNumber"] + " " + lobjOrder["OEStatus"], ORDER_FIELDS, new[] { lobjOrder });
        }
    }
}
