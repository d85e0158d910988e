/*
 * Names the column keys for per-user client configuration, prefixed "UC", followed by audit keys
 * and four action names. The keys cover ids, server URL, connection and broadcast modes, and
 * interactive, broadcast, FTP and chart endpoints. They also cover file names, compression and
 * ticker settings, market-watch limits and keep-alive times.
 */
namespace Constants
{
    public class UserConfigurationBean
    {
        public static string f_Id="UCId";
        public static string f_UsId="UCUsId";
        public static string f_PFId="UCPFId";
        public static string f_ServerURL="UCServerURL";
        public static string f_ConnectionMode="UCConnectionMode";
        public static string f_BroadcastMode="UCBroadcastMode";
        public static string f_InteractiveIP="UCInteractiveIP";
        public static string f_InteractivePort="UCInteractivePort";
        /// <summary>
        /// The stored keys write "BroadCast" with a capital C, as in UCBroadCastIP, while the
        /// member names use Broadcast; a case-sensitive match must follow the values.
        /// </summary>
        public static string f_BroadcastIP="UCBroadCastIP";
        public static string f_BroadcastPort="UCBroadCastPort";
        public static string f_BroadcastReceiveIP="UCBroadCastReceiveIP";
        public static string f_BroadcastReceivePort="UCBroadCastReceivePort";
        public static string f_FtpServerIP="UCFTPServerIP";
        public static string f_FtpUserName="UCFTPUserName";
        public static string f_FtpPassword="UCFTPPassword";
        public static string f_FtpPath="UCFTPPath";
        public static string f_SecuritiesFileName="UCSecuritiesFileName";
        public static string f_ContractsFileName="UCContractsFileName";
        public static string f_HttpCompressed="UCHTTPCompressed";
        public static string f_SocketCompressed="UCSocketCompressed";
        public static string f_ShowCharts="UCShowCharts";
        public static string f_ChartsBroadcastIP="UCChartsBroadcastIP";
        public static string f_ChartsBroadcastPort="UCChartsBroadcastPort";
        public static string f_ChartsServerIP="UCChartsServerIP";
        public static string f_ChartsServerPort="UCChartsServerPort";
        public static string f_MaximumMarketWatch="UCMaximumMarketWatch";
        public static string f_TokensPerMarketWatch="UCTokensPerMarketWatch";
        /// <summary>
        /// The stored key is UCBSETicker, which does not match the member name.
        /// </summary>
        public static string f_ZALVITROTicker="UCBSETicker";
        public static string f_NSETicker="UCNSETicker";
        public static string f_BroadcastKeepAliveTime="UCBroadcastKeepAliveTime";
        public static string f_InteractivetKeepAliveTime="UCInteractivetKeepAliveTime";
        public static string f_HttpDownloadURL="UCHttpDownloadURL";
        public static string f_JSPBroadcastServerIP="UCJSPBroadcastServerIP";
        
        public static string f_CreatedBy="UCCreatedBy";
        public static string f_CreatedAt="UCCreatedAt";
        public static string f_LastUpdatedBy="UCLastUpdatedBy";
        public static string f_LastUpdatedAt="UCLastUpdatedAt";
        /// <summary>
        /// The row-state key is upper case, UCROWSTATE, unlike the mixed-case keys above it.
        /// </summary>
        public static string f_RowState="UCROWSTATE";


        public static string SERVLET_NAME_EDIT_USERCONFIGURATION = "EditUserConfiguration";
        public static string SERVLET_NAME_PREEDIT_USERCONFIGURATION = "PreEditUserConfiguration";
        /// <summary>
        /// The list action is plural, ListUserConfigurations, while the edit, pre-edit and delete
        /// names are singular.
        /// </summary>
        public static string SERVLET_NAME_LIST_USERCONFIGURATION = "ListUserConfigurations";
        public static string SERVLET_NAME_DELETE_USERCONFIGURATION = "DeleteUserConfiguration";

    }
}
