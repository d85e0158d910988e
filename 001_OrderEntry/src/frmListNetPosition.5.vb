' Prepares and runs net position queries for the list form. SetListNetPositionValues clears
' mstrValueParameters and refills it by position from its arguments and the scNetPosition search
' control. It also fills mstrFilterParam with the display filters. Those slots are then read by
' GetDataByCallingServlet (asynchronous, answered through RefreshForm) or GetDataFromServletBySync
' (blocking, returns converted text), and by GetWhereClause, which turns them into a SQL filter
' for local tables. The two connection helpers hand out the shared gobjNetTransactionConn.
' SetListNetPositionValues must run before the fetch or the where clause so they see the current
' selection. mintAggregateData carries the chosen report layout between the calls.
#Region " Imports "

Imports Constants.OrderBean
Imports Constants.ContractBean
Imports Constants.SearchConstants
Imports SearchControl.SearchControl
Imports Snapshot.Snapshot
Imports Utilities.ExcelUtility
Imports Utilities.StringManipulation
Imports GUI.FilterToolStrip
Imports System.ComponentModel
Imports System.Data
Imports System.Data.Common
Imports System
Imports System.Text
Imports Constants.Order
Imports RecordSplitter
Imports InheritedList
Imports SearchControl
Imports Export
Imports Constants
Imports ObjectListView
Imports Infrastructure

#End Region

Partial Public Class frmListNetPosition
    Inherits GUI.cmpForm

#Region " Variable Declarations "

#End Region

#Region "Methods"

    ''' <summary>
    ''' Fills the shared request arrays for one net position query, so each later fetch or
    ''' GetWhereClause reads what the latest call stored. Slot layout of mstrValueParameters: 0
    ''' exchange, 1 market, 2 segment, 3 URL-encoded symbol, 4 series, 5 intraday flag, 6 instrument
    ''' type, 7 option type, 8 user id, 9 group, 10 aggregate, 11 token or resolved script id, 12 to
    ''' 14 Y/N flags, 15 usid, 16 strike price, 17 long expiry date.
    ''' </summary>
    Private Sub SetListNetPositionValues(ByVal pstrBackOfficeId As String, ByVal pstrExchangeId As String, ByVal pstrMarketId _
            As String, ByVal pstrSegmentId As String, ByVal pstrToken As String, ByVal pstrSymbol As String, _
            ByVal pstrSeries As String, ByVal pstrInstrumentType As String, ByVal pstrExpiryDate As String, ByVal pstrStrikePrice As String, ByVal pstrOptionType As String, _
            ByVal pstrBuySellIndicator As String, ByVal pstrIntraDay As String, ByVal pstrGroup As String, _
            ByVal pstrBookType As String, ByVal pstrAggregate As String, ByVal pstrStatus As String, _
            Optional ByVal pblnBroughtForward As Boolean = False, Optional ByVal pblnCarryForward As Boolean = False, _
            Optional ByVal pblnDaysPostion As Boolean = False, Optional ByVal pstrusid As String = "")

        ' Slots 0 and 1 always take the search control's exchange and account. What slots 2 onward
        ' mean depends on whether the market is repo.
        mstrFilterParam(0) = scNetPosition.selectedExchange
        mstrFilterParam(1) = scNetPosition.SelectedAccount

        ' Repo markets put the repo symbol, maturity date and tenure in slots 2 to 4 and a blank
        ' segment in slot 5. Slots 7 and 8 are not written in this branch, so they keep whatever
        ' an earlier call left there.
        If pstrMarketId = Constants.General.MKT_REPO_VALUE Then
            mstrFilterParam(2) = scNetPosition.SelectedRepoSymbol
            mstrFilterParam(3) = scNetPosition.SelectedMaturityDate
            mstrFilterParam(4) = scNetPosition.SelectedRepoTenure
            mstrFilterParam(5) = ""
            mstrFilterParam(6) = scNetPosition.selectedMarket
        Else
            mstrFilterParam(2) = scNetPosition.SelectedSymbol
            mstrFilterParam(3) = scNetPosition.SelectedDisplayExpiryDate
            mstrFilterParam(4) = scNetPosition.SelectedDisplayStrikePrice
            mstrFilterParam(5) = scNetPosition.selectedSegment
            mstrFilterParam(6) = scNetPosition.selectedMarket
            mstrFilterParam(7) = scNetPosition.SelectedOptionType
            mstrFilterParam(8) = scNetPosition.SelectedSeries
        End If

        ' Slots that are written only conditionally later, such as 16 for the strike price, rely
        ' on this reset to return to empty when the new query leaves them out.
        Dim lintCntr As Integer

        'Clear the previous values of the parameters
        For lintCntr = 0 To mstrValueParameters.Length - 1
            mstrValueParameters(lintCntr) = ""
        Next

        'Values of the parameters selected from the user
        'The form is sent sub user ,if- 1.if user is logged in as corp admin and selects "ALL" price as option
        '                                 2.if user is logged in as network user 
        'form should not show sub user when the order is cancelled or modified from book screens
        If pstrGroup Is Nothing OrElse pstrGroup.Trim.Length = 0 Then
            ' A missing or blank group defaults to "Y" and a blank aggregate to "N". These values
            ' end up in slots 9 and 10.
            pstrGroup = "Y"
        End If
        If pstrAggregate Is Nothing OrElse pstrAggregate.Trim.Length = 0 Then
            pstrAggregate = "N"
        End If

        ' Choosing "Consolidated Summary" overrides any aggregate value the caller passed. It also
        ' sets mintAggregateData to 3, which GetDataFromServletBySync checks to pick the
        ' consolidated screen layout.
        If cboReportType.Text.Trim = "Consolidated Summary" Then
            mintAggregateData = 3
            pstrAggregate = Constants.ScreenConstants.SCREEN_LIST_NETPOSITION_CONSOLIDATED
        End If

        ' After the reset above this slot is empty, so the exchange id passed in is what lands in
        ' slot 0.
        If Not mstrValueParameters(0) Is Nothing Then
            If mstrValueParameters(0).Length = 0 Then
                mstrValueParameters(0) = pstrExchangeId
            End If
        Else
            mstrValueParameters(0) = pstrExchangeId
        End If
        mstrValueParameters(1) = pstrMarketId
        mstrValueParameters(2) = pstrSegmentId
        ' The symbol is URL-encoded for the request. GetWhereClause decodes it again before
        ' placing it in SQL.
        mstrValueParameters(3) = System.Web.HttpUtility.UrlEncode(pstrSymbol)
        mstrValueParameters(11) = pstrToken 'Token
        ' Slot 11 normally carries the caller's token. Under Consolidated Summary it is replaced
        ' by the id of the script or contract matching the search control's selection. It becomes
        ' "0" when no exchange or market is chosen or when the lookup finds nothing.
        Dim strID As String = "0"
        If cboReportType.Text.Trim = "Consolidated Summary" Then
            If scNetPosition.SelectedMarketId = Constants.General.MKT_EQUITY_VALUE Then
                If Not (scNetPosition.SelectedExchangeId = "" OrElse scNetPosition.SelectedExchangeId = "0") Then
                    ' Equity scripts are looked up by exchange, symbol and series only.
                    Dim objSecurity As Utilities.SecurityBase = gobjBusinessLogic.ScriptDetails.GetScript(scNetPosition.SelectedExchangeId, Constants.General.MKT_EQUITY_VALUE, scNetPosition.SelectedSymbol, scNetPosition.SelectedSeries)
                    If Not objSecurity Is Nothing Then
                        strID = objSecurity.Id
                    End If
                End If
            ElseIf scNetPosition.SelectedMarketId = 0 Then
                strID = "0"
            Else
                If Not (scNetPosition.SelectedExchangeId = "" OrElse scNetPosition.SelectedExchangeId = "0" OrElse scNetPosition.SelectedMarketId = "" OrElse scNetPosition.SelectedMarketId = "0") Then
                    ' Derivative contracts need the instrument, the long expiry date converted
                    ' from the displayed one, the actual strike price for that market, and the
                    ' option type.
                    Dim objContractData As Utilities.ContractBase = gobjBusinessLogic.ScriptDetails.GetScript(scNetPosition.SelectedExchangeId, scNetPosition.SelectedMarketId, scNetPosition.SelectedSymbol, scNetPosition.SelectedInstrumentName, gobjBusinessLogic.ScriptDetails.GetLongExpiryDateForScript(scNetPosition.SelectedExchangeId, scNetPosition.SelectedDisplayExpiryDate, scNetPosition.SelectedMarketId), Utilities.UtilitiesHelper.UtilityScript.GetActualStrikePrice(scNetPosition.SelectedStrikePrice, CInt(scNetPosition.SelectedMarketId)), scNetPosition.SelectedOptionType)
                    If Not objContractData Is Nothing Then
                        strID = objContractData.Id
                    End If
                End If
            End If
            mstrValueParameters(11) = strID
        End If
        ' The long expiry date always comes from the search control, whatever the arguments say.
        mstrValueParameters(17) = scNetPosition.SelectedLongExpiryDate

        mstrValueParameters(4) = pstrSeries
        mstrValueParameters(5) = pstrIntraDay
        mstrValueParameters(6) = pstrInstrumentType
        mstrValueParameters(7) = pstrOptionType
        ' A strike price of "-0.01" or "-1" leaves slot 16 empty, so GetWhereClause adds no strike
        ' condition. Any other value, such as "1500", later becomes a condition of strike = 1500.
        If Not pstrStrikePrice = "-0.01" AndAlso Not pstrStrikePrice = "-1" Then
            mstrValueParameters(16) = pstrStrikePrice
        End If

        ' Slot 8 holds the user filter. With either ZALRORO flag set, a non-empty back office id
        ' is mapped to a user id: a login without sub users always queries its own UserId, and
        ' otherwise ZALRORO.User.GetUserId resolves the given id. A blank id passes through
        ' unchanged.
        If gblnZALROROSelf OrElse gblnZALROROAll Then
            If Not pstrBackOfficeId Is Nothing AndAlso pstrBackOfficeId.Trim.Length > 0 Then 'checked if sub user is passed to the servlet
                If Not gobjUtilityLoginDetails.HasSubUsers Then
                    mstrValueParameters(8) = gobjUtilityLoginDetails.UserId
                Else
                    mstrValueParameters(8) = ZALRORO.User.GetUserId(pstrBackOfficeId)
                End If
            Else
                mstrValueParameters(8) = pstrBackOfficeId
            End If
        Else
            ' Without those flags, only the literal "OWN" is translated, into the login id. Any
            ' other value, including Nothing, is sent as given.
            If Not pstrBackOfficeId Is Nothing AndAlso pstrBackOfficeId.Trim.Length > 0 AndAlso pstrBackOfficeId = "OWN" Then 'checked if sub user is passed to the servlet
                mstrValueParameters(8) = gobjUtilityLoginDetails.UserLoginId
            Else
                mstrValueParameters(8) = pstrBackOfficeId
            End If
        End If

        mstrValueParameters(9) = pstrGroup
        mstrValueParameters(10) = pstrAggregate

        ' Each Boolean option becomes "Y" or "N" in slots 12, 13 and 14, for brought forward,
        ' carry forward and day's position in that order.
        If Not pblnBroughtForward Then
            mstrValueParameters(12) = "N"
        Else
            mstrValueParameters(12) = "Y"
        End If
        If Not pblnCarryForward Then
            mstrValueParameters(13) = "N"
        Else
            mstrValueParameters(13) = "Y"
        End If

        If Not pblnDaysPostion Then
            mstrValueParameters(14) = "N"
        Else
            mstrValueParameters(14) = "Y"
        End If

        mstrValueParameters(15) = pstrusid

    End Sub

    ''' <summary>
    ''' Returns the shared transaction connection through the ByRef argument. A non-Nothing argument
    ''' is taken to mean the shared connection exists, so it is only reopened if closed. A Nothing
    ''' argument opens the user-specific transaction database into gobjNetTransactionConn. Either
    ''' way the caller ends up holding the shared object itself.
    ''' </summary>
    Private Sub GetNetPositionsDbConnection(ByRef pobjDatabaseConn As SqlClient.SqlConnection, ByVal pintScreenId As Integer)
        If Not pobjDatabaseConn Is Nothing Then
            If Not gobjNetTransactionConn.State = ConnectionState.Open Then
                gobjNetTransactionConn.Open()
            End If
        Else
            Utilities.LocalDbUtilitySQL.OpenUserSpecificDatabase(gobjNetTransactionConn, gobjUtilityLoginDetails.UserId, Constants.General.DATABASE_TRANSACTION, Application.StartupPath, "")
        End If
        pobjDatabaseConn = gobjNetTransactionConn
    End Sub

    ''' <summary>
    ''' Margin position variant: a shared connection that is not open is disposed and replaced by
    ''' the one ZALRORO.MarginPosition.OpenTable opens for the user. An open connection is reused as
    ''' is. The caller receives the shared object through the ByRef argument.
    ''' </summary>
    Private Sub GetMarginPositionDbConnection(ByRef pobjDatabaseConn As SqlClient.SqlConnection, ByVal pintScreenId As Integer)
        If Not gobjNetTransactionConn.State = ConnectionState.Open Then
            If gobjNetTransactionConn IsNot Nothing Then
                gobjNetTransactionConn.Dispose()
                gobjNetTransactionConn = Nothing
            End If
            ZALRORO.MarginPosition.OpenTable(gobjNetTransactionConn, gobjUtilityLoginDetails.UserId)
        End If
        pobjDatabaseConn = gobjNetTransactionConn
    End Sub

    ''' <summary>
    ''' Builds a SQL condition string, without the WHERE keyword, from the slots
    ''' SetListNetPositionValues filled plus the form's buy/sell choice and two checkboxes. Text
    ''' values are uppercased and single quotes doubled; ids are appended bare. Example: exchange
    ''' "1" and symbol "AB" give "&lt;exchange column&gt; = 1 AND ( &lt;symbol column&gt; LIKE 'AB%'
    ''' OR &lt;identifier column&gt; LIKE 'AB%')". The result is an empty string when nothing is
    ''' selected or any step throws.
    ''' </summary>
    Private Function GetWhereClause(Optional ByVal pstrUsID As String = "", Optional ByVal pstrExch As String = "", Optional ByVal pstrToken As String = "") As String
        'Description:(Code to search on the field values)

        Dim strWhereClause As String
        Dim strStringBuilder As New StringBuilder

        Try
            'Exchange SearchCriteria 
            If Not (mstrValueParameters(0) Is Nothing OrElse mstrValueParameters(0).Trim = "" OrElse mstrValueParameters(0).Trim = "0") Then
                ' Each condition gets an AND prefix only once the builder already holds text, so
                ' the first condition present starts the string. Exchange, segment and market are
                ' skipped when blank or "0".
                If strStringBuilder.Length > 0 Then strStringBuilder.Append(" AND ")
                strStringBuilder.Append(PARAMEXCHANGE)
                strStringBuilder.Append(" = ")
                strStringBuilder.Append(mstrValueParameters(0).Trim)
            End If

            'Segment SearchCriteria
            If Not (mstrValueParameters(2) Is Nothing OrElse mstrValueParameters(2).Trim = "" OrElse mstrValueParameters(2).Trim = "0") Then
                If strStringBuilder.Length > 0 Then strStringBuilder.Append(" AND ")
                strStringBuilder.Append(PARAMSEGMENT)
                strStringBuilder.Append(" = ")
                strStringBuilder.Append(mstrValueParameters(2).Trim)
            End If

            'symbol SearchCriteria
            If Not (mstrValueParameters(3) Is Nothing OrElse mstrValueParameters(3).Trim = "") Then
                ' The symbol is decoded from its URL form and matched as a prefix against both the
                ' symbol and the identifier columns. The parentheses keep the OR from binding to
                ' the neighbouring AND conditions.
                If strStringBuilder.Length > 0 Then strStringBuilder.Append(" AND ")
                strStringBuilder.Append("( " & PARAMSYMBOL)
                strStringBuilder.Append(" LIKE ")
                strStringBuilder.Append("'")
                strStringBuilder.Append(System.Web.HttpUtility.UrlDecode(mstrValueParameters(3)).Trim.ToUpper.Replace("'", "''"))
                strStringBuilder.Append("%")
                strStringBuilder.Append("'")
                strStringBuilder.Append(" OR ")
                strStringBuilder.Append(MarginPositionBean.f_Identifier)
                strStringBuilder.Append(" LIKE ")
                strStringBuilder.Append("'")
                strStringBuilder.Append(System.Web.HttpUtility.UrlDecode(mstrValueParameters(3)).Trim.ToUpper.Replace("'", "''"))
                strStringBuilder.Append("%")
                strStringBuilder.Append("')")
            End If

            'Market SearchCriteria 
            If Not (mstrValueParameters(1) Is Nothing OrElse mstrValueParameters(1).Trim = "" OrElse mstrValueParameters(1).Trim = "0") Then
                If strStringBuilder.Length > 0 Then strStringBuilder.Append(" AND ")
                strStringBuilder.Append(PARAMMARKET)
                strStringBuilder.Append(" = ")
                strStringBuilder.Append(mstrValueParameters(1).Trim)
            End If

            'series Search Criteria
            If Not (mstrValueParameters(4) Is Nothing OrElse mstrValueParameters(4).Trim = "") Then
                If strStringBuilder.Length > 0 Then strStringBuilder.Append(" AND ")
                strStringBuilder.Append(PARAMSERIES)
                strStringBuilder.Append(" = ")
                strStringBuilder.Append("'")
                strStringBuilder.Append(mstrValueParameters(4).Trim.ToUpper.Replace("'", "''"))
                strStringBuilder.Append("'")
            End If

            'Instrument Search Criteria
            If Not (mstrValueParameters(6) Is Nothing OrElse mstrValueParameters(6).Trim = "") Then
                If strStringBuilder.Length > 0 Then strStringBuilder.Append(" AND ")
                strStringBuilder.Append(" InstrumentName ")
                strStringBuilder.Append(" = ")
                strStringBuilder.Append("'")
                strStringBuilder.Append(mstrValueParameters(6).Trim.ToUpper.Replace("'", "''"))
                strStringBuilder.Append("'")
            End If

            'strikeprice Search Criteria
            If Not (mstrValueParameters(16) Is Nothing OrElse mstrValueParameters(16).Trim = "") Then
                ' Strike price and user id are appended without quotes, so these slots must hold
                ' numeric text for the clause to be valid SQL.
                If strStringBuilder.Length > 0 Then strStringBuilder.Append(" AND ")
                strStringBuilder.Append(PARAMSTRIKEPRICE)
                strStringBuilder.Append(" = ")
                strStringBuilder.Append(mstrValueParameters(16).Trim.ToUpper)
            End If

            'option type SearchCriteria
            If Not (mstrValueParameters(7) Is Nothing OrElse mstrValueParameters(7).Trim = "") Then
                If strStringBuilder.Length > 0 Then strStringBuilder.Append(" AND ")
                strStringBuilder.Append(PARAMOPTIONTYPE)
                strStringBuilder.Append(" = ")
                strStringBuilder.Append("'")
                strStringBuilder.Append(mstrValueParameters(7).Trim.ToUpper.Replace("'", "''"))
                strStringBuilder.Append("'")
            End If

            'user id SearchCriteria
            If Not (mstrValueParameters(8) Is Nothing OrElse mstrValueParameters(8).Trim = "") Then
                If strStringBuilder.Length > 0 Then strStringBuilder.Append(" AND ")
                strStringBuilder.Append(" USERId ")
                strStringBuilder.Append(" = ")
                strStringBuilder.Append(mstrValueParameters(8).Trim.ToUpper)
            End If

            'Intraday SearchCriteria
            If Not (mstrValueParameters(5) Is Nothing OrElse mstrValueParameters(5).Trim = "") Then
                If strStringBuilder.Length > 0 Then strStringBuilder.Append(" AND ")
                strStringBuilder.Append(f_Field3)
                strStringBuilder.Append(" = ")
                strStringBuilder.Append("'")
                strStringBuilder.Append(mstrValueParameters(5).Trim.Replace("'", "''"))
                strStringBuilder.Append("'")
            End If


            'Buy Sell SearchCriteria
            If Not (scNetPosition.SelectedBuySell Is Nothing OrElse scNetPosition.SelectedBuySell = "" OrElse scNetPosition.SelectedBuySell = "0") Then
                ' Buy/sell is read straight from the search control rather than from the value
                ' slots. Blank or "0" adds no condition.
                If strStringBuilder.Length > 0 Then strStringBuilder.Append(" AND ")
                strStringBuilder.Append(f_BuySellIndicator)
                strStringBuilder.Append(" = ")
                strStringBuilder.Append(scNetPosition.SelectedBuySell)
            End If

            'code to check if any of the value is passed
            If chkBroughtForward.Checked OrElse chkDaysPosition.Checked Then
                ' The two checkboxes combine into one parenthesised OR group. Both checked keep
                ' rows with a start-of-day quantity or any buy or sell quantity. Day's position
                ' alone keeps rows with buys or sells. Brought forward alone keeps rows with a
                ' non-zero start-of-day quantity.
                If strStringBuilder.Length > 0 Then strStringBuilder.Append(" AND ")
                strStringBuilder.Append(" ( ")

                If chkBroughtForward.Checked AndAlso chkDaysPosition.Checked Then
                    strStringBuilder.Append(" StartOfDayNetQuantity <> 0 OR BuyQuantity <> 0 OR SellQuantity <> 0 ")
                ElseIf chkDaysPosition.Checked Then
                    strStringBuilder.Append(" BuyQuantity <> 0 OR SellQuantity <> 0 ")
                ElseIf chkBroughtForward.Checked Then
                    strStringBuilder.Append(" StartOfDayNetQuantity <> 0 ")
                End If

                strStringBuilder.Append(" ) ")
            End If


            ' A non-empty pstrUsID narrows the clause to one user, exchange and token, all
            ' appended unquoted. Passing Nothing instead of the empty default makes Length throw,
            ' and the Catch then returns an empty clause.
            If pstrUsID.Length > 0 Then
                If strStringBuilder.Length > 0 Then strStringBuilder.Append(" AND ")
                strStringBuilder.Append(PARAMUSERID & " = " & pstrUsID)
                strStringBuilder.Append(" AND " & PARAMEXCHANGE & " = " & pstrExch)
                strStringBuilder.Append(" AND " & PARAMTOKEN & " = " & pstrToken)
            End If
            strWhereClause = strStringBuilder.ToString
        Catch ex As Exception
            strWhereClause = ""
        End Try
        Return strWhereClause
    End Function

    ''' <summary>
    ''' Starts the asynchronous ListNetPosition request with the current name and value arrays, and
    ''' RefreshForm receives the response through the delegate. mintAggregateData is first reset to
    ''' the report combo's index for later layout checks, and buttons are disabled before sending.
    ''' True means the request was issued; on an exception the message is shown and False is
    ''' returned.
    ''' </summary>
    Private Function GetDataByCallingServlet(ByVal pstrKey As String) As Boolean

        Try
            mintAggregateData = cboReportType.SelectedIndex
            Dim objDelegate As New HTTPRequestHelper.HTTPHelper.ResponseReturnedForOrder(AddressOf RefreshForm)
            EnableDisableButtons(False)
            GetDataFromServer("ListNetPosition", mstrNameParameters, mstrValueParameters, False, objDelegate, True, pstrKey)
            Return True
        Catch ex As Exception
            MessageBox_Show(Me, ex.Message, gstrMyTitle, Me.Text, MessageBoxIcon.Exclamation)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Sends the same ListNetPosition request but blocks for the reply. The reply is reshaped for
    ''' the user's local screen settings, using the consolidated layout when mintAggregateData is 3
    ''' or Consolidated Summary is selected.
    ''' </summary>
    Private Function GetDataFromServletBySync(ByVal pstrKey As String) As String
        'Catching exception in Br broadcase send gives null exception when broadcast is not available in servlet
        Dim strTemp As String = ""
        Try
            strTemp = GetDataFromServer("ListNetPosition", mstrNameParameters, mstrValueParameters, False, Nothing, True, pstrKey)

            Try
                ' When books refresh on broadcast, header row 0 of the reply decides what happens.
                ' If field 0 is "1", field 1 is "NULL", or there are fewer records than the count
                ' in field 2, no start-of-day rows are stored.
                If gblnRefreshBooksOnBroadcast Then
                    Dim Brbroadcastdetails As RecordHelper
                    Brbroadcastdetails = New RecordHelper(strTemp)

                    If Brbroadcastdetails.getField(0, 0) = "1" OrElse Brbroadcastdetails.getField(0, 1) = "NULL" OrElse Not Brbroadcastdetails.numberOfRecords >= Brbroadcastdetails.getField(0, 2) Then
                    Else
                        Dim Len As Int16
                        ' Len is the expected field count of a row to store: the number in header
                        ' field 3 plus four trailing fields. The loop walks the last field(0,2)
                        ' records and stops before the final one. For example, 20 records with
                        ' field 2 = 5 and field 3 = 10 visit rows 15 to 18, and each row of length
                        ' 14 passes its fields 10 to 13 on.
                        Len = Convert.ToInt16(Brbroadcastdetails.getField(0, 3)) + 4
                        For index = Convert.ToInt32(Brbroadcastdetails.numberOfRecords - Brbroadcastdetails.getField(0, 2)) To Brbroadcastdetails.numberOfRecords - 2
                            ' Rows of any other length are skipped. Matching rows also pass their
                            ' user, exchange, market, selection, dealer and intraday-flag fields
                            ' to storeSDBSQtyNAmnt.
                            If Len = Brbroadcastdetails.getRecord(index).Length Then
                                ZALRORO.StartOfDayPositions.storeSDBSQtyNAmnt(Brbroadcastdetails.getFieldByName(index, "USERID", 1), Brbroadcastdetails.getFieldByName(index, "EXCH", 1), Brbroadcastdetails.getFieldByName(index, "MKT", 1), Brbroadcastdetails.getFieldByName(index, "SELECT", 1), Brbroadcastdetails.getField(index, Len - 4), Brbroadcastdetails.getField(index, Len - 3), Brbroadcastdetails.getField(index, Len - 2), Brbroadcastdetails.getField(index, Len - 1), Brbroadcastdetails.getFieldByName(index, "Dealer Id", 1), Brbroadcastdetails.getFieldByName(index, "Intra/CNC Flag", 1))
                            End If
                        Next
                    End If
                End If
            Catch ex As Exception
                'Do Nothing
            End Try
        Catch ex As Exception
            ' If the request itself fails, only a log line is written and strTemp keeps its empty
            ' start value, which still goes through the conversion below. Failures while storing
            ' broadcast rows are swallowed separately so the reply is still returned.
            Logger.WriteLog("Err While Calling servlet Sync in NetPosition " & Date.Now)
        End Try

        'Return the string
        If mintAggregateData = 3 OrElse _
        cboReportType.Text.Trim = "Consolidated Summary" Then 'Consolidated Summary
            Return InheritedList.frmScreenFields.ConvertResponseAsPerLocalSetting(New RecordHelper(strTemp), gobjUtilityLoginDetails.UserId, ScreenConstants.SCREEN_LIST_NETPOSITION_CONSOLIDATED, True)
        Else
            Return InheritedList.frmScreenFields.ConvertResponseAsPerLocalSetting(New RecordHelper(strTemp), gobjUtilityLoginDetails.UserId, ScreenConstants.SCREEN_LIST_NETPOSITION, True)
        End If
    End Function
#End Region

End Class
