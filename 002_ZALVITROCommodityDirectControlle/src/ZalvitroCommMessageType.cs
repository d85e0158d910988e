/*
 * Numeric codes: the message-type values match the first 4-byte field that ProcessMessage reads
 * from a packet, and the trading-session values are 16-bit codes with gaps.
 */
using System;

enum ZalvitroCommMessageType : int
{
    SpreadMarketPicture = 2021,
    MarketPicture = 2020,
    /// <summary>
    /// ProcessMessage has no case for this code, so such packets are only logged.
    /// </summary>
    AuctionMarketPicture = 2017,
    OpenIntrest = 1949,
    OpenIntrestNFCast = 2015,
    TimeBcast = 2001

}
enum ZalvitroCommTradingSession : Int16
{
    StartOfDayORLogonSession = 0,
    OpeningSessionOROrderEntryForNormalAsWellAsSPOS = 1,
    OpeningSessionOROrderConfirmation = 2,
    Continuous = 3,
    Closing = 4,
    PostClosing = 5,
    EndOfDay = 6,
    MemberQuery = 7,
    EndOfSPOS = 10,
    MatchingForSPOS = 12,
    ContinuousForSPOS = 13,
    StartOfAuction        =41,
    OfferEntry= 42,
    AuctionMatching=43,
    ReportDownload = 44,
    EndOfAuction = 45
}
