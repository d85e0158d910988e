' Holds application-wide settings as shared string properties whose values are loaded once from
' the application's appSettings configuration. The shared constructor runs SetValues before any
' shared member is first used. SetValues walks every public property of the class by reflection,
' looks each one up using its exact property name as the appSettings key, and writes the result
' back through the setter. A key that is absent gives an empty string rather than an error, so the
' field initializers only survive if loading stops partway. Because the setters are public, code
' elsewhere can replace any value after loading, and every later reader in the same application
' domain sees that change.
Imports System.Reflection

''' <summary>
''' Every public property added to this class must be a writable String, because SetValues pushes a
''' string into each one through reflection. A read-only or non-string property would make SetValue
''' throw, which ends the loop in the outer Catch and leaves the properties not yet reached at their
''' initializers.
''' </summary>
Public Class Constants

#Region "Declaration of Public Constant"

    'Procedures
    'Please write procedures which you are using with prefix 'PRC_'

    'Views
    'Please write views which you are using with prefix 'VW_'

#End Region

    ''' <summary>
    ''' The single-space initializer is replaced during type initialization. A present key supplies
    ''' its configured text and a missing key supplies an empty string, so callers normally see ""
    ''' rather than " " for an unset entry.
    ''' </summary>
    Private Shared mstrMY_TITLE As String = " "
    ''' <summary>
    ''' Reading or writing this or any other shared member triggers the shared constructor first, so
    ''' the first touch anywhere pays the cost of looking up every setting in the class.
    ''' </summary>
    Public Shared Property MY_TITLE() As String
        Get
            Return mstrMY_TITLE
        End Get
        Set(ByVal Value As String)
            mstrMY_TITLE = Value
        End Set
    End Property

    Private Shared mstrCLIENT_NAME As String = " "
    ''' <summary>
    ''' Assigning this property replaces the value for the rest of the application domain. Nothing
    ''' reloads it from configuration, because SetValues runs only from the shared constructor.
    ''' </summary>
    Public Shared Property CLIENT_NAME() As String
        Get
            Return mstrCLIENT_NAME
        End Get
        Set(ByVal Value As String)
            mstrCLIENT_NAME = Value
        End Set
    End Property

    Private Shared mstrSEBI_REG_NO As String = " "
    ''' <summary>
    ''' Values come back exactly as written in the configuration file, because CStr on a string does
    ''' no trimming or validation. Leading or trailing spaces in the setting survive into this
    ''' property.
    ''' </summary>
    Public Shared Property SEBI_REG_NO() As String
        Get
            Return mstrSEBI_REG_NO
        End Get
        Set(ByVal Value As String)
            mstrSEBI_REG_NO = Value
        End Set
    End Property

    Private Shared mstrWEB_SITE As String = " "
    Public Shared Property WEB_SITE() As String
        Get
            Return mstrWEB_SITE
        End Get
        Set(ByVal Value As String)
            mstrWEB_SITE = Value
        End Set
    End Property

    Private Shared mstrWEB_SITE_LINK_NAME As String = " "
    Public Shared Property WEB_SITE_LINK_NAME() As String
        Get
            Return mstrWEB_SITE_LINK_NAME
        End Get
        Set(ByVal Value As String)
            mstrWEB_SITE_LINK_NAME = Value
        End Set
    End Property

    ''' <summary>
    ''' The history, payout, portfolio, other services, daily and bank transaction reports each have
    ''' a base entry here plus numbered parameter entries further down. They are independent keys,
    ''' and nothing in this class combines a report with its parameters.
    ''' </summary>
    Private Shared mstrWEB_HISTORY_REPORT As String = " "
    Public Shared Property WEB_HISTORY_REPORT() As String
        Get
            Return mstrWEB_HISTORY_REPORT
        End Get
        Set(ByVal Value As String)
            mstrWEB_HISTORY_REPORT = Value
        End Set
    End Property

    Private Shared mstrWEB_PAYOUT_REPORT As String = " "
    Public Shared Property WEB_PAYOUT_REPORT() As String
        Get
            Return mstrWEB_PAYOUT_REPORT
        End Get
        Set(ByVal Value As String)
            mstrWEB_PAYOUT_REPORT = Value
        End Set
    End Property

    Private Shared mstrWEB_PORTFOLIO_REPORT As String = " "
    Public Shared Property WEB_PORTFOLIO_REPORT() As String
        Get
            Return mstrWEB_PORTFOLIO_REPORT
        End Get
        Set(ByVal Value As String)
            mstrWEB_PORTFOLIO_REPORT = Value
        End Set
    End Property

    Private Shared mstrWEB_OTHER_SERVICES_REPORT As String = " "
    Public Shared Property WEB_OTHER_SERVICES_REPORT() As String
        Get
            Return mstrWEB_OTHER_SERVICES_REPORT
        End Get
        Set(ByVal Value As String)
            mstrWEB_OTHER_SERVICES_REPORT = Value
        End Set
    End Property

    Private Shared mstrWEB_DAILY_REPORT As String = " "
    Public Shared Property WEB_DAILY_REPORT() As String
        Get
            Return mstrWEB_DAILY_REPORT
        End Get
        Set(ByVal Value As String)
            mstrWEB_DAILY_REPORT = Value
        End Set
    End Property

    ''' <summary>
    ''' The key is WEB_BANK_TRANSACTION_REPORT, with an underscore between BANK and TRANSACTION. Its
    ''' parameter properties below are spelled BANKTRANSACTION, and since keys must match property
    ''' names exactly, the configuration file has to use both spellings.
    ''' </summary>
    Private Shared mstrWEB_BANK_TRANSACTION_REPORT As String = " "
    Public Shared Property WEB_BANK_TRANSACTION_REPORT() As String
        Get
            Return mstrWEB_BANK_TRANSACTION_REPORT
        End Get
        Set(ByVal Value As String)
            mstrWEB_BANK_TRANSACTION_REPORT = Value
        End Set
    End Property

    ''' <summary>
    ''' The first-parameter entries for the history, payout, portfolio, other services and daily
    ''' reports carry a _VALUES suffix. For example, the key read here is
    ''' WEB_HISTORY_REPORT_PARAM1_VALUES, and a setting named WEB_HISTORY_REPORT_PARAM1 would be
    ''' ignored and leave this as "".
    ''' </summary>
    Private Shared mstrWEB_HISTORY_REPORT_PARAM1_VALUES As String = " "
    Public Shared Property WEB_HISTORY_REPORT_PARAM1_VALUES() As String
        Get
            Return mstrWEB_HISTORY_REPORT_PARAM1_VALUES
        End Get
        Set(ByVal Value As String)
            mstrWEB_HISTORY_REPORT_PARAM1_VALUES = Value
        End Set
    End Property

    Private Shared mstrWEB_PAYOUT_REPORT_PARAM1_VALUES As String = " "
    Public Shared Property WEB_PAYOUT_REPORT_PARAM1_VALUES() As String
        Get
            Return mstrWEB_PAYOUT_REPORT_PARAM1_VALUES
        End Get
        Set(ByVal Value As String)
            mstrWEB_PAYOUT_REPORT_PARAM1_VALUES = Value
        End Set
    End Property

    Private Shared mstrWEB_PORTFOLIO_REPORT_PARAM1_VALUES As String = " "
    Public Shared Property WEB_PORTFOLIO_REPORT_PARAM1_VALUES() As String
        Get
            Return mstrWEB_PORTFOLIO_REPORT_PARAM1_VALUES
        End Get
        Set(ByVal Value As String)
            mstrWEB_PORTFOLIO_REPORT_PARAM1_VALUES = Value
        End Set
    End Property

    Private Shared mstrWEB_OTHER_SERVICES_REPORT_PARAM1_VALUES As String = " "
    Public Shared Property WEB_OTHER_SERVICES_REPORT_PARAM1_VALUES() As String
        Get
            Return mstrWEB_OTHER_SERVICES_REPORT_PARAM1_VALUES
        End Get
        Set(ByVal Value As String)
            mstrWEB_OTHER_SERVICES_REPORT_PARAM1_VALUES = Value
        End Set
    End Property

    Private Shared mstrWEB_DAILY_REPORT_PARAM1_VALUES As String = " "
    Public Shared Property WEB_DAILY_REPORT_PARAM1_VALUES() As String
        Get
            Return mstrWEB_DAILY_REPORT_PARAM1_VALUES
        End Get
        Set(ByVal Value As String)
            mstrWEB_DAILY_REPORT_PARAM1_VALUES = Value
        End Set
    End Property

    ''' <summary>
    ''' Unlike the five first-parameter entries above it, this one has no _VALUES suffix, so its key
    ''' is WEB_BANKTRANSACTION_REPORT_PARAM1.
    ''' </summary>
    Private Shared mstrWEB_BANKTRANSACTION_REPORT_PARAM1 As String = " "
    Public Shared Property WEB_BANKTRANSACTION_REPORT_PARAM1() As String
        Get
            Return mstrWEB_BANKTRANSACTION_REPORT_PARAM1
        End Get
        Set(ByVal Value As String)
            mstrWEB_BANKTRANSACTION_REPORT_PARAM1 = Value
        End Set
    End Property


    ''' <summary>
    ''' The second-parameter entries use the plain PARAM2 suffix for every report. Declaration order
    ''' here only groups the code visually and does not decide the order in which values are loaded.
    ''' </summary>
    Private Shared mstrWEB_HISTORY_REPORT_PARAM2 As String = " "
    Public Shared Property WEB_HISTORY_REPORT_PARAM2() As String
        Get
            Return mstrWEB_HISTORY_REPORT_PARAM2
        End Get
        Set(ByVal Value As String)
            mstrWEB_HISTORY_REPORT_PARAM2 = Value
        End Set
    End Property

    Private Shared mstrWEB_PAYOUT_REPORT_PARAM2 As String = " "
    Public Shared Property WEB_PAYOUT_REPORT_PARAM2() As String
        Get
            Return mstrWEB_PAYOUT_REPORT_PARAM2
        End Get
        Set(ByVal Value As String)
            mstrWEB_PAYOUT_REPORT_PARAM2 = Value
        End Set
    End Property

    Private Shared mstrWEB_PORTFOLIO_REPORT_PARAM2 As String = " "
    Public Shared Property WEB_PORTFOLIO_REPORT_PARAM2() As String
        Get
            Return mstrWEB_PORTFOLIO_REPORT_PARAM2
        End Get
        Set(ByVal Value As String)
            mstrWEB_PORTFOLIO_REPORT_PARAM2 = Value
        End Set
    End Property

    Private Shared mstrWEB_OTHER_SERVICES_REPORT_PARAM2 As String = " "
    Public Shared Property WEB_OTHER_SERVICES_REPORT_PARAM2() As String
        Get
            Return mstrWEB_OTHER_SERVICES_REPORT_PARAM2
        End Get
        Set(ByVal Value As String)
            mstrWEB_OTHER_SERVICES_REPORT_PARAM2 = Value
        End Set
    End Property

    Private Shared mstrWEB_DAILY_REPORT_PARAM2 As String = " "
    Public Shared Property WEB_DAILY_REPORT_PARAM2() As String
        Get
            Return mstrWEB_DAILY_REPORT_PARAM2
        End Get
        Set(ByVal Value As String)
            mstrWEB_DAILY_REPORT_PARAM2 = Value
        End Set
    End Property

    Private Shared mstrWEB_BANKTRANSACTION_REPORT_PARAM2 As String = " "
    Public Shared Property WEB_BANKTRANSACTION_REPORT_PARAM2() As String
        Get
            Return mstrWEB_BANKTRANSACTION_REPORT_PARAM2
        End Get
        Set(ByVal Value As String)
            mstrWEB_BANKTRANSACTION_REPORT_PARAM2 = Value
        End Set
    End Property

    ''' <summary>
    ''' The bank transaction report alone has its third and fourth parameters declared here, before
    ''' the other reports' PARAM3 entries. Placement has no effect, because each property is looked
    ''' up by name.
    ''' </summary>
    Private Shared mstrWEB_BANKTRANSACTION_REPORT_PARAM3 As String = " "
    Public Shared Property WEB_BANKTRANSACTION_REPORT_PARAM3() As String
        Get
            Return mstrWEB_BANKTRANSACTION_REPORT_PARAM3
        End Get
        Set(ByVal Value As String)
            mstrWEB_BANKTRANSACTION_REPORT_PARAM3 = Value
        End Set
    End Property

    Private Shared mstrWEB_BANKTRANSACTION_REPORT_PARAM4 As String = " "
    Public Shared Property WEB_BANKTRANSACTION_REPORT_PARAM4() As String
        Get
            Return mstrWEB_BANKTRANSACTION_REPORT_PARAM4
        End Get
        Set(ByVal Value As String)
            mstrWEB_BANKTRANSACTION_REPORT_PARAM4 = Value
        End Set
    End Property


    Private Shared mstrWEB_HISTORY_REPORT_PARAM3 As String = " "
    Public Shared Property WEB_HISTORY_REPORT_PARAM3() As String
        Get
            Return mstrWEB_HISTORY_REPORT_PARAM3
        End Get
        Set(ByVal Value As String)
            mstrWEB_HISTORY_REPORT_PARAM3 = Value
        End Set
    End Property

    Private Shared mstrWEB_PAYOUT_REPORT_PARAM3 As String = " "
    Public Shared Property WEB_PAYOUT_REPORT_PARAM3() As String
        Get
            Return mstrWEB_PAYOUT_REPORT_PARAM3
        End Get
        Set(ByVal Value As String)
            mstrWEB_PAYOUT_REPORT_PARAM3 = Value
        End Set
    End Property

    Private Shared mstrWEB_PORTFOLIO_REPORT_PARAM3 As String = " "
    Public Shared Property WEB_PORTFOLIO_REPORT_PARAM3() As String
        Get
            Return mstrWEB_PORTFOLIO_REPORT_PARAM3
        End Get
        Set(ByVal Value As String)
            mstrWEB_PORTFOLIO_REPORT_PARAM3 = Value
        End Set
    End Property

    Private Shared mstrWEB_OTHER_SERVICES_REPORT_PARAM3 As String = " "
    Public Shared Property WEB_OTHER_SERVICES_REPORT_PARAM3() As String
        Get
            Return mstrWEB_OTHER_SERVICES_REPORT_PARAM3
        End Get
        Set(ByVal Value As String)
            mstrWEB_OTHER_SERVICES_REPORT_PARAM3 = Value
        End Set
    End Property

    Private Shared mstrWEB_DAILY_REPORT_PARAM3 As String = " "
    Public Shared Property WEB_DAILY_REPORT_PARAM3() As String
        Get
            Return mstrWEB_DAILY_REPORT_PARAM3
        End Get
        Set(ByVal Value As String)
            mstrWEB_DAILY_REPORT_PARAM3 = Value
        End Set
    End Property

    Private Shared mstrWEB_HISTORY_REPORT_PARAM4 As String = " "
    Public Shared Property WEB_HISTORY_REPORT_PARAM4() As String
        Get
            Return mstrWEB_HISTORY_REPORT_PARAM4
        End Get
        Set(ByVal Value As String)
            mstrWEB_HISTORY_REPORT_PARAM4 = Value
        End Set
    End Property

    Private Shared mstrWEB_PAYOUT_REPORT_PARAM4 As String = " "
    Public Shared Property WEB_PAYOUT_REPORT_PARAM4() As String
        Get
            Return mstrWEB_PAYOUT_REPORT_PARAM4
        End Get
        Set(ByVal Value As String)
            mstrWEB_PAYOUT_REPORT_PARAM4 = Value
        End Set
    End Property

    Private Shared mstrWEB_PORTFOLIO_REPORT_PARAM4 As String = " "
    Public Shared Property WEB_PORTFOLIO_REPORT_PARAM4() As String
        Get
            Return mstrWEB_PORTFOLIO_REPORT_PARAM4
        End Get
        Set(ByVal Value As String)
            mstrWEB_PORTFOLIO_REPORT_PARAM4 = Value
        End Set
    End Property

    Private Shared mstrWEB_OTHER_SERVICES_REPORT_PARAM4 As String = " "
    Public Shared Property WEB_OTHER_SERVICES_REPORT_PARAM4() As String
        Get
            Return mstrWEB_OTHER_SERVICES_REPORT_PARAM4
        End Get
        Set(ByVal Value As String)
            mstrWEB_OTHER_SERVICES_REPORT_PARAM4 = Value
        End Set
    End Property

    Private Shared mstrWEB_DAILY_REPORT_PARAM4 As String = " "
    Public Shared Property WEB_DAILY_REPORT_PARAM4() As String
        Get
            Return mstrWEB_DAILY_REPORT_PARAM4
        End Get
        Set(ByVal Value As String)
            mstrWEB_DAILY_REPORT_PARAM4 = Value
        End Set
    End Property

    ''' <summary>
    ''' The admin, client, DP transfer, fixed deposit, insurance, STARMF and MF platform groups that
    ''' follow use numbered parameter keys with no _VALUES suffix. For example, the key for the
    ''' first admin parameter is WEB_ADMIN_REPORT_PARAM1.
    ''' </summary>
    Private Shared mstrWEB_ADMIN_REPORT As String = " "
    Public Shared Property WEB_ADMIN_REPORT() As String
        Get
            Return mstrWEB_ADMIN_REPORT
        End Get
        Set(ByVal Value As String)
            mstrWEB_ADMIN_REPORT = Value
        End Set
    End Property

    Private Shared mstrWEB_ADMIN_REPORT_PARAM1 As String = " "
    Public Shared Property WEB_ADMIN_REPORT_PARAM1() As String
        Get
            Return mstrWEB_ADMIN_REPORT_PARAM1
        End Get
        Set(ByVal Value As String)
            mstrWEB_ADMIN_REPORT_PARAM1 = Value
        End Set
    End Property

    Private Shared mstrWEB_ADMIN_REPORT_PARAM2 As String = " "
    Public Shared Property WEB_ADMIN_REPORT_PARAM2() As String
        Get
            Return mstrWEB_ADMIN_REPORT_PARAM2
        End Get
        Set(ByVal Value As String)
            mstrWEB_ADMIN_REPORT_PARAM2 = Value
        End Set
    End Property

    Private Shared mstrWEB_ADMIN_REPORT_PARAM3 As String = " "
    Public Shared Property WEB_ADMIN_REPORT_PARAM3() As String
        Get
            Return mstrWEB_ADMIN_REPORT_PARAM3
        End Get
        Set(ByVal Value As String)
            mstrWEB_ADMIN_REPORT_PARAM3 = Value
        End Set
    End Property

    Private Shared mstrWEB_CLIENT_REPORT As String = " "
    Public Shared Property WEB_CLIENT_REPORT() As String
        Get
            Return mstrWEB_CLIENT_REPORT
        End Get
        Set(ByVal Value As String)
            mstrWEB_CLIENT_REPORT = Value
        End Set
    End Property

    Private Shared mstrWEB_CLIENT_REPORT_PARAM1 As String = " "
    Public Shared Property WEB_CLIENT_REPORT_PARAM1() As String
        Get
            Return mstrWEB_CLIENT_REPORT_PARAM1
        End Get
        Set(ByVal Value As String)
            mstrWEB_CLIENT_REPORT_PARAM1 = Value
        End Set
    End Property

    Private Shared mstrWEB_CLIENT_REPORT_PARAM2 As String = " "
    Public Shared Property WEB_CLIENT_REPORT_PARAM2() As String
        Get
            Return mstrWEB_CLIENT_REPORT_PARAM2
        End Get
        Set(ByVal Value As String)
            mstrWEB_CLIENT_REPORT_PARAM2 = Value
        End Set
    End Property

    Private Shared mstrWEB_CLIENT_REPORT_PARAM3 As String = " "
    Public Shared Property WEB_CLIENT_REPORT_PARAM3() As String
        Get
            Return mstrWEB_CLIENT_REPORT_PARAM3
        End Get
        Set(ByVal Value As String)
            mstrWEB_CLIENT_REPORT_PARAM3 = Value
        End Set
    End Property

    ''' <summary>
    ''' This key has no _REPORT part, unlike its neighbours, and it is followed by four parameter
    ''' entries rather than three.
    ''' </summary>
    Private Shared mstrWEB_DP_TRANSFER As String = " "
    Public Shared Property WEB_DP_TRANSFER() As String
        Get
            Return mstrWEB_DP_TRANSFER
        End Get
        Set(ByVal Value As String)
            mstrWEB_DP_TRANSFER = Value
        End Set
    End Property

    Private Shared mstrWEB_DP_TRANSFER_PARAM1 As String = " "
    Public Shared Property WEB_DP_TRANSFER_PARAM1() As String
        Get
            Return mstrWEB_DP_TRANSFER_PARAM1
        End Get
        Set(ByVal Value As String)
            mstrWEB_DP_TRANSFER_PARAM1 = Value
        End Set
    End Property

    Private Shared mstrWEB_DP_TRANSFER_PARAM2 As String = " "
    Public Shared Property WEB_DP_TRANSFER_PARAM2() As String
        Get
            Return mstrWEB_DP_TRANSFER_PARAM2
        End Get
        Set(ByVal Value As String)
            mstrWEB_DP_TRANSFER_PARAM2 = Value
        End Set
    End Property


    Private Shared mstrWEB_DP_TRANSFER_PARAM3 As String = " "
    Public Shared Property WEB_DP_TRANSFER_PARAM3() As String
        Get
            Return mstrWEB_DP_TRANSFER_PARAM3
        End Get
        Set(ByVal Value As String)
            mstrWEB_DP_TRANSFER_PARAM3 = Value
        End Set
    End Property

    Private Shared mstrWEB_DP_TRANSFER_PARAM4 As String = " "
    Public Shared Property WEB_DP_TRANSFER_PARAM4() As String
        Get
            Return mstrWEB_DP_TRANSFER_PARAM4
        End Get
        Set(ByVal Value As String)
            mstrWEB_DP_TRANSFER_PARAM4 = Value
        End Set
    End Property

    ''' <summary>
    ''' The empty-string initializer differs from the single space used above. After a normal load,
    ''' both kinds hold "" for a missing key, so the difference only shows if SetValues stops before
    ''' reaching this property.
    ''' </summary>
    Private Shared mstrWEB_ELRANIX_Fund As String = ""
    ''' <summary>
    ''' The config key is WEB_ELRANIX_FUNDS, the property name, not the singular field name.
    ''' </summary>
    Public Shared Property WEB_ELRANIX_FUNDS() As String
        Get
            Return mstrWEB_ELRANIX_Fund
        End Get
        Set(ByVal Value As String)
            mstrWEB_ELRANIX_Fund = Value
        End Set
    End Property

    Private Shared mstrWEB_ELRANIX_Stock As String = ""
    ''' <summary>
    ''' The config key is WEB_ELRANIX_STOCKS, the property name, not the singular field name.
    ''' </summary>
    Public Shared Property WEB_ELRANIX_STOCKS() As String
        Get
            Return mstrWEB_ELRANIX_Stock
        End Get
        Set(ByVal Value As String)
            mstrWEB_ELRANIX_Stock = Value
        End Set
    End Property

    Private Shared mstrWEB_MF_PLATFORM_REPORT As String = ""
    Public Shared Property WEB_MF_PLATFORM_REPORT() As String
        Get
            Return mstrWEB_MF_PLATFORM_REPORT
        End Get
        Set(ByVal Value As String)
            mstrWEB_MF_PLATFORM_REPORT = Value
        End Set
    End Property

    ''' <summary>
    ''' The backing field ends in REPORT1, but the key read from configuration is the property name
    ''' WEB_MF_PLATFORM_REPORT_PARAM1. Renaming the field has no effect on loading, while renaming
    ''' the property changes the key.
    ''' </summary>
    Private Shared mstrWEB_MF_PLATFORM_REPORT1 As String = ""
    Public Shared Property WEB_MF_PLATFORM_REPORT_PARAM1() As String
        Get
            Return mstrWEB_MF_PLATFORM_REPORT1
        End Get
        Set(ByVal Value As String)
            mstrWEB_MF_PLATFORM_REPORT1 = Value
        End Set
    End Property

    Private Shared mstrWEB_MF_PLATFORM_REPORT2 As String = ""
    Public Shared Property WEB_MF_PLATFORM_REPORT_PARAM2() As String
        Get
            Return mstrWEB_MF_PLATFORM_REPORT2
        End Get
        Set(ByVal Value As String)
            mstrWEB_MF_PLATFORM_REPORT2 = Value
        End Set
    End Property

    Private Shared mstrWEB_MF_PLATFORM_REPORT3 As String = ""
    Public Shared Property WEB_MF_PLATFORM_REPORT_PARAM3() As String
        Get
            Return mstrWEB_MF_PLATFORM_REPORT3
        End Get
        Set(ByVal Value As String)
            mstrWEB_MF_PLATFORM_REPORT3 = Value
        End Set
    End Property

    Private Shared mstrWEB_MFLL_PLATFORM_REPORT As String = ""
    Public Shared Property WEB_MFLL_PLATFORM_REPORT() As String
        Get
            Return mstrWEB_MFLL_PLATFORM_REPORT
        End Get
        Set(ByVal Value As String)
            mstrWEB_MFLL_PLATFORM_REPORT = Value
        End Set
    End Property

    ''' <summary>
    ''' As with the MF platform entries, the configuration keys for this group are the
    ''' PARAM-suffixed property names, not the REPORT1, REPORT2 and REPORT3 field names.
    ''' </summary>
    Private Shared mstrWEB_MFLL_PLATFORM_REPORT1 As String = ""
    Public Shared Property WEB_MFLL_PLATFORM_REPORT_PARAM1() As String
        Get
            Return mstrWEB_MFLL_PLATFORM_REPORT1
        End Get
        Set(ByVal Value As String)
            mstrWEB_MFLL_PLATFORM_REPORT1 = Value
        End Set
    End Property

    Private Shared mstrWEB_MFLL_PLATFORM_REPORT2 As String = ""
    Public Shared Property WEB_MFLL_PLATFORM_REPORT_PARAM2() As String
        Get
            Return mstrWEB_MFLL_PLATFORM_REPORT2
        End Get
        Set(ByVal Value As String)
            mstrWEB_MFLL_PLATFORM_REPORT2 = Value
        End Set
    End Property

    Private Shared mstrWEB_MFLL_PLATFORM_REPORT3 As String = ""
    Public Shared Property WEB_MFLL_PLATFORM_REPORT_PARAM3() As String
        Get
            Return mstrWEB_MFLL_PLATFORM_REPORT3
        End Get
        Set(ByVal Value As String)
            mstrWEB_MFLL_PLATFORM_REPORT3 = Value
        End Set
    End Property

    ''' <summary>
    ''' A missing key leaves this as "", so testing for String.Empty tells an unconfigured entry
    ''' from a configured one. That holds for every property initialized with "" here, and also for
    ''' those initialized with " " once loading has run.
    ''' </summary>
    Private Shared mstrWEB_SINGLE_SIGN_ON_LINK As String = ""
    Public Shared Property WEB_SINGLE_SIGN_ON_LINK() As String
        Get
            Return mstrWEB_SINGLE_SIGN_ON_LINK
        End Get
        Set(ByVal Value As String)
            mstrWEB_SINGLE_SIGN_ON_LINK = Value
        End Set
    End Property

    Private Shared mstrWEB_SINGLE_SIGN_ON_CLIENTCODE As String = ""
    Public Shared Property WEB_SINGLE_SIGN_ON_CLIENTCODE() As String
        Get
            Return mstrWEB_SINGLE_SIGN_ON_CLIENTCODE
        End Get
        Set(ByVal Value As String)
            mstrWEB_SINGLE_SIGN_ON_CLIENTCODE = Value
        End Set
    End Property

    Private Shared mstrWEB_SINGLE_SIGN_ON_FINANCIAL_YEAR As String = ""
    Public Shared Property WEB_SINGLE_SIGN_ON_FINANCIAL_YEAR() As String
        Get
            Return mstrWEB_SINGLE_SIGN_ON_FINANCIAL_YEAR
        End Get
        Set(ByVal Value As String)
            mstrWEB_SINGLE_SIGN_ON_FINANCIAL_YEAR = Value
        End Set
    End Property

    Private Shared mstrWEB_SINGLE_SIGN_ON_PARAM As String = ""
    Public Shared Property WEB_SINGLE_SIGN_ON_PARAM() As String
        Get
            Return mstrWEB_SINGLE_SIGN_ON_PARAM
        End Get
        Set(ByVal Value As String)
            mstrWEB_SINGLE_SIGN_ON_PARAM = Value
        End Set
    End Property

    ''' <summary>
    ''' This is a public shared field, not a property, so GetProperties never returns it and
    ''' SetValues never reads it from configuration. It starts as False and changes only when other
    ''' code assigns it.
    ''' </summary>
    Public Shared gblnOpenInTab As Boolean

    ''' <summary>
    ''' The fixed deposit, insurance and STARMF groups go back to single-space initializers. As with
    ''' the entries above, each is overwritten during type initialization unless loading aborts
    ''' before its property is reached.
    ''' </summary>
    Private Shared mstrWEB_FIXDEPOSIT_REPORT As String = " "
    Public Shared Property WEB_FIXDEPOSIT_REPORT() As String
        Get
            Return mstrWEB_FIXDEPOSIT_REPORT
        End Get
        Set(ByVal Value As String)
            mstrWEB_FIXDEPOSIT_REPORT = Value
        End Set
    End Property

    Private Shared mstrWEB_FIXDEPOSIT_REPORT_PARAM1 As String = " "
    Public Shared Property WEB_FIXDEPOSIT_REPORT_PARAM1() As String
        Get
            Return mstrWEB_FIXDEPOSIT_REPORT_PARAM1
        End Get
        Set(ByVal Value As String)
            mstrWEB_FIXDEPOSIT_REPORT_PARAM1 = Value
        End Set
    End Property

    Private Shared mstrWEB_FIXDEPOSIT_REPORT_PARAM2 As String = " "
    Public Shared Property WEB_FIXDEPOSIT_REPORT_PARAM2() As String
        Get
            Return mstrWEB_FIXDEPOSIT_REPORT_PARAM2
        End Get
        Set(ByVal Value As String)
            mstrWEB_FIXDEPOSIT_REPORT_PARAM2 = Value
        End Set
    End Property

    Private Shared mstrWEB_FIXDEPOSIT_REPORT_PARAM3 As String = " "
    Public Shared Property WEB_FIXDEPOSIT_REPORT_PARAM3() As String
        Get
            Return mstrWEB_FIXDEPOSIT_REPORT_PARAM3
        End Get
        Set(ByVal Value As String)
            mstrWEB_FIXDEPOSIT_REPORT_PARAM3 = Value
        End Set
    End Property

    Private Shared mstrWEB_INSURANCE_REPORT As String = " "
    Public Shared Property WEB_INSURANCE_REPORT() As String
        Get
            Return mstrWEB_INSURANCE_REPORT
        End Get
        Set(ByVal Value As String)
            mstrWEB_INSURANCE_REPORT = Value
        End Set
    End Property

    Private Shared mstrWEB_INSURANCE_REPORT_PARAM1 As String = " "
    Public Shared Property WEB_INSURANCE_REPORT_PARAM1() As String
        Get
            Return mstrWEB_INSURANCE_REPORT_PARAM1
        End Get
        Set(ByVal Value As String)
            mstrWEB_INSURANCE_REPORT_PARAM1 = Value
        End Set
    End Property

    Private Shared mstrWEB_INSURANCE_REPORT_PARAM2 As String = " "
    Public Shared Property WEB_INSURANCE_REPORT_PARAM2() As String
        Get
            Return mstrWEB_INSURANCE_REPORT_PARAM2
        End Get
        Set(ByVal Value As String)
            mstrWEB_INSURANCE_REPORT_PARAM2 = Value
        End Set
    End Property

    Private Shared mstrWEB_INSURANCE_REPORT_PARAM3 As String = " "
    Public Shared Property WEB_INSURANCE_REPORT_PARAM3() As String
        Get
            Return mstrWEB_INSURANCE_REPORT_PARAM3
        End Get
        Set(ByVal Value As String)
            mstrWEB_INSURANCE_REPORT_PARAM3 = Value
        End Set
    End Property

    ''' <summary>
    ''' The last group read by SetValues follows the same pattern: a base key plus three numbered
    ''' parameter keys without a _VALUES suffix.
    ''' </summary>
    Private Shared mstrWEB_STARMF_REPORT As String = " "
    Public Shared Property WEB_STARMF_REPORT() As String
        Get
            Return mstrWEB_STARMF_REPORT
        End Get
        Set(ByVal Value As String)
            mstrWEB_STARMF_REPORT = Value
        End Set
    End Property

    Private Shared mstrWEB_STARMF_REPORT_PARAM1 As String = " "
    Public Shared Property WEB_STARMF_REPORT_PARAM1() As String
        Get
            Return mstrWEB_STARMF_REPORT_PARAM1
        End Get
        Set(ByVal Value As String)
            mstrWEB_STARMF_REPORT_PARAM1 = Value
        End Set
    End Property

    Private Shared mstrWEB_STARMF_REPORT_PARAM2 As String = " "
    Public Shared Property WEB_STARMF_REPORT_PARAM2() As String
        Get
            Return mstrWEB_STARMF_REPORT_PARAM2
        End Get
        Set(ByVal Value As String)
            mstrWEB_STARMF_REPORT_PARAM2 = Value
        End Set
    End Property

    Private Shared mstrWEB_STARMF_REPORT_PARAM3 As String = " "
    Public Shared Property WEB_STARMF_REPORT_PARAM3() As String
        Get
            Return mstrWEB_STARMF_REPORT_PARAM3
        End Get
        Set(ByVal Value As String)
            mstrWEB_STARMF_REPORT_PARAM3 = Value
        End Set
    End Property


    ''' <summary>
    ''' This is private and called only from the shared constructor, so it runs once per application
    ''' domain. Changes made to the configuration file afterwards are not picked up.
    ''' </summary>
    Private Shared Sub SetValues()
        Try
            ' The reader is created inside the outer Try. If it cannot be constructed, the failure
            ' is logged and every property keeps its initializer.
            Dim ar As New System.Configuration.AppSettingsReader()
            Dim objtype As Type = GetType(Constants)
            ' With no binding flags, GetProperties returns the public instance and shared
            ' properties, which here are all the shared String properties. Private backing fields
            ' and the public field gblnOpenInTab are excluded.
            Dim pa As PropertyInfo() = objtype.GetProperties()
            For Each p As PropertyInfo In pa
                ' This is reset for each property, so a failed lookup gives "" instead of carrying
                ' over the value loaded for the previous property.
                Dim strP As String = ""
                Try
                    ' AppSettingsReader.GetValue throws when the key is absent. The empty inner
                    ' Catch absorbs that per key, so one missing setting does not stop the
                    ' remaining properties from loading.
                    strP = CStr(ar.GetValue(p.Name.ToString(), GetType(String)))
                Catch ex As Exception
                End Try
                ' This guards against a Nothing result, so every property ends up holding a
                ' non-null string after a complete load.
                If strP Is Nothing Then strP = ""
                ' The target is Nothing because the properties are shared, and the last Nothing
                ' means no index arguments. This call overwrites the field initializer. If it
                ' throws, the loop ends in the outer Catch with the remaining properties unset.
                p.SetValue(Nothing, strP, Nothing)
            Next
        Catch ex As Exception
            ' The message carries no exception detail. Properties written before the failure keep
            ' their loaded values, the rest keep their initializers, and because the exception is
            ' caught here, type initialization still completes as long as the logging call
            ' returns.
            Infrastructure.Logger.WriteLog("Error while fetching Config data .")
        End Try
    End Sub
    ''' <summary>
    ''' Visual Basic runs the shared field initializers before this body. That order means the
    ''' loaded values overwrite the initializers rather than the other way round, and it happens
    ''' once, before the first use of any shared member.
    ''' </summary>
    Shared Sub New()
        SetValues()
    End Sub


End Class
