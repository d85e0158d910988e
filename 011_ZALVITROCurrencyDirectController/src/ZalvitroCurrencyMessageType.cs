/// <summary>
/// Header codes found in the first four bytes of each packet, read big-endian; ProcessMessage
/// switches on them to pick a decoder or to drop the message.
/// </summary>
enum ZalvitroCurrencyMessageType
{
    SpreadMarketPicture = 2021,
    MarketPicture = 2020,
    AuctionMarketPicture = 2017,
    OpenIntrest = 1949,
    PostClosingIndexBroadcast = 1907,
    IndexBroadcast = 1911,
    SensexFutureBroadCast = 1912,
    SensexDetailBroadCast = 1947,
    AllIndicesDetailBroadcast = 1948,
    AllIndicesBroadCast = 1909,
    SensexBroadCast = 2011,
    AllIndicesBroadNFCast = 2012,
    OpenIntrestNFCast = 2015,
    MarginPercentageBroadcast = 2016,
    TimeBcast = 2001,
    RBIRefRate = 2022,
}
