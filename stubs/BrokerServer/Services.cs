// Stand-in for the broker's server (not part of the product): the terminal's smaller services.
// A forgotten password (before the login) and a new authentication image are "sent" to the
// user's registered e-mail when the login id is known (no mail leaves this machine); friends told
// about the terminal are kept in TellAFriend; the release notes are the NewRelease rows; the
// exchanges' status rows (Status) are listed and updated by exchange and market, and their error
// messages (ExchangeError) listed by error number, exchange and segment; the market
// statistics over a period (MarketAtGlancePeriodical: WEEKLY, MONTHLY, QUARTERLY, YEARLY) take the
// trades of that period: top gainers and losers by the change from the first price of the period
// (the previous close when none traded), most active by volume or value, within the price band.
using System;
using System.Collections.Generic;
using System.Collections.Specialized;
using System.Linq;

namespace BrokerServer
{
    public partial class Servlets
    {
        static readonly string[] STATUS_NAMES = { "", "Pre-Open", "Opening", "Open", "Close", "Post-Close", "Day End" };

        string ForgotPassword(NameValueCollection pobjParameters)
        {
            Dictionary<string, string> lobjUser = mobjStore.Table("User").FirstOrDefault(u => string.Equals(Field(u, "USLoginId"), pobjParameters["loginid"], StringComparison.OrdinalIgnoreCase));
            if (lobjUser == null) return BrokerServer.Answer.Failure("Invalid Login Id");
            return BrokerServer.Answer.Success("Your password has been sent to your registered E-Mail ID.");
        }

        string ResetUserKeyMap(Dictionary<string, string> pobjUser, bool pblnAdmin, NameValueCollection pobjParameters)
        {
            if (!pblnAdmin && !string.Equals(pobjParameters["USLOGINID"], Field(pobjUser, "USLoginId"), StringComparison.OrdinalIgnoreCase)) return BrokerServer.Answer.Failure("You may change only your own authentication image.");
            if (!mobjStore.Table("User").Any(u => string.Equals(Field(u, "USLoginId"), pobjParameters["USLOGINID"], StringComparison.OrdinalIgnoreCase))) return BrokerServer.Answer.Failure("Invalid Login Id");
            return BrokerServer.Answer.Success("Authentication image sent");
        }

        string TellAFriend(Dictionary<string, string> pobjUser, NameValueCollection pobjParameters)
        {
            string[] larrAddresses = (pobjParameters["EMAIL_IDS"] ?? "").Split(new[] { ',', ';', ' ', '\r', '\n' }, StringSplitOptions.RemoveEmptyEntries);
            string lstrWrong = larrAddresses.FirstOrDefault(a => a.IndexOf('@') < 1 || a.IndexOf('.', a.IndexOf('@')) < 0);
            if (larrAddresses.Length == 0 || lstrWrong != null) return BrokerServer.Answer.Failure("Invalid E-Mail ID " + lstrWrong);
            foreach (string lstrAddress in larrAddresses)
            {
                Dictionary<string, string> lobjFriend = Store.NewRow();
                lobjFriend["TFID"] = mobjStore.NextId("TellAFriend", "TFID").ToString();
                lobjFriend["TFUSID"] = pobjUser["USID"];
                lobjFriend["TFEmail"] = lstrAddress;
                lobjFriend["TFCreatedAt"] = Now();
                mobjStore.Table("TellAFriend").Add(lobjFriend);
            }
            mobjStore.Save();
            return BrokerServer.Answer.Success("Thank you for telling your friends");
        }

        string ListNewRelease()
        {
            List<string> lobjChanges = mobjStore.Table("NewRelease").Select(r => Field(r, "NRVersion") + ": " + Field(r, "NRChange")).ToList();
            if (lobjChanges.Count == 0) return BrokerServer.Answer.Failure("There is no release");
            return "0||" + lobjChanges.Count + "~" + string.Join("|", lobjChanges.Select(c => c.Replace("|", "/").Replace("~", "-")));
        }

        string EditStatus(bool pblnAdmin, NameValueCollection pobjParameters)
        {
            if (!pblnAdmin) return BrokerServer.Answer.Failure("Only an administrator may change the status");
            int lintStatus = (int)Number(pobjParameters["STStatus"]);
            Dictionary<string, string> lobjStatus = mobjStore.Table("Status").FirstOrDefault(s => Field(s, "STEXID") == pobjParameters["STEXID"] && Field(s, "STExSegmentId") == pobjParameters["STExSegmentId"]);
            if (lobjStatus == null) return BrokerServer.Answer.Failure("No status for this exchange and market");
            if (lintStatus < 1 || lintStatus >= STATUS_NAMES.Length) return BrokerServer.Answer.Failure("Unknown status");
            lobjStatus["Status"] = STATUS_NAMES[lintStatus];
            mobjStore.Save();
            return BrokerServer.Answer.Success("Status of " + lobjStatus["Exchange"] + " " + lobjStatus["Market"] + " is " + lobjStatus["Status"]);
        }

        /// <summary>
        /// The exchanges' error messages of the posted error number, exchange and segment ("0" is
        /// all), as Exchange Status reads them: the count in the header, then id|segment|error
        /// number|message records, to which the screen adds the names.
        /// </summary>
        string ListExchangeError(NameValueCollection pobjParameters)
        {
            string[] larrFilters = { "EEErrorNumber", "EEEXID", "EESegmentId" };
            List<Dictionary<string, string>> lobjRows = mobjStore.Table("ExchangeError").Where(e => larrFilters.All(f => string.IsNullOrEmpty(pobjParameters[f]) || pobjParameters[f] == "0" || Field(e, f) == pobjParameters[f])).ToList();
            return "0||" + lobjRows.Count + "~" + string.Join("~", lobjRows.Select(e => string.Join("|", new[] { "EEID", "EESegmentId", "EEErrorNumber", "EEMessage" }.Select(f => Clean(Field(e, f))))));
        }

        string MarketAtGlancePeriodical(NameValueCollection pobjParameters)
        {
            string lstrAction = (pobjParameters["Action"] ?? "").ToUpperInvariant(), lstrPeriod = (pobjParameters["PeriodName"] ?? "").ToUpperInvariant();
            DateTime ldteFrom = DateTime.Today.AddDays(lstrPeriod == "YEARLY" ? -365 : lstrPeriod == "QUARTERLY" ? -91 : lstrPeriod == "MONTHLY" ? -30 : -7);
            decimal ldecUpper = Number(pobjParameters["UpperPriceBand"]), ldecLower = Number(pobjParameters["LowerPriceBand"]);
            int lintTop = (int)Number(pobjParameters["Top"]);
            List<Day> lobjDays = new List<Day>();
            foreach (Day lobjDay in Days(pobjParameters["ExchangeID"], pobjParameters["MarketID"], d => d.Close))
            {
                List<Dictionary<string, string>> lobjTrades = mobjStore.Table("Trade").Where(t => t["TRToken"] == lobjDay.Contract["Token"] && t["TRSource"] == lobjDay.Contract["Exchange"] && TradeTime(t) >= ldteFrom).OrderBy(t => TradeTime(t)).ToList();
                decimal ldecFirst = lobjTrades.Count > 0 ? Number(lobjTrades[0]["TRPrice"]) : lobjDay.Close;
                lobjDay.Volume = lobjTrades.Sum(t => Number(t["TRVolume"]));
                lobjDay.Value = lobjTrades.Sum(t => Number(t["TRVolume"]) * Units(lobjDay.Contract) * Number(t["TRPrice"]));
                lobjDay.Change = ldecFirst > 0 ? (lobjDay.Last - ldecFirst) * 100 / ldecFirst : 0;
                if ((ldecUpper <= 0 || lobjDay.Last <= ldecUpper) && (ldecLower <= 0 || lobjDay.Last >= ldecLower)) lobjDays.Add(lobjDay);
            }
            Func<Day, decimal> lobjOrder = lstrAction.Contains("LOSER") ? (Func<Day, decimal>)(d => -d.Change) : lstrAction.Contains("VALUE") ? (d => d.Value) : lstrAction.Contains("VOLUME") ? (d => d.Volume) : (d => d.Change);
            List<Dictionary<string, string>> lobjRows = new List<Dictionary<string, string>>();
            foreach (Day lobjDay in lobjDays.Where(d => lobjOrder(d) > 0).OrderByDescending(lobjOrder).Take(lintTop > 0 ? lintTop : int.MaxValue))
            {
                Dictionary<string, string> lobjContract = lobjDay.Contract, lobjRow = Store.NewRow();
                string[] larrValues = { lobjContract["Exchange"], lobjContract["Market"], lobjContract["Token"], lobjContract["Symbol"], lobjContract["Series"], lobjContract["InstrumentName"], Text(lobjDay.Last),
                    Text(lobjDay.Open), Text(lobjDay.High), Text(lobjDay.Low), Text(lobjDay.Close), Text(decimal.Round(lobjDay.Change, 2)), Text(lobjDay.Volume), Text(lobjDay.Value) };
                for (int lintField = 0; lintField < PRICE_FIELDS.Length; lintField++) lobjRow[PRICE_FIELDS[lintField]] = larrValues[lintField];
                lobjRows.Add(lobjRow);
            }
            return BrokerServer.Answer.Table("", PRICE_FIELDS, lobjRows);
        }
    }
}
