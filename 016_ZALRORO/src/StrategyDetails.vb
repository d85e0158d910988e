' Holds one strategy row: its ids, owning user, exchange and market, instrument, price limits,
' frequency and round settings, and executed and pending counters for each side. PopulateListView
' writes the fields into a new row at the top of a ListView, and PopulateObject reads the first
' checked row back, both following the QuoteStrategyColumns order. Shared helpers turn display
' text into codes: a pro/client indicator, a frequency id and a status letter. Both list-view
' methods catch every exception and pass its message to WriteLog, so a failure leaves the object
' partly filled or the row partly built without telling the caller.
Imports Infrastructure.Logger
Imports System.Windows.Forms
Public Class StrategyDetails
    Private mlngId As Long
    Private mlngStrategy_Id As Long

    ''' <summary>
    ''' Initialised so the getters and PopulateListView see an empty string rather than Nothing
    ''' before a value is assigned.
    ''' </summary>
    Private mstrStrategy_Name As String = ""
    Private mstrUser_For_Strategy As String = ""

    Private mlngUserId As Long
    Private mintPro_Cli As Short
    Private mstrExchangeString As String = ""
    Private mintExchangeId As Short
    Private mstrMarketString As String = ""
    Private mintMarketId As Short

    Private mlngToken As Long
    Private mstrSymbol As String = ""
    Private mstrSeries As String = ""

    Private mstrInstrument As String = ""
    Private mstrExpiry_Dt As String = ""
    Private mstrStrike_prc As String = ""
    Private mstrOption_type As String = ""
    Private mlngQty As Long
    Private mstrBuy_Price_lmt As Double
    Private mstrPrice_diff As Double
    Private mstrSell_Price_lmt As Double
    Private mlngFrequency As Short
    Private mlngNo_of_Rounds As Long
    Private mdblDuration_In_Min As Double
    Private mstrStatus As String = ""
    ''' <summary>
    ''' Each executed and pending counter is stored as given; no code here ties them to each other,
    ''' to Qty or to No_of_Rounds.
    ''' </summary>
    Private mintExecuted_Buy_Rounds As Integer
    Private mintExecuted_Sell_Rounds As Integer
    Private mintPending_Buy_Rounds As Integer
    Private mintPending_Sell_Rounds As Integer
    Private mintExecuted_Buy_Qty As Integer
    Private mintExecuted_Sell_Qty As Integer
    Private mintPending_Buy_Qty As Integer
    Private mintPending_Sell_Qty As Integer

    Private mblnIsAutoUpdate As Boolean 'Should system auto update quote data

    ''' <summary>
    ''' Column positions shared by both list-view methods. Each member's ordinal is the SubItems
    ''' index, and SchemeId (0) is the item's own text, which holds Strategy_Id. PopulateListView
    ''' adds sub-items in exactly this order, so StrategyName lands at 1 and IsAutoUpdate at 33. A
    ''' new column must go in at the same position here and in both methods, or every later read
    ''' shifts onto the wrong cell.
    ''' </summary>
    Public Enum QuoteStrategyColumns
        SchemeId
        StrategyName
        Status
        BackOfficeId
        UserId
        ProClient
        ExhangeString
        ExhangeId
        MarketString
        MarketId
        Token
        Symbol
        Series
        InstrumentName
        ExpiryDate
        StrikePrice
        OptionType
        Qty
        BuyPrice
        PriceDiff
        SellPrice
        Frequency
        NoOfRounds
        Duration
        Executed_Buy_Rounds
        Executed_Sell_Rounds
        Pending_Buy_Rounds
        Pending_Sell_Rounds
        Executed_Buy_Qty
        Executed_Sell_Qty
        Pending_Buy_Qty
        Pending_Sell_Qty
        Id
        IsAutoUpdate
    End Enum
    ''' <summary>
    ''' Shared and writable, so one assignment changes the value seen by every instance and every
    ''' caller.
    ''' </summary>
    Public Shared MultiplyingFactor As Integer = 10000

#Region "Property"
    ''' <summary>
    ''' Joins the numeric ids with "^". For example, user 5 on exchange 1, market 2, token 1234
    ''' gives "5^1^2^1234"; the exchange and market strings are not part of the key.
    ''' </summary>
    Public ReadOnly Property Strategy_Key() As String
        Get
            Strategy_Key = mlngUserId & "^" & mintExchangeId & "^" & mintMarketId & "^" & mlngToken
        End Get
    End Property
    ''' <summary>
    ''' The same key without the user: the example above gives "1^2^1234". Two users' strategies on
    ''' one instrument therefore share this key while their Strategy_Key values differ.
    ''' </summary>
    Public ReadOnly Property Token_Key() As String
        Get
            Token_Key = mintExchangeId & "^" & mintMarketId & "^" & mlngToken
        End Get
    End Property

    Public Property Id() As Long
        Get
            Id = mlngId
        End Get
        Set(ByVal pVal As Long)
            mlngId = pVal
        End Set
    End Property


    Public Property Strategy_Id() As Long
        Get
            Strategy_Id = mlngStrategy_Id
        End Get
        Set(ByVal pVal As Long)
            mlngStrategy_Id = pVal
        End Set
    End Property

    Public Property Strategy_Name() As String
        Get
            Strategy_Name = mstrStrategy_Name
        End Get
        Set(ByVal pVal As String)
            mstrStrategy_Name = pVal
        End Set
    End Property

    Public Property User_For_Strategy() As String
        Get
            User_For_Strategy = mstrUser_For_Strategy
        End Get
        Set(ByVal pVal As String)
            mstrUser_For_Strategy = pVal
        End Set
    End Property

    Public Property UserId() As Long
        Get
            UserId = mlngUserId
        End Get
        Set(ByVal pVal As Long)
            mlngUserId = pVal
        End Set
    End Property
    Public Property Pro_Cli() As Short
        Get
            Pro_Cli = mintPro_Cli
        End Get
        Set(ByVal pVal As Short)
            mintPro_Cli = pVal
        End Set
    End Property

    Public Property ExchangeString() As String
        Get
            ExchangeString = mstrExchangeString
        End Get
        Set(ByVal pVal As String)
            mstrExchangeString = pVal
        End Set
    End Property

    Public Property ExchangeId() As Short
        Get
            ExchangeId = mintExchangeId
        End Get
        Set(ByVal pVal As Short)
            mintExchangeId = pVal
        End Set
    End Property
    Public Property MarketString() As String
        Get
            MarketString = mstrMarketString
        End Get
        Set(ByVal pVal As String)
            mstrMarketString = pVal
        End Set
    End Property

    ''' <summary>
    ''' Exposed as String over a Short field. The getter turns the number into text, and the setter
    ''' converts the given text to Short, so it must be numeric and within Short range or the
    ''' assignment throws.
    ''' </summary>
    Public Property MarketId() As String
        Get
            MarketId = mintMarketId
        End Get
        Set(ByVal pVal As String)
            mintMarketId = pVal
        End Set
    End Property

    Public Property Token() As Long
        Get
            Token = mlngToken
        End Get
        Set(ByVal pVal As Long)
            mlngToken = pVal
        End Set
    End Property

    Public Property Symbol() As String
        Get
            Symbol = mstrSymbol
        End Get
        Set(ByVal pVal As String)
            mstrSymbol = pVal
        End Set
    End Property
    Public Property Series() As String
        Get
            Series = mstrSeries
        End Get
        Set(ByVal pVal As String)
            mstrSeries = pVal
        End Set
    End Property

    Public Property Instrument() As String
        Get
            Instrument = mstrInstrument
        End Get
        Set(ByVal pVal As String)
            mstrInstrument = pVal
        End Set
    End Property


    Public Property Expiry_Dt() As String
        Get
            Expiry_Dt = mstrExpiry_Dt
        End Get
        Set(ByVal pVal As String)
            mstrExpiry_Dt = pVal
        End Set
    End Property

    Public Property Strike_prc() As String
        Get
            Strike_prc = mstrStrike_prc
        End Get
        Set(ByVal pVal As String)
            mstrStrike_prc = pVal
        End Set
    End Property

    Public Property Option_type() As String
        Get
            Option_type = mstrOption_type
        End Get
        Set(ByVal pVal As String)
            mstrOption_type = pVal
        End Set
    End Property
    Public Property Qty() As Long
        Get
            Qty = mlngQty
        End Get
        Set(ByVal pVal As Long)
            mlngQty = pVal
        End Set
    End Property
    Public Property Buy_Price_lmt() As Double
        Get
            Buy_Price_lmt = mstrBuy_Price_lmt
        End Get
        Set(ByVal pVal As Double)
            mstrBuy_Price_lmt = pVal
        End Set
    End Property
    Public Property Price_diff() As Double
        Get
            Price_diff = mstrPrice_diff
        End Get
        Set(ByVal pVal As Double)
            mstrPrice_diff = pVal
        End Set
    End Property
    Public Property Sell_Price_lmt() As Double
        Get
            Sell_Price_lmt = mstrSell_Price_lmt
        End Get
        Set(ByVal pVal As Double)
            mstrSell_Price_lmt = pVal
        End Set
    End Property
    Public Property Frequency() As Short
        Get
            Frequency = mlngFrequency
        End Get
        Set(ByVal pVal As Short)
            mlngFrequency = pVal
        End Set
    End Property
    Public Property No_of_Rounds() As Long
        Get
            No_of_Rounds = mlngNo_of_Rounds
        End Get
        Set(ByVal pVal As Long)
            mlngNo_of_Rounds = pVal
        End Set
    End Property
    Public Property Duration_In_Min() As Double
        Get
            Duration_In_Min = mdblDuration_In_Min
        End Get
        Set(ByVal pVal As Double)
            mdblDuration_In_Min = pVal
        End Set

    End Property
    Public Property Status() As String
        Get
            Status = mstrStatus
        End Get
        Set(ByVal pVal As String)
            mstrStatus = pVal
        End Set
    End Property

    Public Property IsAutoUpdateQuote() As Boolean
        Get
            IsAutoUpdateQuote = mblnIsAutoUpdate
        End Get
        Set(ByVal pVal As Boolean)
            mblnIsAutoUpdate = pVal
        End Set
    End Property
    Public Property Lv_Executed_Buy_Rounds() As Integer
        Get
            Lv_Executed_Buy_Rounds = mintExecuted_Buy_Rounds
        End Get
        Set(ByVal pVal As Integer)
            mintExecuted_Buy_Rounds = pVal
        End Set
    End Property
    Public Property Lv_Executed_Sell_Rounds() As Integer
        Get
            Lv_Executed_Sell_Rounds = mintExecuted_Sell_Rounds
        End Get
        Set(ByVal pVal As Integer)
            mintExecuted_Sell_Rounds = pVal
        End Set
    End Property

    Public Property Lv_Pending_Buy_Rounds() As Integer
        Get
            Lv_Pending_Buy_Rounds = mintPending_Buy_Rounds
        End Get
        Set(ByVal pVal As Integer)
            mintPending_Buy_Rounds = pVal
        End Set
    End Property

    Public Property Lv_Pending_Sell_Rounds() As Integer
        Get
            Lv_Pending_Sell_Rounds = mintPending_Sell_Rounds
        End Get
        Set(ByVal pVal As Integer)
            mintPending_Sell_Rounds = pVal
        End Set
    End Property

    Public Property Lv_Executed_Buy_Qty() As Integer
        Get
            Lv_Executed_Buy_Qty = mintExecuted_Buy_Qty
        End Get
        Set(ByVal pVal As Integer)
            mintExecuted_Buy_Qty = pVal
        End Set
    End Property
    Public Property Lv_Executed_Sell_Qty() As Integer
        Get
            Lv_Executed_Sell_Qty = mintExecuted_Sell_Qty
        End Get
        Set(ByVal pVal As Integer)
            mintExecuted_Sell_Qty = pVal
        End Set
    End Property

    Public Property Lv_Pending_Buy_Qty() As Integer
        Get
            Lv_Pending_Buy_Qty = mintPending_Buy_Qty
        End Get
        Set(ByVal pVal As Integer)
            mintPending_Buy_Qty = pVal
        End Set
    End Property

    Public Property Lv_Pending_Sell_Qty() As Integer
        Get
            Lv_Pending_Sell_Qty = mintPending_Sell_Qty
        End Get
        Set(ByVal pVal As Integer)
            mintPending_Sell_Qty = pVal
        End Set
    End Property
#End Region


    ''' <summary>
    ''' Reads only CheckedItems(0), so when several rows are checked the rest are ignored. With none
    ''' checked, the first access throws; that is caught and logged and every field stays unchanged.
    ''' Fields are assigned top to bottom, so a conversion that fails part way keeps the new values
    ''' already set and the old values for everything after it.
    ''' </summary>
    Public Sub PopulateObject(ByRef pobjctlInheritedListView As System.Windows.Forms.ListView)
        Try
            ' The row's own text is SubItems index 0 and holds Strategy_Id. It is converted
            ' implicitly to Long, as UserId is below, so non-numeric text throws here.
            mlngStrategy_Id = pobjctlInheritedListView.CheckedItems.Item(0).Text
            mstrStatus = pobjctlInheritedListView.CheckedItems.Item(0).SubItems(QuoteStrategyColumns.Status).Text
            mstrStrategy_Name = pobjctlInheritedListView.CheckedItems.Item(0).SubItems(QuoteStrategyColumns.StrategyName).Text
            mstrUser_For_Strategy = pobjctlInheritedListView.CheckedItems.Item(0).SubItems(QuoteStrategyColumns.BackOfficeId).Text
            mlngUserId = pobjctlInheritedListView.CheckedItems.Item(0).SubItems(QuoteStrategyColumns.UserId).Text
            ' Numeric cell text is taken as the indicator itself. Other text is converted to
            ' Boolean for this call, so it must read as "True" or "False".
            If IsNumeric(pobjctlInheritedListView.CheckedItems.Item(0).SubItems(QuoteStrategyColumns.ProClient).Text) Then
                mintPro_Cli = CShort(pobjctlInheritedListView.CheckedItems.Item(0).SubItems(QuoteStrategyColumns.ProClient).Text)
            Else
                mintPro_Cli = GetProClientIndicator(pobjctlInheritedListView.CheckedItems.Item(0).SubItems(QuoteStrategyColumns.ProClient).Text)
            End If
            mstrExchangeString = pobjctlInheritedListView.CheckedItems.Item(0).SubItems(QuoteStrategyColumns.ExhangeString).Text
            ' CInt then narrows into the Short field, so the text must fit in Short; MarketId
            ' below is read the same way.
            mintExchangeId = CInt(pobjctlInheritedListView.CheckedItems.Item(0).SubItems(QuoteStrategyColumns.ExhangeId).Text)
            mstrMarketString = pobjctlInheritedListView.CheckedItems.Item(0).SubItems(QuoteStrategyColumns.MarketString).Text
            mintMarketId = CInt(pobjctlInheritedListView.CheckedItems.Item(0).SubItems(QuoteStrategyColumns.MarketId).Text)
            mlngToken = pobjctlInheritedListView.CheckedItems.Item(0).SubItems(QuoteStrategyColumns.Token).Text
            mstrSymbol = pobjctlInheritedListView.CheckedItems.Item(0).SubItems(QuoteStrategyColumns.Symbol).Text
            mstrSeries = pobjctlInheritedListView.CheckedItems.Item(0).SubItems(QuoteStrategyColumns.Series).Text
            mstrInstrument = pobjctlInheritedListView.CheckedItems.Item(0).SubItems(QuoteStrategyColumns.InstrumentName).Text
            mstrExpiry_Dt = pobjctlInheritedListView.CheckedItems.Item(0).SubItems(QuoteStrategyColumns.ExpiryDate).Text
            mstrStrike_prc = pobjctlInheritedListView.CheckedItems.Item(0).SubItems(QuoteStrategyColumns.StrikePrice).Text
            mstrOption_type = pobjctlInheritedListView.CheckedItems.Item(0).SubItems(QuoteStrategyColumns.OptionType).Text
            mlngQty = pobjctlInheritedListView.CheckedItems.Item(0).SubItems(QuoteStrategyColumns.Qty).Text
            mstrBuy_Price_lmt = pobjctlInheritedListView.CheckedItems.Item(0).SubItems(QuoteStrategyColumns.BuyPrice).Text
            mstrPrice_diff = pobjctlInheritedListView.CheckedItems.Item(0).SubItems(QuoteStrategyColumns.PriceDiff).Text
            mstrSell_Price_lmt = pobjctlInheritedListView.CheckedItems.Item(0).SubItems(QuoteStrategyColumns.SellPrice).Text
            ' Blank text leaves the frequency at its previous value rather than resetting it. The
            ' rounds, duration and counter columns below follow the same rule.
            If pobjctlInheritedListView.CheckedItems.Item(0).SubItems(QuoteStrategyColumns.Frequency).Text.Trim.Length > 0 Then
                ' Numeric text is taken as the id. Other text that matches no known frequency name gives 0.
                If IsNumeric(pobjctlInheritedListView.CheckedItems.Item(0).SubItems(QuoteStrategyColumns.Frequency).Text) Then
                    mlngFrequency = CShort(pobjctlInheritedListView.CheckedItems.Item(0).SubItems(QuoteStrategyColumns.Frequency).Text)
                Else
                    mlngFrequency = GetFrequecyId(pobjctlInheritedListView.CheckedItems.Item(0).SubItems(QuoteStrategyColumns.Frequency).Text)
                End If
            End If
            If pobjctlInheritedListView.CheckedItems.Item(0).SubItems(QuoteStrategyColumns.NoOfRounds).Text.Trim.Length > 0 Then
                mlngNo_of_Rounds = pobjctlInheritedListView.CheckedItems.Item(0).SubItems(QuoteStrategyColumns.NoOfRounds).Text
            End If
            If pobjctlInheritedListView.CheckedItems.Item(0).SubItems(QuoteStrategyColumns.Duration).Text.Trim.Length > 0 Then
                mdblDuration_In_Min = pobjctlInheritedListView.CheckedItems.Item(0).SubItems(QuoteStrategyColumns.Duration).Text
            End If
            ' Trimmed before CInt, so " 3 " reads as 3, while text with a fraction is rounded to a
            ' whole number rather than rejected.
            If pobjctlInheritedListView.CheckedItems.Item(0).SubItems(QuoteStrategyColumns.Executed_Buy_Rounds).Text.Trim.Length > 0 Then
                mintExecuted_Buy_Rounds = CInt(pobjctlInheritedListView.CheckedItems.Item(0).SubItems(QuoteStrategyColumns.Executed_Buy_Rounds).Text.Trim)
            End If
            If pobjctlInheritedListView.CheckedItems.Item(0).SubItems(QuoteStrategyColumns.Executed_Sell_Rounds).Text.Trim.Length > 0 Then
                mintExecuted_Sell_Rounds = CInt(pobjctlInheritedListView.CheckedItems.Item(0).SubItems(QuoteStrategyColumns.Executed_Sell_Rounds).Text.Trim)
            End If
            If pobjctlInheritedListView.CheckedItems.Item(0).SubItems(QuoteStrategyColumns.Pending_Buy_Rounds).Text.Trim.Length > 0 Then
                mintPending_Buy_Rounds = CInt(pobjctlInheritedListView.CheckedItems.Item(0).SubItems(QuoteStrategyColumns.Pending_Buy_Rounds).Text.Trim)
            End If
            If pobjctlInheritedListView.CheckedItems.Item(0).SubItems(QuoteStrategyColumns.Pending_Sell_Rounds).Text.Trim.Length > 0 Then
                mintPending_Sell_Rounds = CInt(pobjctlInheritedListView.CheckedItems.Item(0).SubItems(QuoteStrategyColumns.Pending_Sell_Rounds).Text.Trim)
            End If
            If pobjctlInheritedListView.CheckedItems.Item(0).SubItems(QuoteStrategyColumns.Executed_Buy_Qty).Text.Trim.Length > 0 Then
                mintExecuted_Buy_Qty = CInt(pobjctlInheritedListView.CheckedItems.Item(0).SubItems(QuoteStrategyColumns.Executed_Buy_Qty).Text.Trim)
            End If

            If pobjctlInheritedListView.CheckedItems.Item(0).SubItems(QuoteStrategyColumns.Executed_Sell_Qty).Text.Trim.Length > 0 Then
                mintExecuted_Sell_Qty = CInt(pobjctlInheritedListView.CheckedItems.Item(0).SubItems(QuoteStrategyColumns.Executed_Sell_Qty).Text.Trim)
            End If

            If pobjctlInheritedListView.CheckedItems.Item(0).SubItems(QuoteStrategyColumns.Pending_Buy_Qty).Text.Trim.Length > 0 Then
                mintPending_Buy_Qty = CInt(pobjctlInheritedListView.CheckedItems.Item(0).SubItems(QuoteStrategyColumns.Pending_Buy_Qty).Text.Trim)
            End If
            If pobjctlInheritedListView.CheckedItems.Item(0).SubItems(QuoteStrategyColumns.Pending_Sell_Qty).Text.Trim.Length > 0 Then
                mintPending_Sell_Qty = CInt(pobjctlInheritedListView.CheckedItems.Item(0).SubItems(QuoteStrategyColumns.Pending_Sell_Qty).Text.Trim)
            End If

            ' Unlike the columns above, Id has no blank check. Empty text makes CLng throw, the
            ' catch logs it, and the auto-update flag after it is then never read.
            mlngId = CLng(pobjctlInheritedListView.CheckedItems.Item(0).SubItems(QuoteStrategyColumns.Id).Text.Trim)


            'If auto quote update feature is enabled
            If pobjctlInheritedListView.CheckedItems.Item(0).SubItems(QuoteStrategyColumns.IsAutoUpdate).Text.Trim.ToUpper = "Y" Then
                ' Only "Y" after trimming, in either case, sets the flag. "N", blank or any other
                ' text clears it, which matches the Y/N that PopulateListView writes.
                mblnIsAutoUpdate = True
            Else
                mblnIsAutoUpdate = False
            End If
        Catch ex As Exception
            ' The exception is logged and swallowed, so the caller cannot tell a full read from a
            ' partial one.
            WriteLog("Error in Populate Object" & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Inserts at index 0, so each call adds a new row at the top even when a row for the same
    ''' strategy is already shown; no existing row is updated. Sub-items follow the row text in
    ''' QuoteStrategyColumns order, and numbers are written as their text, so PopulateObject can
    ''' read the row back.
    ''' </summary>
    Public Sub PopulateListView(ByRef pobjctlInheritedListView As System.Windows.Forms.ListView)
        Try
            With pobjctlInheritedListView

                Dim objListViewItem As ListViewItem

                objListViewItem = .Items.Insert(0, CStr(mlngStrategy_Id))

                objListViewItem.SubItems.Add(mstrStrategy_Name)
                objListViewItem.SubItems.Add(mstrStatus)
                objListViewItem.SubItems.Add(mstrUser_For_Strategy)
                objListViewItem.SubItems.Add(mlngUserId)
                ' Written as the stored number, such as 1 or 2 from GetProClientIndicator, so
                ' reading the row back takes the IsNumeric branch and not the Boolean one.
                objListViewItem.SubItems.Add(mintPro_Cli)
                objListViewItem.SubItems.Add(mstrExchangeString)
                objListViewItem.SubItems.Add(mintExchangeId)
                objListViewItem.SubItems.Add(mstrMarketString)
                objListViewItem.SubItems.Add(mintMarketId)
                objListViewItem.SubItems.Add(mlngToken)
                objListViewItem.SubItems.Add(mstrSymbol)
                objListViewItem.SubItems.Add(mstrSeries)
                objListViewItem.SubItems.Add(mstrInstrument)
                objListViewItem.SubItems.Add(mstrExpiry_Dt)
                objListViewItem.SubItems.Add(mstrStrike_prc)
                objListViewItem.SubItems.Add(mstrOption_type)
                objListViewItem.SubItems.Add(mlngQty)
                objListViewItem.SubItems.Add(mstrBuy_Price_lmt)
                objListViewItem.SubItems.Add(mstrPrice_diff)
                objListViewItem.SubItems.Add(mstrSell_Price_lmt)
                ' Written as the numeric id, so a read-back parses it directly rather than going
                ' through GetFrequecyId.
                objListViewItem.SubItems.Add(mlngFrequency)
                objListViewItem.SubItems.Add(mlngNo_of_Rounds)
                objListViewItem.SubItems.Add(mdblDuration_In_Min)
                objListViewItem.SubItems.Add(mintExecuted_Buy_Rounds)
                objListViewItem.SubItems.Add(mintExecuted_Sell_Rounds)
                objListViewItem.SubItems.Add(mintPending_Buy_Rounds)
                objListViewItem.SubItems.Add(mintPending_Sell_Rounds)
                objListViewItem.SubItems.Add(mintExecuted_Buy_Qty)
                objListViewItem.SubItems.Add(mintExecuted_Sell_Qty)
                objListViewItem.SubItems.Add(mintPending_Buy_Qty)
                objListViewItem.SubItems.Add(mintPending_Sell_Qty)
                objListViewItem.SubItems.Add(mlngId)
                ' Written as "Y" or "N" rather than True or False, because PopulateObject treats
                ' only "Y" as enabled.
                If mblnIsAutoUpdate Then
                    objListViewItem.SubItems.Add("Y")
                Else
                    objListViewItem.SubItems.Add("N")
                End If

            End With
        Catch ex As Exception
            ' Logged and swallowed. A row already inserted before the failure stays in the list
            ' with only the sub-items added up to that point.
            WriteLog("Error in Populate List View ." & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' True gives 2 and False gives 1, so a checked state is stored as 2 and an unchecked one as 1.
    ''' </summary>
    Public Shared Function GetProClientIndicator(ByVal pblnIsChecked As Boolean) As Short
        If pblnIsChecked = True Then
            GetProClientIndicator = 2
        Else
            GetProClientIndicator = 1
        End If
    End Function

    ''' <summary>
    ''' Trims and upper-cases only the input, so " limited time " and "LIMITED TIME" both give 2,
    ''' "unlimited" gives 1 and "Limited Rounds" gives 3. Inner spacing must still match, so
    ''' "Limited  Time" with two spaces gives 0. A Nothing argument throws on Trim.
    ''' </summary>
    Public Shared Function GetFrequecyId(ByVal pstrFrequencyText As String) As Short
        If pstrFrequencyText.Trim.ToUpper = "Unlimited".ToUpper Then
            GetFrequecyId = 1
        ElseIf pstrFrequencyText.Trim.ToUpper = "Limited Time".Trim.ToUpper Then
            GetFrequecyId = 2
        ElseIf pstrFrequencyText.Trim.ToUpper = "Limited Rounds".Trim.ToUpper Then
            GetFrequecyId = 3
        Else
            GetFrequecyId = 0
        End If
    End Function

    ''' <summary>
    ''' Unlike GetFrequecyId, matching is exact and case-sensitive with no trimming. "Running" gives
    ''' "R", but "running" or "Running " comes back unchanged, as does any other text, so a letter
    ''' code such as "P" passes through as "P".
    ''' </summary>
    Public Shared Function GetStatusID(ByVal pstrStatusIndicator As String) As String
        If pstrStatusIndicator = "InActive" Then
            GetStatusID = "I"
        ElseIf pstrStatusIndicator = "Paused" Then
            GetStatusID = "P"
        ElseIf pstrStatusIndicator = "Running" Then
            GetStatusID = "R"
        Else
            GetStatusID = pstrStatusIndicator
        End If
    End Function

End Class
