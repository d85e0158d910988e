using System;
using System.Text;
using DirectMessageController.Common;

namespace DirectMessageController
{
    /// <summary>
    /// Market depth (60) of one parsed market picture record, at the positions its readers take
    /// (the chart, order slicing, the alerts): the head of the market watch line (code, time,
    /// exchange, market, token, NSE token, exchange token), 7 volume, 8 last price, 9-11 net
    /// change's sign, amount and percentage, 12 last quantity, 13 last time, 14 average price;
    /// 15-29 five buy levels and 30-44 five sell levels, each quantity, price, orders; 45-46 total
    /// buy and sell quantity, 47-50 open, high, low, close, 52 trades, 53 value, 55-56 upper and
    /// lower circuit.
    /// </summary>
    public class MarketPictureMessageBean
    {
        protected DirectMarketPictureBCastBase.SubStructure mobjRecord;
        public long TOKEN;

        public void FillMessage(object pobjMessage, Type pobjMessageType)
        {
            mobjRecord = (DirectMarketPictureBCastBase.SubStructure)pobjMessage;
            TOKEN = mobjRecord.InstrumentCode;
        }

        protected string Head(string pstrCode)
        {
            return MessageFormat.Join(pstrCode, DateTime.Now.ToString("HH:mm:ss"), mobjRecord.Source, mobjRecord.Market, mobjRecord.CommonCode, "", mobjRecord.InstrumentCode);
        }

        protected string LastTradeTime()
        {
            return (int)mobjRecord.LTP_Hour + ":" + (int)mobjRecord.LTP_Miniute + ":" + (int)mobjRecord.LTP_Second;
        }

        protected long NetChange()
        {
            return mobjRecord.CloseRate == 0 ? 0 : mobjRecord.LTP - mobjRecord.CloseRate;
        }

        protected string NetChangeFields()
        {
            long llngNetChange = NetChange();
            string lstrPercentage = mobjRecord.CloseRate == 0 ? "0.00" : (llngNetChange * 100m / mobjRecord.CloseRate).ToString("0.00", System.Globalization.CultureInfo.InvariantCulture);
            return MessageFormat.Join(llngNetChange < 0 ? "-" : "+", MessageFormat.Price(Math.Abs(llngNetChange)), lstrPercentage);
        }

        public virtual string GetMessage()
        {
            StringBuilder lobjMessage = new StringBuilder(Head(MessageFormat.MarketByPrice));
            lobjMessage.Append(MessageFormat.FieldSeparator).Append(MessageFormat.Join(mobjRecord.Volume, MessageFormat.Price(mobjRecord.LTP), NetChangeFields(),
                mobjRecord.LastTradeQty, LastTradeTime(), MessageFormat.Price(mobjRecord.WeightedAverage)));
            foreach (DirectMarketPictureBCastBase.PricePoint[] larrSide in new[] { mobjRecord.BuyPricePoints, mobjRecord.SellPricePoints })
            {
                for (int i = 0; i < 5; i++)
                {
                    DirectMarketPictureBCastBase.PricePoint lobjLevel = (i < larrSide.Length ? larrSide[i] : null) ?? new DirectMarketPictureBCastBase.PricePoint();
                    lobjMessage.Append(MessageFormat.FieldSeparator).Append(MessageFormat.Join(lobjLevel.TotalBidQty, MessageFormat.Price(lobjLevel.BestBidRate), lobjLevel.NoOfBid));
                }
            }
            lobjMessage.Append(MessageFormat.FieldSeparator).Append(MessageFormat.Join(mobjRecord.TotalBidQty, mobjRecord.TotalOfferQty, MessageFormat.Price(mobjRecord.OpenRate),
                MessageFormat.Price(mobjRecord.HighRate), MessageFormat.Price(mobjRecord.LowRate), MessageFormat.Price(mobjRecord.CloseRate), "", mobjRecord.NoofTrades,
                mobjRecord.Value, "", MessageFormat.Price(mobjRecord.UpperCircuitLimit), MessageFormat.Price(mobjRecord.LowerCircuitLimit)));
            return lobjMessage.ToString();
        }
    }

    /// <summary>
    /// Market watch line (61) of one parsed market picture record, in the terminal's 36 fields.
    /// </summary>
    public class MarketWatchMessageBean : MarketPictureMessageBean
    {
        public override string GetMessage()
        {
            DirectMarketPictureBCastBase.PricePoint lobjBuy = mobjRecord.NoOfPricePoints > 0 && mobjRecord.BuyPricePoints[0] != null ? mobjRecord.BuyPricePoints[0] : new DirectMarketPictureBCastBase.PricePoint();
            DirectMarketPictureBCastBase.PricePoint lobjSell = mobjRecord.NoOfPricePoints > 0 && mobjRecord.SellPricePoints[0] != null ? mobjRecord.SellPricePoints[0] : new DirectMarketPictureBCastBase.PricePoint();
            return Head(MessageFormat.MarketWatch) + MessageFormat.FieldSeparator + MessageFormat.Join(mobjRecord.Volume, MessageFormat.Price(mobjRecord.LTP),
                NetChangeFields(), mobjRecord.LastTradeQty, LastTradeTime(),
                MessageFormat.Price(mobjRecord.WeightedAverage), lobjBuy.TotalBidQty, MessageFormat.Price(lobjBuy.BestBidRate), mobjRecord.TotalBidQty,
                lobjSell.TotalBidQty, MessageFormat.Price(lobjSell.BestBidRate), mobjRecord.TotalOfferQty, MessageFormat.Price(mobjRecord.CloseRate),
                MessageFormat.Price(mobjRecord.OpenRate), MessageFormat.Price(mobjRecord.HighRate), MessageFormat.Price(mobjRecord.LowRate), "", "",
                mobjRecord.Value, mobjRecord.NoofTrades, MessageFormat.Price(mobjRecord.UpperCircuitLimit), MessageFormat.Price(mobjRecord.LowerCircuitLimit), "", "", "", "", "");
        }
    }

    /// <summary>
    /// Open interest (62): code, time, exchange, market, token, NSE token, exchange token, quantity,
    /// value, change.
    /// </summary>
    public class OpenIntrestMessageBean
    {
        private OpenIntrestBCastBase.OpenInterestDetail mobjDetail;
        public long TOKEN;

        public void FillMessage(object pobjMessage, Type pobjMessageType)
        {
            mobjDetail = (OpenIntrestBCastBase.OpenInterestDetail)pobjMessage;
            TOKEN = mobjDetail.InstrumentId;
        }

        public string GetMessage()
        {
            return MessageFormat.Join(MessageFormat.OpenInterest, DateTime.Now.ToString("HH:mm:ss"), mobjDetail.Source, mobjDetail.Market, mobjDetail.CommonCode, "",
                mobjDetail.InstrumentId, mobjDetail.OpenInterestQty, mobjDetail.OpenInterestValue, mobjDetail.OpenInterestChange);
        }
    }

    /// <summary>
    /// Exchange time (63): code, exchange time, exchange, market.
    /// </summary>
    public class TimeMessageBean
    {
        private TimeBCastBase mobjTime;

        public void FillMessage(object pobjMessage, Type pobjMessageType)
        {
            mobjTime = (TimeBCastBase)pobjMessage;
        }

        public string GetMessage()
        {
            return MessageFormat.Join(MessageFormat.Time, mobjTime.Hour.ToString("00") + ":" + mobjTime.Minute.ToString("00") + ":" + mobjTime.Second.ToString("00"), mobjTime.Source, mobjTime.Market);
        }
    }

    /// <summary>
    /// Reference rate (64): code, time, underlying asset, rate in rupees (four places), date.
    /// </summary>
    public class RBIReferenceRateBean
    {
        private RBIReferenceRateBase.SubStructure mobjRate;

        public void FillMessage(object pobjMessage, Type pobjMessageType)
        {
            mobjRate = (RBIReferenceRateBase.SubStructure)pobjMessage;
        }

        public string GetMessage()
        {
            return MessageFormat.Join(MessageFormat.RBIReferenceRate, mobjRate.Time, mobjRate.UnderlyingAssetID,
                (mobjRate.RBIRate / 10000m).ToString("0.0000", System.Globalization.CultureInfo.InvariantCulture), mobjRate.Date);
        }
    }

    /// <summary>
    /// Index (72) as the terminal's index window reads it: code, time, exchange, market, name,
    /// value, high, low, open, close, change, percentage change, yearly high, yearly low.
    /// </summary>
    public class IndicesMessageBean
    {
        private SensexBCastBase.SubStructure mobjIndex;

        public void FillMessage(object pobjMessage, Type pobjMessageType)
        {
            mobjIndex = (SensexBCastBase.SubStructure)pobjMessage;
        }

        public string GetMessage()
        {
            long llngChange = mobjIndex.IndexClose == 0 ? 0 : mobjIndex.IndexValue - mobjIndex.IndexClose;
            string lstrPercentage = mobjIndex.IndexClose == 0 ? "0.00" : (llngChange * 100m / mobjIndex.IndexClose).ToString("0.00", System.Globalization.CultureInfo.InvariantCulture);
            return MessageFormat.Join(MessageFormat.Index, mobjIndex.Time, 1, 1, mobjIndex.IndexId, MessageFormat.Price(mobjIndex.IndexValue), MessageFormat.Price(mobjIndex.IndexHigh),
                MessageFormat.Price(mobjIndex.IndexLow), MessageFormat.Price(mobjIndex.IndexOpen), MessageFormat.Price(mobjIndex.IndexClose), MessageFormat.Price(llngChange), lstrPercentage, "", "");
        }
    }

    /// <summary>
    /// The concise index line, the same fields as the full one.
    /// </summary>
    public class ConciseIndicesMessageBean : IndicesMessageBean
    {
    }
}
