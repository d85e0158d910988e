' Code for a multi-leg market watch form: it loads the watch from a local database or a server,
' adds rows from the scrip bar, selects and refreshes scrips, and sends OPEN, CLOSE or REMOVE
' broadcast messages. Rows are keyed by strings of the form token^exchange^market, and these keys
' index the helper's MW_Datahash and the grid's KeysTEM arrays. LoadMultiLegMW calls LoadMW and,
' only if it succeeds, sends the OPEN message and maps column names. Adding a row goes through the
' same capacity rule in AddRowToMW, AddRowsToMW and checkForMaxScrips. The mblnLoaded and
' mintMaxRowEver fields, and globals such as gfrmScripAdd and gfrmActiveMarketWatch, are shared
' between these routines.
Imports System.Threading
Imports CommonDialog
Imports Constants.MarketwatchConstants
Imports GUI
Imports MultiLegMW
Imports MultiLegMW.MultiLegMW
Imports RecordSplitter
Imports System.Text


Partial Public Class frmMultiLegMW
    Inherits GUI.cmpForm
    Implements IBaseForm

    ''' <summary>
    ''' Saves the script bar's legs as local market watch tokens for the next row and returns,
    ''' through pstrReturnInfo, the text GetAddedTokenForLocal builds for that row.
    ''' </summary>
    Public Sub SendInfoOnRowAdd(ByRef pstrReturnInfo As String)
        Dim objMarketWatchTokensCollection As New ZALRORO.LocalMarketWatch.MarketWatchTokensCollection()
        'changed objMarketWatchController.MarketWatchTokens to new object and saved data
        Dim lblnIsScriptAvailable As Boolean = True
        ' The new row number is the grid's current MaxRow, read before anything is added, so every
        ' leg token below carries that same row number.
        gfrmScripAdd.getctlScript.RowNo = ctlMarketWatchControl.MaxRow
        Dim lintRowNo As Integer = gfrmScripAdd.getctlScript.RowNo
        For i As Integer = 0 To gfrmScripAdd.getctlScript.NumberOfLegs - 1
            Dim objMarketWatchToken As New ZALRORO.LocalMarketWatch.MarketWatchToken()
            objMarketWatchToken.MarketWatchId = mobjMarketWatchController.MarketWatch.Id
            objMarketWatchToken.LegId = i
            ' Exchange and market names from the script bar are turned into numeric ids, so each
            ' token holds ids and not display names.
            objMarketWatchToken.ExchangeId = CInt(gobjUtilityEMS.GetExchangeId(gfrmScripAdd.getctlScript.GetExchange(i)))
            objMarketWatchToken.SegmentId = CInt(gobjUtilityEMS.GetMarketId(gfrmScripAdd.getctlScript.GetMarket(i)))
            objMarketWatchToken.Token = CInt(gfrmScripAdd.getctlScript.GetToken(i))
            objMarketWatchToken.RowNumber = gfrmScripAdd.getctlScript.RowNo

            objMarketWatchTokensCollection.Add(objMarketWatchToken)
        Next
        ' The flag is set True above and is not changed in this method, so the collection is added
        ' every time.
        If lblnIsScriptAvailable Then
            Me.mobjMarketWatchController.MarketWatchTokens.Add(objMarketWatchTokensCollection)
        End If
        ' Persists the tokens before the return text is built, so GetAddedTokenForLocal works from
        ' data that has already been saved.
        Me.mobjMarketWatchController.SaveMarketWatchTokens()
        pstrReturnInfo = Me.GetAddedTokenForLocal(lintRowNo, False)
    End Sub


    ''' <summary>
    ''' Returns the token of the current row's leg whose market id matches the equity market (isCM
    ''' True) or the derivative market (isCM False), and sets gintCurrentSegment to match. Returns 0
    ''' if there is no grid, no rows or no matching leg.
    ''' </summary>
    Public Function getToken(ByVal isCM As Boolean) As Short
        Dim lintCurRow As Integer

        Dim lobjRowForToken As MWRow

        If Not Me.ctlMarketWatchControl Is Nothing Then
            lintCurRow = Me.ctlMarketWatchControl.CurRow
            If (Not Me.ctlMarketWatchControl.MW_Rows_Array Is Nothing) AndAlso Me.ctlMarketWatchControl.MW_Rows_Array.Length > 0 Then
                lobjRowForToken = ctlMarketWatchControl.MW_Rows_Array(lintCurRow)
            Else
                Return 0
            End If
        Else
            Return 0
        End If
        ' Each key has the form token^exchange^market, so after Split, index 0 is the token and
        ' index 2 is the market id.
        Dim lstrkeys As String() = lobjRowForToken.KeysTEM
        Dim lintToken As Short = 0
        If (isCM) Then
            lintToken = CShort(Constants.General.MKT_EQUITY_VALUE)
            ' gintCurrentSegment is changed even when no leg matches and the function returns 0.
            gintCurrentSegment = CInt(Constants.General.SGT_EQUITY_VALUE)
        Else
            lintToken = CShort(Constants.General.MKT_DERIVATIVE_VALUE)
            gintCurrentSegment = CInt(Constants.General.SGT_FUTURES_VALUE)
        End If
        For idx As Short = 0 To CShort(lstrkeys.Length - 1)
            Dim lstrkey As String = lstrkeys(idx)
            Dim temp As String() = lstrkey.Split(New Char() {"^"c})
            ' Example: for key "500^1^2" with lintToken 2, temp(2) is "2", it matches, and 500 is
            ' returned as a Short.
            If CType(temp(2), Double) = lintToken Then
                Return CShort(CInt(temp(0)))
            End If
        Next

        Return 0
    End Function

    ''' <summary>
    ''' Reads display options from the application settings, then registers this form as the active
    ''' market watch and attaches the header and row-moved handlers.
    ''' </summary>
    Private Sub frmMultiLegMW_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' If any setting is missing or unreadable, the catch turns blank rows off, but
            ' settings read before the failure keep their values.
            Try
                Dim lsysappReader As New System.Configuration.AppSettingsReader()
                If CBool(lsysappReader.GetValue("AllowBlankRowInMW", GetType(System.Boolean))) = True Then
                    mblnAllowBlankRow = True
                Else
                    mblnAllowBlankRow = False
                End If

                Dim NOWModel As Boolean = CBool(lsysappReader.GetValue("NowModel", GetType(System.Boolean)))
                Me.mntAddReutersFeed.Visible = NOWModel

                Me.ctlMarketWatchControl.ReqCommaInMWValues = CBool(lsysappReader.GetValue("CommaInDblTypeMWValues", GetType(System.Boolean)))
                lsysappReader = Nothing
            Catch objExp As Exception
                mblnAllowBlankRow = False
            End Try
            Me.mntAddBlankRow.Visible = mblnAllowBlankRow
            'marketwatchcolor
            MultiLegMW.MarketWatchHelper.mstrMWColorFilePath = gstruserMWColorFile
            gblnIsMBPActive = False
            gfrmActiveMarketWatch = Me
            ' Counts open market watch forms; this load adds one to the shared counter.
            gintNoOfMWOpen += 1S
            AddHandler HeaderDisplay, AddressOf Me.HeaderDisplayHandler

            AddHandler Me.ctlMarketWatchControl.RowMoved, AddressOf RowMoved
        Catch objEx As Exception
            MyMessage.Show("Error in Load Event " & vbCrLf & objEx.Message, gstrMyTitle, Me.Text, CustomDialogIcons.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Moving a row with the keyboard is handled like a grid click on the new row, using the column
    ''' that was last selected.
    ''' </summary>
    Private Sub RowMoved(ByVal pintNewRow As Integer)
        Me.ctlMarketWatchControl_GridItemClicked(pintNewRow, Me.mintSelectedCol)
    End Sub

    ''' <summary>
    ''' Sends the OPEN message for this watch, with the keys of all rows, so the broadcast side
    ''' starts sending data for them.
    ''' </summary>
    Public Sub SendOpenBroadcastMsg()
        Dim lstrMessage As String
        If gblnUseConsizedMWMsg Then
            SendSetColumnsMsg()
        End If
        ' GetKeys(-1, -1) is given no specific row or column; when it returns Nothing an empty
        ' list is sent, so the message still has its five fields.
        mstrSecurities = Me.ctlMarketWatchControl.GetKeys(-1, -1)
        If mstrSecurities Is Nothing Then
            mstrSecurities = ""
        End If
        With gobjUtilityConnParameters
            lstrMessage = "OPEN|" & CStr(gobjUtilityLoginDetails.UserId) & "|" & .LoginKeyValue & "|" & CStr(mlngMarketWatchId) & "|" & mstrSecurities
        End With
        SendMessagesOverSocket(lstrMessage)

    End Sub

    ''' <summary>
    ''' Sends the message that ends broadcasts for a market watch; the default of -1 means this
    ''' form's own id.
    ''' </summary>
    Public Sub SendCloseBroadcastMsg(Optional ByVal plngMarketWatchID As Long = -1)
        Dim lstrMessage As String

        Dim lstrMarketWatchID As String
        Dim lcllstDataForStocks As New ArrayList
        Dim lcllstDataForStocksValues As New ArrayList
        If plngMarketWatchID = -1 Then
            lstrMarketWatchID = CStr(Me.mlngMarketWatchId)
        Else
            lstrMarketWatchID = CStr(plngMarketWatchID)
        End If

        ' CLOSE is used when direct broadcast is configured and REMOVE otherwise; both carry user
        ' id, login key and watch id.
        If gblnDirectBroadcastConfigured Then
            lstrMessage = "CLOSE|" & CStr(gobjUtilityLoginDetails.UserId) & "|" & gobjUtilityConnParameters.LoginKeyValue & "|" & lstrMarketWatchID
        Else
            lstrMessage = "REMOVE|" & CStr(gobjUtilityLoginDetails.UserId) & "|" & gobjUtilityConnParameters.LoginKeyValue & "|" & lstrMarketWatchID
        End If

        ' Without HTTP the message goes over the socket and the method ends here; the code below
        ' runs only on HTTP connections.
        If Not (gblnConnectOnHTTP) Then
            SendMessagesOverSocket(lstrMessage)
            Exit Sub
        End If

        Dim lobjGetDataForStocks As DataForStocks.GetDataForStocks = GetNewDataForStocksObject()
        ' Parameter names and values are added in matching order so the two arrays line up pair by
        ' pair: MODE=PROXY, MESSAGECOUNT=1, MESSAGE0 the message, then the login key and client
        ' parameters.
        lcllstDataForStocks.Add("MODE")
        lcllstDataForStocksValues.Add("PROXY")
        lcllstDataForStocks.Add("MESSAGECOUNT")
        lcllstDataForStocksValues.Add("1")
        lcllstDataForStocks.Add("MESSAGE0")
        lcllstDataForStocksValues.Add(lstrMessage)
        lcllstDataForStocks.Add(gobjUtilityConnParameters.LoginKeyName)
        lcllstDataForStocksValues.Add(gobjUtilityConnParameters.LoginKeyValue)
        lcllstDataForStocks.Add(gobjUtilityConnParameters.ThickClientParameter)
        lcllstDataForStocksValues.Add(gobjUtilityConnParameters.ThickClientValue)
        lobjGetDataForStocks.GetDataFromServer(Constants.BroadcastMessageBean.URL_BROADCAST_SERVLET, CType(lcllstDataForStocks.ToArray(GetType(String)), String()), CType(lcllstDataForStocksValues.ToArray(GetType(String)), String()), False, Nothing)
    End Sub

    ''' <summary>
    ''' This function takes data from the hash table and adds it to the marketwatch
    ''' for those scrips which has empty prices
    ''' </summary>
    Public Sub UpdateMWWithBlankData(ByVal pblnMulticastConfigured As Boolean)
        ' Each entry of the helper's data hash is an MWRef for one scrip, and every entry is
        ' handled in parallel.
        Dim lobjHashTable As Hashtable = Me.mobjMarketWatchHelper.MW_Datahash
        Dim llstobj As ICollection = lobjHashTable.Values
        Parallel.For(0, llstobj.Count, Sub(i)
                                           Dim lobjMWRef As MWRef

                                           ' With multicast configured, only entries whose Last
                                           ' field is empty and not yet marked blank get the Last
                                           ' field requested; HasBlankData is set first so an
                                           ' entry is handled once. Without multicast, every entry
                                           ' has its alert started.
                                           If pblnMulticastConfigured Then
                                               lobjMWRef = CType(llstobj.Cast(Of Object)().ElementAt(i), MWRef)

                                               If lobjMWRef.Last = "" AndAlso Not lobjMWRef.HasBlankData Then
                                                   Dim lobjDataRow As MWRow = lobjMWRef.DataRow
                                                   lobjMWRef.HasBlankData = True
                                                   lobjMWRef.ApplyFields()
                                                   'adding Last price field for getting the Data
                                                   lobjMWRef.SetField(ctlMarketWatchControl.REUTERS_LAST_FIELD)
                                                   lobjMWRef.StartAlert()
                                                   lobjMWRef.Dispose()
                                               End If
                                           Else
                                               lobjMWRef = CType(llstobj.Cast(Of Object)().ElementAt(i), MWRef)
                                               lobjMWRef.StartAlert()
                                               lobjMWRef.Dispose()
                                           End If

                                       End Sub)
    End Sub

    ''' <summary>
    ''' Makes the grid fill all its data again; the True argument is passed to FillData as it
    ''' stands.
    ''' </summary>
    Public Sub ForceRefresh()
        Me.ctlMarketWatchControl.FillData(True)
    End Sub

    ''' <summary>
    ''' Selects a scrip given as exchange^market^token and, on a single-leg watch, adds it first if
    ''' it is not present.
    ''' </summary>
    Public Sub SelectScrip(ByVal pstrKey As String, ByVal pblnSelectRow As Boolean)
        Dim lobjMWRef As MWRef
        Dim lstrExchangeID As String
        Dim lstrMktID As String
        Dim lstrToken As String
        Dim temp As String() = pstrKey.Split(New Char() {"^"c})
        Dim lstrMkey As New StringBuilder
        lstrExchangeID = temp(0)
        lstrMktID = temp(1)
        lstrToken = temp(2)
        ' The key is rebuilt in the hash order token^exchange^market; for example "1^2^500"
        ' becomes "500^1^2".
        lstrMkey.Append(lstrToken)
        lstrMkey.Append("^")
        lstrMkey.Append(lstrExchangeID)
        lstrMkey.Append("^")
        lstrMkey.Append(lstrMktID)
        ' Only a single-leg watch adds a missing scrip by itself; on a multi-leg watch a missing
        ' key leaves the method doing nothing.
        If (CDbl(Me.mobjMarketWatchHelper.MaxLegs) = 1) Then
            If Not Me.mobjMarketWatchHelper.MW_Datahash.Contains(lstrMkey.ToString()) Then
                Dim objScript As Utilities.IScript = gobjUtilityScript.GetScript(CInt(lstrExchangeID), CLng(lstrToken), CInt(lstrMktID))
                Dim objScripts As New Utilities.ScriptCollection()
                objScripts.Add(objScript)
                AddSearchedScrips(Nothing, objScripts, True)
            End If
        End If

        If Me.mobjMarketWatchHelper.MW_Datahash.Contains(lstrMkey.ToString()) Then
            ' The row is found after the add above, so a scrip that was just added can be found
            ' too.
            Dim lintRow As Integer = Me.ctlMarketWatchControl.GetRowPositionOfKey(lstrMkey.ToString(), 1)
            lobjMWRef = CType(Me.mobjMarketWatchHelper.MW_Datahash(lstrMkey.ToString()), MWRef)

            If Not lobjMWRef Is Nothing Then
                lobjMWRef.StartAlert()
                Me.ctlMarketWatchControl.RePaintRow(lintRow)
            End If
            ' Selecting the row goes through OnItemClicked on column 0, so the same follow-up as a
            ' user click takes place.
            If pblnSelectRow Then
                Me.ctlMarketWatchControl.OnItemClicked(lintRow, 0)
            End If
        End If
    End Sub

    Public Sub AddRowToMW(ByVal pstrMessage As String)
        ' The scrip bar's worker thread raises the add: the rows and the header are made on the window's thread.
        If Me.InvokeRequired Then
            Me.Invoke(New Action(Of String)(AddressOf AddRowToMW), pstrMessage)
            Return
        End If
        ' A fixed market watch refuses every add and shows a message.
        If Not mblnISFixedMW Then
            If (CDbl(Me.mobjMarketWatchHelper.NoOfLegs) = 1) Then
                ' Capacity is counted in tokens: rows times legs. For example with 3 legs and a
                ' limit of 300, 100 rows give 300, which is refused. A limit of 0 refuses every
                ' add.
                If (MAX_MARKET_WATCH_TOKENS_PER_MW = 0 OrElse Me.ctlMarketWatchControl.MaxRow >= MAX_MARKET_WATCH_TOKENS_PER_MW) Then
                    MessageBox.Show("Maximum Limit of Scrips Cant Be Greater Than  " & MAX_MARKET_WATCH_TOKENS_PER_MW, gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return
                End If
            Else
                If (MAX_MARKET_WATCH_TOKENS_PER_MW = 0 OrElse Me.ctlMarketWatchControl.MaxRow * CDbl(Me.mobjMarketWatchHelper.NoOfLegs) >= MAX_MARKET_WATCH_TOKENS_PER_MW) Then
                    MessageBox.Show("Maximum Limit of Scrips Cant Be Greater Than  " & MAX_MARKET_WATCH_TOKENS_PER_MW, gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return
                End If
            End If
            ' In local mode the row counter goes up whatever AddRow returns; in server mode it
            ' goes up only when AddRow succeeds.
            If gblnMarketWatchLocal Then
                Me.mobjMarketWatchHelper.AddRow(pstrMessage)
                mintMaxRowEver += 1

            Else

                If Me.mobjMarketWatchHelper.AddRow(pstrMessage) Then
                    mintMaxRowEver += 1
                    ' Finds the first ScriptAddControl for leg 0, fills it again, and puts focus
                    ' on the symbol selector that fits its market. If no market is set, the scrip
                    ' bar form gets focus.
                    For lintUtilObjIndx As Integer = 0 To gfrmScripAdd.Controls.Count - 1
                        If gfrmScripAdd.Controls(lintUtilObjIndx).GetType Is GetType(ScriptAddControl) Then
                            If CType(gfrmScripAdd.Controls(lintUtilObjIndx), ScriptAddControl).LegID = 0 Then
                                If (CType(gfrmScripAdd.Controls(lintUtilObjIndx), ScriptAddControl).Market.Trim.Length > 0) Then
                                    CType(gfrmScripAdd.Controls(lintUtilObjIndx), ScriptAddControl).PopulateControls()
                                    If CType(gfrmScripAdd.Controls(lintUtilObjIndx), ScriptAddControl).Market = Constants.General.MKT_EQUITY Then
                                        CType(gfrmScripAdd.Controls(lintUtilObjIndx), ScriptAddControl).ctlEQContractSelector.SetFocusToSymbol()
                                    ElseIf CType(gfrmScripAdd.Controls(lintUtilObjIndx), ScriptAddControl).Market = Constants.General.MKT_SLB Then
                                        CType(gfrmScripAdd.Controls(lintUtilObjIndx), ScriptAddControl).ctlSlbContractSelector.SetFocusToSymbol()
                                    ElseIf CType(gfrmScripAdd.Controls(lintUtilObjIndx), ScriptAddControl).Market = Constants.General.MKT_REPO Then
                                        CType(gfrmScripAdd.Controls(lintUtilObjIndx), ScriptAddControl).ctlRepoContractSelector.SetFocusToSymbol()
                                    Else
                                        CType(gfrmScripAdd.Controls(lintUtilObjIndx), ScriptAddControl).ctlContractSelector.SetFocusToSymbol()
                                    End If
                                Else
                                    gfrmScripAdd.Focus()
                                End If
                                Exit For
                            End If
                        End If
                    Next
                    ' Running the click handler on the current cell updates the form for the row
                    ' that is now selected.
                    Me.ctlMarketWatchControl_GridItemClicked(Me.ctlMarketWatchControl.CurRow, Me.ctlMarketWatchControl.CurCol)
                    Dim lstrCurCon As New StringBuilder

                    ' Builds the current contract text from the row's keys, each followed by "~".
                    ' A first key starting with "-" gives an empty string, and so does a key count
                    ' other than one or two.
                    If (Not Me.ctlMarketWatchControl.MW_Rows_Array(Me.ctlMarketWatchControl.CurRow).KeysTEM(0).StartsWith("-")) Then
                        If (Me.ctlMarketWatchControl.MW_Rows_Array(Me.ctlMarketWatchControl.CurRow).KeysTEM.Length = 2) Then
                            lstrCurCon = lstrCurCon.Append(Me.ctlMarketWatchControl.MW_Rows_Array(Me.ctlMarketWatchControl.CurRow).KeysTEM(0) & "~" & Me.ctlMarketWatchControl.MW_Rows_Array(Me.ctlMarketWatchControl.CurRow).KeysTEM(1) & "~")
                        ElseIf (Me.ctlMarketWatchControl.MW_Rows_Array(Me.ctlMarketWatchControl.CurRow).KeysTEM.Length = 1) Then
                            lstrCurCon = lstrCurCon.Append(Me.ctlMarketWatchControl.MW_Rows_Array(Me.ctlMarketWatchControl.CurRow).KeysTEM(0) & "~")
                        End If
                    End If
                    RaiseEvent OnScriptsAdded(lstrCurCon.ToString())
                End If
            End If
        Else
            MyMessage.Show("Addition Of Scrip Not Allowed.", gstrMyTitle, "Fixed MarketWatch", CustomDialogIcons.Information)

        End If


    End Sub

    ''' <summary>
    ''' Adds a row under the same capacity rule as AddRowToMW, but changes no counter or focus and
    ''' raises no event; the result of AddRow is not used.
    ''' </summary>
    Private Sub AddRowsToMW(ByVal pstrMessage As String)
        If CDbl(Me.mobjMarketWatchHelper.NoOfLegs) = 1 Then
            If MAX_MARKET_WATCH_TOKENS_PER_MW = 0 OrElse Me.ctlMarketWatchControl.MaxRow >= MAX_MARKET_WATCH_TOKENS_PER_MW Then
                MyMessage.Show("Maximum Limit of Scrips Cant Be Greater Than  " & MAX_MARKET_WATCH_TOKENS_PER_MW, gstrMyTitle, Me.Text, CustomDialogIcons.Information)
                Return
            End If
        Else
            If MAX_MARKET_WATCH_TOKENS_PER_MW = 0 OrElse Me.ctlMarketWatchControl.MaxRow * CDbl(Me.mobjMarketWatchHelper.NoOfLegs) >= MAX_MARKET_WATCH_TOKENS_PER_MW Then
                MyMessage.Show("Maximum Limit of Scrips Cant Be Greater Than  " & MAX_MARKET_WATCH_TOKENS_PER_MW, gstrMyTitle, Me.Text, CustomDialogIcons.Information)
                Return
            End If
        End If

        If gblnMarketWatchLocal Then
            Me.mobjMarketWatchHelper.AddRow(pstrMessage)

        Else

            If Me.mobjMarketWatchHelper.AddRow(pstrMessage) Then
            End If
        End If
    End Sub

    ''' <summary>
    ''' Checks the script bar's legs against the rows already in the watch; a duplicate moves the
    ''' selection to that row, otherwise the row data is set.
    ''' </summary>
    Public Sub OnValidationFinished()
        Dim lintCount As Integer

        ' The duplicate check is skipped only when gblnIS_USE is set, the watch has more than one
        ' leg and there is no script bar form.
        If Not (gblnIS_USE AndAlso CDbl(Me.mobjMarketWatchHelper.MaxLegs) > 1 AndAlso gfrmScripAdd Is Nothing) Then
            For lintLegIndex As Integer = 0 To gfrmScripAdd.getctlScript.NumberOfLegs - 1

                ' The key is built in hash order, token^exchange id^market id, from the script
                ' bar's leg values.
                If Me.mobjMarketWatchHelper.MW_Datahash.Contains(gfrmScripAdd.getctlScript.GetToken(lintLegIndex) & "^" & gobjUtilityEMS.GetExchangeId(gfrmScripAdd.getctlScript.GetExchange(lintLegIndex)) & "^" & gobjUtilityEMS.GetMarketId(gfrmScripAdd.getctlScript.GetMarket(lintLegIndex))) Then

                    MyMessage.Show("Scrip " & gfrmScripAdd.getctlScript.GetSymbol(lintLegIndex) & " for Exchange  " & gfrmScripAdd.getctlScript.GetExchange(lintLegIndex) & " is already present in leg " & CStr(lintLegIndex + 1), gstrMyTitle, Me.Text, CustomDialogIcons.Error)
                    lintCount = Me.ctlMarketWatchControl.GetRowPositionOfKey(gfrmScripAdd.getctlScript.GetToken(lintLegIndex) & "^" & gobjUtilityEMS.GetExchangeId(gfrmScripAdd.getctlScript.GetExchange(lintLegIndex)) & "^" & gobjUtilityEMS.GetMarketId(gfrmScripAdd.getctlScript.GetMarket(lintLegIndex)), gfrmScripAdd.getctlScript.NumberOfLegs)
                    Me.ctlMarketWatchControl.OnItemClicked(lintCount, Me.ctlMarketWatchControl.CurCol)
                    gfrmScripAdd.getctlScript.Focus()
                    ' The first duplicate leg found ends the method, so no data is set for this
                    ' add.
                    Exit Sub
                End If
            Next
        End If
        ' RowNo is set to MaxRow before SetData so the data goes into the next new row;
        ' checkForMaxScrips shows its own message when the watch is full.
        gfrmScripAdd.getctlScript.RowNo = ctlMarketWatchControl.MaxRow
        If Not gfrmScripAdd.checkForMaxScrips Then
            gfrmScripAdd.getctlScript.SetData()
        End If
    End Sub

    ''' <summary>
    ''' Adds the received message as a row and logs the raw text, in local mode and server mode
    ''' alike.
    ''' </summary>
    Private Sub OnDataReceived(ByVal pstrMessage As String)
        If gblnMarketWatchLocal Then
            mobjMarketWatchHelper.AddRow(pstrMessage)
            Infrastructure.Logger.WriteLog(pstrMessage)

        Else
            mobjMarketWatchHelper.AddRow(pstrMessage)
            Infrastructure.Logger.WriteLog(pstrMessage)
        End If
    End Sub

    ''' <summary>
    ''' LoadMW is called with the form's mlngMarketWatchId; the steps after it run only when that
    ''' load returns True.
    ''' </summary>
    Public Sub LoadMultiLegMW(ByVal pintMarketWatchId As Integer)
        Try
            If LoadMW(CInt(Me.mlngMarketWatchId)) Then

                ' The Reuters feed menu is shown only on watches with at most one leg.
                If CInt(Me.mobjMarketWatchHelper.MaxLegs) > 1 Then
                    Me.mntAddReutersFeed.Visible = False
                Else
                    Me.mntAddReutersFeed.Visible = True
                End If

                ' The OPEN broadcast is sent only after a load that succeeded, so it lists the
                ' keys of rows that are really loaded.
                SendOpenBroadcastMsg()
                mstrMarketWatchName = Me.MyText

                Try
                    Dim arr As MWColumn()
                    arr = Me.ctlMarketWatchControl.MW_Columns_Array

                    Dim i As Integer = 0
                    While i < arr.Length
                        Dim objColumn As MWColumn
                        objColumn = arr(i)
                        ' Price and quantity columns match on a substring, so a name such as "BEST
                        ' ASK PRICE" also sets the global name. The contract column must match the
                        ' whole name.
                        If UCase(objColumn.Name.Trim).IndexOf("ASK PRICE") > -1 Then
                            gstrSellPriceColNm = "ASK PRICE"

                        End If
                        If UCase(objColumn.Name.Trim).IndexOf("ASK QTY") > -1 Then
                            gstrSellQtyColNm = "ASK QTY"

                        End If
                        If UCase(objColumn.Name.Trim).IndexOf("BID PRICE") > -1 Then
                            gstrBuyPriceColNm = "BID PRICE"

                        End If
                        If UCase(objColumn.Name.Trim).IndexOf("BID QTY") > -1 Then
                            gstrBuyQtyColNm = "BID QTY"

                        End If
                        If UCase(objColumn.Name.Trim) = "CONTRACT" Then
                            gstrSymbolColNm = "CONTRACT"

                        End If


                        i = i + 1
                    End While

                    ' When no CONTRACT column exists, the search column keeps whatever
                    ' gstrSymbolColNm held before.
                    Me.mobjMarketWatchHelper.MW_SearchColumn = gstrSymbolColNm
                Catch ex As Exception


                End Try

                ctlMarketWatchControl.HighlightedDecimal = gintHighlightedDecInMBPMW
                Me.mobjMarketWatchHelper.LoadUserSelectedColors()
                Me.SetMaxBlackRowImageIndex()
            End If
        Catch objEx As Exception
            Infrastructure.Logger.WriteLog("Error in LoadMultilegMW." & objEx.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Loads the market watch rows either through a local controller (local or temporary watch) or
    ''' from the server list service, then applies the result if its first field is the success
    ''' flag.
    ''' </summary>
    Private Function LoadMW(ByVal pintMarketWatchId As Integer) As Boolean
        Dim mLoadMWresultString As String
        Try
            ' The row counter is reset first and set again from the grid only after a load that
            ' succeeds.
            mintMaxRowEver = 0
            If gblnMarketWatchLocal OrElse mblnIsTemporaryMarketWatch Then
                mobjMarketWatchController = New ZALRORO.LocalMarketWatch.MarketWatchController(gobjUtilityLoginDetails.UserId, gobjSQLLiteUserScreenFieldsCon, pintMarketWatchId)
                mLoadMWresultString = Me.GetDataFromLocalDB(mobjMarketWatchController, Nothing)
            Else
                Dim llobjListParams As New ArrayList
                Dim llobjListValues As New ArrayList
                Dim lstrMultiWatchURL As String = URL_LIST_ARBITRAGE_MARKET_WATCH

                mblnLoaded = False


                llobjListParams.Add("marketwatchusid")
                llobjListValues.Add(gobjUtilityLoginDetails.UserLoginId)
                llobjListParams.Add("MWID")
                llobjListValues.Add(pintMarketWatchId.ToString)
                ' MODE=PROXY is sent only when connected over HTTP, the same as the proxy mode in
                ' SendCloseBroadcastMsg.
                If gblnConnectOnHTTP Then
                    llobjListParams.Add("MODE")
                    llobjListValues.Add("PROXY")
                End If
                llobjListParams.Add(gobjUtilityConnParameters.LoginKeyName)
                llobjListValues.Add(gobjUtilityConnParameters.LoginKeyValue)
                llobjListParams.Add(gobjUtilityConnParameters.ThickClientParameter)
                llobjListValues.Add(gobjUtilityConnParameters.ThickClientValue)

                mLoadMWresultString = GetDataFromServer(lstrMultiWatchURL, CType(llobjListParams.ToArray(GetType(String)), String()), CType(llobjListValues.ToArray(GetType(String)), String()), False, Nothing, False, "")

            End If

            ' The result is also kept in mobjRecordHelperExcelMKT for later use; field (0,0) holds
            ' the status and, on failure, field (0,1) holds the message shown.
            Dim lobjResults As New RecordHelper(mLoadMWresultString)
            mobjRecordHelperExcelMKT = lobjResults

            If lobjResults.getField(0, 0) = Constants.General.SUCCESS_FLAG Then
                SetMessage(mLoadMWresultString)
                ' MaxRow is read after SetMessage has handled the result, and the first cell is
                ' then selected.
                Me.mintMaxRowEver = ctlMarketWatchControl.MaxRow
                ctlMarketWatchControl_GridItemClicked(0, 0)
                mblnLoaded = True


                System.Threading.Tasks.Task.Factory.StartNew(
                     Sub()
                     End Sub)
            Else
                MyMessage.Show(lobjResults.getField(0, 1), gstrMyTitle, "Error while loading MarketWatch.", CustomDialogIcons.Information)
            End If
        Catch ex As Exception
            mblnLoaded = False
            ' Any error is wrapped and thrown again; LoadMultiLegMW catches it and logs it.
            Throw New Exception("Error while load MarketWatch : ", ex)
        End Try
        ' Returns mblnLoaded; only the server path clears it before the request, and a success
        ' sets it True.
        Return mblnLoaded
    End Function

    ''' <summary>
    ''' Returns True, after showing a message, when the watch cannot take another scrip; a watch
    ''' with no helper also counts as full.
    ''' </summary>
    Public Function checkForMaxScrips() As Boolean
        Dim lblnIsScripsMaximum As Boolean = False
        If Me.mobjMarketWatchHelper IsNot Nothing AndAlso CDbl(Me.mobjMarketWatchHelper.NoOfLegs) = 1 Then
            ' For a single leg the limit compares rows; otherwise rows times legs. For example 2
            ' legs and 50 rows against a limit of 100 gives True.
            If (MAX_MARKET_WATCH_TOKENS_PER_MW = 0 OrElse Me.ctlMarketWatchControl.MaxRow >= MAX_MARKET_WATCH_TOKENS_PER_MW) Then
                MyMessage.Show("Maximum Limit of Scrips Cant Be Greater Than  " & MAX_MARKET_WATCH_TOKENS_PER_MW, gstrMyTitle, Me.Text, CustomDialogIcons.Information)
                lblnIsScripsMaximum = True

            End If
        ElseIf (Me.mobjMarketWatchHelper Is Nothing OrElse MAX_MARKET_WATCH_TOKENS_PER_MW = 0 OrElse Me.ctlMarketWatchControl.MaxRow * CDbl(Me.mobjMarketWatchHelper.NoOfLegs) >= MAX_MARKET_WATCH_TOKENS_PER_MW) Then
            MyMessage.Show("Maximum Limit of Scrips Cant Be Greater Than  " & MAX_MARKET_WATCH_TOKENS_PER_MW, gstrMyTitle, Me.Text, CustomDialogIcons.Information)
            lblnIsScripsMaximum = True

        End If
        Return lblnIsScripsMaximum
    End Function

#Region "Fields"

#End Region

End Class
