' Makes sure three SQL Server views over the margin and start-of-day position tables exist in a
' user's transaction database, and creates any that are missing. CheckViews opens the connection
' when none is passed, checks each view in a fixed order and hands any missing one to CreateView.
' CreateView holds the full CREATE VIEW text for each name and runs it on that connection.
' VVNetPosition has to come first, because VVScriptWiseNetPosition and VVClientWiseNetPosition
' both select from it and aggregate its rows. Neither method throws: failures are written to the
' log and returned as False.
Imports Utilities
Imports Infrastructure
Imports Infrastructure.Interfaces
Imports Infrastructure.Delegates
Imports System.Data.SqlClient

Public Class NetPositions
    Public Shared mstrAppPath As String

    ''' <summary>
    ''' pobjConnection is ByRef, so a connection opened here goes back to the caller for reuse. With
    ''' pblnCheckTable False nothing is checked and True is returned. A pintRecordType of 0 creates
    ''' every missing view. A specific view id creates only that view, if it is missing, and returns
    ''' its CreateView result at once. If the connection is still Nothing after the open attempt,
    ''' False is returned.
    ''' </summary>
    Public Shared Function CheckViews(ByRef pobjConnection As SqlConnection, _
                                    ByVal plngUserIdForConnection As Int64, _
                                    ByVal pstrAppPath As String, _
                                    Optional ByVal pintRecordType As Integer = 0, _
                                    Optional ByVal pblnCheckTable As Boolean = False) As Boolean
        ' Holds the result of the latest CreateView call. It is returned only from the early
        ' exits, and each of those comes right after the matching view was created.
        Dim blnTableCreated As Boolean
        ' Counts views whose check has run. It is raised whether the view already existed, was
        ' created, or was skipped for another record type, so it equals 3 whenever all three
        ' checks complete.
        Dim intViews As Integer = 0
        Try
            If pblnCheckTable Then

                ' A database is opened only when the caller passed no connection; a connection
                ' that was passed in is reused as it is.
                If pobjConnection Is Nothing Then
                    ' Opens this user's database identified by DATABASE_TRANSACTION; pstrAppPath
                    ' and the empty last argument are passed through unchanged.
                    Utilities.LocalDbUtilitySQL.OpenUserSpecificDatabase(pobjConnection, _
                                                                    plngUserIdForConnection, _
                                                                    Constants.General.DATABASE_TRANSACTION, pstrAppPath, "")
                End If

                If Not pobjConnection Is Nothing Then
                    ' Checked first because the other two views select from VVNetPosition, so it
                    ' must exist before they can be created.
                    If Not Utilities.LocalDbUtilitySQL.DoesViewExist(Constants.General.VIEW_VVNETPOSITON, pobjConnection) Then
                        ' Example: with pintRecordType set to VIEW_VVSCRIPTWISENETPOSITION_ID and
                        ' VVNetPosition missing, creation is skipped here and the view is still
                        ' counted. The script-wise check below then creates its own view if absent
                        ' and returns that result, which fails while VVNetPosition does not exist.
                        If pintRecordType = 0 OrElse pintRecordType = Constants.General.VIEW_VVNETPOSITON_ID Then
                            blnTableCreated = CreateView(pobjConnection, Constants.General.VIEW_VVNETPOSITON)
                        End If
                        intViews = intViews + 1
                        ' The early return means views later in the order are neither checked nor
                        ' created for this record type.
                        If pintRecordType = Constants.General.VIEW_VVNETPOSITON_ID Then
                            Return blnTableCreated
                        End If
                    Else
                        ' A view that already exists counts the same as one that was just created.
                        intViews = intViews + 1
                    End If
                    ' Same three-step pattern as above: check, create if this record type allows
                    ' it, then count and possibly return.
                    If Not Utilities.LocalDbUtilitySQL.DoesViewExist(Constants.General.VIEW_VVSCRIPTWISENETPOSITION, pobjConnection) Then
                        If pintRecordType = 0 OrElse pintRecordType = Constants.General.VIEW_VVSCRIPTWISENETPOSITION_ID Then
                            blnTableCreated = CreateView(pobjConnection, Constants.General.VIEW_VVSCRIPTWISENETPOSITION)
                        End If
                        intViews = intViews + 1
                        If pintRecordType = Constants.General.VIEW_VVSCRIPTWISENETPOSITION_ID Then
                            Return blnTableCreated
                        End If
                    Else
                        intViews = intViews + 1
                    End If
                    ' The per-client view also reads from VVNetPosition, so it depends on the
                    ' first check in the same way as the script-wise view.
                    If Not Utilities.LocalDbUtilitySQL.DoesViewExist(Constants.General.VIEW_VVCLIENTWISENETPOSITION, pobjConnection) Then
                        If pintRecordType = 0 OrElse pintRecordType = Constants.General.VIEW_VVCLIENTWISENETPOSITION_ID Then
                            blnTableCreated = CreateView(pobjConnection, Constants.General.VIEW_VVCLIENTWISENETPOSITION)
                        End If
                        intViews = intViews + 1
                        If pintRecordType = Constants.General.VIEW_VVCLIENTWISENETPOSITION_ID Then
                            Return blnTableCreated
                        End If
                    Else
                        intViews = intViews + 1
                    End If
                    ' Reached only when no record-type early exit fired.
                    If intViews = 3 Then
                        Return True
                    End If
                End If
                ' Reached when no connection is available after the open attempt.
                Return False
            Else
                Return True
            End If
        Catch ex As Exception
            ' Any exception from opening the database, the existence checks or the view creation
            ' is logged here and turned into False.
            Logger.WriteLog("Error in CreateTable : " & ex.Message)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Builds the CREATE VIEW text for the named view and runs it with ExecuteNonQuery on the
    ''' caller's connection. CREATE VIEW fails when the view already exists, so callers check for it
    ''' first, as CheckViews does. A name that matches no case leaves strSQL empty, and that empty
    ''' text is what gets executed.
    ''' </summary>
    Public Shared Function CreateView(ByVal pobjConnection As System.Data.SqlClient.SqlConnection, _
                                       ByVal pstrViewName As String) As Boolean
        Dim strSQL As String = ""
        Dim objSQLCommand As SqlClient.SqlCommand = Nothing
        ' Trim and ToUpper on the argument, plus ToUpper on each constant, make the match ignore
        ' letter case and surrounding spaces.
        Select Case pstrViewName.Trim.ToUpper
            ' The five branches, in order, are as follows. Segment 1 uses deposit columns, adds
            ' start-of-day values into TotalNet, and is flagged 'Y'. Segment 3 uses deposit
            ' columns less start-of-day buy/sell, 'Y'. Segments 4 and 6 use deposit columns less
            ' start-of-day, add start-of-day into Net, 'N'. Segments 2 and 5 use trading-limit
            ' columns, keep only rows where dbo.fn_IsUSESpreadSymbol returns 0, and take abs of
            ' TotalNetAmount, 'N'. Segments 1 and 4 come again from trading-limit columns, with
            ' zeroed start-of-day columns, 'N'. So one position in segment 1 or 4 can yield two
            ' rows.
            Case Constants.General.VIEW_VVNETPOSITON.ToUpper
                ' Each branch filters MarginPositions by MPCNID (output as Segment) and needs
                ' MPROWSTATE > 0 and a positive buy or sell quantity. Quantities net as buy minus
                ' sell, amounts as sell minus buy. MTM is 0 when buy and sell quantities are
                ' equal. Example: bought 10 for 1000, sold 4 for 440, price 105, MPProfitLoss 0
                ' gives (440 − 1000) − (−6 × 105) − 0 = 70. With no currentmarketbyprice row, the
                ' price and MTM of an open position are NULL. All branches must keep the same
                ' columns in the same order, and UNION drops rows identical in every column.
                strSQL = "CREATE view VVNetPosition as " & _
                " SELECT MPUSID AS UserId,MPUSBackOfficeId as USERBackOfficeId,Identifier, MPEXID AS Exchange, MPMarketId AS Market, MPCNID AS Segment, " & _
                " MPSCID AS Token, MPINSTRUMENTNAME AS InstrumentName, MPSYMBOL AS Symbol, " & _
                " MPSERIES AS Series, " & _
                " MPExpiryDate AS ExpiryDate, " & _
                " MPStrikePrice AS StrikePrice, " & _
                " MPOptionType AS OptionType, " & _
                " ISNULL(StartOfDayPositions.SDNetQuantity, 0) AS StartOfDayNetQuantity, " & _
                " ISNULL(StartOfDayPositions.SDNetAmount, 0) AS StartOfDayNetAmount, " & _
                " MPBuyDepositQuantity AS BuyQuantity, " & _
                " MPBuyDepositAmount AS BuyAmount, " & _
                " MPSellDepositQuantity AS SellQuantity, " & _
                " MPSellDepositAmount AS SellAmount, " & _
                " MPBuyDepositQuantity - MPSellDepositQuantity AS NetQuantity, " & _
                " MPSellDepositAmount - MPBuyDepositAmount AS NetAmount, " & _
                " MPSellDepositAmount - MPBuyDepositAmount - MPProfitLoss AS MTMAmt, " & _
                " MPSellDepositQuantity - MPBuyDepositQuantity AS MTMQty, " & _
                " MPBuyDepositQuantity - MPSellDepositQuantity + ISNULL(SDNetQuantity, 0) AS TotalNetQuantity, " & _
                " MPSellDepositAmount - MPBuyDepositAmount + ISNULL(SDNetAmount, 0) AS TotalNetAmount, " & _
                " case when MPSellDepositQuantity - MPBuyDepositQuantity <> 0 then " & _
                "((MPSellDepositAmount - MPBuyDepositAmount ) - (MPSellDepositQuantity - MPBuyDepositQuantity )*CMBPLastTradePrice) " & _
                "-MPProfitLoss else 0 end MTM, " & _
                " CMBPLastTradePrice CurrentMarketPrice, " & _
                " MPProfitLoss AS ProfitLoss, 'Y' as INTRADELV,SDBuyQuantity = isnull(SDBuyQuantity,0),SDBuyAmount=isnull(SDBuyAmount,0),SDSellAmount = isnull(SDSellAmount,0),SDSellQuantity = isnull(SDSellQuantity,0),SDField1=Isnull(SDField1,0),MpAdminUsid,MpAdminLoginId " & _
                " FROM MarginPositions  " & _
                " LEFT OUTER JOIN StartOfDayPositions " & _
                " ON MPUSID = StartOfDayPositions.SDUSID  " & _
                " AND MPEXID = StartOfDayPositions.SDEXID " & _
                " AND MPSCID = StartOfDayPositions.SDSCID " & _
                " AND MPCNID = StartOfDayPositions.SDSegmentId " & _
                " LEFT OUTER JOIN currentmarketbyprice  on MPEXID = cmbpExchange " & _
                " AND MPSCID = cmbptoken " & _
                " AND MPCNID = cmbpSegment " & _
                " WHERE(MPCNID = 1) " & _
                " And (MPBuyDepositQuantity > 0 or MPSellDepositQuantity > 0 or sdbuyquantity > 0 or sdsellquantity > 0 )  " & _
                " AND MPROWSTATE > 0 " & _
                " UNION " & _
                " SELECT MPUSID AS UserId,MPUSBackOfficeId as USERBackOfficeId,Identifier, MPEXID AS Exchange, MPMarketId AS Market, MPCNID AS Segment, " & _
                " MPSCID AS Token, MPINSTRUMENTNAME AS InstrumentName, MPSYMBOL AS Symbol, " & _
                " MPSERIES AS Series, " & _
                " MPExpiryDate AS ExpiryDate, " & _
                " MPStrikePrice AS StrikePrice, " & _
                " MPOptionType AS OptionType, " & _
                " ISNULL(StartOfDayPositions.SDNetQuantity, 0) AS StartOfDayNetQuantity, " & _
                " ISNULL(StartOfDayPositions.SDNetAmount, 0) AS StartOfDayNetAmount, " & _
                " MPBuyDepositQuantity - ISNULL(StartOfDayPositions.SDBuyQuantity, 0) AS BuyQuantity, " & _
                " MPBuyDepositAmount - ISNULL(StartOfDayPositions.SDBuyAmount, 0) AS BuyAmount, " & _
                " MPSellDepositQuantity -ISNULL(StartOfDayPositions.SDSellQuantity, 0) AS SellQuantity, " & _
                " MPSellDepositAmount - ISNULL(StartOfDayPositions.SDSellAmount, 0) AS SellAmount, " & _
                " MPBuyDepositQuantity - MPSellDepositQuantity AS NetQuantity, " & _
                " MPSellDepositAmount - MPBuyDepositAmount AS NetAmount, " & _
                " MPSellDepositAmount - MPBuyDepositAmount - MPProfitLoss AS MTMAmt, " & _
                " MPSellDepositQuantity - MPBuyDepositQuantity AS MTMQty, " & _
                " MPBuyDepositQuantity - MPSellDepositQuantity AS TotalNetQuantity, " & _
                " MPSellDepositAmount - MPBuyDepositAmount AS TotalNetAmount, " & _
                " case when MPSellDepositQuantity - MPBuyDepositQuantity <> 0 then " & _
                "((MPSellDepositAmount - MPBuyDepositAmount ) - (MPSellDepositQuantity - MPBuyDepositQuantity )*CMBPLastTradePrice) " & _
                "-MPProfitLoss else 0 end MTM, " & _
                " CMBPLastTradePrice CurrentMarketPrice, " & _
                " MPProfitLoss AS  ProfitLoss,  'Y' as INTRADELV, SDBuyQuantity = isnull(SDBuyQuantity,0),SDBuyAmount=isnull(SDBuyAmount,0),SDSellAmount = isnull(SDSellAmount,0),SDSellQuantity = isnull(SDSellQuantity,0),SDField1=Isnull(SDField1,0),MpAdminUsid,MpAdminLoginId  FROM MarginPositions " & _
                " LEFT OUTER JOIN StartOfDayPositions " & _
                " ON MPUSID = StartOfDayPositions.SDUSID  " & _
                " AND MPEXID = StartOfDayPositions.SDEXID  " & _
                " AND MPSCID = StartOfDayPositions.SDSCID " & _
                " AND MPCNID = StartOfDayPositions.SDSegmentId " & _
                " LEFT OUTER JOIN currentmarketbyprice " & _
                " on MPEXID = cmbpExchange " & _
                " AND MPSCID = cmbptoken " & _
                " AND MPCNID = cmbpSegment " & _
                " WHERE(MPCNID = 3) " & _
                " And (MPBuyDepositQuantity > 0 or MPSellDepositQuantity > 0 or sdbuyquantity > 0 or sdsellquantity > 0 ) " & _
                " AND MPROWSTATE > 0  " & _
                " UNION " & _
                " SELECT MPUSID AS UserId,MPUSBackOfficeId as USERBackOfficeId,Identifier, MPEXID AS Exchange, MPMarketId AS Market, MPCNID AS Segment, " & _
                " MPSCID AS Token, MPINSTRUMENTNAME AS InstrumentName, MPSYMBOL AS Symbol, " & _
                " MPSERIES AS Series, " & _
                " MPExpiryDate AS ExpiryDate,  " & _
                " MPStrikePrice AS StrikePrice, " & _
                " MPOptionType AS OptionType, " & _
                " ISNULL(StartOfDayPositions.SDNetQuantity, 0) AS StartOfDayNetQuantity, " & _
                " ISNULL(StartOfDayPositions.SDNetAmount, 0) AS StartOfDayNetAmount, " & _
                " MPBuyDepositQuantity - ISNULL(StartOfDayPositions.SDBuyQuantity, 0) AS BuyQuantity, " & _
                " MPBuyDepositAmount -ISNULL(StartOfDayPositions.SDBuyAmount, 0) AS BuyAmount, " & _
                " MPSellDepositQuantity - ISNULL(StartOfDayPositions.SDSellQuantity, 0) AS SellQuantity, " & _
                " MPSellDepositAmount - ISNULL(StartOfDayPositions.SDSellAmount, 0)AS SellAmount, " & _
                " MPBuyDepositQuantity - MPSellDepositQuantity + ISNULL(SDNetQuantity, 0) AS NetQuantity, " & _
                " MPSellDepositAmount - MPBuyDepositAmount + ISNULL(SDNetAmount, 0) AS NetAmount, " & _
                " MPSellDepositAmount - MPBuyDepositAmount - MPProfitLoss AS MTMAmt, " & _
                " MPSellDepositQuantity - MPBuyDepositQuantity AS MTMQty, " & _
                " MPBuyDepositQuantity - MPSellDepositQuantity AS TotalNetQuantity, " & _
                " MPSellDepositAmount - MPBuyDepositAmount AS TotalNetAmount, " & _
                " case when MPSellDepositQuantity - MPBuyDepositQuantity <> 0 then " & _
                "((MPSellDepositAmount - MPBuyDepositAmount) - ( MPSellDepositQuantity - MPBuyDepositQuantity)*CMBPLastTradePrice - MPPROFITLOSS) " & _
                "else 0 end MTM, " & _
                " CMBPLastTradePrice CurrentMarketPrice, " & _
                " MPProfitLoss AS ProfitLoss,  'N' as INTRADELV , SDBuyQuantity = isnull(SDBuyQuantity,0),SDBuyAmount=isnull(SDBuyAmount,0),SDSellAmount = isnull(SDSellAmount,0),SDSellQuantity = isnull(SDSellQuantity,0) ,SDField1=Isnull(SDField1,0),MpAdminUsid,MpAdminLoginId  FROM MarginPositions  " & _
                " LEFT OUTER JOIN StartOfDayPositions " & _
                " ON MPUSID = StartOfDayPositions.SDUSID " & _
                " AND MPEXID = StartOfDayPositions.SDEXID " & _
                " AND MPSCID = StartOfDayPositions.SDSCID " & _
                " AND MPCNID = StartOfDayPositions.SDSegmentId " & _
                " LEFT OUTER JOIN currentmarketbyprice on MPEXID = cmbpExchange " & _
                " AND MPSCID = cmbptoken " & _
                " AND CMBPSegment = MPCNID " & _
                " WHERE(MPCNID = 4 Or MPCNID = 6) " & _
                " And (MPBuyDepositQuantity > 0 or MPSellDepositQuantity > 0) " & _
                " AND MPROWSTATE > 0 " & _
                " UNION " & _
                " SELECT MPUSID AS UserId,MPUSBackOfficeId as USERBackOfficeId,Identifier, MPEXID AS Exchange, MPMarketId AS Market, MPCNID AS Segment, " & _
                " MPSCID AS Token, MPINSTRUMENTNAME AS InstrumentName, MPSYMBOL AS Symbol, " & _
                " MPSERIES AS Series, " & _
                " MPExpiryDate AS ExpiryDate, " & _
                " MPStrikePrice AS StrikePrice, " & _
                " MPOptionType AS OptionType, " & _
                " ISNULL(StartOfDayPositions.SDNetQuantity, 0) AS StartOfDayNetQuantity, " & _
                " ISNULL(StartOfDayPositions.SDNetAmount, 0) AS StartOfDayNetAmount, " & _
                " MPBuyTradingLimitQuantity - ISNULL(StartOfDayPositions.SDBuyQuantity, 0) AS BuyQuantity, " & _
                " MPBuyTradingLimitAmount - ISNULL(StartOfDayPositions.SDBuyAmount, 0) AS BuyAmount, " & _
                " MPSellTradingLimitQuantity - ISNULL(StartOfDayPositions.SDSellQuantity, 0) AS SellQuantity, " & _
                " MPSellTradingLimitAmount - ISNULL(StartOfDayPositions.SDSellAmount, 0) AS SellAmount, " & _
                " MPBuyTradingLimitQuantity - MPSellTradingLimitQuantity + ISNULL(SDNetQuantity, 0) AS NetQuantity, " & _
                " MPSellTradingLimitAmount - MPBuyTradingLimitAmount + ISNULL(SDNetAmount, 0) AS NetAmount, " & _
                " MPSellTradingLimitAmount - MPBuyTradingLimitAmount - MPProfitLoss AS MTMAmt, " & _
                " MPSellTradingLimitQuantity - MPBuyTradingLimitQuantity AS MTMQty, " & _
                " MPBuyTradingLimitQuantity - MPSellTradingLimitQuantity AS TotalNetQuantity, " & _
                " abs(MPSellTradingLimitAmount - MPBuyTradingLimitAmount) AS TotalNetAmount, " & _
                " case when MPSellTradingLimitQuantity - MPBuyTradingLimitQuantity <> 0 then " & _
                "((MPSellTradingLimitAmount - MPBuyTradingLimitAmount) - ( MPSellTradingLimitQuantity - MPBuyTradingLimitQuantity)*(case when MPEXID = 7 and MPMARKETID = 4 then CMBPLastTradePrice/100 else CMBPLastTradePrice end) - MPPROFITLOSS ) " & _
                "else 0 end MTM, " & _
                " CMBPLastTradePrice CurrentMarketPrice, " & _
                " MPProfitLoss AS  ProfitLoss,  'N' as INTRADELV , SDBuyQuantity = isnull(SDBuyQuantity,0),SDBuyAmount=isnull(SDBuyAmount,0),SDSellAmount = isnull(SDSellAmount,0),SDSellQuantity = isnull(SDSellQuantity,0),SDField1=Isnull(SDField1,0),MpAdminUsid,MpAdminLoginId  FROM MarginPositions " & _
                " LEFT OUTER JOIN StartOfDayPositions " & _
                " ON MPUSID = StartOfDayPositions.SDUSID " & _
                " AND MPEXID = StartOfDayPositions.SDEXID " & _
                " AND MPSCID = StartOfDayPositions.SDSCID " & _
                " AND MPCNID = StartOfDayPositions.SDSegmentId " & _
                " LEFT OUTER JOIN currentmarketbyprice " & _
                " on MPEXID = cmbpExchange " & _
                " AND MPSCID = cmbptoken " & _
                " AND cmbpSegment = MPCNID " & _
                " WHERE(MPCNID = 2 Or MPCNID = 5) and dbo.fn_IsUSESpreadSymbol(MPEXID,mpcnid,mpscid,mpsymbol) = 0 And (MPBuyTradingLimitQuantity > 0 or MPSellTradingLimitQuantity > 0) " & _
                " AND MPROWSTATE > 0 " & _
                " UNION " & _
                " SELECT MPUSID AS UserId,MPUSBackOfficeId as USERBackOfficeId,Identifier, MPEXID AS Exchange, MPMarketId AS Market, MPCNID AS Segment, " & _
                " MPSCID AS Token, MPINSTRUMENTNAME AS InstrumentName, MPSYMBOL AS Symbol, " & _
                " MPSERIES AS Series, " & _
                " MPExpiryDate AS ExpiryDate, " & _
                " MPStrikePrice AS StrikePrice, " & _
                " MPOptionType AS OptionType, " & _
                " 0 AS StartOfDayNetQuantity, " & _
                " 0 AS StartOfDayNetAmount, " & _
                " MPBuyTradingLimitQuantity AS BuyQuantity, " & _
                " MPBuyTradingLimitAmount AS BuyAmount, " & _
                " MPSellTradingLimitQuantity AS SellQuantity, " & _
                " MPSellTradingLimitAmount AS SellAmount, " & _
                " MPBuyTradingLimitQuantity - MPSellTradingLimitQuantity AS NetQuantity, " & _
                " MPSellTradingLimitAmount - MPBuyTradingLimitAmount AS NetAmount, " & _
                " MPSellTradingLimitAmount - MPBuyTradingLimitAmount -MPProfitLoss AS MTMAmt, " & _
                " MPSellTradingLimitQuantity - MPBuyTradingLimitQuantity AS MTMQty, " & _
                " MPBuyTradingLimitQuantity - MPSellTradingLimitQuantity AS TotalNetQuantity, " & _
                " MPSellTradingLimitAmount - MPBuyTradingLimitAmount AS TotalNetAmount, " & _
                " case when MPSellTradingLimitQuantity - MPBuyTradingLimitQuantity <> 0 then " & _
                "((MPSellTradingLimitAmount - MPBuyTradingLimitAmount) - ( MPSellTradingLimitQuantity - MPBuyTradingLimitQuantity)*CMBPLastTradePrice - MPPROFITLOSS) " & _
                "else 0 end MTM, " & _
                " CMBPLastTradePrice CurrentMarketPrice, " & _
                " MPProfitLoss AS ProfitLoss,  'N' as INTRADELV ,SDBuyQuantity = 0,SDBuyAmount = 0,SDSellAmount = 0,SDSellQuantity = 0,SDField1=0,MpAdminUsid,MpAdminLoginId  FROM MarginPositions " & _
                " LEFT OUTER JOIN currentmarketbyprice " & _
                " on MPEXID = cmbpExchange " & _
                " AND MPSCID = cmbptoken " & _
                " AND MPCNID = cmbpSegment " & _
                " WHERE (MPCNID = 1 OR MPCNID = 4) And (MPBuyTradingLimitQuantity > 0 or MPSellTradingLimitQuantity > 0) " & _
                " AND MPROWSTATE > 0 " & _
                " "
            ' Per-instrument totals read from VVNetPosition, so the column names used here must
            ' stay as they are there. Grouping by CurrentMarketPrice and INTRADELV splits one
            ' instrument by price and by flag. Because userid is also in the grouping, each user
            ' still gets a separate row even though UserId is output as the constant 0. SUM skips
            ' NULL MTM values.
            Case Constants.General.VIEW_VVSCRIPTWISENETPOSITION.ToUpper
                strSQL = " CREATE view VVScriptWiseNetPosition as " & _
                " Select 0 UserId,USERBackOfficeId,Identifier,exchange,market,segment,token,InstrumentName,Symbol,Series,ExpiryDate, StrikePrice,OptionType, sum(StartOfDayNetQuantity) StartOfDayNetQuantity,sum(StartOfDayNetAmount) StartOfDayNetAmount, sum(BuyQuantity) BuyQuantity,sum(BuyAmount) BuyAmount, sum(SellQuantity) SellQuantity,sum(SellAmount) SellAmount,sum(NetQuantity) NetQuantity, sum(NetAmount) NetAmount,sum(TotalNetQuantity) TotalNetQuantity, sum(TotalNetAmount) TotalNetAmount,sum(MTM) MTM,CurrentMarketPrice,sum(ProfitLoss) ProfitLoss, INTRADELV" & _
                " FROM VVNetPosition " & _
                " Group by userid,USERBackOfficeId,exchange,market,segment,token,InstrumentName,Identifier,Symbol,Series,ExpiryDate, StrikePrice, OptionType, CurrentMarketPrice, INTRADELV"

            ' Per-client totals from VVNetPosition, grouped by user, back-office id, exchange,
            ' market, segment, Identifier and INTRADELV. The instrument columns and
            ' CurrentMarketPrice are output as NULL, so the column list keeps the same names and
            ' order as VVScriptWiseNetPosition.
            Case Constants.General.VIEW_VVCLIENTWISENETPOSITION.ToUpper
                strSQL = " Create view VVClientWiseNetPosition as " & _
                " Select UserId,USERBackOfficeId,Identifier,exchange,market,segment,null token,null InstrumentName,null Symbol,null Series,null ExpiryDate, " & _
                " null StrikePrice,null OptionType,  sum(StartOfDayNetQuantity) StartOfDayNetQuantity,sum(StartOfDayNetAmount) StartOfDayNetAmount,  sum(BuyQuantity) BuyQuantity,sum(BuyAmount) BuyAmount,  sum(SellQuantity) SellQuantity,sum(SellAmount) SellAmount,sum(NetQuantity) NetQuantity,  sum(NetAmount) NetAmount,sum(TotalNetQuantity) TotalNetQuantity,  sum(TotalNetAmount) TotalNetAmount,sum(MTM) MTM,null CurrentMarketPrice,sum(ProfitLoss) ProfitLoss, " & _
                " INTRADELV  FROM VVNetPosition " & _
                " Group by UserId,USERBackOfficeId,exchange,market,segment,Identifier,INTRADELV"

        End Select


        ' The command runs on the caller's connection, which must already be open; this method
        ' neither opens nor closes it.
        Try
            objSQLCommand = pobjConnection.CreateCommand
            objSQLCommand.CommandText = strSQL
            objSQLCommand.ExecuteNonQuery()
            Return True

        Catch ex As Exception
            ' Any failure, including an existing view or the empty text from an unmatched name, is
            ' logged and returned as False rather than thrown.
            Logger.WriteLog("Error in CreateView : " & ex.Message)
            Return False
        Finally
            If Not objSQLCommand Is Nothing Then
                objSQLCommand = Nothing
            End If
        End Try
    End Function


End Class
