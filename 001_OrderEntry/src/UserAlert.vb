''' <summary>
''' Describes a price alert on one security or index, with its trigger rules held in
''' UserAlertDetails, and builds the text keys that match the alert to market-by-price messages.
''' Whether it is an index alert depends only on IndexName. Is_IndexAlert also records the "60" or
''' "69" prefix that ToString uses. A security with both a ZALVITROToken and an NSEToken counts as
''' an arbitrage alert, and ArbitrageMBPKey addresses the quote on the other exchange.
''' </summary>
Public Class UserAlert
    Private mstrSecurity_Index_Indentifier As String
    ''' <summary>
    ''' Starts as an empty list, so callers can add details without creating one. The setter can
    ''' replace it with any list, including Nothing.
    ''' </summary>
    Private mobjUserAlertDetails As New List(Of UserAlertDetails)

    Public Property UserAlertDetails As List(Of UserAlertDetails)
        Get
            Return mobjUserAlertDetails
        End Get
        Set(ByVal value As List(Of UserAlertDetails))
            mobjUserAlertDetails = value
        End Set
    End Property
    Public Property AlertId As Integer
    Public Property UserId As Integer
    Public Property ExchangeId As Integer
    Public Property MarketId As Integer
    Public Property Token As Integer

    ''' <summary>
    ''' This field is the MasterInstrumentNumber present in both ZALVITRO and NSE Master File
    ''' </summary>

    Public Property ZALVITROToken As Integer = -1 'Field8
    ''' <summary>
    ''' This field is the MasterInstrumentSymbol present in NSE Master File
    ''' </summary>
    Public Property NSEToken As Integer = -1

    ''' <summary>
    ''' Blank by default, so an alert is a security alert unless an index name is set.
    ''' </summary>
    Public Property IndexName As String = "" 'DataIndex.f_IndexName

    Public Property Count As Integer
    Public Property Interval As Integer
    Public Property ValidUpTo As Date
    Public Property Remarks As String
    Public Property Symbol As String

    Public ReadOnly Property Is_IndexAlert() As Boolean
        Get
            ' A name that is Nothing, empty or only whitespace counts as no index.
            If String.IsNullOrWhiteSpace(IndexName) Then
                ' This getter writes the prefix field as a side effect, and ToString depends on
                ' that.
                mstrSecurity_Index_Indentifier = "60"
                Return False
            End If
            mstrSecurity_Index_Indentifier = "69"
            Return True
        End Get
    End Property

    Public ReadOnly Property Is_Arbitrage() As Boolean
        Get
            ' The -1 defaults mean unset, and a zero token also fails this test.
            If ZALVITROToken > 0 AndAlso NSEToken > 0 Then
                Return True
            Else
                Return False
            End If
        End Get
    End Property

    ReadOnly Property MBPMessageKey As String
        Get
            ' For a security with market 2 and token 500 this gives "60,2||500||" followed by the
            ' exchange string. An index alert with token 7 gives "69,7".
            Dim sbMBPKey As New Text.StringBuilder
            If Not Is_IndexAlert Then
                sbMBPKey.Append(60)
                sbMBPKey.Append(",")
                sbMBPKey.Append(Me.MarketId)
                sbMBPKey.Append("||")
                sbMBPKey.Append(Me.Token)
                sbMBPKey.Append("||")
                sbMBPKey.Append(gobjUtilityEMS.GetExchangeString(Me.ExchangeId))
            Else
                sbMBPKey.Append(69)
                sbMBPKey.Append(",")
                sbMBPKey.Append(Me.Token)
            End If
            Return sbMBPKey.ToString
        End Get
    End Property

    ''' <summary>
    ''' Points at the same security on the other exchange: a ZALVITRO alert uses NSEToken, and any other
    ''' exchange uses ZALVITROToken. Index alerts get an empty string.
    ''' </summary>
    ReadOnly Property ArbitrageMBPKey As String
        Get
            Dim sbMBPKey As New Text.StringBuilder
            If Not Is_IndexAlert Then
                sbMBPKey.Append(60)
                sbMBPKey.Append(",")
                sbMBPKey.Append(Me.MarketId)
                sbMBPKey.Append("||")
                If Me.ExchangeId = Constants.General.EX_ZALVITRO_VALUE Then
                    sbMBPKey.Append(Me.NSEToken)
                    sbMBPKey.Append("||")
                    sbMBPKey.Append(Constants.General.EX_NSE)
                Else
                    sbMBPKey.Append(Me.ZALVITROToken)
                    sbMBPKey.Append("||")
                    sbMBPKey.Append(Constants.General.EX_ZALVITRO)
                End If
            End If
            Return sbMBPKey.ToString
        End Get
    End Property

    Public Overrides Function ToString() As String
        Dim sbMBPKey As New Text.StringBuilder
        ' Reading Is_IndexAlert here sets mstrSecurity_Index_Indentifier before it is appended.
        ' Without this call the prefix would be empty on first use.
        If Me.Is_IndexAlert Then
        End If
        ' Exchange 1, market 2 and token 500 give "60^1^2^500". An index alert with token 7 gives
        ' "69^7".
        sbMBPKey.Append(mstrSecurity_Index_Indentifier)
        sbMBPKey.Append("^")
        If Not Me.Is_IndexAlert Then
            sbMBPKey.Append(Me.ExchangeId)
            sbMBPKey.Append("^")
            sbMBPKey.Append(Me.MarketId)
            sbMBPKey.Append("^")
        End If
        sbMBPKey.Append(Me.Token)
        Return sbMBPKey.ToString
    End Function
End Class
