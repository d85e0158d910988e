' Adds instruments to a multi-leg market watch form and answers property queries about the
' selected row. Instruments are either saved locally as token records or posted to the server as
' parallel name/value arrays. AddScriptsToOptionChain and SetData place each instrument in
' mobjSearchedScript so that GetValueArray can read it, and its values line up by position with
' the field names built by GetNamesArray. The grid's row key is split on "^" into token, exchange
' and market parts, which feed GetCurrentScrip and GetValue. Blank rows get negative tokens
' counted down from mlngBlankRowImageIndex, and SetMaxBlackRowImageIndex lowers that index to the
' smallest negative token already on the grid.
Imports Infrastructure

Partial Class frmMultiLegMW
    Inherits GUI.cmpForm
    Implements IBaseForm

    ''' <summary>
    ''' Places the given instruments two per row, so each pair shares a row. Nothing is added when
    ''' the collection is empty. A fixed market watch refuses the whole call before any state
    ''' changes. When the call comes from an alert, checkForMaxScrips is never evaluated because of
    ''' the short-circuit OrElse. Any instrument that was added leads to
    ''' mobjMarketWatchHelper.AddRow being called with the response of the local or server path.
    ''' </summary>
    Public Sub AddScriptsToOptionChain(ByVal e As Search.ISearchEventArgs, Optional ByVal pobjContracts As Utilities.ScriptCollection = Nothing, Optional ByVal pblnScripAddedFromAlert As Boolean = False)
        If mblnISFixedMW Then
            MessageBox.Show("Addition Of Scrips Not Allowed.", "Fixed MarketWatch", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        Dim intRowsAdded As Integer
        Dim lngNewRow As Integer
        Dim lngRowNo As Integer
        Dim lngCurrentRow As Integer
        Dim intLoop As Integer
        Dim blnRowOpen As Boolean
        Dim objScriptColl As Utilities.ScriptCollection
        Dim objMarketWatchToken As ZALRORO.LocalMarketWatch.MarketWatchToken
        Dim alNames As ArrayList = New ArrayList
        Dim alValues As ArrayList = New ArrayList
        Dim objMarketWatchTokens As ZALRORO.LocalMarketWatch.MarketWatchTokensCollection = New ZALRORO.LocalMarketWatch.MarketWatchTokensCollection
        '''''Check if contracts are passed to the function
        If pobjContracts IsNot Nothing Then
            ' An explicit contract collection takes precedence over the script carried by the
            ' search event.
            objScriptColl = pobjContracts
        Else
            objScriptColl = e.Script
        End If
        If objScriptColl.Count > 0 Then
            Dim strMarketWatchTokenId As String = ""
            '''''Start Modifications to add multiple arbitrage tokens


            If gblnMarketWatchLocal OrElse mblnIsTemporaryMarketWatch Then
                ' The local path starts from the grid's current MaxRow, while the server path
                ' continues from mintMaxRowEver, the highest row this form has handed out.
                mobjMWTokenCollection = New ZALRORO.LocalMarketWatch.MarketWatchTokensCollection

                lngCurrentRow = ctlMarketWatchControl.MaxRow
            Else
                lngCurrentRow = Me.mintMaxRowEver
            End If
            For intLoop = 0 To objScriptColl.Count - 1
                ' GetValueArray reads this field rather than taking a parameter, so it must be set
                ' before the value array is built and cleared after each item.
                mobjSearchedScript = objScriptColl.Item(intLoop)


                ' In single-leg mode a duplicate (same Id, exchange and market in MW_Datahash) is
                ' not added. The existing row is selected instead, and the loop moves on without
                ' touching the row counters.
                If CDbl(mobjMarketWatchHelper.MaxLegs) = 1 AndAlso Not mobjSearchedScript Is Nothing AndAlso Me.mobjMarketWatchHelper.MW_Datahash.Contains(mobjSearchedScript.Id & "^" & mobjSearchedScript.ExchangeId & "^" & mobjSearchedScript.MarketId) Then
                    MessageBox.Show("Scrip " & mobjSearchedScript.Symbol & " for Exchange  " & modMDI.gobjUtilityEMS.GetExchangeString(mobjSearchedScript.ExchangeId.ToString) & " is already present in leg 1 ", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    lngRowNo = Me.ctlMarketWatchControl.GetRowPositionOfKey(mobjSearchedScript.Token & "^" & mobjSearchedScript.ExchangeId & "^" & mobjSearchedScript.MarketId, 1)
                    Me.ctlMarketWatchControl.OnItemClicked(lngRowNo, ctlMarketWatchControl.CurCol)
                ElseIf pblnScripAddedFromAlert OrElse checkForMaxScrips() = False Then
                    If gblnMarketWatchLocal OrElse mblnIsTemporaryMarketWatch Then

                        objMarketWatchToken = New ZALRORO.LocalMarketWatch.MarketWatchToken
                        objMarketWatchToken.MarketWatchId = mobjMarketWatchController.MarketWatch.Id
                        ' For local tokens, an option type containing "C" is placed in leg 1 and
                        ' anything else in leg 0. The cast assumes every item here is a
                        ' ContractBase.
                        If CType(mobjSearchedScript, Utilities.ContractBase).OptionType.Contains("C") Then
                            objMarketWatchToken.LegId = 1
                        Else
                            objMarketWatchToken.LegId = 0
                        End If

                        objMarketWatchToken.ExchangeId = mobjSearchedScript.ExchangeId
                        objMarketWatchToken.SegmentId = mobjSearchedScript.MarketId
                        objMarketWatchToken.Token = CInt(mobjSearchedScript.Id)
                        objMarketWatchToken.RowNumber = lngCurrentRow
                        objMarketWatchToken.RowState = ZALRORO.LocalMarketWatch.EnumMarketWatchTokenState.Added

                        objMarketWatchTokens.Add(objMarketWatchToken)
                    Else
                        ' On the server path the field-name suffix grows with each item
                        ' (MWTToken0, MWTToken1, …), while the value side always reports leg 0 and
                        ' the current row number.
                        alNames.AddRange(GetNamesArray(intRowsAdded))
                        alValues.AddRange(GetValueArray(0, , CStr(lngCurrentRow)))
                        intRowsAdded += 1
                    End If

                    ' Row pairing follows the parity of the loop index, not the count of items
                    ' actually added. With three items, indexes 0 and 1 share the first row and
                    ' index 1 closes it. Index 2 opens a second row that is closed after the loop,
                    ' giving lngNewRow = 2. If item 0 is skipped, item 1 still closes a row on its
                    ' own.
                    blnRowOpen = True
                    If intLoop Mod 2 <> 0 Then
                        lngCurrentRow += 1
                        mintMaxRowEver += 1
                        lngNewRow += 1
                        blnRowOpen = False
                    End If
                End If
                mobjSearchedScript = Nothing
            Next
            ' A row holding an unpaired item is still counted as used.
            If blnRowOpen Then
                lngCurrentRow += 1
                mintMaxRowEver += 1
                lngNewRow += 1
            End If
            If gblnMarketWatchLocal OrElse mblnIsTemporaryMarketWatch Then
                ' The new tokens are saved through the controller before the added tokens are read
                ' back for the grid's MaxRow.
                mobjMarketWatchController.MarketWatchTokens.Add(objMarketWatchTokens)
                mobjMarketWatchController.SaveMarketWatchTokens()
                strMarketWatchTokenId = GetAddedTokensForLocal(ctlMarketWatchControl.MaxRow)
                ZALRORO.LocalMarketWatch.MarketWatchToken.AddTokens(gobjSQLLiteUserScreenFieldsCon, mobjMWTokenCollection)
            Else
                ' rowcount carries the number of rows used, not the item count. alNames and
                ' alValues are sent as parallel arrays, so they must grow in step, including the
                ' two blank pairs at the end.
                alNames.Add("rowcount")
                ' The value list already holds twelve entries per item from GetValueArray,
                ' matching the twelve names from GetNamesArray.
                alValues.Add(CStr(lngNewRow))
                alNames.Add("MultiSelect")
                alValues.Add("Y")
                alNames.Add("")
                alValues.Add("")
                alNames.Add("")
                alValues.Add("")
                strMarketWatchTokenId = GetDataFromServer("/AddArbitrageMarketWatchTokens", alNames.ToArray(GetType(String)), alValues.ToArray(GetType(String)), False, Nothing, False, "")
            End If
            ' Both paths hand their response string to the helper, which uses it to create the
            ' grid rows.
            mobjMarketWatchHelper.AddRow(strMarketWatchTokenId)
        End If
    End Sub

    ''' <summary>
    ''' Adds one row that holds every leg, filled either from the searched instrument or left blank.
    ''' It returns True only when a response is present and its first field equals the success flag.
    ''' In that case the row is added through AddRowsToMW. Any exception is rethrown wrapped with a
    ''' fixed message.
    ''' </summary>
    Private Function SetData(Optional ByVal pblnAddBlankRow As Boolean = False) As Boolean
        Try
            Dim blnValid As Boolean = False
            Dim intLegIndex As Integer = 0
            Dim alNames As ArrayList = New ArrayList
            Dim alValues As ArrayList = New ArrayList
            Dim strMarketWatchTokenId As String = ""
            Dim lngRowNo As Integer
            ' The single-leg duplicate check applies only to real instruments, because a blank row
            ' has no searched instrument to compare.
            If pblnAddBlankRow = False AndAlso CDbl(mobjMarketWatchHelper.MaxLegs) = 1 Then
                If Not mobjSearchedScript Is Nothing AndAlso Me.mobjMarketWatchHelper.MW_Datahash.Contains(mobjSearchedScript.Id & "^" & mobjSearchedScript.ExchangeId & "^" & mobjSearchedScript.MarketId) Then
                    MessageBox.Show("Scrip " & mobjSearchedScript.Symbol & " for Exchange  " & modMDI.gobjUtilityEMS.GetExchangeString(mobjSearchedScript.ExchangeId.ToString) & " is already present in leg 1 ", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    lngRowNo = Me.ctlMarketWatchControl.GetRowPositionOfKey(mobjSearchedScript.Token & "^" & mobjSearchedScript.ExchangeId & "^" & mobjSearchedScript.MarketId, 1)
                    Me.ctlMarketWatchControl.OnItemClicked(lngRowNo, ctlMarketWatchControl.CurCol)
                    Return False
                End If
            End If
            If gblnMarketWatchLocal OrElse mblnIsTemporaryMarketWatch Then
                SendInfoOnAddRowFromSearchScript(strMarketWatchTokenId, pblnAddBlankRow)
            Else
                ' Unlike AddScriptsToOptionChain, rowcount here is the number of legs, because one
                ' row carries a name/value block for each leg index 0 to MaxLegs - 1.
                alNames.Add("rowcount")
                alValues.Add(mobjMarketWatchHelper.MaxLegs.ToString)
                For intLegIndex = 0 To mobjMarketWatchHelper.MaxLegs - 1
                    alNames.AddRange(GetNamesArray(intLegIndex))
                    alValues.AddRange(GetValueArray(intLegIndex, pblnAddBlankRow))
                Next
                alNames.Add("")
                alValues.Add("")
                alNames.Add("")
                alValues.Add("")
                strMarketWatchTokenId = GetDataFromServer("/AddArbitrageMarketWatchTokens", alNames.ToArray(GetType(String)), alValues.ToArray(GetType(String)), False, Nothing, False, "")
            End If
            If Not strMarketWatchTokenId Is Nothing Then
                Dim objRecordHelper As RecordSplitter.RecordHelper = New RecordSplitter.RecordHelper(strMarketWatchTokenId)
                ' The response is parsed as records and fields. Only field 0 of record 0 is
                ' checked, and any other value rejects the row without adding it.
                If Not objRecordHelper.getField(0, 0) = Constants.General.SUCCESS_FLAG Then
                    Return False
                End If
                AddRowsToMW(strMarketWatchTokenId)
                Return True
            End If
            Return False
        Catch ex As Exception

            Throw New Exception("Error while Addding Row in ScriptAddMultiLeggedControl ", ex)
        End Try

    End Function
    ''' <summary>
    ''' Builds the twelve field names for one leg, each a fixed prefix followed by the leg number,
    ''' for example "MWTRowNo2". GetValueArray must return values in exactly these positions 0 to
    ''' 11.
    ''' </summary>
    Private Shared Function GetNamesArray(ByVal pintLegId As Integer) As ArrayList
        Dim alNamesList As New ArrayList
        ''""""inserting leg into tooglebutton name""
        alNamesList.Insert(0, "MWTMWID" & pintLegId)
        ''""""inserting leg into ComboExchangeName""
        alNamesList.Insert(1, "MWTSegmentId" & pintLegId)
        ''""""inserting leg into Exchange Id""""
        alNamesList.Insert(2, "MWTEXID" & pintLegId)
        ''""""inserting leg into Token""""
        alNamesList.Insert(3, "MWTToken" & pintLegId)
        ''""""inserting leg into Symbol""""
        alNamesList.Insert(4, "SCSymbol" & pintLegId)
        '""""inserting leg into Series""
        alNamesList.Insert(5, "SCSeries" & pintLegId)
        '""""inserting leg into Instrument Name""
        alNamesList.Insert(6, "NCNInstrumentName" & pintLegId)
        '""""inserting leg into Expiry Date""
        alNamesList.Insert(7, "NCNExpiryDate" & pintLegId)
        '""""inserting leg into StrikePrice""
        alNamesList.Insert(8, "NCNStrikePrice" & pintLegId)
        '""""inserting leg into OptionType""
        alNamesList.Insert(9, "NCNOptionType" & pintLegId)
        '""""inserting leg into RowNumber""
        alNamesList.Insert(10, "MWTRowNo" & pintLegId)
        alNamesList.Insert(11, "MWTLegId" & pintLegId)
        ''""""Returning ArrayList""
        Return alNamesList
    End Function
    ''' <summary>
    ''' Builds the twelve values matching GetNamesArray by position. A blank row leaves every slot
    ''' empty except the market watch id, -1 for segment and exchange, the leg id, and a fresh
    ''' negative token. For example, an index of -3 gives a token of -4. A real instrument fills
    ''' slots 0 to 4 from mobjSearchedScript, which must be set by the caller.
    ''' </summary>
    Private Function GetValueArray(ByVal pintLegId As Integer, Optional ByVal pblnAddBlankRow As Boolean = False, Optional ByVal pstrRowNo As String = Nothing) As ArrayList
        '''Declaration of Objects & Variables
        Dim intLoop As Integer
        Dim alValueList As New ArrayList
        Dim objContract As Utilities.ContractBase
        Dim objSecurity As Utilities.SecurityBase
        '''''Add Values to ArrayList
        If pblnAddBlankRow Then
            For intLoop = 0 To 11
                alValueList.Insert(intLoop, "")
            Next
            alValueList(0) = Me.mlngMarketWatchId.ToString
            alValueList(1) = "-1"
            alValueList(2) = "-1"
            alValueList(11) = pintLegId.ToString
            ' The index is decreased before use, so each blank row gets a distinct negative token
            ' lower than any existing one.
            mlngBlankRowImageIndex -= 1
            alValueList(3) = mlngBlankRowImageIndex.ToString
        Else
            alValueList.Insert(0, Me.mlngMarketWatchId.ToString)
            alValueList.Insert(1, mobjSearchedScript.MarketId.ToString)
            alValueList.Insert(2, mobjSearchedScript.ExchangeId.ToString)
            alValueList.Insert(3, mobjSearchedScript.Id.ToString)
            alValueList.Insert(4, mobjSearchedScript.Symbol.ToString)

            '''''If Market Is not Equity Add Series to the ArrayList
            If mobjSearchedScript.MarketId = Constants.General.MKT_EQUITY_VALUE OrElse mobjSearchedScript.MarketId = Constants.General.MKT_EGR_VALUE Then
                objSecurity = CType(mobjSearchedScript, Utilities.SecurityBase)
                If Not objSecurity.Series Is Nothing Then
                    alValueList.Insert(5, objSecurity.Series.ToString)
                Else
                    alValueList.Insert(5, "")
                End If

                alValueList.Insert(6, "")
                alValueList.Insert(7, "")
                alValueList.Insert(8, "")
                alValueList.Insert(9, "")
            Else
                objContract = CType(mobjSearchedScript, Utilities.ContractBase)
                alValueList.Insert(5, "")
                alValueList.Insert(6, objContract.InstrumentName.ToString)
                alValueList.Insert(7, objContract.ExpiryDate.ToString)
                ' The strike is converted by a market-specific helper rather than sent as stored.
                alValueList.Insert(8, Utilities.UtilitiesHelper.UtilityScript.GetActualStrikePrice(objContract.StrikePrice.ToString, objContract.MarketId))
                alValueList.Insert(9, objContract.OptionType.ToString)
            End If
            ' When the caller gives no row number, the grid's current MaxRow is used.
            If pstrRowNo Is Nothing Then
                alValueList.Insert(10, ctlMarketWatchControl.MaxRow.ToString)
            Else
                alValueList.Insert(10, pstrRowNo)
            End If
            alValueList.Insert(11, pintLegId.ToString)
        End If

        ''''returning arrayList
        Return alValueList
    End Function

#Region "Dynamic Properties of MW"
    ''''GetCurrentScrip is Used to Return the Scrip of the Current Key
    Public Function GetCurrentScrip() As Utilities.IScript
        Dim strCurrentKey As String
        Dim alsplit As String()

        ' The key has the form token^exchange^market. The script is looked up again only when the
        ' key differs from the cached one, so repeated calls on the same row reuse
        ' mobjCurrentScrip.
        strCurrentKey = Me.ctlMarketWatchControl.GetCurrentKey
        If Me.mstrCurrentKey <> strCurrentKey Then
            Me.mstrCurrentKey = strCurrentKey
            alsplit = Me.mstrCurrentKey.Split("^"c)
            Me.mobjCurrentScrip = modMDI.gobjUtilityScript.GetScript(CInt(alsplit(1)), CLng(alsplit(0)), CInt(alsplit(2)))
        End If
        Return Me.mobjCurrentScrip
    End Function

    'Dynamic properties 
    Public Function GetValue(ByVal pstrName As String) As Object Implements IBaseForm.GetValue

        ' Returns a property of the selected row by name, matched case-insensitively after
        ' trimming. EXCHANGE, MARKET and TOKEN come straight from the row key, and the others come
        ' from the selected script. Unknown names, a missing key, or any exception (which is
        ' logged) return Nothing.
        Dim objValue As Object = Nothing
        Dim strSelectedKey As String
        Dim alsplit As String()
        Dim objScript As Utilities.IScript
        Dim objContract As Utilities.ContractBase
        Dim objSecurity As Utilities.SecurityBase
        Dim objBaseScript As Utilities.IScript
        Dim intExchangeSegment As Integer
        Dim objDerivativeTemp As Utilities.ContractBase

        If pstrName.Trim.ToUpper = "Nothing".Trim.ToUpper Then
            Return objValue
        Else
            strSelectedKey = Me.ctlMarketWatchControl.GetCurrentKey
            If strSelectedKey Is Nothing Then Return Nothing

            alsplit = strSelectedKey.Split("^"c)
            Try
                If Not pstrName Is Nothing AndAlso pstrName.Trim.Length > 0 Then
                    Select Case pstrName.Trim.ToUpper
                        Case "EXCHANGE"
                            objValue = alsplit(1)
                        Case "MARKET" ''''''No need for Selected for LHS Marketwatch
                            objValue = alsplit(2)
                        ' Equity and EGR map to their own segment constants. Other markets above
                        ' the equity value get a segment looked up from the contract's instrument
                        ' name. A market id below the equity value leaves the result Nothing.
                        Case "SEGMENT" '"""""Checking is done as currently only Commodity segments are present 
                            If Not strSelectedKey Is Nothing Then
                                objScript = GetCurrentScrip()
                                If Not objScript Is Nothing Then
                                    If objScript.MarketId = Constants.General.MKT_EQUITY_VALUE Then
                                        objValue = Constants.General.SGT_EQUITY_VALUE
                                    ElseIf objScript.MarketId = Constants.General.MKT_EGR_VALUE Then
                                        objValue = Constants.General.SGT_EGR_VALUE
                                    ElseIf objScript.MarketId > Constants.General.MKT_EQUITY_VALUE AndAlso objScript.MarketId <> Constants.General.MKT_EGR_VALUE Then
                                        objContract = CType(objScript, Utilities.ContractBase)
                                        If Not objContract Is Nothing Then
                                            intExchangeSegment = Utilities.UtilitiesHelper.UtilityEMS.GetSegmentIDBasedonInstrument(objContract.InstrumentName, "N", CStr(objScript.ExchangeId))
                                            objValue = intExchangeSegment.ToString()
                                        End If

                                    End If

                                End If
                            End If
                        Case "TOKEN"
                            objValue = alsplit(0)
                        Case "SYMBOL"
                            objBaseScript = Me.GetCurrentScrip()
                            If Not objBaseScript Is Nothing Then
                                objValue = objBaseScript.Symbol
                            End If
                        Case "SERIES"
                            ' CType throws when the selected script is not a SecurityBase. The
                            ' exception is caught below and Nothing is returned. The same holds
                            ' for DERIVATIVEEXPIRY with ContractBase.
                            objSecurity = CType(Me.GetCurrentScrip, Utilities.SecurityBase)
                            If Not objSecurity Is Nothing Then
                                objValue = objSecurity.Series
                            End If
                        Case "DERIVATIVEEXPIRY"
                            objDerivativeTemp = CType(Me.GetCurrentScrip, Utilities.ContractBase)
                            If Not objDerivativeTemp Is Nothing Then
                                objValue = objDerivativeTemp.ExpiryDate
                            End If
                        Case "EXPIRYDATE"
                            If Not strSelectedKey Is Nothing Then
                                objScript = Me.GetCurrentScrip()
                                If Not objScript Is Nothing Then
                                    ' The exact-type comparison means a script whose runtime type
                                    ' derives from ContractBase yields Nothing here, unlike
                                    ' DERIVATIVEEXPIRY, which accepts any castable script.
                                    If objScript.GetType() Is GetType(Utilities.ContractBase) Then
                                        objContract = CType(objScript, Utilities.ContractBase)
                                        If Not objContract Is Nothing Then
                                            objValue = objContract.DisplayExpiryDate
                                        End If
                                    End If
                                End If
                            End If
                        Case "BACKOFFICEID"
                            objValue = gobjUtilityLoginDetails.UserBackOfficeId


                    End Select
                End If
            Catch ex As Exception
                Logger.WriteLog("Error in frmMultiLegMW.GetValue : " & ex.Message)

            End Try
            Return objValue
        End If

    End Function


#End Region


#Region "Context Menu Events"

    Private Sub mntClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mntClose.Click
        Me.Close()
    End Sub
    Private Sub mntHeaderDisplay_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mntHeaderDisplay.Click
        ' The flag is flipped before it is saved, so the stored value is the new state.
        SHOW_HEADER = Not SHOW_HEADER
        ' Header state goes to the SQLite user settings unless both gblnZALROROSelf and gblnZALROROAll are
        ' True. Only then is the SQL store used, and its connection is opened first if it is
        ' missing or closed.
        If gblnZALROROSelf = False OrElse gblnZALROROAll = False Then
            Call UserSettings.OpenTable(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId)
            Call UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.ShowHeader, CStr(SHOW_HEADER))
        Else
            If gobjUserScreenFieldsConn Is Nothing OrElse gobjUserScreenFieldsConn.State = ConnectionState.Closed Then
                Call UserSettingsSQL.OpenTable(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId)
            End If
            Call UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.ShowHeader, CStr(SHOW_HEADER))
        End If
    End Sub
    ''''Function to call when toggle click of row header display
    Public Sub HeaderDisplayHandler(ByVal pblnShowHeader As Boolean)
        ' The menu caption names the action that is not current, and the grid is invalidated and
        ' refilled so the header change shows immediately.
        Me.ctlMarketWatchControl.ShowHeader(pblnShowHeader)
        If pblnShowHeader Then
            Me.mntHeaderDisplay.Text = "Hide Header"
        Else
            Me.mntHeaderDisplay.Text = "Show Header"
        End If
        Me.ctlMarketWatchControl.Invalidate()
        Me.ctlMarketWatchControl.FillData(True)
    End Sub
    ''' <summary>
    ''' Sends the current column layout as "SETCOLUMNS|user|loginKey|61|layout" over the socket.
    ''' NewMsgStructureSent runs only after a send that did not throw. A blank layout is logged and
    ''' nothing is sent.
    ''' </summary>
    Public Sub SendSetColumnsMsg()
        Dim strCommandString As String
        Dim strMsg As String = ""
        Dim objMessageConverter As MessageConverter
        Try
            objMessageConverter = New MessageConverter
            strMsg = objMessageConverter.GetNewMessageStructure
            If strMsg.Trim.Length > 0 Then
                strCommandString = "SETCOLUMNS|" & gobjUtilityLoginDetails.UserId & "|" & gobjUtilityConnParameters.LoginKeyValue & "|61|" & strMsg
                SendMessagesOverSocket(strCommandString)
                objMessageConverter.NewMsgStructureSent()
            Else
                Logger.WriteLog("Columns were blank while setting 61Message.")
            End If
        Catch ex As Exception
            Logger.WriteLog("Error in SendSetColumnMsg : " & ex.Message)
        End Try


    End Sub
    ''' <summary>
    ''' When the first leg has a name, a clicked column such as "Leg1.LTP" sets the search column to
    ''' "Leg1." followed by the symbol column name, so searching uses that leg's symbol.
    ''' </summary>
    Private Sub ctlMarketWatchControl_GridColumnClicked(ByVal ColumnPosition As Integer) Handles ctlMarketWatchControl.GridColumnClicked
        Dim strFirstLegName As String
        If Convert.ToString(Me.mobjMarketWatchHelper.LegNames(0)).Trim <> "" Then

            strFirstLegName = Me.ctlMarketWatchControl.CurColName
            Me.ctlMarketWatchControl.SearchColumn = strFirstLegName.Substring(0, strFirstLegName.IndexOf(".")).Trim & "." & gstrSymbolColNm
        End If
    End Sub
#End Region

    Private Sub mntAddBlankRow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mntAddBlankRow.Click
        ' The result of SetData is ignored here, so a failed add gives no further feedback from
        ' this handler.
        SetData(True)
    End Sub
    Private Sub AddBlankRow()
        SetData(True)
    End Sub

    ''' <summary>
    ''' Scans every leg key of every grid row and lowers mlngBlankRowImageIndex to the smallest
    ''' negative token found, so later blank rows stay below existing ones. A positive token ends
    ''' the scan of that row's keys. Errors are logged, and the index keeps whatever value it had
    ''' reached.
    ''' </summary>
    Private Sub SetMaxBlackRowImageIndex()
        Dim lngRowImageId As Long
        Dim astrLegKeys() As String
        Try
            For lngLoop0 As Integer = 0 To Me.ctlMarketWatchControl.MW_Rows_Array.Length - 1
                astrLegKeys = Me.ctlMarketWatchControl.MW_Rows_Array(lngLoop0).KeysTEM
                For lngLoop1 As Integer = 0 To astrLegKeys.Length - 1
                    lngRowImageId = CLng(Me.GetTokenFromSelectedLegKey(astrLegKeys(lngLoop1)))
                    If lngRowImageId > 0 Then
                        Exit For
                    ElseIf lngRowImageId < 0 AndAlso lngRowImageId < Me.mlngBlankRowImageIndex Then
                        Me.mlngBlankRowImageIndex = lngRowImageId
                    End If
                Next
                astrLegKeys = Nothing
            Next
        Catch ex As Exception
            Logger.WriteLog("Error in SetMaxBlackRowImageIndex : " & ex.Message)
        End Try
    End Sub
    Private Sub OpenMarketWatch()

        ' An invalid contract is reported and no temporary watch is created.
        If GetValue("MARKET") = Constants.General.MKT_SLB_VALUE Then
            CommonDialog.MyMessage.Show("This is not a valid Contract To open derivative Watch.", gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Error)
            Exit Sub
        End If

        ' PopulateScripColl fills mobjScripColl. A temporary market watch titled with the selected
        ' symbol is opened only when that collection has items.
        PopulateScripColl()
        If mobjScripColl IsNot Nothing AndAlso mobjScripColl.Count > 0 Then
            mobjSearchEventArg = New Search.SearchEventArgs(mobjScripColl, Nothing, "")
            '''''mJarketWatch name changed

            mobjTempMW = New TemporaryMW("MarketWatch For Symbol " & GetValue("SYMBOL"), mobjSearchEventArg, "Default", False, False, True)

        End If
    End Sub
End Class
