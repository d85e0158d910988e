using System.Collections.Concurrent;

namespace DirectMessageController
{
    /// <summary>
    /// The last open interest of an instrument, copied into its market pictures.
    /// </summary>
    public class OIDetail
    {
        public int OpenInterestQty;
        public int OpenInterestValue;
        public int OpenInterestChange;
    }

    /// <summary>
    /// Open interest by instrument code, filled by the open interest broadcasts.
    /// </summary>
    public static class OIDataCollection
    {
        private static readonly ConcurrentDictionary<long, OIDetail> mobjOIDetails = new ConcurrentDictionary<long, OIDetail>();

        public static void AddValueInCollection(long plngInstrumentCode, OIDetail pobjOIDetail)
        {
            mobjOIDetails[plngInstrumentCode] = pobjOIDetail;
        }

        public static OIDetail GetValueFromCollection(long plngInstrumentCode)
        {
            OIDetail lobjOIDetail;
            mobjOIDetails.TryGetValue(plngInstrumentCode, out lobjOIDetail);
            return lobjOIDetail;
        }
    }
}
