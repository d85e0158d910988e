' Part of the order list form that checks a scrip against the current filter, answers key-map
' field lookups from the selected list row, and releases batch orders to the server.
' HasScripSelectionChanged reads the shared mstrFilterParam array, where the code uses index 0 for
' exchange, 6 for market, 2 for symbol, 3 for expiry, 4 for strike or tenure, 5 for segment, 7 for
' option or settlement type, and 8 for series. GetValue resolves a field name through the key map,
' reads the matching column of ctlInheritedList, and calls itself to build composite values. The
' release handlers disable the form, make the server call, then re-enable it and restore the
' cursor.
Option Strict Off
Option Explicit On

Imports KeyMaps
Imports Utilities
Imports Constants
Imports Infrastructure

Partial Public Class frmListOrders
    Inherits GUI.cmpForm
    Implements IBaseForm

#Region "Variable declarations"

    'Variables related to Filter

#End Region

    ''' <summary>
    ''' Returns True when the given scrip does not match the filter in mstrFilterParam. Two separate
    ''' If chains run in turn: the first covers exchange and symbol, the second covers market,
    ''' series and contract details. Every branch only ever sets the flag to True, so a True from
    ''' the first chain is never undone by the second. Any exception, including a failed cast of the
    ''' scrip, is logged and the method returns False.
    ''' </summary>
    Private Function HasScripSelectionChanged(ByRef pobjIScrip As IScript) As Boolean

        Dim blnScripSelAltered As Boolean = False
        Dim strMarketStr As String = ""
        Dim strExchangeStr As String = ""
        Dim objSecurityBase As SecurityBase
        Dim strSeries As String = ""

        Dim objScripREPOContract As BSEREPOContract
        Dim objDerContract As ContractBase
        Dim dblStrikePrice As Double

        ' The exchange and market strings are computed only when a scrip is supplied; the
        ' comparisons further down use them even when it is Nothing.
        If Not pobjIScrip Is Nothing Then
            strExchangeStr = gobjUtilityEMS.GetExchangeString(pobjIScrip.ExchangeId)
            strMarketStr = gobjUtilityEMS.GetMarketString(pobjIScrip.MarketId)

            ' The series is read only for NSE equity scrips, because the series check in the
            ' second chain applies only to that combination.
            If strExchangeStr = General.EX_NSE AndAlso strMarketStr = General.MKT_EQUITY Then
                objSecurityBase = pobjIScrip
                If Not objSecurityBase Is Nothing Then
                    strSeries = objSecurityBase.Series
                End If
            End If
        End If

        Try

            ' A blank exchange, market and symbol filter means no filter has been set yet, so any
            ' scrip, including Nothing, counts as a change.
            If String.IsNullOrWhiteSpace(mstrFilterParam(0)) AndAlso _
            String.IsNullOrWhiteSpace(mstrFilterParam(6)) AndAlso _
            String.IsNullOrWhiteSpace(mstrFilterParam(2)) Then

                blnScripSelAltered = True

            ElseIf UCase(mstrFilterParam(0)) = "ALL" AndAlso UCase(mstrFilterParam(6)) = "ALL" AndAlso _
            mstrFilterParam(2).Trim.Length = 0 AndAlso Not pobjIScrip Is Nothing Then
                ' With exchange and market both set to "ALL" and a blank symbol, it counts as a
                ' change only when an actual scrip is passed.
                blnScripSelAltered = True

            ElseIf Not mstrFilterParam(0) Is Nothing AndAlso mstrFilterParam(0).Trim.Length > 0 AndAlso _
           UCase(mstrFilterParam(0)) <> "ALL" AndAlso strExchangeStr <> (mstrFilterParam(0).Trim.ToUpper) Then

                ' A specific exchange filter that differs from the scrip's exchange string is a
                ' change; the comparison upper-cases and trims the filter first.
                blnScripSelAltered = True

            ElseIf Not mstrFilterParam(2) Is Nothing AndAlso mstrFilterParam(2).Trim.Length > 0 AndAlso _
        Not pobjIScrip Is Nothing Then
                ' Each market type compares the symbol filter in its own way, all trimmed and
                ' case-insensitive. Commodities, non-spread derivatives, equity and EGR match
                ' Symbol exactly, while spread contracts match Name instead. Any other market
                ' falls to a substring test.
                If pobjIScrip.MarketId = General.MKT_COMMODITIES_VALUE Then
                    If pobjIScrip.Symbol.Trim.ToUpper <> (mstrFilterParam(2).Trim.ToUpper) Then
                        blnScripSelAltered = True
                    End If
                ElseIf pobjIScrip.MarketId > General.MKT_EQUITY_VALUE AndAlso pobjIScrip.MarketId <> General.MKT_EGR_VALUE AndAlso Not CType(pobjIScrip, ContractBase).IsSpreadContract Then
                    If Not (pobjIScrip.Symbol.Trim.ToUpper() = mstrFilterParam(2).Trim.ToUpper()) Then
                        blnScripSelAltered = True
                    End If
                ElseIf pobjIScrip.MarketId > General.MKT_EQUITY_VALUE AndAlso pobjIScrip.MarketId <> General.MKT_EGR_VALUE AndAlso CType(pobjIScrip, ContractBase).IsSpreadContract AndAlso pobjIScrip.Name.Trim.ToUpper() <> (mstrFilterParam(2).Trim.ToUpper()) Then
                    ' Spread contracts are matched on Name rather than Symbol.
                    blnScripSelAltered = True
                ElseIf (pobjIScrip.MarketId = General.MKT_EQUITY_VALUE OrElse pobjIScrip.MarketId = General.MKT_EGR_VALUE) AndAlso pobjIScrip.Symbol.Trim.ToUpper() <> (mstrFilterParam(2).Trim.ToUpper()) Then
                    blnScripSelAltered = True
                ElseIf pobjIScrip.Symbol.Trim.ToUpper.IndexOf(mstrFilterParam(2).Trim.ToUpper) = -1 Then
                    ' The fallback changes only when the filter text is absent from the symbol;
                    ' for example, symbol "ABCD" with filter "BC" gives IndexOf 1, which means no
                    ' change.
                    blnScripSelAltered = True
                End If

            End If

            ' Second chain, which runs whatever the first one decided. A symbol filter that is
            ' empty but not Nothing, with a scrip that has a symbol, counts as a change.
            If Not mstrFilterParam(2) Is Nothing AndAlso mstrFilterParam(2).Trim.Length = 0 AndAlso _
           Not pobjIScrip Is Nothing AndAlso pobjIScrip.Symbol.Trim.Length > 0 Then

                blnScripSelAltered = True


            ElseIf Not mstrFilterParam(6) Is Nothing AndAlso mstrFilterParam(6).Trim.Length > 0 AndAlso _
                 UCase(mstrFilterParam(6)) <> "ALL" AndAlso strMarketStr.Trim.ToUpper <> (mstrFilterParam(6).Trim.ToUpper) Then

                ' A specific market filter, meaning not blank and not "ALL", that differs from the
                ' scrip's market string is a change.
                blnScripSelAltered = True
            ElseIf Not mstrFilterParam(8) Is Nothing AndAlso Not pobjIScrip Is Nothing AndAlso pobjIScrip.MarketId = General.MKT_EQUITY_VALUE AndAlso _
                   strExchangeStr = General.EX_NSE AndAlso strSeries.Trim <> (mstrFilterParam(8).Trim) Then

                ' The series filter is checked only for NSE equity; if index 8 is Nothing, this
                ' check is skipped entirely.
                blnScripSelAltered = True

            ElseIf Not pobjIScrip Is Nothing AndAlso pobjIScrip.MarketId > General.MKT_EQUITY_VALUE AndAlso pobjIScrip.MarketId <> General.MKT_EGR_VALUE Then

                ' Get the instrument type for the security/contract 
                If pobjIScrip.MarketId = General.MKT_REPO_VALUE Then

                    ' REPO contracts are checked on expiry, segment, tenure and settlement type.
                    ' These four checks are independent, so any single mismatch sets the flag.
                    objScripREPOContract = pobjIScrip

                    If Not mstrFilterParam(3) Is Nothing AndAlso mstrFilterParam(3).Trim.Length > 0 AndAlso _
                        objScripREPOContract.DisplayExpiryDate.Trim.ToUpper <> (mstrFilterParam(3).Trim.ToUpper) Then
                        blnScripSelAltered = True
                    End If
                    ' The segment is derived from the instrument name through
                    ' GetSegmentIDBasedonInstrument with the "N" argument, turned into a segment
                    ' string, and compared unless the filter is "ALL".
                    If Not mstrFilterParam(5) Is Nothing AndAlso mstrFilterParam(5).Trim.Length > 0 AndAlso _
                        UCase(mstrFilterParam(5)) <> "ALL" AndAlso _
                        gobjUtilityEMS.GetSegmentString(gobjUtilityEMS.GetSegmentIDBasedonInstrument(objScripREPOContract.InstrumentName, _
                                                                              "N", pobjIScrip.ExchangeId)).ToString.Trim.ToUpper <> (mstrFilterParam(5).Trim.ToUpper) Then
                        blnScripSelAltered = True
                    End If

                    If Not mstrFilterParam(4) Is Nothing AndAlso mstrFilterParam(4).Trim.Length > 0 AndAlso _
                            IsNumeric(mstrFilterParam(4)) Then
                        ' IsNumeric guards CDec. With Option Strict Off, the tenure text is
                        ' compared as a number, so tenure 7 and filter "7.0" count as equal.
                        If Not objScripREPOContract.RepoTenure.ToString.Trim.ToUpper = CDec(mstrFilterParam(4).Trim.ToUpper()) Then
                            blnScripSelAltered = True
                        End If
                    End If

                    ' Only the first character of the settlement type matters: the filter must
                    ' start with it, and a blank settlement type skips the check.
                    If Not mstrFilterParam(7) Is Nothing AndAlso mstrFilterParam(7).Trim.Length > 0 AndAlso _
                        Not String.IsNullOrWhiteSpace(objScripREPOContract.SettlementType) AndAlso Not _
                                          mstrFilterParam(7).Trim.StartsWith(objScripREPOContract.SettlementType.ToCharArray()(0)) Then
                        blnScripSelAltered = True
                    End If
                Else
                    ' Every other derivative contract goes through the same four checks, with
                    ' strike price taking the place of tenure.
                    objDerContract = pobjIScrip

                    'Getting Expiry date and comparing it with filter values
                    If Not mstrFilterParam(3) Is Nothing AndAlso mstrFilterParam(3).Trim.Length > 0 AndAlso _
                    objDerContract.DisplayExpiryDate.Trim.ToUpper <> (mstrFilterParam(3).Trim.ToUpper) Then
                        blnScripSelAltered = True
                    End If

                    'Getting Segment or derivative type like Future or Option(CE, PE etc) and comparing it with filter values
                    If Not mstrFilterParam(5) Is Nothing AndAlso mstrFilterParam(5).Trim.Length > 0 AndAlso _
                        UCase(mstrFilterParam(5)) <> "ALL" AndAlso _
                        gobjUtilityEMS.GetSegmentString(gobjUtilityEMS.GetSegmentIDBasedonInstrument(objDerContract.InstrumentName, _
                                                                              "N", objDerContract.ExchangeId)).ToString.Trim.ToUpper <> (mstrFilterParam(5).Trim.ToUpper) Then
                        blnScripSelAltered = True
                    End If
                    If Not mstrFilterParam(4) Is Nothing AndAlso mstrFilterParam(4).Trim.Length > 0 AndAlso _
                  IsNumeric(mstrFilterParam(4)) Then
                        ' The strike is taken as a Double and compared numerically with the
                        ' decimal filter, so a strike of 100 matches the filter "100.00".
                        dblStrikePrice = objDerContract.DisplayStrikePrice

                        If dblStrikePrice.ToString.Trim.ToUpper <> CDec(mstrFilterParam(4).Trim.ToUpper()) Then
                            blnScripSelAltered = True
                        End If
                    End If

                    'Getting Option type from contract  and comparing it with filter values
                    If Not mstrFilterParam(7) Is Nothing AndAlso mstrFilterParam(7).Trim.Length > 0 AndAlso _
                       Not String.IsNullOrWhiteSpace(objDerContract.OptionType) AndAlso Not mstrFilterParam(7).Trim.StartsWith(objDerContract.OptionType.ToCharArray()(0)) Then
                        ' The option type is matched by its first character; for example,
                        ' OptionType "CE" matches the filters "C" and "CALL" and leaves the flag
                        ' unchanged.
                        blnScripSelAltered = True
                    End If
                End If
            End If

            Return blnScripSelAltered

        Catch objExp As Exception
            ' After logging, control falls through to Return False, so a failed comparison counts
            ' as an unchanged selection.
            Logger.WriteLog("Error in HasScripSelectionChanged in OrderBook " & objExp.Message)
        End Try

        Return False

    End Function

#Region " Overridden Function Definitions "

    ''' <summary>
    ''' 'Returned Values of Abstract finction defined in Form Base 
    ''' </summary>
    ''' <param name="pstrName">Name of Field</param>
    ''' <returns>Value of a field as can be seen on the screen</returns>
    ''' <remarks></remarks>
    Public Overloads Function GetValue(ByVal pstrName As String) As Object Implements IBaseForm.GetValue

        Dim vRetValue As Object = Nothing
        Dim strKey As String = ""
        Dim objColumnMapValue As FormColumnMap
        Dim blnIsColumn As Boolean = False

        Try

            ' A Nothing or blank field name returns Nothing without touching the list.
            If Not pstrName Is Nothing AndAlso pstrName.Trim().Length > 0 Then

                ' Without a key-map controller, blnIsColumn stays False and the method returns
                ' Nothing.
                If Not gobjKeyMapController Is Nothing Then

                    ' A field with a map entry is read from its ActualColumnName, and a blank
                    ' actual name yields no value. A field without an entry is used directly as
                    ' the column key.
                    objColumnMapValue = MyBase.GetValue(pstrName, "")

                    If Not objColumnMapValue Is Nothing Then
                        strKey = objColumnMapValue.ActualColumnName 'Contains actual value of the column name

                        If strKey.Trim.Length > 0 Then
                            blnIsColumn = True
                        End If
                    Else
                        strKey = pstrName
                        blnIsColumn = True
                    End If

                End If

                If blnIsColumn Then

                    ' Dispatch uses the requested field name, while strKey decides which column of
                    ' the selected row is read.
                    Select Case pstrName.Trim().ToUpper()

                        Case KeyMapConstants.EXCHANGE.ToUpper()
                            Dim strExchString As String = ctlInheritedList.GetSelectedValue(strKey)
                            ' The exchange text shown in the row is turned into an exchange id.
                            vRetValue = gobjUtilityEMS.GetExchangeId(strExchString)

                        Case KeyMapConstants.MARKET.ToUpper()
                            ' The market is first read using the field name itself. When that is
                            ' empty, it is derived from the segment id together with the "Inst
                            ' Type" column.
                            Dim strMarketString As String = ctlInheritedList.GetSelectedValue(pstrName)
                            If Not String.IsNullOrEmpty(strMarketString) Then
                                vRetValue = gobjUtilityEMS.GetMarketId(strMarketString)
                            Else
                                Dim strSegmentString As String = ctlInheritedList.GetSelectedValue(strKey)
                                ' The same variable is reused to hold the segment id that
                                ' GetSegmentId returns.
                                strSegmentString = gobjUtilityEMS.GetSegmentId(strSegmentString)
                                If Not String.IsNullOrWhiteSpace(strSegmentString) Then
                                    Dim strInstType As String = ctlInheritedList.GetSelectedValue("Inst Type")
                                    vRetValue = CStr(gobjUtilityEMS.GetMarketIDBasedOnSegmentNInstrumentName(strSegmentString, strInstType))
                                End If
                            End If

                        Case KeyMapConstants.SEGMENT.ToUpper()
                            Dim strSegmentString As String = ctlInheritedList.GetSelectedValue(strKey)
                            vRetValue = gobjUtilityEMS.GetSegmentId(strSegmentString)

                        Case KeyMapConstants.TOKEN.ToUpper()
                            Dim strToken As String = ctlInheritedList.GetSelectedValue(strKey)
                            vRetValue = strToken

                        Case "SYMBOL"
                            Try
                                ' For derivative markets, meaning above equity and not EGR, the
                                ' symbol comes from the script looked up by exchange, token and
                                ' market, each fetched through a recursive GetValue. The
                                ' String-to-number comparison relies on Option Strict Off. Any
                                ' failure falls back to the column text.
                                Dim intMarket As String = GetValue(KeyMapConstants.MARKET)
                                If intMarket > General.MKT_EQUITY_VALUE AndAlso intMarket <> General.MKT_EGR_VALUE Then
                                    Dim objScrip As IScript
                                    objScrip = gobjUtilityScript.GetScript(GetValue(KeyMapConstants.EXCHANGE), GetValue(KeyMapConstants.TOKEN), GetValue(KeyMapConstants.MARKET))

                                    If Not objScrip Is Nothing Then
                                        vRetValue = objScrip.Symbol
                                    End If
                                Else
                                    vRetValue = ctlInheritedList.GetSelectedValue(strKey)
                                End If
                            Catch objInnerExp As Exception
                                vRetValue = ctlInheritedList.GetSelectedValue(strKey)
                            End Try

                        ' The key is built only when token, exchange and market are all non-blank;
                        ' for example, token 101, exchange 1 and market 2 give "101^1^2".
                        ' Otherwise it stays Nothing.
                        Case KeyMapConstants.KEY
                            Dim strToken As String = GetValue(KeyMapConstants.TOKEN)
                            Dim strExchange As String = GetValue(KeyMapConstants.EXCHANGE)
                            Dim strMrkt As String = GetValue(KeyMapConstants.MARKET)
                            If strToken IsNot Nothing AndAlso strToken.Trim.Length > 0 AndAlso
                                    strExchange IsNot Nothing AndAlso strExchange.Trim.Length > 0 AndAlso
                                    strMrkt IsNot Nothing AndAlso strMrkt.Trim.Length > 0 Then
                                vRetValue = strToken & "^" & strExchange & "^" & strMrkt
                            End If

                        Case KeyMapConstants.TOTALQTY
                            ' The totals return 0 for an empty list and the running total when
                            ' their column index is non-negative. If the column is absent, they
                            ' return an empty string instead of a number.
                            vRetValue = 0
                            If ctlInheritedList.GetItemCount() > 0 Then
                                If mintTotaQtyIndex >= 0 Then
                                    vRetValue = mlngTotalQty
                                Else
                                    vRetValue = ""
                                End If
                            End If

                        Case KeyMapConstants.TOTALPENDINGQTY
                            vRetValue = 0
                            If ctlInheritedList.GetItemCount() > 0 Then
                                If mintTotalPenQtyColIndx >= 0 Then
                                    vRetValue = mlngTotalPendingQty
                                Else
                                    vRetValue = ""
                                End If
                            End If

                        Case KeyMapConstants.TOTALVALUE
                            vRetValue = 0
                            If ctlInheritedList.GetItemCount() > 0 Then
                                If mintTotalValueIndex >= 0 Then
                                    vRetValue = mdmlTotalOrderValue
                                Else
                                    vRetValue = ""
                                End If
                            End If

                        Case Else
                            ' Any other field is read from the selected row's mapped column.
                            vRetValue = ctlInheritedList.GetSelectedValue(strKey)

                    End Select

                End If

            End If

        Catch ex As Exception
            ' Errors are logged, and whatever vRetValue held at that point is returned.
            Logger.WriteLog("Error in frmListOrders.GetValue : " & ex.Message)
        End Try

        Return vRetValue

    End Function

#End Region

    Private Sub btnRelease_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRelease.Click

        ' Six slots are allocated for the parameters, but only the first two, the order ids and
        ' the bulk mode, are filled.
        Dim arrStrParam(5) As String
        Dim arrStrValue(5) As String

        Dim lvItem As ListViewItem = Nothing
        Dim strServerResponse As String
        Dim strServerResponseArray() As String
        Dim intCount As Integer
        Dim slctedIndcs As IList
        Dim shIndxTypeOrd As Int16

        ' In checkbox mode the count and first row come from the checked items, but the rows later
        ' scanned for order type are always the selected items.
        If ctlInheritedList.CheckBoxes = True Then
            intCount = ctlInheritedList.CheckedItems.Count
            If ctlInheritedList.CheckedItems.Count > 0 Then
                lvItem = CType(ctlInheritedList.CheckedItems(0), ListViewItem)
            End If
            slctedIndcs = ctlInheritedList.SelectedItems
        Else
            intCount = ctlInheritedList.SelectedItems.Count
            If ctlInheritedList.SelectedItems.Count > 0 Then
                lvItem = CType(ctlInheritedList.SelectedItems(0), ListViewItem)
            End If
            slctedIndcs = ctlInheritedList.SelectedItems
        End If


        If ctlInheritedList.CheckBoxes = True Then
            intCount = ctlInheritedList.CheckedItems.Count
            If ctlInheritedList.CheckedItems.Count > 0 Then
                lvItem = CType(ctlInheritedList.CheckedItems(0), ListViewItem)
            End If
            slctedIndcs = ctlInheritedList.SelectedItems
        Else
            intCount = ctlInheritedList.SelectedItems.Count
            If ctlInheritedList.SelectedItems.Count > 0 Then
                lvItem = CType(ctlInheritedList.SelectedItems(0), ListViewItem)
            End If
            slctedIndcs = ctlInheritedList.SelectedItems
        End If


        ' The List cannot recognize disabled green colored check boxes.
        ' Unless and until they are selected as done above (related to selected items...) 

        Me.Cursor = Cursors.WaitCursor
        'This is done as when we click on a value in listview, only disabled check boxes are checked (not selected...)
        If intCount = 0 Then
            ' With nothing selected or checked, the user is warned and the handler stops before
            ' any server call.
            MessageBox_Show(Me, "Select Order to Release", gstrMyTitle, Me.Text, MessageBoxIcon.Warning)
            Me.Cursor = Cursors.Default
            Exit Sub
        Else
            ' A first row whose first cell is blank is treated as holding no order.
            If lvItem.SubItems(0).Text.Trim = "" Then
                MessageBox_Show(Me, "There is no Order to Release", gstrMyTitle, Me.Text, MessageBoxIcon.Warning)
                Me.Cursor = Cursors.Default
                Exit Sub
            End If

            'BulkOrder_Allow_Partial_Upload -- The following code should not be commented
            Dim strQtnMsg As String = "Are you Sure you want to Release selected Orders?"
            Dim strTypeOfOrd As String = ""
            shIndxTypeOrd = -999
            ' The batch-type check runs only when GetColumnIndex returns something other than
            ' -999.
            shIndxTypeOrd = ctlInheritedList.GetColumnIndex("TypeOfOrder")
            If Not shIndxTypeOrd = -999 Then
                Dim intCntNonBulk As Integer = 0
                Dim intBulkCnt As Integer = 0
                Dim obliSelectedItems As ListViewItem

                ' Despite the names, intCntNonBulk counts rows whose type is "Batch" and
                ' intBulkCnt counts all the others. If no Batch rows are present, the release
                ' stops. If the rows are mixed, the confirmation text warns that only Batch orders
                ' go.
                For Each obliSelectedItems In slctedIndcs
                    strTypeOfOrd = obliSelectedItems.SubItems(shIndxTypeOrd).Text.Trim
                    If Not "Batch" = strTypeOfOrd Then
                        intBulkCnt = intBulkCnt + 1
                    Else
                        intCntNonBulk = intCntNonBulk + 1
                    End If
                Next
                If intCntNonBulk > 0 Then
                    If intBulkCnt > 0 Then
                        strQtnMsg = "Orders selected also have other than Batch Orders, only Batch Orders will be released. Do You want To Continue? "
                    End If
                Else
                    MessageBox_Show(Me, "Kindly make sure that selected orders has Batch Orders", gstrMyTitle, Me.Text, MessageBoxIcon.Information)
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End If
            End If
            ' Only Yes proceeds; No and Cancel just restore the cursor.
            If MessageBox_Show(Me, strQtnMsg, gstrMyTitle, Me.Text, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Information) = Windows.Forms.DialogResult.Yes Then
                arrStrParam(0) = Constants.Orders.OE_ID
                ' The order ids come from SelectedNodes(False), and the bulk-order mode is set to
                ' release.
                arrStrValue(0) = SelectedNodes(False)

                arrStrParam(1) = Constants.OrderConstants.PARAMBULKORDERMODE
                arrStrValue(1) = Constants.OrderConstants.PARAMBULKORDERMODERELEASE

                Try
                    'Manual release is allowed in the List Orders Screen (individual row or If several rows are selected using shif/control keys...)
                    EnabledDisable(False)

                    ' A single row uses a synchronous call whose reply is split on '|': field 0 is
                    ' the success flag and field 1 is the message. On success, the row at the
                    ' checked or selected index is removed and the record count decremented.
                    ' Several rows go through GetDataByCallingServlet tagged "RELEASEALL".
                    If intCount = 1 Then
                        strServerResponse = GetDataFromServer(Constants.OrderConstants.URL_UPLOAD_BULK_ORDERS, arrStrParam, arrStrValue, False, Nothing, False, "")
                        strServerResponseArray = strServerResponse.Split("|"c)

                        If Not strServerResponseArray(0) = Constants.General.SUCCESS_FLAG Then
                            MessageBox_Show(Me, strServerResponseArray(1).ToString, gstrMyTitle, Me.Text, MessageBoxIcon.Warning)
                        Else
                            ctlInheritedList.DecrementRecordCount()
                            ctlInheritedList.RemoveObjectAt(If(ctlInheritedList.CheckBoxes, ctlInheritedList.CheckedIndices(0), ctlInheritedList.SelectedIndices(0)))
                        End If
                    Else
                        GetDataByCallingServlet(Constants.OrderConstants.URL_UPLOAD_BULK_ORDERS, arrStrParam, arrStrValue, False, "RELEASEALL", "")
                    End If

                Catch objExp As Exception
                    Logger.WriteLog("Exception " & objExp.Message)
                End Try

                ' The controls are re-enabled whether the call succeeded or threw, because the
                ' exception is caught above.
                EnabledDisable(True)
                Me.Cursor = Cursors.Default
            Else
                Me.Cursor = Cursors.Default
            End If
        End If
    End Sub

    ''' <summary>
    ''' Releases every order after confirmation, passing True to SelectedNodes instead of False, and
    ''' goes through the same "RELEASEALL" servlet path as a multi-row release.
    ''' </summary>
    Private Sub btnReleaseAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReleaseAll.Click

        Dim arrStrParam(5) As String
        Dim arrStrValue(5) As String

        ' An empty list only shows a message; no server call is made.
        If ctlInheritedList.GetItemCount() = 0 Then
            MessageBox_Show(Me, "There are no orders to Release", gstrMyTitle, Me.Text, MessageBoxIcon.Information)
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

        Me.Cursor = Cursors.WaitCursor

        If MessageBox_Show(Me, "Are you Sure you want to Release All Orders?", gstrMyTitle, Me.Text, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Information) = Windows.Forms.DialogResult.Yes Then


            arrStrParam(0) = Constants.Orders.OE_ID
            arrStrValue(0) = SelectedNodes(True)

            arrStrParam(1) = Constants.OrderConstants.PARAMBULKORDERMODE
            arrStrValue(1) = Constants.OrderConstants.PARAMBULKORDERMODERELEASE

            Try

                ' The form stays disabled for the whole server call and is re-enabled below, even
                ' if the call throws.
                EnabledDisable(False)
                GetDataByCallingServlet(Constants.OrderConstants.URL_UPLOAD_BULK_ORDERS, arrStrParam, arrStrValue, False, "RELEASEALL", "")

            Catch objExp As Exception
                Logger.WriteLog("Exception " & objExp.Message)
            End Try

            EnabledDisable(True)
            Me.Cursor = Cursors.Default

        Else
            Me.Cursor = Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' Counts the rows whose first cell is not blank; for example, three rows with one blank give
    ''' "Tot. No. of Orders = 2". It returns an empty string when there are no such rows.
    ''' </summary>
    Private Function GetListDetails() As String
        Dim strTotOrders As String = ""
        Dim intCount As Integer = 0
        Dim lvSltItem As ListViewItem
        For Each lvSltItem In ctlInheritedList.Items
            If lvSltItem.SubItems(0).Text.Trim.Length > 0 Then
                intCount = intCount + 1
            End If
        Next
        If intCount > 0 Then
            strTotOrders = "Tot. No. of Orders = " & intCount
        End If
        Return strTotOrders
    End Function

End Class
