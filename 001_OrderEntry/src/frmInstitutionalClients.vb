' Shows a searchable book of institutional trades. Search-control selections are copied into two
' parallel arrays of parameter names and values and sent to a server request, and the delimited
' response is loaded into the inherited list control. Buy/sell totals, average prices and VWAP are
' then written to status-bar panels. A second path builds a SQL where clause from the same value
' array for a local ScreenSQL object when the ZALRORO flags are set, or builds one row from a
' broadcast record through a map from column name to field position. Single trades go in at the
' top while a trailing total row and the status bar are updated step by step, and FindTrades,
' AutoRefresh and RefreshForm all lock on the form so that searches and refreshes do not
' interleave.
Option Strict Off
Option Explicit On
Imports System.Threading
Imports System.ComponentModel
Imports System.Configuration
Imports System.Text
Imports System.Collections.Generic
Imports Constants
Imports KeyMaps
Imports Infrastructure
Imports LoginBackOfficeIdControl

''' <summary>
''' Implements IBaseForm, so other screens can read values of the selected row, or the book totals,
''' by key-map name through GetValue.
''' </summary>
Public Class frmInstitutionalClients
    Implements IBaseForm

    Public Sub New()
        ' InitializeComponent must run here, before any member touches designer controls such as
        ' ctlSearchControl or ctlInheritedList.
        MyBase.New()
        InitializeComponent()
    End Sub

#Region "Variables Declaration"
    ''' <summary>
    ''' Request parameter names, indexed by the TradeList enum and paired slot for slot with
    ''' mstrValueParameters when both arrays are passed to GetDataFromServer. The 27 slots are more
    ''' than TradeList needs, so the trailing slots stay unset.
    ''' </summary>
    Private mstrNameParameters(26) As String
    ''' <summary>
    ''' Request parameter values in the same slot order as mstrNameParameters. SetTradeBookValues
    ''' blanks every slot before refilling it, and GetWhereClauseForZALRORO reads the same slots by
    ''' literal index, so slot numbers here and in TradeList must stay in step.
    ''' </summary>
    Private mstrValueParameters(26) As String
    ''' <summary>
    ''' Created on first use in AutoRefresh when a ZALRORO flag is on, then reused for the life of
    ''' the form; a column resize tells it that the column settings changed.
    ''' </summary>
    Private mobjTradeScreen As LocalDb.ScreenSQL
    ''' <summary>
    ''' Set only at the end of Load. RefreshForm ignores every response that arrives while this is
    ''' still False.
    ''' </summary>
    Private mblnLoadComplete As Boolean
    ''' <summary>
    ''' Rows of {code, label}. Load adds the labels to cboBookType in row order, so the combo's
    ''' SelectedIndex is also the row whose code is sent as the book-type value; "-1" is the code
    ''' sent for All.
    ''' </summary>
    Public mStrBookType(,) As String = {{"-1", "All"}, {"1", "Normal"}, {"7", "Auction"}}
    ''' <summary>
    ''' True while FindTrades is refreshing one trade by trade number. RefreshForm then adds the
    ''' response as a new top row through addTrdEntry instead of replacing the whole list.
    ''' </summary>
    Private mblnisAutoRefresh As Boolean = False
    ''' <summary>
    ''' Maps an upper-case column header to a field position in a broadcast trade record. A value of
    ''' -1 marks a column with no field, which GetListViewRecordFromBroadcastMessage fills with an
    ''' empty string.
    ''' </summary>
    Private mobjTradeNameLocationMap As Hashtable
    ''' <summary>
    ''' Cleared by GetDataFromZALRORO once data has arrived.
    ''' </summary>
    Private mblnFetching As Boolean
    Private mstrOldWhereClause As String
    ''' <summary>
    ''' Client-side filter for broadcast records, set in SetTradeBookValues from the search control:
    ''' slot 0 exchange, 1 account, 2 symbol, 3 displayed expiry date. checkForFilter reads these
    ''' slots.
    ''' </summary>
    Private mstrFilterParam(4) As String
    ''' <summary>
    ''' Passed to ShowHideSearchPnl in Load and on F5; after the F5 call its value decides whether
    ''' focus goes to the exchange field or to the form. Closing resets it to False.
    ''' </summary>
    Private mblnDockpnlstate As Boolean
    ''' <summary>
    ''' Date text filled by getformattedDate on the first where-clause build that needs it, then
    ''' reused for every later trade-time condition for the life of the form.
    ''' </summary>
    Private mstrFormattedtFortime As String = ""

    Public WriteOnly Property SetSymbol() As String
        Set(ByVal Value As String)
            ctlSearchControl.SelectedSymbol = Value
            ctlSearchControl.ShowSymbol = True
        End Set
    End Property
    Public WriteOnly Property SetSeries() As String
        Set(ByVal Value As String)
            ctlSearchControl.SelectedSeries = Value
            ctlSearchControl.ShowSeries = True
        End Set
    End Property
    Public WriteOnly Property SetInstrumentName() As String
        Set(ByVal Value As String)
            ctlSearchControl.SelectedInstrumentName = Value
            ctlSearchControl.ShowInstrumentType = True
        End Set
    End Property
    ''' <summary>
    ''' Puts the back-office account prefix into the account field when asked to and when a prefix
    ''' is configured; otherwise the account field keeps whatever the user typed.
    ''' </summary>
    Public Sub SetPrefix(Optional ByVal pblnSetPrefix As Boolean = True)
        If pblnSetPrefix Then
            If BackOffice.AccountPrefix.Trim.Length > 0 Then
                'Prefix added on Order and Trade Book.
                ctlSearchControl.SelectedAccount = BackOffice.AccountPrefix
            End If
        End If
    End Sub

#Region "Delegates"
    ''' <summary>
    ''' Shape shared by ClearList, GetLablelNSetFocus and the list control's SetMessage, so
    ''' RefreshForm can bind any of them by name and run it on the UI thread with a RecordHelper
    ''' argument.
    ''' </summary>
    Public Delegate Sub SetDelegatedMessage(ByVal pobjRecordHelper As RecordSplitter.RecordHelper)
    ''' <summary>
    ''' Used by HandleTradeBookRefreshAfterPartialDownload to marshal RefreshTradeBook onto the
    ''' form's thread.
    ''' </summary>
    Private Delegate Sub RefreshBook()
    Private Delegate Sub SetZALROROMessageDelegate(ByVal pstrWhereClause As String, ByVal pobjRecordHelper As RecordSplitter.RecordHelper)
#End Region

#End Region


#Region "Enums"
    ''' <summary>
    ''' Slot numbers into mstrNameParameters and mstrValueParameters. SetTradeBookValues and
    ''' GetWhereClauseForZALRORO also use the same numbers as literals (8 account, 14 token, 15
    ''' expiry, 16 order number and so on), so renumbering a member means changing those literals
    ''' too. SIZE evaluates to 22.
    ''' </summary>
    Public Enum TradeList
        Exchange = 0
        Segment = 1
        Symbol = 2
        Market = 3
        Series = 4
        InstrumentType = 5
        OptionType = 6
        User = 7
        Account = 8
        IntraDay = 9
        BuySellIndicator = 10
        Group = 11
        BookType = 12
        Aggregate = 13
        Token = 14
        ExpiryDate = 15
        OrderNumber = 16
        TRNumber = 17
        TradeTime = 18
        ToTradeTime = 19
        Permission = 20
        MemberType = 21
        SIZE
    End Enum
#End Region


    ''' <summary>
    ''' Starts a server search for the book. With a trade number it is treated as a single-trade
    ''' refresh whose result is added on top of the list; without one the whole list is reloaded.
    ''' The values are taken from the search control when pblnGetValuesFromControl is True or an
    ''' order number is given; otherwise the values stored by the previous call are sent again.
    ''' </summary>
    Public Sub FindTrades(Optional ByVal pblnGetValuesFromControl As Boolean = True, Optional ByVal pblnSetPrefix As Boolean = True, _
                          Optional ByVal pstrTrdNum As String = "", Optional ByVal pstrUsId As String = "", Optional ByVal pstrExch As String = "", _
                          Optional ByVal pstrToken As String = "", Optional ByVal pstrTrdOrdNum As String = "", _
                          Optional ByVal pobjRecordHelper As RecordSplitter.RecordHelper = Nothing)

        SetPrefix(pblnSetPrefix)
        'Prefix is added on Trade Book
        Dim lstrAccount As String = ctlSearchControl.SelectedAccount

        ' Serializes the parameter setup and the request against AutoRefresh and RefreshForm,
        ' which lock the same form instance.
        SyncLock Me
            ' Setting the flag inside the lock makes RefreshForm see the mode of the request that
            ' produced its response, unless another search starts before that response arrives.
            If pstrTrdNum.Length > 0 Then
                mblnisAutoRefresh = True
            Else
                mblnisAutoRefresh = False
            End If

            If pblnGetValuesFromControl OrElse pstrTrdOrdNum.Length > 0 Then
                SetValueParametersFromControl(pstrTrdNum, pstrUsId, pstrExch, pstrToken, pstrTrdOrdNum)
            End If
            ctlSearchControl.LoginDetails = gobjUtilityLoginDetails
            ' Passes RefreshForm as the response callback, so the list is filled there and not in
            ' this method.
            GetDataByCallingServlet()
        End SyncLock
        ' Moves keyboard focus to the list whenever it holds any rows at this point.
        If ctlInheritedList.Items.Count > 0 Then

            ctlInheritedList.Focus()

        End If
    End Sub

    ''' <summary>
    ''' Refreshes the book from one broadcast record or from the local database. With a ZALRORO flag
    ''' the rows come from a ScreenSQL query built from the current search values; otherwise one row
    ''' is built from the broadcast record through the column map. The record, when given, then
    ''' decides whether the list is replaced, gets a new top row, or has an existing row changed in
    ''' place.
    ''' </summary>
    Private Sub AutoRefresh(Optional ByVal pblnGetValuesFromControl As Boolean = True, _
  Optional ByVal pblnSetPrefix As Boolean = True, _
  Optional ByVal pstrTrdNum As String = "", Optional ByVal pstrUsId As String = "", _
  Optional ByVal pstrExch As String = "", _
  Optional ByVal pstrToken As String = "", Optional ByVal pstrTrdOrdNum As String = "", _
  Optional ByVal pobjRecordHelper As RecordSplitter.RecordHelper = Nothing)
        SyncLock Me
            Dim lstrListMessage As String
            Try
                ' The map has to exist before ScreenSQL receives it and before any broadcast field
                ' lookup by column name.
                PopulateTradeNameLocationMapColl()
                ' Whenever the value is not passed then set the value from the view
                If pblnGetValuesFromControl Then
                    SetValueParametersFromControl("", "", "", "", "")
                End If

                If gblnZALROROAll OrElse gblnZALROROSelf Then
                    ' The ScreenSQL object is created once with the current user and screen ids,
                    ' and its connection requests are answered by GetTradesDbConnection.
                    If mobjTradeScreen Is Nothing Then
                        mobjTradeScreen = New LocalDb.ScreenSQL(gobjUtilityLoginDetails.UserId, _
                                                                Constants.ScreenConstants.SCREEN_LIST_TRADES, _
                                                                gobjSQLScreensConn, _
                                                                gobjUserScreenFieldsConn)
                        AddHandler mobjTradeScreen.GetDatabaseConnection, AddressOf GetTradesDbConnection
                        mobjTradeScreen.NameLocationMap = mobjTradeNameLocationMap
                    End If

                    Dim lstrWhereClause As String
                    ' The trade-number arguments narrow the query to the one changed trade; with
                    ' empty arguments the query covers the whole search.
                    lstrWhereClause = GetWhereClauseForZALRORO(pstrTrdNum, pstrUsId, pstrExch, pstrToken, pstrTrdOrdNum)
                    mobjTradeScreen.ProcessHeaderData(lstrWhereClause, pobjRecordHelper)
                    ' FullData holds the query result in the same delimited list format that
                    ' SetMessage and addTrdEntry accept.
                    lstrListMessage = mobjTradeScreen.FullData
                Else
                    lstrListMessage = GetListViewRecordFromBroadcastMessage(pobjRecordHelper)
                End If

                ' With no broadcast record this is a plain full reload, handled in the Else
                ' branch.
                If Not pobjRecordHelper Is Nothing Then
                    ' A record that does not pass the search filters is dropped without touching
                    ' the list.
                    If checkForFilter(pobjRecordHelper) Then
                        ' Field 1 of record 0 carries the message type. Any type other than a
                        ' trade-modification confirmation is either added as a row, when an order
                        ' number was given, or replaces the whole list.
                        If pobjRecordHelper.getField(0, 1) <> Constants.StockConstants.TRADE_MODIFICATION_CONFIRMATION Then
                            If pstrTrdOrdNum.Length > 0 Then
                                addTrdEntry(lstrListMessage)
                            Else
                                ClearStatusStrip()
                                ctlInheritedList.SetMessage(lstrListMessage)
                                GetLablelNSetFocus(Nothing)
                            End If
                        Else

                            ' A modification confirmation passes the record on, so addTrdEntry
                            ' updates the matching existing row instead of adding one.
                            addTrdEntry(lstrListMessage, pobjRecordHelper)
                        End If
                    End If
                Else
                    ClearStatusStrip()
                    ctlInheritedList.SetMessage(lstrListMessage)
                    GetLablelNSetFocus(Nothing)
                End If

            Catch objException As Exception
                Logger.WriteLog("Error in frmInstitutionalClients.FindTrades : " & objException.Message)
            End Try
            ' Resetting the cursor after the Try block clears the wait cursor even when the
            ' refresh failed.
            Me.Cursor = Cursors.Default

        End SyncLock

    End Sub

    ''' <summary>
    ''' Builds a one-row list message from a broadcast record in the format SetMessage reads:
    ''' "0||1|&lt;count&gt;~&lt;header&gt;~&lt;fields&gt;". Each visible column takes its value from
    ''' the record position given by mobjTradeNameLocationMap. For example, columns Qty, Price and
    ''' Broker give "0||1|3~&lt;header&gt;~&lt;field 9&gt;|&lt;field 10&gt;|", where the trailing
    ''' empty value belongs to Broker, which maps to -1.
    ''' </summary>
    Private Function GetListViewRecordFromBroadcastMessage(ByVal pobjRecordHelper As RecordSplitter.RecordHelper) As String

        Dim lstrList As New Text.StringBuilder

        ' Get Header Strings
        Dim lstrHeaderString As String
        lstrHeaderString = ctlInheritedList.GetHeaderString

        Dim lstrColumnNames() As String
        lstrColumnNames = ctlInheritedList.GetColumnHeaders()

        Dim lintColumnCount As Integer
        lintColumnCount = lstrColumnNames.Length

        lstrList.Append("0||1|")
        lstrList.Append(lintColumnCount)
        lstrList.Append("~")
        lstrList.Append(lstrHeaderString)
        lstrList.Append("~")

        Dim lintLocation As Integer
        For lintCount As Integer = 0 To lstrColumnNames.Length - 1
            ' A header that is not in the map gives Nothing, and CInt(Nothing) is 0, so such a
            ' column receives field 0 of the record.
            lintLocation = CInt(mobjTradeNameLocationMap(lstrColumnNames(lintCount).Trim.ToUpper))
            If lintLocation = -1 Then
                lstrList.Append("")
            Else
                lstrList.Append(pobjRecordHelper.getField(0, lintLocation))
            End If
            lstrList.Append("|")
        Next

        ' Removes the separator added after the last value; with no columns nothing was appended,
        ' so nothing is removed.
        If lintColumnCount > 0 Then lstrList.Remove(lstrList.Length - 1, 1)

        Return lstrList.ToString

    End Function

    ''' <summary>
    ''' Acts only on a non-empty message: it clears the fetching flag, unhooks itself from the
    ''' fetcher's event so a fetch is handled once, and loads the message through RefreshForm. An
    ''' empty message only resets the cursor.
    ''' </summary>
    Private Sub GetDataFromZALRORO(ByVal pstrListMessage As String, ByRef pobjClassInstance As FetchDataFromZALRORO, ByRef pobjThreadReference As Thread)
        If Not pstrListMessage Is Nothing AndAlso pstrListMessage.Trim.Length > 0 Then
            mblnFetching = False
            RemoveHandler pobjClassInstance.ReturnZALROROData, AddressOf GetDataFromZALRORO
            RefreshForm(pstrListMessage)
        End If

        Me.Cursor = Cursors.Default
        Try
        Catch objException As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Returns True when a broadcast record matches every filter that is set; an empty filter is
    ''' ignored. Exchange (field 3), account and expiry (field 38) are compared trimmed and
    ''' case-insensitively, and the exchange filter is also ignored when it is "ALL". The symbol
    ''' filter (field 36) is a case-sensitive substring test. Any exception returns False, so a
    ''' malformed record is filtered out.
    ''' </summary>
    Private Function checkForFilter(ByVal pobjRecordHelper As RecordSplitter.RecordHelper) As Boolean
        Try
            Dim lblnReturnVal As Boolean = True
            'check for exchange
            If Not mstrFilterParam(0) Is Nothing AndAlso mstrFilterParam(0).Length > 0 AndAlso Not UCase(mstrFilterParam(0)) = "ALL" AndAlso pobjRecordHelper.getField(0, 3).Trim.ToUpper <> mstrFilterParam(0).Trim.ToUpper Then
                lblnReturnVal = False
            End If
            'broker check
            If ((pobjRecordHelper.getField(0, 32).Trim.ToUpper = "OWN") OrElse pobjRecordHelper.getField(0, 32).Trim.ToUpper = "BROKER" OrElse pobjRecordHelper.getField(0, 32).Trim.ToUpper = "PRO") Then
                'this has been done in order to differentiate the broker trades and the client trades...
                'the client trade are inserted into the broker process and appended with the outer broker...
                If Not mstrFilterParam(1) Is Nothing AndAlso mstrFilterParam(1).Trim.Length > 0 AndAlso pobjRecordHelper.getField(0, 17).Trim.ToUpper <> mstrFilterParam(1).Trim.ToUpper Then
                    lblnReturnVal = False
                End If
            Else
                If Not mstrFilterParam(1) Is Nothing AndAlso mstrFilterParam(1).Trim.Length > 0 AndAlso pobjRecordHelper.getField(0, 32).Trim.ToUpper <> mstrFilterParam(1).Trim.ToUpper Then
                    lblnReturnVal = False
                End If
            End If
            'dealer name is no more a part of the screen
            'symbol check
            If Not mstrFilterParam(2) Is Nothing AndAlso mstrFilterParam(2).Length > 0 AndAlso pobjRecordHelper.getField(0, 36).Trim.IndexOf(mstrFilterParam(2)) = -1 Then
                lblnReturnVal = False
            End If

            'expiry date check
            If Not mstrFilterParam(3) Is Nothing AndAlso mstrFilterParam(3).Length > 0 AndAlso pobjRecordHelper.getField(0, 38).Trim.ToUpper <> mstrFilterParam(3).Trim.ToUpper Then
                lblnReturnVal = False
            End If

            Return lblnReturnVal
        Catch ex As Exception
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Built only once, since Hashtable.Add throws on a key that is already present. Keys are
    ''' upper-case because lookups upper-case the trimmed column header; "ORD. NO" and "USER/ADMIN"
    ''' are written in upper case directly. TRID and Internal Ref. No. both map to position 2.
    ''' </summary>
    Private Sub PopulateTradeNameLocationMapColl()

        If mobjTradeNameLocationMap Is Nothing Then
            mobjTradeNameLocationMap = New Hashtable
            mobjTradeNameLocationMap.Add("TRID".ToUpper, 2)
            mobjTradeNameLocationMap.Add("N Token".ToUpper, -1)
            mobjTradeNameLocationMap.Add("Use Token".ToUpper, -1)
            mobjTradeNameLocationMap.Add("Token".ToUpper, 5)
            mobjTradeNameLocationMap.Add("Inst Type".ToUpper, 35)
            mobjTradeNameLocationMap.Add("Symbol".ToUpper, 36)
            mobjTradeNameLocationMap.Add("Series".ToUpper, 37)
            mobjTradeNameLocationMap.Add("Strike Price".ToUpper, 39)
            mobjTradeNameLocationMap.Add("Option Type".ToUpper, 40)
            mobjTradeNameLocationMap.Add("Exch".ToUpper, 3)
            mobjTradeNameLocationMap.Add("Segment".ToUpper, 4)
            mobjTradeNameLocationMap.Add("LogTime".ToUpper, 45)
            mobjTradeNameLocationMap.Add("Trd No.".ToUpper, 8)
            mobjTradeNameLocationMap.Add("ClientId".ToUpper, 32)
            mobjTradeNameLocationMap.Add("Buy/Sell".ToUpper, 41)
            mobjTradeNameLocationMap.Add("Qty".ToUpper, 9)
            mobjTradeNameLocationMap.Add("Price".ToUpper, 10)
            mobjTradeNameLocationMap.Add("ORD. NO", 11)
            mobjTradeNameLocationMap.Add("Broker".ToUpper, -1)
            mobjTradeNameLocationMap.Add("Trader".ToUpper, -1)
            mobjTradeNameLocationMap.Add("Branch Id".ToUpper, -1)
            mobjTradeNameLocationMap.Add("Time".ToUpper, 46)
            mobjTradeNameLocationMap.Add("Intra/Delv".ToUpper, 42)
            mobjTradeNameLocationMap.Add("Value".ToUpper, 43)
            mobjTradeNameLocationMap.Add("USER/ADMIN", 17)
            mobjTradeNameLocationMap.Add("Internal Ref. No.".ToUpper, 2)
            mobjTradeNameLocationMap.Add("Remarks".ToUpper, 24)
            mobjTradeNameLocationMap.Add("Expiry Dt".ToUpper, 38)
            mobjTradeNameLocationMap.Add("Avg Trade Price".ToUpper, -1)
            mobjTradeNameLocationMap.Add("MarketLot".ToUpper, 44)
        End If
    End Sub

    ''' <summary>
    ''' Adds one trade row to the list, or with a broadcast record updates an existing row. Without
    ''' a record, a message with six records loaded into an empty list (or one that holds a single
    ''' blank row) is shown whole with an extra total row. Otherwise record 5 is inserted as the new
    ''' top row, and CalculateTotals adds it to the total row and the status bar. Locking the list
    ''' keeps a parallel caller from changing it during the insert.
    ''' </summary>
    Private Sub addTrdEntry(ByVal pstrMessage As String, _
                            Optional ByVal pobjRecordHelper As RecordSplitter.RecordHelper = Nothing)
        Try
            SyncLock ctlInheritedList

                Dim lclsHelp As RecordSplitter.RecordHelper

                lclsHelp = New RecordSplitter.RecordHelper(pstrMessage)

                Dim lstrData As String
                Dim lobjListItem As ListViewItem
                lobjListItem = Nothing
                If pobjRecordHelper Is Nothing Then
                    ' Under Option Strict Off the status text is compared as a number; any status
                    ' other than 1 is processed.
                    If lclsHelp.getField(0, 0) <> 1 Then
                        ' Fewer than five records leaves the list unchanged.
                        If lclsHelp.numberOfRecords >= 5 Then
                            If ctlInheritedList.Items.Count = 0 Then
                                If lclsHelp.numberOfRecords = 6 Then
                                    ' Builds the columns first when the list has none, so
                                    ' GetColumnIndex below can find Qty and Value.
                                    If ctlInheritedList.Columns.Count = 0 Then
                                        lclsHelp = New RecordSplitter.RecordHelper(pstrMessage)
                                        ctlInheritedList.SetMessage(lclsHelp)
                                    End If

                                    ' In ZALRORO mode a blank record 6 is appended, and the Qty
                                    ' and Value of record 5 are copied into it. That record
                                    ' becomes the last list row, which CalculateTotals later
                                    ' treats as the running total.
                                    If gblnZALROROSelf OrElse gblnZALROROAll Then
                                        ' The order of overload of information is important. The overloaded information should always go on the last <TOTAL> record.
                                        ' Overload the information.
                                        lclsHelp = New RecordSplitter.RecordHelper(pstrMessage & "~" & ConstructBlankRecord(lclsHelp))
                                        lclsHelp.setField(0, 2, 2)
                                        lclsHelp.setField(0, 4, 1)
                                        ' Copy the <Total> record information to the Blank record.
                                        lclsHelp.setField(6, ctlInheritedList.GetColumnIndex("Qty"), lclsHelp.getField(5, ctlInheritedList.GetColumnIndex("Qty")))
                                        lclsHelp.setField(6, ctlInheritedList.GetColumnIndex("Value"), lclsHelp.getField(5, ctlInheritedList.GetColumnIndex("Value")))

                                        ctlInheritedList.SetMessage(lclsHelp)
                                    End If
                                Else
                                    ' Messages with any other record count are shown as they come,
                                    ' without an extra total row.
                                    ctlInheritedList.SetMessage(lclsHelp)
                                End If

                                ' Colors row 0, where the newest row appears.
                                ctlInheritedList.ApplyColorToListView(0)

                                GetLablelNSetFocus(Nothing)

                            ElseIf ctlInheritedList.Items.Count = 1 AndAlso ctlInheritedList.Items(0).Text.Length = 0 Then
                                If lclsHelp.numberOfRecords = 6 Then
                                    If ctlInheritedList.Columns.Count = 0 Then
                                        lclsHelp = New RecordSplitter.RecordHelper(pstrMessage)
                                        ctlInheritedList.SetMessage(lclsHelp)
                                    End If
                                    ' The order of overload of information is important. The overloaded information should always go on the last <TOTAL> record.
                                    ' Overload the information.
                                    lclsHelp = New RecordSplitter.RecordHelper(pstrMessage & "~" & ConstructBlankRecord(lclsHelp))
                                    lclsHelp.setField(0, 2, 2)
                                    lclsHelp.setField(0, 4, 1)
                                    ' Copy the <Total> record information to the Blank record.
                                    lclsHelp.setField(6, ctlInheritedList.GetColumnIndex("Qty"), lclsHelp.getField(5, ctlInheritedList.GetColumnIndex("Qty")))
                                    lclsHelp.setField(6, ctlInheritedList.GetColumnIndex("Value"), lclsHelp.getField(5, ctlInheritedList.GetColumnIndex("Value")))

                                    ctlInheritedList.SetMessage(lclsHelp)
                                Else
                                    ctlInheritedList.SetMessage(lclsHelp)
                                End If
                                ctlInheritedList.ApplyColorToListView(0)

                                GetLablelNSetFocus(Nothing)
                            Else
                                ' The first field of record 5 becomes the row's first text; an
                                ' empty value means there is no trade to add.
                                lstrData = lclsHelp.getField(5, 0)
                                If lstrData.Length > 0 Then
                                    Try
                                        ctlInheritedList.SuspendLayout()
                                        ctlInheritedList.BeginUpdate()
                                        ' New rows always go in at index 0, so the newest trade is
                                        ' on top and the total row stays last.
                                        Dim lintEntry As Short = 0
                                        Dim lintLoopCounter As Integer
                                        Dim larrlist As ArrayList

                                        Try
                                            ' The insert is tried a second time after a failure.
                                            ' If both attempts fail, lobjListItem stays Nothing
                                            ' and the subitem loop below throws into the enclosing
                                            ' Catch, which skips the totals.
                                            lobjListItem = ctlInheritedList.Items.Insert(lintEntry, lstrData)
                                        Catch objex As Exception
                                            Logger.WriteLog("Error in AddTrdEntry" & objex.Message)
                                            Logger.WriteLog("Error in AddTrdEntry" & objex.StackTrace)
                                            Logger.WriteLog("Trying to insert once again ")
                                            Try
                                                lobjListItem = ctlInheritedList.Items.Insert(lintEntry, lstrData)
                                            Catch objE1 As Exception
                                                Logger.WriteLog("Screwed Up in Trade Book . Tata Bye Bye")
                                            End Try
                                        End Try

                                        ' Freeze the control.
                                        ctlInheritedList.stopFlicker = True
                                        ' Marks the new row for the list control while its
                                        ' subitems are added; ItemToFreeze and stopFlicker are
                                        ' reset after coloring.
                                        ctlInheritedList.ItemToFreeze = lobjListItem

                                        ' Fields 1 to n-1 of record 5 become subitems in order, so
                                        ' the record's field order has to match the list's column
                                        ' order.
                                        For lintLoopCounter = 1 To lclsHelp.getRecord(5).Length - 1

                                            ctlInheritedList.Items(lintEntry).SubItems.Add(lclsHelp.getField(5, lintLoopCounter))

                                        Next

                                        ctlInheritedList.ApplyColorToListView(lintEntry)
                                        ctlInheritedList.ItemToFreeze = Nothing

                                        ctlInheritedList.stopFlicker = False
                                        ' Adds the new row's quantity and value to the total row
                                        ' and the buy/sell panels.
                                        CalculateTotals(lintEntry)

                                        ' Unselect the items
                                        If ctlInheritedList.SelectedItems.Count > 0 Then
                                            larrlist = New ArrayList
                                            For lintLoopCounter = 0 To ctlInheritedList.SelectedItems.Count - 1
                                                larrlist.Add(ctlInheritedList.SelectedItems(lintLoopCounter).Index)
                                            Next
                                            For lintLoopCounter = 0 To larrlist.Count - 1
                                                ctlInheritedList.Items.Item(larrlist(lintLoopCounter)).Selected = False
                                                ctlInheritedList.Items.Item(larrlist(lintLoopCounter)).Focused = False
                                            Next
                                            ctlInheritedList.Items.Item(lintEntry).Focused = True
                                            ctlInheritedList.Items.Item(lintEntry).Selected = True
                                        End If


                                    Catch ex As Exception

                                    End Try
                                    ' EndUpdate and ResumeLayout sit outside the inner Try, so
                                    ' they run even when adding the row failed.
                                    ctlInheritedList.EndUpdate()
                                    ctlInheritedList.ResumeLayout(True)

                                    lobjListItem = Nothing
                                End If
                            End If
                        End If
                    End If

                Else
                    ' Modification path: finds the row whose Trd No. cell equals the record's
                    ' trade number (field 8), then rewrites its ClientId cell from field 32 and
                    ' its first cell from field 2. Only the first match is changed; without a
                    ' match nothing happens.
                    Dim lstrTrNum As String
                    Dim lstrClientId As String
                    Dim lstrUSerId As String
                    Dim lintClientIdIndex As Integer
                    Dim lintTrdNoColIndex As Integer

                    lstrTrNum = pobjRecordHelper.getField(0, mobjTradeNameLocationMap("Trd No.".ToUpper))
                    lstrClientId = pobjRecordHelper.getField(0, mobjTradeNameLocationMap("ClientId".ToUpper))
                    lstrUSerId = pobjRecordHelper.getField(0, 2)
                    lintClientIdIndex = ctlInheritedList.GetColumnIndex("ClientId")
                    lintTrdNoColIndex = ctlInheritedList.GetColumnIndex("Trd No.")

                    ' The Int16 counter limits the scan to 32767 rows; a longer list makes the
                    ' conversion throw into the outer Catch, leaving the row unchanged.
                    Dim lintcntr As Int16
                    Dim lstrTemp As String
                    Dim llngRownum As Int16
                    Dim lblnFound As Boolean
                    For lintcntr = 0 To CType(ctlInheritedList.Items.Count - 1, Int16)
                        lstrTemp = ctlInheritedList.Items(lintcntr).SubItems(lintTrdNoColIndex).Text.Trim
                        If lstrTemp = lstrTrNum Then
                            llngRownum = lintcntr
                            lblnFound = True
                            Exit For
                        End If
                    Next
                    If lblnFound Then
                        ctlInheritedList.stopFlicker = True
                        ctlInheritedList.ItemToFreeze = ctlInheritedList.Items(llngRownum)
                        ctlInheritedList.SuspendLayout()
                        ctlInheritedList.BeginUpdate()
                        Try
                            ctlInheritedList.Items(llngRownum).SubItems(lintClientIdIndex).Text = lstrClientId
                            ctlInheritedList.Items(llngRownum).SubItems(0).Text = lstrUSerId
                        Catch exZalroro As Exception
                            ' When an order is modified or cancelled for the first time,
                            ' then, the broadcast message is populated and the index fetched from pobjRecordHelper may not always match the 
                            ' position to update the field in the list control. In such a case exceptions may occur of the
                            ' type Array index out of bound because index will be greater than the number of items in the list.
                        End Try
                        ctlInheritedList.EndUpdate()
                        ctlInheritedList.ResumeLayout(True)
                        ctlInheritedList.ItemToFreeze = Nothing
                        ctlInheritedList.stopFlicker = False

                    End If
                End If

            End SyncLock
        Catch objException As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Returns an all-empty record with as many fields as field 3 of record 0 gives, each followed
    ''' by "|". For example, 3 gives "|||".
    ''' </summary>
    Private Function ConstructBlankRecord(ByVal pobjRecordHelper As RecordSplitter.RecordHelper) As String
        Dim lstrBlankRecord As New Text.StringBuilder
        ' Get the total number of columns.
        Dim lintColumnCount As Integer

        lintColumnCount = pobjRecordHelper.getField(0, 3)

        For lintCount As Integer = 0 To lintColumnCount - 1
            lstrBlankRecord.Append("")
            lstrBlankRecord.Append("|")
        Next

        Return lstrBlankRecord.ToString()
    End Function

    ''' <summary>
    ''' Adds the row at pintRowNum to the running totals instead of recounting the list. Its
    ''' quantity and value are added to the last row (the total row), and the buy or sell panel
    ''' values are read back from their "label = number" text, increased and written again. For
    ''' example, "Tot.BuyQty = 100" plus a buy of 50 becomes "Tot.BuyQty = 150". The average is
    ''' value / quantity * market lot / 1000000 to 4 decimals, or value / quantity / 1000000 to 2
    ''' decimals without a lot.
    ''' </summary>
    Private Sub CalculateTotals(ByVal pintRowNum As Short)
        Try
            ' all the subitem adding goes into the listview and the calculations go in to the StatusStrip of the form. 
            Dim lintTradeValue As Short
            ' The quantity and value columns come from the key map, so renamed columns are still
            ' found.
            lintTradeValue = ctlInheritedList.GetColumnIndex(CType(GetValue(KeyMaps.KeyMapConstants.TOTALVALUE, ""), KeyMaps.FormColumnMap).ActualColumnName)

            Dim lintTradeQty As Short
            lintTradeQty = ctlInheritedList.GetColumnIndex(CType(GetValue(KeyMaps.KeyMapConstants.TOTALQTY, ""), KeyMaps.FormColumnMap).ActualColumnName)
            Dim intBSCol As Integer = ctlInheritedList.GetColumnIndex("Buy/Sell")
            Dim lintMarketLotCol As Integer = ctlInheritedList.GetColumnIndex("MarketLot")
            Dim dblTradeValueNow As Double = 0
            Dim iTradeQtyNow As Integer = 0

            Dim lstrTotBuyQty As String = ""
            Dim lstrBuy As String = ""
            Dim lstrTotBuyValue As String = ""
            Dim lstrAvgBuyPrice As String = ""
            Dim lstrSell As String = ""
            Dim lstrTotSlValue As String = ""
            Dim lstrAvgPrice As String = ""
            Dim lstrLastRowValue As String = ""
            Dim dtradeValue As Double
            Dim ldblAvgPrice As Double
            Dim lintTotalQty As Integer
            Dim iLastItemIdx As Integer
            Dim lblnIsBuy As Boolean
            Dim lstrMarketLot As String

            iLastItemIdx = ctlInheritedList.Items.Count - 1
            ' Integer.Parse throws on an empty or non-numeric quantity; the Catch logs it and no
            ' total is updated.
            iTradeQtyNow = Integer.Parse(ctlInheritedList.Items(pintRowNum).SubItems(lintTradeQty).Text)
            dblTradeValueNow = CDbl(ctlInheritedList.Items(pintRowNum).SubItems(lintTradeValue).Text)
            lstrMarketLot = ctlInheritedList.Items(pintRowNum).SubItems(lintMarketLotCol).Text

            If ctlInheritedList.Items(iLastItemIdx).SubItems(lintTradeQty).Text.Length = 0 Then Invalidate()
            lstrTotBuyQty = ctlInheritedList.Items(iLastItemIdx).SubItems(lintTradeQty).Text
            lstrLastRowValue = ctlInheritedList.Items(iLastItemIdx).SubItems(lintTradeValue).Text

            ' The total row is changed only when its cell already holds a number, e.g. "100" plus
            ' 50 gives "150".
            If lstrTotBuyQty.Trim.Length > 0 AndAlso IsNumeric(lstrTotBuyQty) Then
                ctlInheritedList.Items(iLastItemIdx).SubItems(lintTradeQty).Text = CStr(CInt(lstrTotBuyQty) + iTradeQtyNow)
            End If

            If lstrLastRowValue.Trim.Length > 0 AndAlso IsNumeric(lstrLastRowValue) Then
                ctlInheritedList.Items(iLastItemIdx).SubItems(lintTradeValue).Text = CStr(CDbl(lstrLastRowValue) + dblTradeValueNow)
            End If

            ' Check whether the current record is of type BUY or SELL.
            If ctlInheritedList.Items(pintRowNum).SubItems(intBSCol).Text.Trim.ToUpper = "BUY" Then
                lblnIsBuy = True
            ElseIf ctlInheritedList.Items(pintRowNum).SubItems(intBSCol).Text.Trim.ToUpper = "SELL" Then
                lblnIsBuy = False
            End If

            ' The count leaves out the trailing total row.
            sbarTotal.Text = "Tot. No. of Trades " & CStr(iLastItemIdx)

            If lblnIsBuy Then
                If sbarTotalBuy.Text.Trim.Length > 0 Then
                    ' Takes everything after the first "=", e.g. "Tot.BuyQty = 100" gives " 100",
                    ' which CInt and CDbl accept.
                    lstrBuy = sbarTotalBuy.Text.Substring(sbarTotalBuy.Text.IndexOf("=") + 1, sbarTotalBuy.Text.Length - 1 - sbarTotalBuy.Text.IndexOf("="))
                End If
                If sbarTotalBuyValue.Text.Trim.Length > 0 Then
                    lstrTotBuyValue = sbarTotalBuyValue.Text.Substring(sbarTotalBuyValue.Text.IndexOf("=") + 1, sbarTotalBuyValue.Text.Length - 1 - sbarTotalBuyValue.Text.IndexOf("="))
                End If
                If sbpBuyAvgPrc.Text.Trim.Length > 0 Then
                    lstrAvgBuyPrice = sbpBuyAvgPrc.Text.Substring(sbpBuyAvgPrc.Text.IndexOf("=") + 1, sbpBuyAvgPrc.Text.Length - 1 - sbpBuyAvgPrc.Text.IndexOf("="))
                End If
                ' A panel is rewritten only when it already showed a value; empty panels stay
                ' empty until SetTotalBuySellQty fills them.
                If Not lstrBuy Is Nothing AndAlso lstrBuy.Trim.Length > 0 Then
                    sbarTotalBuy.Text = "Tot.BuyQty = "
                    lintTotalQty = CInt(lstrBuy) + iTradeQtyNow
                    sbarTotalBuy.Text &= lintTotalQty
                End If
                If Not lstrTotBuyValue Is Nothing AndAlso lstrTotBuyValue.Trim.Length > 0 Then
                    sbarTotalBuyValue.Text = "Tot.BuyValue = "
                    dtradeValue = CDbl(lstrTotBuyValue) + dblTradeValueNow
                    sbarTotalBuyValue.Text &= (CDbl(lstrTotBuyValue) + dblTradeValueNow)
                End If
                ' Uses the totals just computed in this call. For example, a buy value of
                ' 600000000 over 300 units with lot 1 gives 2000000 / 1000000 = 2.0000.
                If Not lstrAvgBuyPrice Is Nothing AndAlso lstrAvgBuyPrice.Trim.Length > 0 Then
                    If Not lstrMarketLot Is Nothing AndAlso lstrMarketLot.Trim.Length > 0 AndAlso IsNumeric(lstrMarketLot) Then
                        ldblAvgPrice = CDbl(FormatNumber((dtradeValue / lintTotalQty) * (CInt(lstrMarketLot)) / 1000000, 4))
                    Else
                        ldblAvgPrice = CDbl(FormatNumber((dtradeValue / lintTotalQty) / 1000000, 2))
                    End If

                    sbpBuyAvgPrc.Text = "BuyAvgPrc = "
                    sbpBuyAvgPrc.Text &= ldblAvgPrice
                End If

            Else    ' Sell Part
                If sbarTotalSell.Text.Trim.Length > 0 Then
                    lstrSell = sbarTotalSell.Text.Substring(sbarTotalSell.Text.IndexOf("=") + 1, sbarTotalSell.Text.Length - 1 - sbarTotalSell.Text.IndexOf("="))

                End If
                If sbarTotalSellValue.Text.Trim.Length > 0 Then
                    lstrTotSlValue = sbarTotalSellValue.Text.Substring(sbarTotalSellValue.Text.IndexOf("=") + 1, sbarTotalSellValue.Text.Length - 1 - sbarTotalSellValue.Text.IndexOf("="))
                End If
                If sbpSellAvgPrc.Text.Trim.Length > 0 Then
                    lstrAvgPrice = sbpSellAvgPrc.Text.Substring(sbpSellAvgPrc.Text.IndexOf("=") + 1, sbpSellAvgPrc.Text.Length - 1 - sbpSellAvgPrc.Text.IndexOf("="))

                End If

                If Not lstrSell Is Nothing AndAlso lstrSell.Trim.Length > 0 Then
                    sbarTotalSell.Text = "Tot.SellQty = "
                    lintTotalQty = CInt(lstrSell) + iTradeQtyNow
                    sbarTotalSell.Text &= lintTotalQty
                End If
                If Not lstrTotSlValue Is Nothing AndAlso lstrTotSlValue.Trim.Length > 0 Then
                    sbarTotalSellValue.Text = "Tot.SellValue = "
                    dtradeValue = CDbl(lstrTotSlValue) + dblTradeValueNow
                    sbarTotalSellValue.Text &= dtradeValue
                End If
                If Not lstrAvgPrice Is Nothing AndAlso lstrAvgPrice.Trim.Length > 0 Then
                    If Not lstrMarketLot Is Nothing AndAlso lstrMarketLot.Trim.Length > 0 AndAlso IsNumeric(lstrMarketLot) Then
                        ldblAvgPrice = CDbl(FormatNumber((dtradeValue / lintTotalQty) * (CInt(lstrMarketLot)) / 1000000, 4))
                    Else
                        ldblAvgPrice = CDbl(FormatNumber((dtradeValue / lintTotalQty) / 1000000, 2))
                    End If

                    sbpSellAvgPrc.Text = "SellAvgPrc = "
                    sbpSellAvgPrc.Text &= ldblAvgPrice
                End If
            End If
            ' Recomputes the traded value and VWAP panels from the updated total row.
            SetTotalsToStatusStrip()

        Catch ex As Exception
            Logger.WriteLog("Error in CalculateTotals " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Builds an AND-joined SQL condition from the value slots for ScreenSQL. Numeric slots go
    ''' through ToSqlNumber; text slots are quoted with embedded single quotes doubled. Any value
    ''' ToSqlNumber rejects throws into the Catch, and the method returns an empty clause. For
    ''' example, exchange "1" and symbol "AB" give "&lt;source field&gt; = 1 AND &lt;symbol
    ''' field&gt; LIKE 'AB%'".
    ''' </summary>
    Private Function GetWhereClauseForZALRORO(Optional ByVal pstrTrdNum As String = "", Optional ByVal pstrUsId As String = "", Optional ByVal pstrExch As String = "", Optional ByVal pstrToken As String = "", Optional ByVal pstrTrdOrdNumber As String = "") As String

        Dim lstrWhereClause As New Text.StringBuilder
        Dim lblnAddWheraCondition As Boolean

        Try

            ' Exchange Condition.
            If Not mstrValueParameters(0) Is Nothing AndAlso mstrValueParameters(0) <> "" AndAlso mstrValueParameters(0) <> "0" AndAlso mstrValueParameters(0) <> "-1" Then
                If lstrWhereClause.Length > 0 Then lstrWhereClause.Append(" AND ")
                lstrWhereClause.Append(TradeBean.f_Source)
                lstrWhereClause.Append(" = ")
                lstrWhereClause.Append(ToSqlNumber(mstrValueParameters(0)))
            End If

            ' Segment Condition.
            If Not mstrValueParameters(1) Is Nothing AndAlso mstrValueParameters(1) <> "" And mstrValueParameters(1) <> "0" Then
                If lstrWhereClause.Length > 0 Then lstrWhereClause.Append(" AND ")
                lstrWhereClause.Append(TradeBean.f_Segment)
                lstrWhereClause.Append(" = ")
                lstrWhereClause.Append(ToSqlNumber(mstrValueParameters(1)))
            End If

            ' Symbol Condition. 
            If Not mstrValueParameters(2) Is Nothing AndAlso mstrValueParameters(2) <> "" Then
                If lstrWhereClause.Length > 0 Then lstrWhereClause.Append(" AND ")
                lstrWhereClause.Append(TradeBean.f_Symbol)
                lstrWhereClause.Append(" LIKE ")
                lstrWhereClause.Append("'")
                lstrWhereClause.Append(mstrValueParameters(2).Replace("'", "''"))
                lstrWhereClause.Append("%")
                lstrWhereClause.Append("'")
            End If

            ' Market Condition.
            If Not mstrValueParameters(3) Is Nothing AndAlso mstrValueParameters(3) <> "" AndAlso mstrValueParameters(3) <> "0" AndAlso mstrValueParameters(3) <> "-1" Then
                If lstrWhereClause.Length > 0 Then lstrWhereClause.Append(" AND ")
                lstrWhereClause.Append(TradeBean.f_Market)
                lstrWhereClause.Append(" = ")
                lstrWhereClause.Append(ToSqlNumber(mstrValueParameters(3)))
            End If

            ' Series Condition.
            If Not mstrValueParameters(4) Is Nothing AndAlso mstrValueParameters(4) <> "" Then
                If lstrWhereClause.Length > 0 Then lstrWhereClause.Append(" AND ")
                lstrWhereClause.Append(TradeBean.f_Series)
                lstrWhereClause.Append(" = ")
                lstrWhereClause.Append("'")
                lstrWhereClause.Append(mstrValueParameters(4).ToUpper.Replace("'", "''"))
                lstrWhereClause.Append("'")
            End If

            ' Instrument Type.
            If Not mstrValueParameters(5) Is Nothing AndAlso mstrValueParameters(5) <> "" Then
                If lstrWhereClause.Length > 0 Then lstrWhereClause.Append(" AND ")
                lstrWhereClause.Append(TradeBean.f_InstrumentType)
                lstrWhereClause.Append(" = ")
                lstrWhereClause.Append("'")
                lstrWhereClause.Append(mstrValueParameters(5).ToUpper.Replace("'", "''"))
                lstrWhereClause.Append("'")
            End If

            ' Option Type.
            If Not mstrValueParameters(6) Is Nothing AndAlso mstrValueParameters(6) <> "" Then
                If lstrWhereClause.Length > 0 Then lstrWhereClause.Append(" AND ")
                lstrWhereClause.Append(TradeBean.f_OptionType)
                lstrWhereClause.Append(" = ")
                lstrWhereClause.Append("'")
                lstrWhereClause.Append(mstrValueParameters(6).ToUpper.Replace("'", "''"))
                lstrWhereClause.Append("'")
            End If

            ' Account Id 
            If Not mstrValueParameters(8) Is Nothing AndAlso mstrValueParameters(8) <> "" Then
                If lstrWhereClause.Length > 0 Then lstrWhereClause.Append(" AND ")
                lstrWhereClause.Append(" TRUSID")
                lstrWhereClause.Append(" = ")
                lstrWhereClause.Append(ToSqlNumber(mstrValueParameters(8)))
            End If

            ' Slot 15 is filled only when a non-zero long expiry date was given.
            If Not mstrValueParameters(15) Is Nothing AndAlso mstrValueParameters(15).Trim <> "" Then
                If lstrWhereClause.Length > 0 Then lstrWhereClause.Append(" AND ")
                lstrWhereClause.Append(TradeBean.f_ExpiryDate)
                lstrWhereClause.Append(" = ")
                lstrWhereClause.Append(ToSqlNumber(mstrValueParameters(15)))
            End If
            If Not mstrValueParameters(16) Is Nothing AndAlso mstrValueParameters(16).Trim <> "" Then
                If lstrWhereClause.Length > 0 Then lstrWhereClause.Append(" AND ")
                lstrWhereClause.Append(TradeBean.f_OrderNumber)
                lstrWhereClause.Append(" = ")
                lstrWhereClause.Append(ToSqlNumber(mstrValueParameters(16)))
            End If
            ' Buy/Sell Indicator Condition.
            If Not mstrValueParameters(10) Is Nothing AndAlso mstrValueParameters(10) <> "" And mstrValueParameters(10) <> "0" Then
                If lstrWhereClause.Length > 0 Then lstrWhereClause.Append(" AND ")
                lstrWhereClause.Append(TradeBean.f_BuySellindicator)
                lstrWhereClause.Append(" = ")
                lstrWhereClause.Append(ToSqlNumber(mstrValueParameters(10)))
            End If

            ' The flag is set to True here, so the trade-time section below is evaluated on every
            ' call.
            lblnAddWheraCondition = True

            ' For The Trade Operator
            Dim lstrTradeTime As String


            If lblnAddWheraCondition Then
                ' The date is fetched once and then reused for later searches.
                If mstrFormattedtFortime.Length = 0 Then

                    mstrFormattedtFortime = getformattedDate()
                End If
                If mstrFormattedtFortime.Length > 0 Then
                    If dtpTradeTime.Checked Then
                        lstrTradeTime = mstrFormattedtFortime & " " & dtpTradeTime.Value.ToLongTimeString
                        If lstrWhereClause.Length > 0 Then lstrWhereClause.Append(" AND ")
                        ' The stored trade time is turned into a date by DATEADD: rows with source
                        ' 1 or 7 get 19800 seconds added and count from the first base date in the
                        ' CASE expression, other sources count from the second. The result is
                        ' compared with the cached date plus the picker's time.
                        lstrWhereClause.Append(" DATEADD(s,").Append(TradeBean.f_TradeTime).Append(" + case when trsource = 7 or trsource = 1 then 19800 else 0 end,case when trsource = 7 or trsource = 1 then 'Jan  1 1970' else 'Jan  1 1980' end)").Append(" >= '").Append(lstrTradeTime).Append("'")
                    End If

                    If dtpToTradeTime.Checked Then
                        lstrTradeTime = mstrFormattedtFortime & " " & dtpToTradeTime.Value.ToLongTimeString
                        If lstrWhereClause.Length > 0 Then lstrWhereClause.Append(" AND ")
                        lstrWhereClause.Append(" DATEADD(s,").Append(TradeBean.f_TradeTime).Append(" + case when trsource = 7 or trsource = 1 then 19800 else 0 end,case when trsource = 7 or trsource = 1 then 'Jan  1 1970' else 'Jan  1 1980' end)").Append(" <= '").Append(lstrTradeTime).Append("'")
                    End If
                End If
            End If

            ' A single-trade refresh adds exact trade number, order number, user, source and token
            ' conditions. If any of these is empty or not numeric, ToSqlNumber throws and the
            ' whole clause comes back empty.
            If pstrTrdNum.Length > 0 Then

                If lstrWhereClause.Length > 0 Then lstrWhereClause.Append(" AND ")

                lstrWhereClause.Append(TradeBean.f_Number).Append(" = ").Append(ToSqlNumber(pstrTrdNum))
                lstrWhereClause.Append(" AND " & TradeBean.f_OrderNumber).Append(" = ").Append(ToSqlNumber(pstrTrdOrdNumber))
                lstrWhereClause.Append(" AND " & TradeBean.f_UsId).Append(" = ").Append(ToSqlNumber(pstrUsId))
                lstrWhereClause.Append(" AND " & TradeBean.f_Source).Append(" = ").Append(ToSqlNumber(pstrExch))
                lstrWhereClause.Append(" AND " & TradeBean.f_Token).Append(" = ").Append(ToSqlNumber(pstrToken))

            End If

            Return lstrWhereClause.ToString
        Catch ex As Exception
            Return ""
        End Try

    End Function

    ''' <summary>
    ''' Accepts an optional leading sign, digits and surrounding spaces only, in invariant culture.
    ''' "12" and "-5" pass, while "1.5", "1,000" and "" throw FormatException, so only plain
    ''' integers reach the SQL text.
    ''' </summary>
    Private Shared Function ToSqlNumber(ByVal pstrValue As String) As String
        Dim ldecValue As Decimal
        If pstrValue Is Nothing OrElse Not Decimal.TryParse(pstrValue.Trim, System.Globalization.NumberStyles.AllowLeadingSign, System.Globalization.CultureInfo.InvariantCulture, ldecValue) Then
            Throw New FormatException("Numeric value expected in where clause.")
        End If
        Return ldecValue.ToString(System.Globalization.CultureInfo.InvariantCulture)
    End Function

    ''' <summary>
    ''' Supplies ScreenSQL with the shared transaction connection. A missing or non-open connection
    ''' is reopened through ZALRORO.Trade before it is handed out.
    ''' </summary>
    Private Sub GetTradesDbConnection(ByRef pobjDatabaseConn As SqlClient.SqlConnection, ByVal pintScreenId As Integer)

        ' A connection that is missing or not Open is disposed and rebuilt through
        ' ZALRORO.Trade.OpenTable before it is handed out. Because the connection is global, other
        ' code using it gets the new one as well.
        If gobjTransactionConn Is Nothing OrElse gobjTransactionConn.State <> ConnectionState.Open Then
            If Not gobjTransactionConn Is Nothing Then gobjTransactionConn.Dispose()
            gobjTransactionConn = Nothing
            ZALRORO.Trade.OpenTable(gobjTransactionConn, gobjUtilityLoginDetails.UserId, False)
        End If

        pobjDatabaseConn = gobjTransactionConn

    End Sub

    ''' <summary>
    ''' Disables the Find button until RefreshForm enables it again, then sends the
    ''' institutional-trade request with RefreshForm as the response callback. It returns False only
    ''' when the send itself throws.
    ''' </summary>
    Private Function GetDataByCallingServlet() As Boolean
        Try
            EnabledDisableButton(False)
            Dim objResponse As New HTTPRequestHelper.HTTPHelper.ResponseReturned(AddressOf RefreshForm)
            GetDataFromServer(Constants.OrderConstants.URL_LIST_INSTITUTIONAL_TRADE, mstrNameParameters, mstrValueParameters, False, objResponse, False, "")
            Return True

        Catch ex As Exception
            Logger.WriteLog("frmInstitutionalClients GetDataByCallingServlet Exception" & ex.Message)
            Return False
        End Try
    End Function

    ' When the where clause is based on the trade time, the messages generated for modifications
    ' and cancellations remain unhandled by the server; the isAutoRefresh flag is used for these.

    Private Sub RefreshForm(ByVal pstrResult As String)
        System.Windows.Forms.Control.CheckForIllegalCrossThreadCalls = False
        ' A response reaching this point before Load has finished is ignored.
        If mblnLoadComplete = True Then ' Forms load issue
            ' In a single-trade refresh the response is added on top of the list instead of
            ' replacing it.
            If mblnisAutoRefresh Then
                addTrdEntry(pstrResult)
                Me.Cursor = Cursors.Default
                EnabledDisableButton(True)

                Return
            End If
            ' Holds the form lock while the list is replaced, so FindTrades and AutoRefresh cannot
            ' rebuild the search values meanwhile.
            SyncLock Me
                Dim lclsHelp As RecordSplitter.RecordHelper
                Dim deleDel As [Delegate]
                Dim objRefresh As SetDelegatedMessage
                Dim result As IAsyncResult
                Try
                    Me.Cursor = Cursors.WaitCursor

                    lclsHelp = New RecordSplitter.RecordHelper(pstrResult)

                    ClearStatusStrip()

                    ' A positive status in field 0 marks an error whose text is in field 1; the
                    ' user sees it and the list is emptied.
                    If CInt(lclsHelp.getField(0, 0)) > 0 Then
                        Me.Cursor = Cursors.Default
                        MessageBox_Show(Me, lclsHelp.getField(0, 1), gstrMyTitle, Me.Text, MessageBoxIcon.Exclamation)
                        ' The target method is found by its name string, so renaming ClearList,
                        ' SetMessage or GetLablelNSetFocus breaks this only at run time.
                        deleDel = [Delegate].CreateDelegate(GetType(SetDelegatedMessage), Me, "ClearList")
                        If Not deleDel Is Nothing Then
                            objRefresh = CType(deleDel, SetDelegatedMessage)
                            ' BeginInvoke runs the delegate on the form's thread. Monitor.Wait
                            ' releases the form lock for up to 5 ms on each pass, so a UI-thread
                            ' caller waiting on SyncLock Me can get in while this thread waits for
                            ' the delegate to finish.
                            result = BeginInvoke(objRefresh, New Object() {lclsHelp})
                            Do While Not (result.IsCompleted)
                                Monitor.Wait(Me, 5)
                            Loop
                            EndInvoke(result)
                        End If

                    Else
                        ' On success the whole parsed response replaces the list contents through
                        ' the list control's SetMessage.
                        deleDel = [Delegate].CreateDelegate(GetType(SetDelegatedMessage), ctlInheritedList, "SetMessage")
                        If Not deleDel Is Nothing Then
                            objRefresh = CType(deleDel, SetDelegatedMessage)
                            result = ctlInheritedList.BeginInvoke(objRefresh, New Object() {lclsHelp})
                            Do While Not (result.IsCompleted)
                                Monitor.Wait(Me, 5)
                            Loop
                            ctlInheritedList.EndInvoke(result)
                        End If
                    End If
                    deleDel = Nothing
                Catch objException As Exception
                    Logger.WriteLog("frmInstitutionalClients RefreshForm Exception : " & objException.Message)
                End Try
                Try
                    Me.Cursor = Cursors.Default
                    ' GetLablelNSetFocus ignores its argument, so Nothing is passed.
                    lclsHelp = Nothing
                    EnabledDisableButton(True)

                    ' After the list is loaded, the trade count and totals are written and the
                    ' first row is selected on the UI thread.
                    deleDel = [Delegate].CreateDelegate(GetType(SetDelegatedMessage), Me, "GetLablelNSetFocus")
                    If Not deleDel Is Nothing Then
                        objRefresh = CType(deleDel, SetDelegatedMessage)
                        result = BeginInvoke(objRefresh, New Object() {lclsHelp})
                        Do While Not (result.IsCompleted)
                            Monitor.Wait(Me, 5)
                        Loop
                        EndInvoke(result)
                    End If

                Catch objException As Exception
                    Logger.WriteLog("Erro in Institutional Clients. GetLablelNSetFocus RefreshForm Exception : " & objException.Message)
                End Try
            End SyncLock
        End If
    End Sub
    ''' <summary>
    ''' Clears only the count, value and VWAP panels; the buy/sell panels are overwritten later by
    ''' SetTotalBuySellQty.
    ''' </summary>
    Private Sub ClearStatusStrip()
        sbarTotal.Text = ""
        sbpValue.Text = ""
        sbpVWAP.Text = ""
    End Sub

    ''' <summary>
    ''' Shows the row count without the trailing total row, refreshes the panels and selects the top
    ''' row. The unused parameter lets RefreshForm bind it through SetDelegatedMessage.
    ''' </summary>
    Private Sub GetLablelNSetFocus(ByVal pobjDumpVariable As RecordSplitter.RecordHelper)
        If ctlInheritedList.Items.Count > 0 Then
            sbarTotal.Text = "Tot. No. of Trades " & ctlInheritedList.Items.Count - 1
            SetTotalsToStatusStrip()
            SetTotalBuySellQty()
            ctlInheritedList.Items(0).Selected = True
        End If
    End Sub

    ''' <summary>
    ''' Reads the total value and quantity from the last list row through GetValue. VWAP is that
    ''' value divided by the sum of quantity times market lot from VWAPTotal. For example, a total
    ''' value of 5000 with VWAPTotal 100 shows "VWAP = 50.0000". VWAP is skipped when either total
    ''' is empty or zero, or when VWAPTotal returns 0.
    ''' </summary>
    Private Sub SetTotalsToStatusStrip()
        Try
            ' Status bar needs to be shown.
            Dim lstrTotValue As String
            Dim lstrQty As String
            Dim llngVWAP As Long
            lstrTotValue = GetValue(KeyMaps.KeyMapConstants.TOTALVALUE)
            lstrQty = GetValue(KeyMaps.KeyMapConstants.TOTALQTY)
            sbpValue.Text = "Total Traded Value" & " = " & lstrTotValue
            If Not (lstrQty = "" OrElse lstrTotValue = "" OrElse CDbl(lstrQty) = 0 OrElse CDbl(lstrTotValue) = 0) Then
                sbpVWAP.Text = ""
                llngVWAP = VWAPTotal()
                If llngVWAP > 0 Then sbpVWAP.Text = "VWAP" & " = " & FormatNumber((CDbl(lstrTotValue) / llngVWAP), 4, TriState.True)
            End If
            Invalidate()
        Catch ex As Exception
            Logger.WriteLog("There was as problem while setting the text of status bars." & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Recounts buy and sell quantity and value over every list row, skipping rows whose side is
    ''' neither BUY nor SELL. Cells are converted with CLng, which rounds fractional values. Market
    ''' lot and instrument type are read from the first row only.
    ''' </summary>
    Private Sub SetTotalBuySellQty()
        Dim llngTotBuyQty As Long
        Dim llngTotBuyValue As Long
        Dim llngTotSlQty As Long
        Dim llngTotSlValue As Long
        Dim iBSCol As Integer = -1
        Dim iQtyCol As Integer = -1
        Dim iVlCol As Integer = -1
        Dim iRecCntr As Integer
        Dim lintMarketLotCol As Integer = -1
        Dim lintInstCol As Integer = -1
        Dim lstrInstType As String
        Dim lstrMarketLot As String
        Dim lstrTradedQty As String
        Dim lstrTradedValue As String = ""
        Try
            iBSCol = ctlInheritedList.GetColumnIndex("Buy/Sell")
            iQtyCol = ctlInheritedList.GetColumnIndex("Qty")
            iVlCol = ctlInheritedList.GetColumnIndex("Value")
            lintMarketLotCol = ctlInheritedList.GetColumnIndex("MarketLot")
            lintInstCol = ctlInheritedList.GetColumnIndex("Inst Type")
            lstrMarketLot = ctlInheritedList.Items(0).SubItems(lintMarketLotCol).Text
            lstrInstType = ctlInheritedList.Items(0).SubItems(lintInstCol).Text
            If iBSCol > -1 AndAlso iQtyCol > -1 Then
                For iRecCntr = 0 To ctlInheritedList.Items.Count - 1
                    lstrTradedQty = ctlInheritedList.Items(iRecCntr).SubItems(iQtyCol).Text
                    If iVlCol > -1 Then lstrTradedValue = ctlInheritedList.Items(iRecCntr).SubItems(iVlCol).Text
                    If ctlInheritedList.Items(iRecCntr).SubItems(iBSCol).Text.Trim.ToUpper = "BUY" Then
                        If Not lstrTradedQty Is Nothing AndAlso lstrTradedQty.Trim.Length > 0 AndAlso IsNumeric(lstrTradedQty) Then
                            llngTotBuyQty += CLng(lstrTradedQty)
                        End If
                        If Not lstrTradedValue Is Nothing AndAlso lstrTradedValue.Trim.Length > 0 AndAlso IsNumeric(lstrTradedValue) Then
                            llngTotBuyValue += CLng(lstrTradedValue)
                        End If

                    ElseIf ctlInheritedList.Items(iRecCntr).SubItems(iBSCol).Text.Trim.ToUpper = "SELL" Then
                        If Not lstrTradedQty Is Nothing AndAlso lstrTradedQty.Trim.Length > 0 AndAlso IsNumeric(lstrTradedQty) Then
                            llngTotSlQty += CLng(lstrTradedQty)
                        End If
                        If Not lstrTradedValue Is Nothing AndAlso lstrTradedValue.Trim.Length > 0 AndAlso IsNumeric(lstrTradedValue) Then
                            llngTotSlValue += CLng(lstrTradedValue)
                        End If
                    End If
                Next
                sbarTotalBuy.Text = "Tot.BuyQty = "
                sbarTotalSell.Text = "Tot.SellQty = "
                sbarTotalBuy.Text &= llngTotBuyQty
                sbarTotalSell.Text &= llngTotSlQty
                sbarTotalBuyValue.Text = "Tot.BuyValue = "
                sbarTotalSellValue.Text = "Tot.SellValue = "
                sbarTotalBuyValue.Text &= llngTotBuyValue
                sbarTotalSellValue.Text &= llngTotSlValue
                sbpBuyAvgPrc.Text = "BuyAvgPrc = "
                sbpSellAvgPrc.Text = "SellAvgPrc = "
                ' With a market lot, the average is value / quantity * lot divided by 1000000 to 4
                ' decimals when "CUR" appears after the first character of the instrument type
                ' (e.g. "FUTCUR"), otherwise divided by 10000 to 2 decimals. For example, a buy
                ' value of 1000000 over 100 units with lot 1 gives 0.0100 for "FUTCUR" and 1.00
                ' for "FUTSTK". Without a lot it is value / quantity to 2 decimals.
                If Not lstrMarketLot Is Nothing AndAlso lstrMarketLot.Trim.Length > 0 Then
                    If llngTotBuyQty > 0 Then
                        If lstrInstType.Trim.Length > 0 AndAlso lstrInstType.ToUpper.IndexOf("CUR") > 0 Then
                            sbpBuyAvgPrc.Text &= FormatNumber(((CDbl(llngTotBuyValue) / CDbl(llngTotBuyQty)) * (CInt(lstrMarketLot)) / 1000000), 4)
                        Else
                            sbpBuyAvgPrc.Text &= FormatNumber(((CDbl(llngTotBuyValue) / CDbl(llngTotBuyQty)) * (CInt(lstrMarketLot)) / 10000), 2)
                        End If
                    Else
                        sbpBuyAvgPrc.Text &= CStr(0)
                    End If
                    If llngTotSlQty > 0 Then
                        If lstrInstType.Trim.Length > 0 AndAlso lstrInstType.ToUpper.IndexOf("CUR") > 0 Then
                            sbpSellAvgPrc.Text &= FormatNumber(((CDbl(llngTotSlValue) / CDbl(llngTotSlQty)) * (CInt(lstrMarketLot)) / 1000000), 4)
                        Else
                            sbpSellAvgPrc.Text &= FormatNumber(((CDbl(llngTotSlValue) / CDbl(llngTotSlQty)) * (CInt(lstrMarketLot)) / 10000), 2)
                        End If
                    Else
                        sbpSellAvgPrc.Text &= CStr(0)
                    End If
                Else
                    If llngTotBuyQty > 0 Then
                        sbpBuyAvgPrc.Text &= FormatNumber((CDbl(llngTotBuyValue) / CDbl(llngTotBuyQty)), 2)
                    Else
                        sbpBuyAvgPrc.Text &= CStr(0)
                    End If
                    If llngTotSlQty > 0 Then
                        sbpSellAvgPrc.Text &= FormatNumber((CDbl(llngTotSlValue) / CDbl(llngTotSlQty)), 2)
                    Else
                        sbpSellAvgPrc.Text &= CStr(0)
                    End If
                End If
            End If
        Catch ex As Exception
            Logger.WriteLog(" Error in GetTotalBuySellQty ." & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Returns the sum of quantity times market lot over every row except the last (the total row).
    ''' For example, rows of 10 and 4 units with lot 50 give 700. It returns 0 when there is only
    ''' one row, when GetColumnIndex gives -999 for the lot column, or when any cell is not numeric.
    ''' </summary>
    Private Function VWAPTotal() As Long

        Try
            Dim lntTotalValue As Long
            Dim lntTradedQty As Long
            Dim intQtyColm As Short
            Dim intLtColm As Short
            Dim iActRecCntr As Short
            Dim lngTotalQty As Long
            Dim dblTotalValue As Double
            intQtyColm = ctlInheritedList.GetColumnIndex(CType(GetValue(KeyMaps.KeyMapConstants.TOTALQTY, ""), KeyMaps.FormColumnMap).ActualColumnName)
            intLtColm = ctlInheritedList.GetColumnIndex(CType(GetValue(KeyMaps.KeyMapConstants.MARKETLOT, ""), KeyMaps.FormColumnMap).ActualColumnName)
            lntTradedQty = 0
            lngTotalQty = 0
            dblTotalValue = 0
            If intLtColm <> -999 AndAlso ctlInheritedList.Items.Count > 1 Then
                For iActRecCntr = 0 To CShort(ctlInheritedList.Items.Count - 2)
                    lngTotalQty = CLng(ctlInheritedList.Items(iActRecCntr).SubItems(intQtyColm).Text)
                    lntTradedQty = CLng(ctlInheritedList.Items(iActRecCntr).SubItems(intLtColm).Text)
                    dblTotalValue += lngTotalQty * lntTradedQty
                Next

            End If
            lntTotalValue = CLng(dblTotalValue)
            Return lntTotalValue
        Catch ex As Exception
            Return 0
        End Try

    End Function

    ''' <summary>
    ''' Empties the list on the UI thread; the parameter exists only to match SetDelegatedMessage.
    ''' </summary>
    Private Sub ClearList(ByVal pobjDumpVariable As RecordSplitter.RecordHelper)
        ctlInheritedList.Items.Clear()
    End Sub


    ''' <summary>
    ''' An explicit Find always reloads the whole book from the current search fields, without
    ''' adding the account prefix.
    ''' </summary>
    Private Sub cmdFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFind.Click
        mblnisAutoRefresh = False
        FindTrades(True, False, "", "", "", "", "", Nothing)
    End Sub

    ''' <summary>
    ''' Fills the combos, sets up parameter names, search defaults and event hooks, and optionally
    ''' loads the book when the BookAutoRefresh setting is true. mblnLoadComplete is set only at the
    ''' end.
    ''' </summary>
    Private Sub frmInstitutionalClients_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim objAppReader As AppSettingsReader
        If System.IO.File.Exists(Application.StartupPath & "\ColumnHeader.gif") Then
            pnlButtons.BackgroundImage = New Bitmap(Application.StartupPath & "\ColumnHeader.gif")
        End If
        Dim i As Integer
        ' Length of the two-dimensional array counts every element (6), so half of it is the row
        ' count and the loop runs over rows 0 to 2.
        For i = 0 To mStrBookType.Length / 2 - 1
            cboBookType.Items.Add(mStrBookType(i, 1))
        Next

        cboPermission.SelectedIndex = 0
        cboBookType.SelectedIndex = 0

        ' Member type "T" never gets the approve/reject buttons;
        ' cboPermission_SelectedIndexChanged shows them only for "C".
        If gstrExchLimitMemType.Trim.ToUpper = "T" Then
            btnAllowTrade.Visible = False
            btnDisAllowTrade.Visible = False
        End If

        mstrNameParameters(0) = UserConstants.PARAMUSERLOGINID
        ctlInheritedList.ScreenId = Constants.ScreenConstants.SCREEN_LIST_TRADES
        ctlSearchControl.LoginDetails = gobjUtilityLoginDetails
        FillSearchControlDefaults(ctlSearchControl)
        ctlSearchControl.Focus()
        AcceptButton = cmdFind
        SetNameParameters()
        ctlInheritedList.FetchNSaveToZALRORO = FetchFromLocalDatabase(gobjUtilityLoginDetails.UserId, gobjUtilityLoginDetails.UserBackOfficeId)

        AddHandler txtOrderNumber.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress
        ' Removed again in Closing, so the main window does not keep calling into a closed form.
        AddHandler gfrmMDIMain.RefreshTradeBookAfterPartialDownload, AddressOf HandleTradeBookRefreshAfterPartialDownload
        ShowDockableMsgPnl(Me, pnlSearch, "InstitutionalTradeBook Search.", 3, pnlSearchResult, dockmanger)

        objAppReader = New AppSettingsReader
        Try
            ' AppSettingsReader.GetValue throws when the key is missing or cannot be converted;
            ' the Catch logs this and Load carries on without loading.
            If objAppReader.GetValue("BookAutoRefresh", GetType(Boolean)) Then
                FindTrades(True, True, "", "", "", "", "", Nothing)
            End If
        Catch exp As Exception
            Logger.WriteLog("frmInstitutionalClients : " & exp.Message)
        Finally
            objAppReader = Nothing
        End Try
        mblnLoadComplete = True
        ShowHideSearchPnl(dockmanger, mblnDockpnlstate)
    End Sub

    ''' <summary>
    ''' A column change alters the row layout, so ScreenSQL is told about it and the book is
    ''' reloaded.
    ''' </summary>
    Private Sub ctlInheritedList_ColumnResizePositionComplete() Handles ctlInheritedList.ColumnResizePositionComplete
        If (gblnZALROROAll OrElse gblnZALROROSelf) AndAlso Not mobjTradeScreen Is Nothing Then mobjTradeScreen.ColumnSettingChanged()
        FindTrades(True, True, "", "", "", "", "", Nothing)
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Drops the form from the popup switch list unless the whole MDI window is closing, and
    ''' detaches the partial-download refresh handler.
    ''' </summary>
    Private Sub frmInstitutionalClients_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        Try
            If gblnMDIClosing = False AndAlso gfrmSwitchPopupWinColl.Contains(Me) Then

                gfrmSwitchPopupWinColl.Remove(Me)
            End If
            RemoveHandler gfrmMDIMain.RefreshTradeBookAfterPartialDownload, AddressOf HandleTradeBookRefreshAfterPartialDownload
            mblnDockpnlstate = False
        Catch ex As Exception

        End Try
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ctlInheritedList.SaveToTextFile(False)
    End Sub

    ''' <summary>
    ''' Fetches the login user's details and returns True only when the status is success and
    ''' USFlags has the bit tested by the mask set. A failed status is logged and returns False; a
    ''' success without that bit ends without a Return, which gives the default False.
    ''' </summary>
    Private Function CheckAuthorityOfUser() As Boolean
        Dim lobjRecordHelper As RecordSplitter.RecordHelper
        Dim lstrNames(3) As String
        Dim lstrValues(3) As String
        lstrNames(0) = UserBean.f_Id
        lstrValues(0) = gobjUtilityLoginDetails.UserId
        Dim lstrResponse As String
        lstrResponse = GetDataFromServer(UserConstants.SERVLET_GET_USER_DETAILS, lstrNames, lstrValues, False, Nothing, False, "")
        lobjRecordHelper = New RecordSplitter.RecordHelper(lstrResponse)
        If lobjRecordHelper.getField(0, 0) = Constants.General.SUCCESS_FLAG Then
            Dim lstrFlag As String
            lstrFlag = lobjRecordHelper.getFieldByName(3, "USFlags")
            If Not lstrFlag Is Nothing AndAlso lstrFlag.Trim.Length > 0 AndAlso CDbl(lstrFlag) > 0 Then
                If (CLng(lstrFlag) And 536870912L) <> 0 Then
                    Return True
                End If
            End If
        Else
            Logger.WriteLog("There was some error while fetching user's detail at the time of Trade Modification")
            Return False
        End If
    End Function

    ''' <summary>
    ''' Copies the order number of the first selected row to the clipboard; the "Ord. No" column has
    ''' to be visible for this.
    ''' </summary>
    Public Sub CopyOrderNumerInClipBoard()

        Dim lintorderColIdx As Integer = -1
        Dim lstrOrderId As String
        If ctlInheritedList.SelectedItems.Count > 0 Then
            lintorderColIdx = ctlInheritedList.GetColumnIndex("Ord. No")

            If lintorderColIdx > -1 Then
                lstrOrderId = ctlInheritedList.SelectedItems(0).SubItems(lintorderColIdx).Text

                If Not lstrOrderId Is Nothing AndAlso lstrOrderId.Trim.Length > 0 Then
                    Clipboard.SetDataObject(lstrOrderId)
                End If
            Else
                MessageBox_Show(Me, " Please select OrderNumber Column from Select Column Option.", gstrMyTitle, " Order Number Column ", MessageBoxIcon.Information)
            End If

        Else
            MessageBox_Show(Me, " Please select a Trade Record. ", gstrMyTitle, " No record Selected.", MessageBoxIcon.Information)
        End If 'ctlInheritedList.SelectedItems.Count END

    End Sub

    ''' <summary>
    ''' The trade number is read from the first column of the first selected row, whichever column
    ''' is shown there.
    ''' </summary>
    Public Sub CopyTradeNumerInClipBoard()
        Dim lintTradeIdColIdx As Integer = -1
        Dim lstrTradeId As String

        If ctlInheritedList.SelectedItems.Count > 0 Then

            lintTradeIdColIdx = 0

            lstrTradeId = ctlInheritedList.SelectedItems(0).SubItems(lintTradeIdColIdx).Text
            If Not lstrTradeId Is Nothing AndAlso lstrTradeId.Trim.Length > 0 Then

                Clipboard.SetDataObject(lstrTradeId)
            End If
        Else
            MessageBox_Show(Me, " Please select a Trade Record. ", gstrMyTitle, " No record Selected.", MessageBoxIcon.Information)
        End If 'ctlInheritedList.SelectedItems.Count END
    End Sub

    ''' <summary>
    ''' Only the Find button is switched; it is disabled while a server request is in flight.
    ''' </summary>
    Private Sub EnabledDisableButton(ByVal pblnEnabled As Boolean)
        System.Windows.Forms.Control.CheckForIllegalCrossThreadCalls = False
        cmdFind.Enabled = pblnEnabled

    End Sub

    Public Sub RefreshControls()
        ctlSearchControl.RefreshControls()
    End Sub

    Private Function AreButtonsDiabled() As Boolean
        If cmdFind.Enabled = False Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Names are stored by TradeList index, so each lines up with the value slot of the same number
    ''' written in SetTradeBookValues.
    ''' </summary>
    Private Sub SetNameParameters()
        mstrNameParameters(TradeList.Exchange) = SearchConstants.PARAMEXCHANGE
        mstrNameParameters(TradeList.Segment) = SearchConstants.PARAMSEGMENT
        mstrNameParameters(TradeList.Token) = SearchConstants.PARAMTOKEN
        mstrNameParameters(TradeList.Symbol) = SearchConstants.PARAMSYMBOL
        mstrNameParameters(TradeList.Series) = SearchConstants.PARAMSERIES
        mstrNameParameters(TradeList.Market) = SearchConstants.PARAMMARKET
        mstrNameParameters(TradeList.InstrumentType) = SearchConstants.PARAMINSTRUMENTTYPE
        mstrNameParameters(TradeList.OptionType) = SearchConstants.PARAMOPTIONTYPE
        mstrNameParameters(TradeList.User) = SearchConstants.PARAMUSER
        mstrNameParameters(TradeList.Account) = SearchConstants.PARAMACCOUNT
        mstrNameParameters(TradeList.IntraDay) = SearchConstants.PARAMINTRADAY
        mstrNameParameters(TradeList.BuySellIndicator) = SearchConstants.PARAMBUYSELLINDICATOR
        mstrNameParameters(TradeList.Group) = SearchConstants.PARAMGROUP
        mstrNameParameters(TradeList.BookType) = TradeBean.f_BookType
        mstrNameParameters(TradeList.Aggregate) = SearchConstants.PARAMAGGREGATE
        mstrNameParameters(TradeList.ExpiryDate) = SearchConstants.PARAMEXPIRYDATE
        mstrNameParameters(TradeList.OrderNumber) = SearchConstants.PARAMORDERNUMBER
        mstrNameParameters(TradeList.TRNumber) = TradeBean.f_Number
        mstrNameParameters(TradeList.TradeTime) = SearchConstants.PARAMTRADETIME
        mstrNameParameters(TradeList.ToTradeTime) = "ToTradeTime"

        mstrNameParameters(TradeList.Permission) = "PERMISSION"
        mstrNameParameters(TradeList.MemberType) = "MEMBERTYPE"
    End Sub

    ''' <summary>
    ''' With a trade number, user, exchange, token and order number come from the arguments for an
    ''' exact single-trade query. Without one, every value comes from the search control and the
    ''' order-number box. The user slot is then set to the login id.
    ''' </summary>
    Private Sub SetValueParametersFromControl(Optional ByVal pstrTrNum As String = "", _
    Optional ByVal pstrUsId As String = "", _
    Optional ByVal pstrExch As String = "", _
    Optional ByVal pstrToken As String = "", _
    Optional ByVal pstrTrdOrdNum As String = "")
        If pstrTrNum.Length > 0 Then
            SetTradeBookValues(pstrUsId.Trim, _
                      pstrExch.Trim, _
                      ctlSearchControl.SelectedMarketId, ctlSearchControl.SelectedSegmentId, _
                       pstrToken, ctlSearchControl.SelectedSymbol, ctlSearchControl.SelectedSeries, _
                      ctlSearchControl.SelectedInstrumentName, "", "", _
                      ctlSearchControl.SelectedOptionType, ctlSearchControl.SelectedBuySell, ctlSearchControl.SelectDay, ctlSearchControl.SelectedGroup, _
                      mStrBookType(cboBookType.SelectedIndex, 0), ctlSearchControl.SelectedAggregate, Nothing, _
                      ctlSearchControl.SelectedLongExpiryDate, pstrTrdOrdNum, pstrTrNum.Trim, _
                      CStr(IIf(dtpTradeTime.Checked, dtpTradeTime.Value.ToLongTimeString, "")), _
                      CStr(IIf(dtpToTradeTime.Checked, dtpToTradeTime.Value.ToLongTimeString, "")))
        Else
            'changes for fetch the symbol and use token data on individual level.
            SetTradeBookValues(ctlSearchControl.SelectedAccount, _
                       ctlSearchControl.SelectedExchangeId, _
                       ctlSearchControl.SelectedMarketId, ctlSearchControl.SelectedSegmentId, "", _
                       ctlSearchControl.SelectedSymbol, ctlSearchControl.SelectedSeries, _
                      ctlSearchControl.SelectedInstrumentName, "", "", _
                  ctlSearchControl.SelectedOptionType, ctlSearchControl.SelectedBuySell, ctlSearchControl.SelectDay, ctlSearchControl.SelectedGroup, _
                      mStrBookType(cboBookType.SelectedIndex, 0), ctlSearchControl.SelectedAggregate, Nothing, _
                         ctlSearchControl.SelectedLongExpiryDate, txtOrderNumber.Text, "", _
                         CStr(IIf(dtpTradeTime.Checked, dtpTradeTime.Value.ToLongTimeString, "")), _
                         CStr(IIf(dtpToTradeTime.Checked, dtpToTradeTime.Value.ToLongTimeString, "")))
        End If
        mstrValueParameters(TradeList.User) = gobjUtilityLoginDetails.UserId
    End Sub


    ''' <summary>
    ''' Rebuilds every value slot for the next request. The filter slots come from the search
    ''' control, not from these arguments, so callers set the control first. Empty group defaults to
    ''' "Y" and empty aggregate to "N".
    ''' </summary>
    Private Sub SetTradeBookValues(ByVal pstrBackOfficeId As String, _
                               ByVal pstrExchangeId As String, _
                               ByVal pstrMarketId As String, _
                               ByVal pstrSegmentId As String, _
                               ByVal pstrToken As String, _
                               ByVal pstrSymbol As String, _
                               ByVal pstrSeries As String, _
                               ByVal pstrInstrumentType As String, _
                               ByVal pstrExpiryDate As String, _
                               ByVal pstrStrikePrice As String, _
                               ByVal pstrOptionType As String, _
                               ByVal pstrBuySellIndicator As String, _
                               ByVal pstrIntraDay As String, _
                               ByVal pstrGroup As String, _
                               ByVal pstrBookType As String, _
                               ByVal pstrAggregate As String, _
                               ByVal pstrStatus As String, _
                               ByVal pstrLongExpiryDate As String, _
                               ByVal pstrOrderNumber As String, _
                               ByVal pstrTrNumber As String, _
                               ByVal pstrTradeTime As String, _
                               ByVal pstrToTradeTime As String)
        mstrFilterParam(0) = ctlSearchControl.selectedExchange
        mstrFilterParam(1) = ctlSearchControl.SelectedAccount
        mstrFilterParam(2) = ctlSearchControl.SelectedSymbol
        mstrFilterParam(3) = ctlSearchControl.SelectedDisplayExpiryDate

        Dim iCntr As Integer
        ' Starting from all-empty slots means no value from an earlier search carries into this
        ' one.
        For iCntr = 0 To mstrValueParameters.Length - 1
            mstrValueParameters(iCntr) = ""
        Next
        If pstrGroup Is Nothing OrElse pstrGroup.Trim.Length = 0 Then pstrGroup = "Y"
        If pstrAggregate Is Nothing OrElse pstrAggregate.Trim.Length = 0 Then pstrAggregate = "N"

        If Not mstrValueParameters(0) Is Nothing Then
            If mstrValueParameters(0).Length = 0 Then mstrValueParameters(0) = pstrExchangeId
        Else
            mstrValueParameters(0) = pstrExchangeId
        End If
        mstrValueParameters(1) = pstrSegmentId

        mstrValueParameters(14) = pstrToken
        mstrValueParameters(2) = pstrSymbol
        mstrValueParameters(4) = pstrSeries
        mstrValueParameters(3) = pstrMarketId
        mstrValueParameters(5) = pstrInstrumentType
        mstrValueParameters(6) = pstrOptionType
        mstrValueParameters(9) = pstrIntraDay
        mstrValueParameters(10) = pstrBuySellIndicator
        mstrValueParameters(11) = pstrGroup
        mstrValueParameters(12) = pstrBookType
        mstrValueParameters(13) = pstrAggregate
        mstrValueParameters(7) = gobjUtilityLoginDetails.UserId

        ' In ZALRORO mode the account slot must hold a numeric user id: it stays empty when no
        ' account is given, takes the login id when the user has no sub-users, and is otherwise
        ' looked up from the back-office id.
        If gblnZALROROSelf OrElse gblnZALROROAll Then
            If pstrBackOfficeId Is Nothing OrElse pstrBackOfficeId.Trim.Length <= 0 Then
            ElseIf Not gobjUtilityLoginDetails.HasSubUsers Then
                mstrValueParameters(8) = gobjUtilityLoginDetails.UserId
            Else
                mstrValueParameters(8) = ZALRORO.User.GetUserId(pstrBackOfficeId)
            End If
        Else
            If Not mstrValueParameters(8) Is Nothing Then
                If mstrValueParameters(8).Length = 0 Then mstrValueParameters(8) = pstrBackOfficeId
            Else
                mstrValueParameters(8) = pstrBackOfficeId
            End If
        End If
        ' The expiry slot stays empty for a zero long expiry date, so no expiry condition is
        ' added.
        If Not pstrLongExpiryDate = 0 Then
            mstrValueParameters(15) = pstrLongExpiryDate
        End If
        mstrValueParameters(16) = pstrOrderNumber
        mstrValueParameters(17) = pstrTrNumber
        mstrValueParameters(18) = pstrTradeTime
        mstrValueParameters(19) = pstrToTradeTime

        ' Permission text maps to P, A or R; any other text leaves slot 20 empty.
        If cboPermission.Text.Trim = "Pending Approval" Then
            mstrValueParameters(20) = "P"

        ElseIf cboPermission.Text.Trim = "Approved" Then
            mstrValueParameters(20) = "A"

        ElseIf cboPermission.Text.Trim = "Rejected" Then
            mstrValueParameters(20) = "R"
        End If
        mstrValueParameters(21) = gstrExchLimitMemType

    End Sub


    ''' <summary>
    ''' Opens the book preset from another screen: the ids are shown in the search control ("0"
    ''' becomes ALL), the account falls back to the prefix, and the time filters are cleared.
    ''' FindTrades then rereads every value from the control, so the search uses what the control
    ''' now shows.
    ''' </summary>
    Public Sub OpenTradeBook(ByVal pstrBackOfficeId As String, _
                             ByVal pstrExchangeId As String, _
                             ByVal pstrMarketId As String, _
                             ByVal pstrSegmentId As String, _
                             ByVal pstrToken As String, _
                             ByVal pstrSymbol As String, _
                             ByVal pstrSeries As String, _
                             ByVal pstrInstrumentType As String, _
                             ByVal pstrExpiryDate As String, _
                             ByVal pstrStrikePrice As String, _
                             ByVal pstrOptionType As String, _
                             ByVal pstrBuySellIndicator As String, _
                             ByVal pstrIntraDay As String, _
                             ByVal pstrGroup As String, _
                             ByVal pstrBookType As String, _
                             ByVal pstrAggregate As String, _
                             ByVal pstrStatus As String)
        SetSymbol = pstrSymbol
        SetSeries = pstrSeries
        If pstrExchangeId = "0" Then
            ctlSearchControl.selectedExchange = "ALL"
        Else
            ctlSearchControl.selectedExchange = gobjUtilityEMS.GetExchangeString(pstrExchangeId)
        End If
        If pstrMarketId = "0" Then
            ctlSearchControl.selectedMarket = "ALL"
        Else
            ctlSearchControl.selectedMarket = gobjUtilityEMS.GetMarketString(pstrMarketId)
        End If

        If pstrSegmentId = "0" Then
            ctlSearchControl.selectedSegment = "ALL"
        Else
            ctlSearchControl.selectedSegment = gobjUtilityEMS.GetSegmentString(pstrSegmentId)
        End If
        ctlSearchControl.SelectedSymbol = pstrSymbol
        ctlSearchControl.SelectedDisplayExpiryDate = pstrExpiryDate
        ctlSearchControl.LoginDetails = gobjUtilityLoginDetails


        If pstrBackOfficeId Is Nothing OrElse pstrBackOfficeId.Trim.Length = 0 Then pstrBackOfficeId = ""

        ctlSearchControl.SelectedAccount = pstrBackOfficeId
        ' An empty account takes the configured prefix; otherwise the account is read back from
        ' the control after it has taken the value.
        If pstrBackOfficeId.Trim.Length = 0 Then
            If BackOffice.AccountPrefix.Trim.Length > 0 Then
                ctlSearchControl.SelectedAccount = BackOffice.AccountPrefix
            End If
        Else
            pstrBackOfficeId = ctlSearchControl.SelectedAccount
        End If
        dtpToTradeTime.Checked = False
        dtpTradeTime.Checked = False

        SetTradeBookValues(pstrBackOfficeId, pstrExchangeId, pstrMarketId, pstrSegmentId, _
                          pstrToken, pstrSymbol, pstrSeries, pstrInstrumentType, pstrExpiryDate, _
                          pstrStrikePrice, pstrOptionType, pstrBuySellIndicator, pstrIntraDay, _
                          pstrGroup, pstrBookType, pstrAggregate, pstrStatus, _
                          ctlSearchControl.SelectedLongExpiryDate, Nothing, "", "", "")
        FindTrades(True, False, "", "", "", "", "", Nothing)
    End Sub

    ''' <summary>
    ''' The event can be raised away from the form's thread; BeginInvoke queues the reload on it
    ''' without waiting.
    ''' </summary>
    Private Sub HandleTradeBookRefreshAfterPartialDownload()
        Try
            Dim objRefreshRoutineDelegate As New RefreshBook(AddressOf RefreshTradeBook)
            BeginInvoke(objRefreshRoutineDelegate)
        Catch ex As Exception
            Logger.WriteLog("Error in HandleTradeBookRefreshAfterPartialDownload " & ex.Message)
            Logger.WriteLog("Error in HandleTradeBookRefreshAfterPartialDownload " & ex.StackTrace)

        End Try
    End Sub

    Private Sub RefreshTradeBook()
        FindTrades(True, True, "", "", "", "", "", Nothing)
    End Sub

    ''' <summary>
    ''' Keyboard entry point that opens the book for all exchanges, markets and segments.
    ''' </summary>
    Private Sub OpenTradeBook(ByVal pobjEvents As KeyEventArgs)
        OpenTradeBook("", "0", "0", "0", "", "", "", "", "", "", "", "", "", "", "", "", "")
    End Sub

    ''' <summary>
    ''' Resolves a key-map name to a list column, then returns a value for the selected row.
    ''' Exchange and segment come back as ids, market is derived from the segment and instrument
    ''' type, KEY returns "token^exchange^market" only when all three exist, and TOTALVALUE/TOTALQTY
    ''' read the last (total) row. Any other name returns the raw cell; an unmapped name returns
    ''' Nothing.
    ''' </summary>
    Public Overloads Function GetValue(ByVal pstrName As String) As Object Implements IBaseForm.GetValue
        Dim lobjReturnValue As Object = Nothing


        ' This function returns the values selected in different fields. This function will work with the names
        ' either define in KEY MAP CONSTANTS or in the Datagrid columns css.
        Dim lstrColumnName As String = ""
        ' This flag will be used to decide wheather we have got the column name. 
        Dim lblnFlag As Boolean = False
        Try
            If Not pstrName Is Nothing AndAlso pstrName.Trim.Length > 0 Then

                If Not gobjKeyMapController Is Nothing Then

                    ' Get the data grid column name given the name in key mappings
                    Dim lobjFormColumnMap As KeyMaps.FormColumnMap
                    lobjFormColumnMap = CType(GetValue(pstrName, ""), KeyMaps.FormColumnMap)
                    If Not lobjFormColumnMap Is Nothing Then
                        lstrColumnName = lobjFormColumnMap.ActualColumnName
                        lblnFlag = True
                    End If
                End If

                ' Get the values according to the names.

                If lblnFlag Then
                    Dim lstrTempKey As String
                    Dim lstrTemp As String
                    Dim lstrTempId As String
                    Dim lstrTempSegmentId As String
                    Dim lstrToken As String
                    Dim lstrExchangeId As String
                    Dim lstrMarketId As String

                    lstrTempKey = pstrName.Trim.ToUpper
                    If lstrTempKey = KeyMapConstants.EXCHANGE.ToUpper Then
                        lstrTemp = ctlInheritedList.GetSelectedValue(lstrColumnName)
                        lobjReturnValue = gobjUtilityEMS.GetExchangeId(lstrTemp)

                    ElseIf lstrTempKey = KeyMapConstants.MARKET.ToUpper Then
                        lstrTempSegmentId = ctlInheritedList.GetSelectedValue(lstrColumnName)
                        lstrTempSegmentId = gobjUtilityEMS.GetSegmentId(lstrTempSegmentId)
                        If Not lstrTempSegmentId Is Nothing AndAlso lstrTempSegmentId.Trim.Length > 0 Then
                            lstrTempId = ctlInheritedList.GetSelectedValue("Inst Type")
                            lobjReturnValue = CStr(gobjUtilityEMS.GetMarketIDBasedOnSegmentNInstrumentName(lstrTempSegmentId, lstrTempId))

                        End If

                    ElseIf lstrTempKey = KeyMapConstants.SEGMENT.ToUpper Then
                        lstrTempId = ctlInheritedList.GetSelectedValue(lstrColumnName)
                        lobjReturnValue = gobjUtilityEMS.GetSegmentId(lstrTempId)

                    ElseIf lstrTempKey = KeyMapConstants.TOKEN.ToUpper Then
                        lstrTempId = ctlInheritedList.GetSelectedValue(lstrColumnName)
                        lobjReturnValue = lstrTempId

                    ElseIf lstrTempKey = KeyMapConstants.KEY Then
                        lstrToken = CType(GetValue(KeyMapConstants.TOKEN), String)
                        lstrExchangeId = CType(GetValue(KeyMapConstants.EXCHANGE), String)
                        lstrMarketId = CType(GetValue(KeyMapConstants.MARKET), String)
                        If Not lstrToken Is Nothing AndAlso lstrToken.Trim.Length > 0 AndAlso Not lstrExchangeId Is Nothing AndAlso lstrExchangeId.Trim.Length > 0 AndAlso Not lstrMarketId Is Nothing AndAlso lstrMarketId.Trim.Length > 0 Then
                            ' For example, token 101, exchange 1 and market 2 give "101^1^2".
                            lobjReturnValue = lstrToken & "^" & lstrExchangeId & "^" & lstrMarketId
                        End If

                    ElseIf lstrTempKey = KeyMapConstants.TOTALVALUE Then
                        lobjReturnValue = 0
                        If ctlInheritedList.Items.Count > 0 Then
                            Dim lintTradeValue As Integer
                            lintTradeValue = ctlInheritedList.GetColumnIndex(CType(GetValue(KeyMapConstants.TOTALVALUE, ""), KeyMaps.FormColumnMap).ActualColumnName)
                            If lintTradeValue >= 0 Then
                                ' The last row is the total row, so this is the book total and not
                                ' a selected value.
                                lobjReturnValue = ctlInheritedList.Items(ctlInheritedList.Items.Count - 1).SubItems(lintTradeValue).Text
                            Else
                                lobjReturnValue = ""
                            End If
                        End If

                    ElseIf lstrTempKey = KeyMapConstants.TOTALQTY Then
                        lobjReturnValue = 0
                        If ctlInheritedList.Items.Count > 0 Then
                            Dim lintTradeQty As Integer
                            lintTradeQty = ctlInheritedList.GetColumnIndex(CType(GetValue(KeyMapConstants.TOTALQTY, ""), KeyMaps.FormColumnMap).ActualColumnName)
                            If lintTradeQty >= 0 Then
                                lobjReturnValue = ctlInheritedList.Items(ctlInheritedList.Items.Count - 1).SubItems(lintTradeQty).Text
                            Else
                                lobjReturnValue = ""
                            End If
                        End If


                    Else
                        lobjReturnValue = (ctlInheritedList.GetSelectedValue(lstrColumnName))
                    End If
                End If
            End If
        Catch objException As Exception
            Logger.WriteLog("Error in frmInstitutionalClients.GetValue : " & objException.Message)
        End Try
        Return lobjReturnValue
    End Function

    ' Call on window activate.
    Private Sub frmInstitutionalClients_Activated(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Activated
        ' A global setting can blank the account field each time the window is activated.
        If gblnSetBlankBankOfficeId Then
            ctlSearchControl.SelectedAccount = ""
        End If
        ctlInheritedList.Focus()    ' Fix for missing Key UP KEY DOWN on window activation.

    End Sub

    ''' <summary>
    ''' Builds a collection of instruments from the selected rows and opens it in a temporary market
    ''' watch named "Trades".
    ''' </summary>
    Private Sub OpenMarketWatch()
        If ctlInheritedList.Items.Count > 0 Then
            PopulateScripColl()
            If Not mobjScripColl Is Nothing AndAlso mobjScripColl.Count > 0 Then
                mobjSearchEventArg = New Search.SearchEventArgs(mobjScripColl, _
                                                                Nothing, _
                                                                "")
                mobjTempMW = New TemporaryMW("Trades", mobjSearchEventArg, "Default", False, False, True)
            End If
        End If
    End Sub
    Private mobjTempMW As TemporaryMW
    Private mobjSearchEventArg As Search.SearchEventArgs
    Private mobjScripColl As Utilities.ScriptCollection

    ''' <summary>
    ''' Reads the exchange, market and token of every selected row by key-map column. A Nothing
    ''' first entry means a column is not shown, and the user is asked to add it. Rows missing any
    ''' of the three are skipped, and duplicates are dropped by their "token^exchange^market" key
    ''' before GetScript is called; a Nothing result is not added.
    ''' </summary>
    Private Sub PopulateScripColl()
        Dim larrScrCoordinates As New ArrayList
        Dim objScrip As Utilities.IScript

        Dim iExchangeColumnIndex As String
        iExchangeColumnIndex = CType(GetValue(KeyMapConstants.EXCHANGE, ""), KeyMaps.FormColumnMap).ActualColumnName

        Dim iMarketColumnIndex As String
        iMarketColumnIndex = CType(GetValue(KeyMapConstants.MARKET, ""), KeyMaps.FormColumnMap).ActualColumnName


        Dim iTokenColumnIndex As String
        iTokenColumnIndex = CType(GetValue(KeyMapConstants.TOKEN, ""), KeyMaps.FormColumnMap).ActualColumnName


        Dim lstrExchanges() As String
        Dim lstrMarkets() As String
        Dim lstrTokens() As String
        lstrExchanges = ctlInheritedList.GetAllTheSelectedValues(iExchangeColumnIndex)
        lstrMarkets = ctlInheritedList.GetAllTheSelectedValues(iMarketColumnIndex)
        lstrTokens = ctlInheritedList.GetAllTheSelectedValues(iTokenColumnIndex)
        mobjScripColl = New Utilities.ScriptCollection

        If lstrExchanges(0) Is Nothing OrElse lstrMarkets(0) Is Nothing OrElse lstrTokens(0) Is Nothing Then
            MessageBox_Show(Me, "Please select Exchange,Segment and Token Columns from the SelectColumn option.", gstrMyTitle, Me.Text, MessageBoxIcon.Information)
            Exit Sub
        End If

        Dim intCounter As Integer
        Dim lstrExchange As String
        Dim lstrToken As String
        Dim lstrMarket As String
        For intCounter = 0 To lstrExchanges.Length - 1
            If lstrExchanges(intCounter).Trim.Length > 0 AndAlso lstrMarkets(intCounter).Trim.Length > 0 AndAlso lstrTokens(intCounter).Trim.Length > 0 Then
                lstrExchange = gobjUtilityEMS.GetExchangeId(lstrExchanges(intCounter).Trim)
                lstrMarket = gobjUtilityEMS.GetMarketId(lstrMarkets(intCounter).Trim)
                lstrToken = lstrTokens(intCounter).Trim
                Dim lstrTempToken As String = lstrToken & "^" & lstrExchange & "^" & lstrMarket
                If Not larrScrCoordinates.Contains(lstrTempToken) Then
                    larrScrCoordinates.Add(lstrTempToken)
                    objScrip = gobjUtilityScript.GetScript(CInt(lstrExchange), CLng(lstrToken), CInt(lstrMarket))
                    If Not objScrip Is Nothing Then
                        mobjScripColl.Add(objScrip)
                    End If
                End If
            End If
        Next

    End Sub

    Private Sub frmInstitutionalClients_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' Escape closes the form, or switches popups when books are frozen, unless a multi-form
        ' owner is set. Delete enters this branch but does nothing, so it is not passed on to the
        ' main window.
        If e.KeyCode = Keys.Escape OrElse e.KeyCode = Keys.Delete Then
            If e.KeyCode = Keys.Escape AndAlso SetMultiFrmOnwer Is Nothing Then
                If gblnFreezeBooks = False Then
                    Me.Close()
                    ShiftBetweenPopupWindowsOnEscape(True)
                Else
                    ShiftBetweenPopupWindows(True)
                End If
            End If
        ElseIf (e.Control AndAlso e.KeyCode = Keys.Tab) Then
            ShiftBetweenPopupWindows(True)
        ElseIf e.KeyCode = Keys.F5 Then
            ' F5 toggles the search panel and then focuses the exchange field or the form,
            ' according to the new panel state.
            ShowHideSearchPnl(dockmanger, mblnDockpnlstate)
            If mblnDockpnlstate Then
                ctlSearchControl.setFocusOnExchange()
            Else
                Me.Activate()
            End If
        Else
            ' All other keys go to the main window's key handler.
            gfrmMDIMain.frmMDI_KeyDown(sender, e)
        End If
    End Sub


    Private Sub frmInstitutionalClients_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.GotFocus
        Me.ctlInheritedList.Focus()
    End Sub

    Private Sub btnTransferBuyPosition_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTransferBuyPosition.Click
        Dim objform As New frmTransferInstitutionalPosition(Constants.General.BUY_VALUE)

        objform.ShowDialog()
    End Sub
    Private Sub btnTransferSellPosition_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTransferSellPosition.Click
        Dim objform As New frmTransferInstitutionalPosition(Constants.General.SELL_VALUE)
        objform.ShowDialog()
    End Sub

    ''' <summary>
    ''' Sends an approval for every checked row, joining their first-column values with commas (e.g.
    ''' "12,15") and ActionType "A". A positive status in field 0 shows the error text from field 1.
    ''' </summary>
    Private Sub btnAllowTrade_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAllowTrade.Click
        Dim lintCntr As Integer
        Dim lobjRecordHelper As RecordSplitter.RecordHelper
        Dim lstrParams(5) As String
        Dim lstrValues(5) As String

        Me.Cursor = Cursors.WaitCursor
        Try
            If ctlInheritedList.CheckedItems.Count = 0 Then
                MessageBox_Show(Me, "Please select a trade for Approval", gstrMyTitle, Me.Text, MessageBoxIcon.Information)
                Me.Cursor = Cursors.Default
                Exit Sub
            End If
            Dim strBuilder As New StringBuilder
            EnabledDisableButton(False)
            Dim loutput As String
            For lintCntr = 0 To ctlInheritedList.CheckedItems.Count - 1
                strBuilder.Append(ctlInheritedList.CheckedItems(lintCntr).SubItems(0).Text.Trim)
                strBuilder.Append(",")
            Next
            ' At least one row is checked, so there is always a trailing comma to drop.
            strBuilder.Remove(strBuilder.Length - 1, 1)

            lstrParams(0) = TradeBean.f_Id
            lstrValues(0) = strBuilder.ToString
            lstrParams(1) = "ActionType"
            lstrValues(1) = "A"

            loutput = GetDataFromServer("InstTrades_AppRej", lstrParams, lstrValues, False, Nothing, False, "")
            lobjRecordHelper = New RecordSplitter.RecordHelper(loutput)
            If (CInt(lobjRecordHelper.getField(0, 0)) > 0) Then ' Error Condition. If no Error  then this field will not be populated
                Me.Cursor = Cursors.Default

                MessageBox_Show(Me, lobjRecordHelper.getField(0, 1), gstrMyTitle, Me.Text, MessageBoxIcon.Exclamation)

            End If
        Catch ex As Exception
            Logger.WriteLog("btnAllowTrade_Click Exception = " & ex.Message)
        End Try
        mintReason = 0
        Me.Cursor = Cursors.Default
        EnabledDisableButton(True)
    End Sub

    ''' <summary>
    ''' Reason id set by AcceptReason while the reason dialog is open; 0 means no reason was given.
    ''' </summary>
    Private mintReason As Integer

    ''' <summary>
    ''' Like the approval, but with ActionType "R" and a reason id from the modal reason dialog. The
    ''' request is not sent when no positive reason came back.
    ''' </summary>
    Private Sub btnDisAllowTrade_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDisAllowTrade.Click
        Dim lintCntr As Integer
        Dim lobjRecordHelper As RecordSplitter.RecordHelper
        Dim lstrParams(4) As String
        Dim lstrValues(4) As String

        Me.Cursor = Cursors.WaitCursor
        Try
            If ctlInheritedList.CheckedItems.Count = 0 Then
                MessageBox_Show(Me, "Please select a trade for Rejection", gstrMyTitle, Me.Text, MessageBoxIcon.Information)
                Me.Cursor = Cursors.Default
                Exit Sub
            End If

            Dim strBuilder As New StringBuilder
            EnabledDisableButton(False)
            Dim loutput As String
            For lintCntr = 0 To ctlInheritedList.CheckedItems.Count - 1
                strBuilder.Append(ctlInheritedList.CheckedItems(lintCntr).SubItems(0).Text.Trim)
                strBuilder.Append(",")
            Next
            strBuilder.Remove(strBuilder.Length - 1, 1)

            lstrParams(0) = TradeBean.f_Id
            lstrValues(0) = strBuilder.ToString
            lstrParams(1) = "ActionType"
            lstrValues(1) = "R"

            lstrParams(2) = "RejectionId"
            Dim objReason As New frmInstitutionalReason
            AddHandler objReason.Reason, AddressOf AcceptReason
            objReason.ShowDialog()
            RemoveHandler objReason.Reason, AddressOf AcceptReason
            If mintReason > 0 Then
                lstrValues(2) = CStr(mintReason)
            Else
                MessageBox_Show(Me, "Mandatory Parameter 'Reason' Missing.", gstrMyTitle, Me.Text, MessageBoxIcon.Information)
                Me.Cursor = Cursors.Default
                EnabledDisableButton(True)
                Exit Sub
            End If
            loutput = GetDataFromServer("InstTrades_AppRej", lstrParams, lstrValues, False, Nothing, False, "")
            lobjRecordHelper = New RecordSplitter.RecordHelper(loutput)

            If (CInt(lobjRecordHelper.getField(0, 0)) > 0) Then ' Error Condition. If no Error  then this field will not be populated
                Me.Cursor = Cursors.Default

                MessageBox_Show(Me, lobjRecordHelper.getField(0, 1), gstrMyTitle, Me.Text, MessageBoxIcon.Information)

            End If
        Catch ex As Exception
            Logger.WriteLog("btnDisAllowTrade_Click Exception = " & ex.Message)
        End Try
        ' Resets the reason so a later rejection has to pick one again.
        mintReason = 0
        Me.Cursor = Cursors.Default
        EnabledDisableButton(True)
    End Sub

    Private Sub AcceptReason(ByVal pintReason As Integer)
        mintReason = pintReason
    End Sub

    ''' <summary>
    ''' The approve/reject buttons appear only for pending trades and only for member type "C".
    ''' </summary>
    Private Sub cboPermission_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboPermission.SelectedIndexChanged
        If cboPermission.Text = "Pending Approval" Then
            If gstrExchLimitMemType.Trim.ToUpper = "C" Then
                btnAllowTrade.Visible = True
                btnDisAllowTrade.Visible = True
            End If
        Else
            btnAllowTrade.Visible = False
            btnDisAllowTrade.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Asks the server for trade files matching the chosen exchange, market, account and
    ''' permission. The response is "status~name|content~name|content..."; each entry with a name is
    ''' offered in a Save dialog and written on OK. For example, "t1.csv|a,b" saves "a,b" under the
    ''' chosen path.
    ''' </summary>
    Private Sub btnDownloadTrades_Click(sender As Object, e As System.EventArgs) Handles btnDownloadTrades.Click

        Dim lobjRecordHelper As RecordSplitter.RecordHelper
        Dim lstrParams(6) As String
        Dim lstrValues(6) As String
        Dim succeedTosave As Boolean
        Dim FileDownloadList As String = ""
        Dim Directry As String = System.Windows.Forms.Application.StartupPath() & "\Downloads"
        Dim streamwriter As IO.StreamWriter
        Dim dwnStr As String
        Dim filename As String
        Dim loutput As String
        Dim StrArr() As String
        Dim finalstr As String
        Dim loopcntr As Integer
        lstrParams(0) = SearchConstants.PARAMEXCHANGE
        lstrParams(1) = SearchConstants.PARAMMARKET
        lstrParams(2) = SearchConstants.PARAMUSERID
        lstrParams(3) = "MEMBERTYPE"
        lstrParams(4) = "PERMISSION"
        lstrValues(0) = gobjUtilityEMS.GetExchangeId(ctlSearchControl.selectedExchange)
        lstrValues(1) = gobjUtilityEMS.GetMarketId(ctlSearchControl.selectedMarket)
        lstrValues(2) = ctlSearchControl.SelectedAccount
        lstrValues(3) = gstrExchLimitMemType
        If cboPermission.Text.Trim = "Pending Approval" Then
            lstrValues(4) = "P"
        ElseIf cboPermission.Text.Trim = "Approved" Then
            lstrValues(4) = "A"
        ElseIf cboPermission.Text.Trim = "Rejected" Then
            lstrValues(4) = "R"
        End If
        loutput = GetDataFromServer("DownloadInstitutionalTradeFile", lstrParams, lstrValues, False, Nothing, False, "")

        lobjRecordHelper = New RecordSplitter.RecordHelper(loutput)

        If lobjRecordHelper.getField(0, 0) = Constants.General.SUCCESS_FLAG Then
            If loutput.IndexOf("~") <> -1 Then
                Dim finalstrng As String = loutput.Substring(loutput.IndexOf("~") + 1)
                StrArr = finalstrng.Split("~")
                If StrArr.Length > 0 Then
                    For loopcntr = 0 To StrArr.Length - 1
                        filename = ""
                        dwnStr = ""

                        ' The "|" position is held in a String variable and compared as a number
                        ' under Option Strict Off; an entry starting with "|" has no name and is
                        ' skipped.
                        finalstr = StrArr(loopcntr).IndexOf("|")
                        If finalstr > 0 Then
                            filename = StrArr(loopcntr).Substring(0, finalstr)
                            If filename.Trim() <> "" Then
                                dwnStr = StrArr(loopcntr).Substring(finalstr + 1)
                                SaveDownLoadTrade.InitialDirectory = Directry
                                SaveDownLoadTrade.FileName = filename
                                SaveDownLoadTrade.Filter = "All files (*.*)|*.*"
                                ' Cancelling the dialog, or an entry with empty content, skips
                                ' that file without error.
                                If SaveDownLoadTrade.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                                    If Not dwnStr Is Nothing AndAlso dwnStr.Trim <> "" Then
                                        Try
                                            streamwriter = New System.IO.StreamWriter(SaveDownLoadTrade.FileName)
                                            streamwriter.WriteLine(dwnStr)
                                            streamwriter.Flush()
                                            streamwriter.Close()
                                            streamwriter = Nothing
                                            succeedTosave = True
                                            FileDownloadList = FileDownloadList & SaveDownLoadTrade.FileName & vbCrLf
                                        Catch ex As Exception
                                            Logger.WriteLog("btnDownloadTrades_Click Exception = " & ex.Message)
                                            Try
                                                If Not streamwriter Is Nothing Then streamwriter.Close()
                                            Catch
                                            End Try
                                            streamwriter = Nothing
                                        End Try
                                    End If
                                End If
                            End If
                        End If
                    Next
                End If
                ' The message lists every file saved; if none was saved, the user is told that
                ' nothing could be downloaded.
                If succeedTosave Then
                    MessageBox_Show(Me, "Downloaded the following Trade file/files : " & vbCrLf & FileDownloadList, gstrMyTitle, Me.Text, MessageBoxIcon.Information)
                Else
                    MessageBox_Show(Me, "Unable to Download data for selected parameters", gstrMyTitle, Me.Text, MessageBoxIcon.Information)
                End If

            End If
        Else
            ' A failed status shows the server's message from field 1.
            MessageBox_Show(Me, lobjRecordHelper.getField(0, 1), gstrMyTitle, Me.Text, MessageBoxIcon.Information)
        End If
    End Sub

End Class
