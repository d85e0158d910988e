/*
 * Request keys for the user administration screens are kept as public static strings: parameter
 * names, a few fixed parameter values, rooted paths and servlet names. Being static fields rather
 * than constants, they can be reassigned at run time, and every caller then sends the new text.
 * Numbered keys such as PARAMPRICE1 or PARAMUSERID1 are separate names from their unnumbered
 * twins, so a single request can carry both.
 */
namespace Constants
{
    /// <summary>
    /// Request parameter names and paths of the user, address, employee, IP address, exchange identifier,
    /// deposit, formula and portfolio screens, laid out like AccesscontrolConstants: each parameter is its
    /// name in lower case without PARAM, each URL a rooted path, each SERVLET a plain servlet name.
    /// </summary>
    public class UserConstants
    {
        public static string PARAMBUYSELL = "buysell";
        /// <summary>
        /// cpfid1 and cpfid2 are two distinct keys, so one request can send two such ids side by
        /// side.
        /// </summary>
        public static string PARAMCPFID1 = "cpfid1";
        public static string PARAMCPFID2 = "cpfid2";
        public static string PARAMDEPOSITDETAILTYPE = "depositdetailtype";
        /// <summary>
        /// The start and end of a deposit transfer's date range go as two separate keys.
        /// </summary>
        public static string PARAMDEPOSITTRANSFERSTARTDATE = "deposittransferstartdate";
        public static string PARAMDEPOSITTRANSFERENDDATE = "deposittransferenddate";
        /// <summary>
        /// The employee keys name the employee's user id and the users to add to and to delete from
        /// that employee.
        /// </summary>
        public static string PARAMEMPLOYEEADDUSERS = "employeeaddusers";
        public static string PARAMEMPLOYEEDELETEUSERS = "employeedeleteusers";
        public static string PARAMEMPLOYEEUSERID = "employeeuserid";
        public static string PARAMEXCHANGE = "exchange";
        public static string PARAMEXPIRYDATE = "expirydate";
        public static string PARAMFROMDATE1 = "fromdate1";
        public static string PARAMINSTTYPE = "insttype";
        public static string PARAMIPADDRESSID = "ipaddressid";
        /// <summary>
        /// The field name keeps mixed case, but the value is lower case like the rest;
        /// "userloginid" below is a different key.
        /// </summary>
        public static string PARAMLoginID = "loginid";
        public static string PARAMMARKET = "market";
        public static string PARAMMTMADMINUSERID = "mtmadminuserid";
        public static string PARAMOPTIONTYPE = "optiontype";
        public static string PARAMPORTFOLIOTYPE1 = "portfoliotype1";
        public static string PARAMPRICE = "price";
        public static string PARAMPRICE1 = "price1";
        public static string PARAMQUANTITY = "quantity";
        public static string PARAMQUANTITY1 = "quantity1";
        public static string PARAMROWCOUNT = "rowcount";
        public static string PARAMSAUDADATE = "saudadate";
        public static string PARAMSERIES = "series";
        public static string PARAMSTRIKEPRICE = "strikeprice";
        public static string PARAMSYMBOL = "symbol";
        public static string PARAMTODATE1 = "todate1";
        public static string PARAMTOKEN = "token";
        public static string PARAMTRANSACTIONTYPE = "transactiontype";
        public static string PARAMUSERACCESSMODES = "useraccessmodes";
        public static string PARAMUSERBACKOFFICEID = "userbackofficeid";
        /// <summary>
        /// The userdepositto keys name the category, exchange, market and segment a deposit moves
        /// to, with the amount under userdeposittransferamount.
        /// </summary>
        public static string PARAMUSERDEPOSITTOCATEGORY = "userdeposittocategory";
        public static string PARAMUSERDEPOSITTOEXCHANGE = "userdeposittoexchange";
        public static string PARAMUSERDEPOSITTOMARKET = "userdeposittomarket";
        public static string PARAMUSERDEPOSITTOSEGMENT = "userdeposittosegment";
        public static string PARAMUSERDEPOSITTRANSFERAMOUNT = "userdeposittransferamount";
        public static string PARAMUSEREXCHANGE = "userexchange";
        /// <summary>
        /// Broker, identifier and trader ids sent for a user's exchange identifier.
        /// </summary>
        public static string PARAMUSEREXCHANGEBRID = "userexchangebrid";
        public static string PARAMUSEREXCHANGEIDENTIFIERID = "userexchangeidentifierid";
        public static string PARAMUSEREXCHANGETRADERID = "userexchangetraderid";
        public static string PARAMUSERFIRSTNAME = "userfirstname";
        public static string PARAMUSERID = "userid";
        public static string PARAMUSERID1 = "userid1";
        public static string PARAMUSERLOGINID = "userloginid";
        public static string PARAMUSERMARKET = "usermarket";
        public static string PARAMUSEROWNERID = "userownerid";
        public static string PARAMUSERSEGMENT = "usersegment";
        public static string PARAMUSERSTATUS = "userstatus";
        /// <summary>
        /// usloggedinid is a separate key from userid and userloginid.
        /// </summary>
        public static string PARAMUSLOGGEDINID = "usloggedinid";

        /// <summary>
        /// These are fixed values, not parameter names; their field names extend
        /// PARAMDEPOSITDETAILTYPE, the key they are sent under.
        /// </summary>
        public static string PARAMVALUEDEPOSITDETAILTYPEFREE = "free";
        public static string PARAMVALUEDEPOSITDETAILTYPEREMAINING = "remaining";
        /// <summary>
        /// These values are capitalised, unlike the lower-case parameter names; ordinary string
        /// equality is case-sensitive, so "transfer" would not match.
        /// </summary>
        public static string TRANSACTION_TYPE_TRANSFER = "Transfer";
        public static string TRANSACTION_TYPE_PAYOUT = "Payout";

        #region URLConstants
        /// <summary>
        /// Address and user paths come in Add and Edit pairs; user profiles add a PreEdit path
        /// before the edit.
        /// </summary>
        public static string URL_ADD_ADDRESS = "/AddAddress";
        public static string URL_EDIT_ADDRESS = "/EditAddress";
        public static string URL_ADD_USER = "/AddUser";
        public static string URL_EDIT_USER = "/EditUser";
        public static string URL_PRE_EDIT_USER_PROFILES = "/PreEditUserProfiles";
        public static string URL_EDIT_USER_PROFILES = "/EditUserProfiles";
        public static string URL_LIST_EMPLOYEES = "/ListEmployees";
        public static string URL_LIST_EMPLOYEE_USER = "/ListEmployeeUsers";
        public static string URL_EDIT_EMPLOYEE_USERS = "/EditEmployeeUsers";
        /// <summary>
        /// Mixed case appears only in these field names; the values follow the same slash, verb and
        /// noun form as the rest.
        /// </summary>
        public static string URL_LIST_Formula = "/ListFormula";
        public static string URL_ADD_Formula = "/AddFormula";
        public static string URL_DELETE_Formula = "/DeleteFormula";
        /// <summary>
        /// IP address paths cover list, pre-edit, add, edit and delete; the exchange identifier
        /// delete path is kept in UserExchangeIdentifier instead.
        /// </summary>
        public static string URL_LIST_I_P_ADDRESS = "/ListIPAddress";
        public static string URL_PRE_EDIT_I_P_ADDRESS = "/PreEditIPAddress";
        public static string URL_ADD_I_P_ADDRESS = "/AddIPAddress";
        public static string URL_EDIT_I_P_ADDRESS = "/EditIPAddress";
        public static string URL_DELETE_I_P_ADDRESS = "/DeleteIPAddress";
        public static string URL_LIST_EXCHANGEIDENTIFIER = "/ListExchangeIdentifier";
        public static string URL_PRE_EDIT_EXCHANGEIDENTIFIER = "/PreEditExchangeIdentifier";
        public static string URL_ADD_EXCHANGEIDENTIFIER = "/AddExchangeIdentifier";
        public static string URL_EDIT_EXCHANGEIDENTIFIER = "/EditExchangeIdentifier";
        /// <summary>
        /// Deposit paths cover listing details, a pre-transfer step followed by the transfer, and a
        /// delta download.
        /// </summary>
        public static string URL_LIST_USER_STOCKS = "/ListUserStocks";
        public static string URL_LIST_USER_DEPOSIT_DETAILS = "/ListUserDepositDetails";
        public static string URL_PRE_TRANSFER_USER_DEPOSIT = "/PreTransferUserDeposit";
        public static string URL_TRANSFER_USER_DEPOSIT = "/TransferUserDeposit";
        public static string URL_DELTA_DOWNLOAD_USER_DEPOSITS = "/DeltaDownloadUserDeposits";
        /// <summary>
        /// This is the path of the request that takes TradeBean.TRADETODELIVERY as its parameter.
        /// </summary>
        public static string URL_CHANGE_TRADE_FOR_DELIVERY = "/ChangeTradeForDelivery";
        #endregion

        /// <summary>
        /// Servlet names carry no leading slash, unlike the URL_ paths above.
        /// </summary>
        public static string SERVLET_USER_SEARCH = "UserSearch";
        public static string SERVLET_GET_USER_DETAILS = "GetUserDetails";
        public static string SERVLET_DWD_CP_MASTER = "DownloadCPMaster";
        public static string SERVLET_ForgotPassword = "ForgotPassword";
        public static string SERVLET_GET_MTM_ADMIN = "GetMTMAdmin";
        public static string SERVLET_SET_MTM_ADMIN = "SetMTMAdmin";
        public static string SERVLET_SPANMARGIN = "SpanMargin";
        public static string SERVLET_PORTFOLIO = "ListPortfolio";
        public static string SERVLET_AddPortfolioScript = "AddPortfolioScript";
        public static string SERVLET_EditPortfolioScript = "EditPortfolioScript";
        public static string SERVLET_DeletePortfolioScript = "DeletePortfolioScript";
        /// <summary>
        /// The search servlet's value is "ListPortfolioScript", not a name built from Search, so
        /// the field name and the servlet it reaches differ.
        /// </summary>
        public static string SERVLET_SearchPortfolioScript = "ListPortfolioScript";
    }
}
