/*
 * Declares integer enums: client message codes numbered 0 to 10, and three small enums whose
 * members are numbered consecutively from 0, naming the parts of messages such as the user ID,
 * login key and script codes.
 */
namespace DirectController
{
    public enum ClientMessageCode
    {
        CONNECT = 0,
        Disconnect = 1,
        OPENMBP = 2,
        CLOSEMBP = 3,
        OPEN = 4,
        CLOSE = 5,
        Remove = 6,
        OPENINDEX = 7,
        CLOSEINDEX = 8,
        OPENCONCISEINDEX = 9,
        CLOSECONCISEINDEX = 10
    }

    public enum MarketMBPMessage60
    {
        MessageIdentifire = 0,
        UserID = 1,
        LoginKey = 2,
        ScriptCodes = 3
    }

    public enum MarketWatchMessage61
    {
        MessageIdentifire = 0,
        UserID = 1,
        LoginKey = 2,
        MarketWatchId = 3,
        ScriptCodes = 4
    }

    public enum Message
    {
        CommonToken = 0,
        Exchange = 1,
        Market = 2,
        ScriptCode = 3
    }
}
