/// <summary>
/// Trading session codes; values are not contiguous, so do not iterate them as a range.
/// </summary>
internal enum ZalvitroTradingSession : short
{
    StartOfDayORLogonSession = 0,                /// Opening Of Day/Logon Session
    OpeningSessionOROrderEntryForNormalAsWellAsSPOS = 1,     /// Opening Session/Order Entry For Normal As Well As SPOS
    OpeningSessionOROrderConfirmation = 2,       /// Opening Session/Order Confirmation
    Continuous = 3,             /// Continuous
    Closing = 4,                /// Closing
    PostClosing = 5,            /// Post Closing
    EndOfDay = 6,               /// End Of Day
    MemberQuery = 7,            /// Member Query
    EndOfSPOS = 10,             /// End Of SPOS
    MatchingForSPOS = 12,       /// Matching For SPOS
    ContinuousForSPOS = 13,     /// Continuous For SPOS
    StartOfAuction = 41,        /// Start Of Auction
    OfferEntry = 42,            /// Offer Entry
    AuctionMatching = 43,       /// Auction Matching
    ReportDownload = 44,        /// Report Download
    EndOfAuction = 45           /// End Of Auction
};

/// <summary>
/// Values are the wire message codes read from the first four bytes of each packet and must match
/// the feed exactly.
/// </summary>
internal enum ZalvitroMessageType : int
{
    MarketPicture = 2020,                   /// Market Picture
    AuctionMarketPicture = 2017,            /// Auction Market Picture
    ODDLotMarketPicture = 2026,             /// Odd Lot Market Picture
    OpenIntrest = 1949,                     /// Open Intrest
    PostClosingIndexBroadcast = 1907,       /// Post Closing Index Broadcast
    IndexBroadcast = 1911,                  /// Index Broadcast
    SensexFutureBroadCast = 1912,           /// Sensex Future BroadCast
    SensexDetailBroadCast = 1947,           /// Sensex Detail BroadCast
    AllIndicesDetailBroadcast = 1948,       /// All Indices Detail Broadcast
    AllIndicesBroadCast = 1909,             /// All Indices BroadCast
    SensexBroadCast = 2011,                 /// Sensex BroadCast
    AllIndicesBroadNFCast = 2012,           /// All Indices Broad NF Cast
    OpenIntrestNFCast = 2015,               /// Open Intrest NF Cast
    UnHandled1 = 3011,
    UnHandled2 = 3012,
    TimeBcast = 2001,
    UnHandled4 = 2013,
};
