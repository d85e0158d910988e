namespace Constants
{
    /// <summary>
    /// Ids of the exchanges and markets, as the broker's server and the broadcast send them.
    /// </summary>
    public partial class General
    {
        public const int EX_NSE_VALUE = 1;
        public const int EX_ZALVITRO_VALUE = 2;
        public const int EX_MCX_VALUE = 3;

        public const int MKT_CURRENCY_VALUE = 3;
        public const int MKT_COMMODITIES_VALUE = 4;
        public const int MKT_DEBT_VALUE = 5;
    }
}
