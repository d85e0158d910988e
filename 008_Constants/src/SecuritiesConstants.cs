/*
 * Gathers the names the securities screens share: a relative web root, script and style folders,
 * request parameter names, request attribute names, bulk add and delete flags, and one path per
 * action for each record kind. The action paths use a fixed set of verbs: add, pre-add, edit,
 * pre-edit, delete, list and view. Most kinds also have plural edit and pre-edit forms. Parameter
 * and attribute names are lowercase strings.
 */
using System;

namespace Constants
{
    public class SecuritiesConstants
    {
        /// <summary>
        /// WEBAPPPATH is relative ("../ppfp"), while JSPATH and CSSPATH start with a slash, so
        /// appending either one gives "../ppfp/securities/scripts" without adding a separator.
        /// </summary>
        public static String WEBAPPPATH = "../ppfp";
        public static String JSPATH = "/securities/scripts";
        /// <summary>
        /// This is the same folder as JSPATH, but the two are separate fields, so changing one
        /// leaves the other pointing at the old folder.
        /// </summary>
        public static String CSSPATH = "/securities/scripts";

        /// <summary>
        /// Unlike the groups below, this parameter name is not tied to any one record kind.
        /// </summary>
        public static String PARAMROWCOUNT = "rowcount";

        /// <summary>
        /// Each record kind follows the same triple: a PARAM...ID name, an ATTRIBUTE...BEAN name
        /// and a plural attribute name, each the lowercase form of its kind.
        /// </summary>
        public static String PARAMNSECONTRACTID = "nsecontractid";
        public static String ATTRIBUTENSECONTRACTBEAN = "nsecontractbean";
        public static String ATTRIBUTENSECONTRACTS = "nsecontracts";
        /// <summary>
        /// The token, symbol, series and CA level parameters extend the contract triple. They keep
        /// the "nsecontract" prefix, which keeps them distinct from the security parameters below
        /// that have the same endings.
        /// </summary>
        public static String PARAMNSECONTRACTTOKEN = "nsecontracttoken";
        public static String PARAMNSECONTRACTSYMBOL = "nsecontractsymbol";
        public static String PARAMNSECONTRACTSERIES = "nsecontractseries";
        public static String PARAMNSECONTRACTCALEVEL = "nsecontractcalevel";

        /// <summary>
        /// Mirrors the contract group with "nsesecurity" in place of "nsecontract". Token, symbol
        /// and series end the same way in both groups, so only the prefix keeps "nsecontracttoken"
        /// and "nsesecuritytoken" apart.
        /// </summary>
        public static String PARAMNSESECURITYID = "nsesecurityid";
        public static String ATTRIBUTENSESECURITYBEAN = "nsesecuritybean";
        /// <summary>
        /// The plural string is "nsesecuritys" and must be used as it stands; the attribute names
        /// below use the same "s" form.
        /// </summary>
        public static String ATTRIBUTENSESECURITYS = "nsesecuritys";
        public static String PARAMNSESECURITYTOKEN = "nsesecuritytoken";
        public static String PARAMNSESECURITYSYMBOL = "nsesecuritysymbol";
        public static String PARAMNSESECURITYSERIES = "nsesecurityseries";

        /// <summary>
        /// This is the unprefixed security triple, and its strings appear inside the prefixed ones.
        /// A suffix or contains test on "securityid" would also match "nsesecurityid" and
        /// "bsesecurityid".
        /// </summary>
        public static String PARAMSECURITYID = "securityid";
        public static String ATTRIBUTESECURITYBEAN = "securitybean";
        public static String ATTRIBUTESECURITYS = "securitys";

        /// <summary>
        /// Stock group detail is declared before stock group. The detail strings insert "detail"
        /// into the group strings, as in "stockgroupdetailid" against "stockgroupid".
        /// </summary>
        public static String PARAMSTOCKGROUPDETAILID = "stockgroupdetailid";
        public static String ATTRIBUTESTOCKGROUPDETAILBEAN = "stockgroupdetailbean";
        public static String ATTRIBUTESTOCKGROUPDETAILS = "stockgroupdetails";

        public static String PARAMSTOCKGROUPID = "stockgroupid";
        public static String ATTRIBUTESTOCKGROUPBEAN = "stockgroupbean";
        public static String ATTRIBUTESTOCKGROUPS = "stockgroups";

        /// <summary>
        /// Besides the triple, contract margin has five more parameters ending in short suffixes
        /// (usid, exid, segmentid, sgid, cnid), each taken exactly as written.
        /// </summary>
        public static String PARAMCONTRACTMARGINID = "contractmarginid";
        public static String ATTRIBUTECONTRACTMARGINBEAN = "contractmarginbean";
        public static String ATTRIBUTECONTRACTMARGINS = "contractmargins";
        public static String PARAMCONTRACTMARGINUSID = "contractmarginusid";
        public static String PARAMCONTRACTMARGINEXID = "contractmarginexid";
        public static String PARAMCONTRACTMARGINSEGMENTID = "contractmarginsegmentid";
        public static String PARAMCONTRACTMARGINSGID = "contractmarginsgid";
        public static String PARAMCONTRACTMARGINCNID = "contractmargincnid";

        /// <summary>
        /// The BSE security group adds created and updated parameters, which are the only audit
        /// parameters among these groups.
        /// </summary>
        public static String PARAMBSESECURITYID = "bsesecurityid";
        public static String ATTRIBUTEBSESECURITYBEAN = "bsesecuritybean";
        public static String ATTRIBUTEBSESECURITYS = "bsesecuritys";
        public static String PARAMBSESECURITYSCID = "bsesecurityscid";
        public static String PARAMBSESECURITYCREATEDBY = "bsesecuritycreatedby";
        public static String PARAMBSESECURITYCREATEDAT = "bsesecuritycreatedat";
        public static String PARAMBSESECURITYLASTUPDATEDBY = "bsesecuritylastupdatedby";
        public static String PARAMBSESECURITYLASTUPDATEDAT = "bsesecuritylastupdatedat";

        /// <summary>
        /// Security group adds name, scid and purpose, and its detail group below adds sgid and
        /// scid. As a result, "securitygroupscid" and "securitygroupdetailscid" differ only by
        /// "detail".
        /// </summary>
        public static String PARAMSECURITYGROUPID = "securitygroupid";
        public static String ATTRIBUTESECURITYGROUPBEAN = "securitygroupbean";
        public static String ATTRIBUTESECURITYGROUPS = "securitygroups";
        public static String PARAMSECURITYGROUPNAME = "securitygroupname";
        public static String PARAMSECURITYGROUPSCID = "securitygroupscid";
        public static String PARAMSECURITYGROUPPURPOSE = "securitygrouppurpose";

        public static String PARAMSECURITYGROUPDETAILID  = "securitygroupdetailid";
        public static String ATTRIBUTESECURITYGROUPDETAILBEAN  = "securitygroupdetailbean";
        public static String ATTRIBUTESECURITYGROUPDETAILS  = "securitygroupdetails";
        public static String PARAMSECURITYGROUPDETAILSGID  = "securitygroupdetailsgid";
        public static String PARAMSECURITYGROUPDETAILSCID  = "securitygroupdetailscid";

        /// <summary>
        /// Three add flags pair with three delete flags, one pair each for securities, contracts
        /// and ncdex contracts. Each string is its constant's name in lowercase.
        /// </summary>
        public static String PARAMADDSECURITIES = "addsecurities";
        public static String PARAMADDCONTRACTS = "addcontracts";
        public static String PARAMADDNCDEXCONTRACTS = "addncdexcontracts";
        public static String PARAMDELETESECURITIES = "deletesecurities";
        public static String PARAMDELETECONTRACTS = "deletecontracts";
        public static String PARAMDELETENCDEXCONTRACTS = "deletencdexcontracts";

        /// <summary>
        /// Paths start with a slash and are resolved under the application root. Exchange names are
        /// split by underscores only in the constant names, for example URL_ADD_B_S_E_SECURITY maps
        /// to "/AddZALVITROSecurity".
        /// </summary>
        public static String URL_ADD_B_S_E_SECURITY = "/AddZALVITROSecurity";
        /// <summary>
        /// After the first path, paths are grouped by verb, with the verbs in alphabetical order
        /// and the names sorted within each verb. Each path is the constant's words in camel case
        /// after a slash, so URL_ADD_STOCK_GROUP_DETAIL is "/AddStockGroupDetail".
        /// </summary>
        public static String URL_ADD_CONTRACT_MARGIN = "/AddContractMargin";
        public static String URL_ADD_N_S_E_CONTRACT = "/AddNSEContract";
        public static String URL_ADD_N_S_E_SECURITY = "/AddNSESecurity";
        public static String URL_ADD_SECURITY = "/AddSecurity";
        public static String URL_ADD_SECURITY_GROUP = "/AddSecurityGroup";
        public static String URL_ADD_SECURITY_GROUP_DETAIL = "/AddSecurityGroupDetail";
        public static String URL_ADD_STOCK_GROUP = "/AddStockGroup";
        public static String URL_ADD_STOCK_GROUP_DETAIL = "/AddStockGroupDetail";
        /// <summary>
        /// Delete covers the same nine record kinds as add, with one path each and no plural forms.
        /// </summary>
        public static String URL_DELETE_B_S_E_SECURITY = "/DeleteZALVITROSecurity";
        public static String URL_DELETE_CONTRACT_MARGIN = "/DeleteContractMargin";
        public static String URL_DELETE_N_S_E_CONTRACT = "/DeleteNSEContract";
        public static String URL_DELETE_N_S_E_SECURITY = "/DeleteNSESecurity";
        public static String URL_DELETE_SECURITY = "/DeleteSecurity";
        public static String URL_DELETE_SECURITY_GROUP = "/DeleteSecurityGroup";
        public static String URL_DELETE_SECURITY_GROUP_DETAIL = "/DeleteSecurityGroupDetail";
        public static String URL_DELETE_STOCK_GROUP = "/DeleteStockGroup";
        public static String URL_DELETE_STOCK_GROUP_DETAIL = "/DeleteStockGroupDetail";
        /// <summary>
        /// Edit paths come in singular and plural forms, such as "/EditZALVITROSecurity" and
        /// "/EditZALVITROSecuritys". The plural keeps the trailing "s" form used in the attribute
        /// names above.
        /// </summary>
        public static String URL_EDIT_B_S_E_SECURITY = "/EditZALVITROSecurity";
        public static String URL_EDIT_B_S_E_SECURITYS = "/EditZALVITROSecuritys";
        public static String URL_EDIT_CONTRACT_MARGIN = "/EditContractMargin";
        public static String URL_EDIT_CONTRACT_MARGINS = "/EditContractMargins";
        public static String URL_EDIT_N_S_E_CONTRACT = "/EditNSEContract";
        public static String URL_EDIT_N_S_E_CONTRACTS = "/EditNSEContracts";
        public static String URL_EDIT_N_S_E_SECURITY = "/EditNSESecurity";
        public static String URL_EDIT_N_S_E_SECURITYS = "/EditNSESecuritys";
        public static String URL_EDIT_SECURITY = "/EditSecurity";
        public static String URL_EDIT_SECURITY_GROUP = "/EditSecurityGroup";
        public static String URL_EDIT_SECURITY_GROUP_DETAIL = "/EditSecurityGroupDetail";
        public static String URL_EDIT_SECURITY_GROUP_DETAILS = "/EditSecurityGroupDetails";
        public static String URL_EDIT_SECURITY_GROUPS = "/EditSecurityGroups";
        public static String URL_EDIT_SECURITYS = "/EditSecuritys";
        public static String URL_EDIT_STOCK_GROUP = "/EditStockGroup";
        public static String URL_EDIT_STOCK_GROUP_DETAIL = "/EditStockGroupDetail";
        public static String URL_EDIT_STOCK_GROUP_DETAILS = "/EditStockGroupDetails";
        public static String URL_EDIT_STOCK_GROUPS = "/EditStockGroups";
        /// <summary>
        /// List has no plural forms; each of the nine record kinds has exactly one list path.
        /// </summary>
        public static String URL_LIST_B_S_E_SECURITY = "/ListZALVITROSecurity";
        public static String URL_LIST_CONTRACT_MARGIN = "/ListContractMargin";
        public static String URL_LIST_N_S_E_CONTRACT = "/ListNSEContract";
        public static String URL_LIST_N_S_E_SECURITY = "/ListNSESecurity";
        public static String URL_LIST_SECURITY = "/ListSecurity";
        public static String URL_LIST_SECURITY_GROUP = "/ListSecurityGroup";
        public static String URL_LIST_SECURITY_GROUP_DETAIL = "/ListSecurityGroupDetail";
        public static String URL_LIST_STOCK_GROUP = "/ListStockGroup";
        public static String URL_LIST_STOCK_GROUP_DETAIL = "/ListStockGroupDetail";
        /// <summary>
        /// Pre-add paths mirror the add paths one for one, adding "Pre" in front of the same name.
        /// </summary>
        public static String URL_PRE_ADD_B_S_E_SECURITY = "/PreAddZALVITROSecurity";
        public static String URL_PRE_ADD_CONTRACT_MARGIN = "/PreAddContractMargin";
        public static String URL_PRE_ADD_N_S_E_CONTRACT = "/PreAddNSEContract";
        public static String URL_PRE_ADD_N_S_E_SECURITY = "/PreAddNSESecurity";
        public static String URL_PRE_ADD_SECURITY = "/PreAddSecurity";
        public static String URL_PRE_ADD_SECURITY_GROUP = "/PreAddSecurityGroup";
        public static String URL_PRE_ADD_SECURITY_GROUP_DETAIL = "/PreAddSecurityGroupDetail";
        public static String URL_PRE_ADD_STOCK_GROUP = "/PreAddStockGroup";
        public static String URL_PRE_ADD_STOCK_GROUP_DETAIL = "/PreAddStockGroupDetail";
        /// <summary>
        /// Pre-edit mirrors edit exactly, singular and plural alike: for every "/EditX" above there
        /// is a matching "/PreEditX", eighteen in each verb.
        /// </summary>
        public static String URL_PRE_EDIT_B_S_E_SECURITY = "/PreEditZALVITROSecurity";
        public static String URL_PRE_EDIT_B_S_E_SECURITYS = "/PreEditZALVITROSecuritys";
        public static String URL_PRE_EDIT_CONTRACT_MARGIN = "/PreEditContractMargin";
        public static String URL_PRE_EDIT_CONTRACT_MARGINS = "/PreEditContractMargins";
        public static String URL_PRE_EDIT_N_S_E_CONTRACT = "/PreEditNSEContract";
        public static String URL_PRE_EDIT_N_S_E_CONTRACTS = "/PreEditNSEContracts";
        public static String URL_PRE_EDIT_N_S_E_SECURITY = "/PreEditNSESecurity";
        public static String URL_PRE_EDIT_N_S_E_SECURITYS = "/PreEditNSESecuritys";
        public static String URL_PRE_EDIT_SECURITY = "/PreEditSecurity";
        public static String URL_PRE_EDIT_SECURITY_GROUP = "/PreEditSecurityGroup";
        public static String URL_PRE_EDIT_SECURITY_GROUP_DETAIL = "/PreEditSecurityGroupDetail";
        public static String URL_PRE_EDIT_SECURITY_GROUP_DETAILS = "/PreEditSecurityGroupDetails";
        public static String URL_PRE_EDIT_SECURITY_GROUPS = "/PreEditSecurityGroups";
        public static String URL_PRE_EDIT_SECURITYS = "/PreEditSecuritys";
        public static String URL_PRE_EDIT_STOCK_GROUP = "/PreEditStockGroup";
        public static String URL_PRE_EDIT_STOCK_GROUP_DETAIL = "/PreEditStockGroupDetail";
        public static String URL_PRE_EDIT_STOCK_GROUP_DETAILS = "/PreEditStockGroupDetails";
        public static String URL_PRE_EDIT_STOCK_GROUPS = "/PreEditStockGroups";
        /// <summary>
        /// View closes the set with one path per record kind, the same nine kinds as add, delete
        /// and list.
        /// </summary>
        public static String URL_VIEW_B_S_E_SECURITY = "/ViewZALVITROSecurity";
        public static String URL_VIEW_CONTRACT_MARGIN = "/ViewContractMargin";
        public static String URL_VIEW_N_S_E_CONTRACT = "/ViewNSEContract";
        public static String URL_VIEW_N_S_E_SECURITY = "/ViewNSESecurity";
        public static String URL_VIEW_SECURITY = "/ViewSecurity";
        public static String URL_VIEW_SECURITY_GROUP = "/ViewSecurityGroup";
        public static String URL_VIEW_SECURITY_GROUP_DETAIL = "/ViewSecurityGroupDetail";
        public static String URL_VIEW_STOCK_GROUP = "/ViewStockGroup";
        public static String URL_VIEW_STOCK_GROUP_DETAIL = "/ViewStockGroupDetail";
    }
}
