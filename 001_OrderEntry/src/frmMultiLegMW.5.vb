' Fills and queries a multi-leg market watch grid on this form. ShowListViewColumns turns loaded
' records into grid rows whose first cell holds a pipe-delimited key laid out as ||instrument
' type||token||exchange, and the shared key parsers and Exists rely on that same layout. The
' price, LTP and quantity getters build a column name from an optional leg name, exchange prefix
' and base name, resolve it to a column index, and read the cell at the current row or at a keyed
' row, returning "0" when either is absent. Activation marks this form as the global active market
' watch, rearranges the scrip-add window and starts two shared timers, which open the broadcast
' feed for the active window and close it for the other open ones.
Imports GUI.clsMessageCollector
Imports Constant
Imports MultiLegMW
Imports System.Threading

Partial Public Class frmMultiLegMW
    Inherits GUI.cmpForm

    ' -=== NEW CODE: On: 07-Apr-2011 === BEGIN
    ' -=== NEW CODE === END

#Region "Follow Trace"
#End Region

    ''' <summary>
    ''' Converts each loaded record from index 6 onward into grid row (index minus 6), so record 6
    ''' becomes row 0 and the first six records are skipped. For each record it derives the
    ''' instrument type, builds the row key, appends the security to mstrSecurities and fills the
    ''' cell array. Cell 0 gets the key, while cells 1 onward copy the record fields with the
    ''' column's declared data type.
    ''' </summary>
    Public Sub ShowListViewColumns()
        Dim strZALVITRO_Token As String = ""
        Dim strExchange As String
        Dim strInstType As String
        Dim strSegmentId As String
        Dim strKey As String
        Dim intPointer As Integer = 6
        Dim intRows As Integer
        Dim intColumns As Integer
        Dim intstartPosn As Int32 = mobjRecordHelper.numberOfRecords() - 1

        For intRows = intPointer To intstartPosn
            strKey = ""
            ' Instrument type starts at 1 and changes only when the Inst Type column is non-blank
            ' and maps to one of the segments below.
            strInstType = "1"
            For intColumns = 0 To mintNumberOfColumns - 1

                If UCase(mobjMWColumns(intColumns).Name) = "INST TYPE" Then
                    If mobjRecordHelper.getField(intRows, intColumns).Trim.Length > 0 Then
                        strSegmentId = CStr(Utilities.UtilitiesHelper.UtilityEMS.GetSegmentIDBasedonInstrument(mobjRecordHelper.getField(intRows, intColumns).ToString(), "N", ""))
                        ' Segments 4, 5 and 6 map to type 3, and segments 2 and 3 map to type 2;
                        ' any other segment leaves type 1. The string segment ID is compared to
                        ' the numbers through implicit conversion.
                        If (strSegmentId = 4.0) Or (strSegmentId = 5.0) Or (strSegmentId = 6.0) Then
                            strInstType = CStr(3)
                        ElseIf (strSegmentId = 2.0) Or (strSegmentId = 3.0) Then
                            strInstType = CStr(2)
                        End If
                    End If
                End If

                ' -=== NEW CODE: On: 01-Jun-2011 === BEGIN
                If mlngMarketWatchType = MarketWatchTemplateType.CALL_AND_TRADE Then
                    ' In CALL_AND_TRADE the key is the bare token, and no exchange is added.
                    If UCase(mobjMWColumns(intColumns).Name) = "TOKEN" Then
                        strKey = mobjRecordHelper.getField(intRows, intColumns)
                        strZALVITRO_Token = mobjRecordHelper.getField(intRows, intColumns)
                    End If
                Else
                    ' The token is prepended and the exchange appended, so the result is
                    ' token||exchange whichever column comes first. Token 123 then exchange 1
                    ' gives 123| and then 123||1; exchange first gives |1 and then 123||1.
                    If UCase(mobjMWColumns(intColumns).Name) = "TOKEN" Then
                        strKey = mobjRecordHelper.getField(intRows, intColumns) + "|" + strKey
                        strZALVITRO_Token = mobjRecordHelper.getField(intRows, intColumns)
                    ElseIf UCase(mobjMWColumns(intColumns).Name) = "EXCHANGE" Then
                        strKey = strKey + "|" + mobjRecordHelper.getField(intRows, intColumns)
                        ' The raw exchange code has already gone into the key. The field is then
                        ' replaced by its display string, so later reads of this record field see
                        ' the name, not the code.
                        mobjRecordHelper.setField(intRows, intColumns, gobjUtilityEMS.GetExchangeString(mobjRecordHelper.getField(intRows, intColumns)))
                    End If
                End If
                ' -=== NEW CODE === END
            Next
            ' Example: type 2, token 123 and exchange 1 give ||2||123||1. Splitting on | yields
            ' seven parts, with the type at index 2, the token at 4 and the exchange at 6, which
            ' are the indexes GetMarket, getToken and GetExchangeString read.
            strKey = "||" + strInstType + "||" + strKey
            If mlngMarketWatchType = MarketWatchTemplateType.CALL_AND_TRADE Then
                ' CALL_AND_TRADE rows register the token twice, under exchanges 1 and 2; token 123
                ' with type 2 appends 123^1^2~123^2^2~.
                mstrSecurities = mstrSecurities + strZALVITRO_Token + "^1^" + strInstType + "~" + strZALVITRO_Token + "^2^" + strInstType + "~"
            Else
                ' Other rows register token^exchange^type~, taking the exchange from index 6 of
                ' the key; the key above appends 123^1^2~.
                Dim arrStr As String() = strKey.Split("|"c)
                strExchange = arrStr(6)
                mstrSecurities = mstrSecurities + strZALVITRO_Token + "^" + strExchange + "^" + strInstType + "~"
            End If

            mobjMWRows(intRows - 6) = New MWRow()
            Dim objCellData(mobjMWColumns.Length - 1) As MWData
            mobjCelldata(intRows - 6) = objCellData

            ' Cell 0 takes the key instead of the record's own column-0 value, using the same
            ' layout that Exists rebuilds for lookups.
            mobjCelldata(intRows - 6)(0) = New MWData(strKey, MultiLegMW.Constant.GridConstants.DataType.CHAR)
            For i As Int32 = 1 To mintNumberOfColumns - 1
                ' Currency, number and float columns keep their type; every other column type is
                ' stored as CHAR.
                If mobjMWColumns(i).Type = MultiLegMW.Constant.GridConstants.DataType.CurrencyType Then
                    mobjCelldata(intRows - 6)(i) = New MWData(mobjRecordHelper.getField(intRows, i), MultiLegMW.Constant.GridConstants.DataType.CurrencyType)
                ElseIf mobjMWColumns(i).Type = MultiLegMW.Constant.GridConstants.DataType.NumberType Then
                    mobjCelldata(intRows - 6)(i) = New MWData(mobjRecordHelper.getField(intRows, i), MultiLegMW.Constant.GridConstants.DataType.NumberType)
                ElseIf mobjMWColumns(i).Type = MultiLegMW.Constant.GridConstants.DataType.Float Then
                    mobjCelldata(intRows - 6)(i) = New MWData(mobjRecordHelper.getField(intRows, i), MultiLegMW.Constant.GridConstants.DataType.Float)
                Else
                    mobjCelldata(intRows - 6)(i) = New MWData(mobjRecordHelper.getField(intRows, i), MultiLegMW.Constant.GridConstants.DataType.CHAR)
                End If
            Next
        Next
    End Sub

    ' -=== NEW CODE: On: 07-Apr-2011 === BEGIN
    Public Shared Function GetMarket(ByVal pstrKey As String) As String
        ' Returns part 2 of a row key, the instrument-type slot: ||2||123||1 gives 2. A blank or
        ' whitespace key gives an empty string.
        Dim strMarket As String = ""

        If pstrKey.Trim.Length > 0 Then
            strMarket = pstrKey.Split("|"c)(2)
        End If

        Return strMarket
    End Function

    Public Shared Function getToken(ByVal pstrKey As String) As String
        ' Returns part 4 of the key, the token: ||2||123||1 gives 123. CALL_AND_TRADE keys such as
        ' ||2||123 also work here, since they still have five parts.
        Dim strToken As String = ""

        If pstrKey.Trim.Length > 0 Then
            strToken = pstrKey.Split("|"c)(4)
        End If

        Return strToken
    End Function

    Public Shared Function GetExchangeString(ByVal pstrKey As String) As String
        ' Reads part 6, the exchange code, as an Integer and passes it back as text to the
        ' utility's display-string lookup. The key must have a numeric part 6, which
        ' CALL_AND_TRADE keys do not carry. A blank key returns an empty string.
        Dim intExchange As Integer

        If pstrKey.Trim.Length > 0 Then
            intExchange = pstrKey.Split("|"c)(6)
            Return gobjUtilityEMS.GetExchangeString(intExchange.ToString())
        Else
            Return ""
        End If

    End Function
    ' -=== NEW CODE === END

    Public Function Exists(ByVal pintToken As Integer, ByVal pintExchange As Integer, ByVal pintMarket As Integer) As Boolean
        ' Rebuilds the key in the layout ShowListViewColumns uses, either
        ' ||market||token||exchange or, in CALL_AND_TRADE, ||market||token. Token 123, exchange 1
        ' and market 2 give ||2||123||1. It returns True only when the grid reports a row position
        ' other than -1.
        Dim strKey As String = ""
        Dim lngRowPosition As Integer

        If mlngMarketWatchType = MarketWatchTemplateType.CALL_AND_TRADE Then
            strKey = CStr(pintToken)
        Else
            strKey = CStr(pintToken) & "||" & CStr(pintExchange)
        End If

        strKey = "||" & pintMarket & "||" & strKey

        lngRowPosition = ctlMarketWatchControl.GetRowPositionOfKey(strKey, 1)

        If (lngRowPosition = -1) Then
            Return False
        Else
            Return True
        End If
    End Function

    Public Function GetValueFromColumnName(ByVal pstrColumnName As String, ByVal pstrKey As String) As String
        ' Returns the cell text for the keyed row and named column. It returns Nothing when the
        ' row is missing, or when the column and every fallback name are missing.
        Dim lngRowNumber As Integer = -1
        Dim lngColumnId As Integer = -1
        Dim strOriginalColumnName As String

        lngRowNumber = ctlMarketWatchControl.GetRowPositionOfKey(pstrKey, 1)
        If lngRowNumber = -1 Then
            Return Nothing
        End If

        lngColumnId = ctlMarketWatchControl.GetColumnIndexFromName(pstrColumnName)

        If lngColumnId <> -1 Then
            Return (ctlMarketWatchControl.GetCellData(lngRowNumber, lngColumnId))
        Else
            ' In CALL_AND_TRADE, when the plain column name is missing, the NSE-prefixed column is
            ' tried before the ZALVITRO one, so NSE wins if both exist.
            If mlngMarketWatchType = MarketWatchTemplateType.CALL_AND_TRADE Then
                strOriginalColumnName = CStr("NSE " & pstrColumnName)
                lngColumnId = ctlMarketWatchControl.GetColumnIndexFromName(strOriginalColumnName)

                If lngColumnId <> -1 Then
                    Return (ctlMarketWatchControl.GetCellData(lngRowNumber, lngColumnId))
                End If

                strOriginalColumnName = CStr("ZALVITRO " & pstrColumnName)
                lngColumnId = ctlMarketWatchControl.GetColumnIndexFromName(strOriginalColumnName)

                If lngColumnId <> -1 Then
                    Return (ctlMarketWatchControl.GetCellData(lngRowNumber, lngColumnId))
                End If
            End If
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Finds the column by its position in the broadcast message, optionally narrowed by exchange
    ''' (-1 when none is given). A missing row returns Nothing, but a missing column returns an
    ''' empty string, so callers can tell the two cases apart.
    ''' </summary>
    Public Function GetValueFromBroadcast(ByVal pintPositionInBroadcast As Int32, ByVal pstrKey As String, Optional ByVal pintExchange As Int32 = -1) As String
        Dim lngRowNumber As Int32 = -1
        Dim lngColumnId As Int32 = -1
        lngRowNumber = ctlMarketWatchControl.GetRowPositionOfKey(pstrKey, 1)
        If lngRowNumber = -1 Then
            Return Nothing
        End If

        lngColumnId = ctlMarketWatchControl.GetColumnIndexFromBroadcastPosition(pintPositionInBroadcast, pintExchange)

        If lngColumnId <> -1 Then
            Return (ctlMarketWatchControl.GetCellData(lngRowNumber, lngColumnId))
        Else
            Return ""
        End If
    End Function

    Public Function GetAllKeys() As String
        ' Joins the keys of every grid row into one ~-terminated list; rows with keys A and with
        ' keys B and C give A~B~C~. Rows whose first key starts with - are skipped, as are rows
        ' that hold neither one nor two keys.
        Dim strBuilder As New Text.StringBuilder
        Dim intCounter As Int32
        For intCounter = 0 To ctlMarketWatchControl.MaxRow - 1
            If Not ctlMarketWatchControl.MW_Rows_Array(intCounter).KeysTEM(0).StartsWith("-") Then
                If ctlMarketWatchControl.MW_Rows_Array(intCounter).KeysTEM.Length = 2 Then
                    strBuilder = strBuilder.Append(ctlMarketWatchControl.MW_Rows_Array(intCounter).KeysTEM(0) & "~" & ctlMarketWatchControl.MW_Rows_Array(intCounter).KeysTEM(1) & "~")
                ElseIf ctlMarketWatchControl.MW_Rows_Array(intCounter).KeysTEM.Length = 1 Then
                    strBuilder = strBuilder.Append(ctlMarketWatchControl.MW_Rows_Array(intCounter).KeysTEM(0) & "~")
                End If
            End If
        Next
        Return strBuilder.ToString
    End Function

    Public Function GetAllSecurities() As String
        Dim strToken As String = ""
        ' Discards whatever ShowListViewColumns appended to mstrSecurities and replaces it with
        ' the grid control's GetKeys(-1, -1) result.
        mstrSecurities = ""
        mstrSecurities = ctlMarketWatchControl.GetKeys(-1, -1)
        Return (mstrSecurities)
    End Function

    ''' <summary>
    ''' Reads the buy or sell price at the grid's current row. Any pstrType other than exactly BUY
    ''' selects the sell column.
    ''' </summary>
    Public Function GetPrice(ByVal pstrType As String, ByVal pstrExchangeString As String, Optional ByVal pstrKey As String = "") As String
        Dim intColumn As Int32
        Dim intRowNumber As Int32

        Dim mstrColumnName As String
        ' A non-blank exchange string is prefixed to the base column name with no separator, so it
        ' must carry any spacing the column names use.
        If pstrExchangeString.Trim() = "" Then
            If pstrType = "BUY" Then
                mstrColumnName = gstrBuyPriceColNm
            Else
                mstrColumnName = gstrSellPriceColNm
            End If
        Else
            If pstrType = "BUY" Then
                mstrColumnName = pstrExchangeString & gstrBuyPriceColNm
            Else
                mstrColumnName = pstrExchangeString & gstrSellPriceColNm
            End If
        End If

        ' When a non-blank leg name exists for the leg of the grid's current column, it is
        ' prefixed with a dot: leg L1 and base name P give L1.P. The result therefore depends on
        ' the column the user is on, as well as the current row.
        If mobjMarketWatchHelper.LegNames IsNot Nothing AndAlso mobjMarketWatchHelper.LegNames.Count > 0 AndAlso mobjMarketWatchHelper.LegNames.Item(ctlMarketWatchControl.GetCurrentColumnInfo.LegID) IsNot Nothing Then
            If mobjMarketWatchHelper.LegNames.Item(ctlMarketWatchControl.GetCurrentColumnInfo.LegID).ToString.Trim.Length > 0 Then
                mstrColumnName = mobjMarketWatchHelper.LegNames.Item(ctlMarketWatchControl.GetCurrentColumnInfo.LegID) & "." & mstrColumnName
            Else
                'For Single Security CF Page Thru Tick
            End If
        End If

        intColumn = ctlMarketWatchControl.GetColumnIndexFromName(mstrColumnName)
        ' A missing column and a missing current row both return "0", which callers cannot tell
        ' apart from a real zero price.
        If intColumn = CDbl("-1") Then
            Return "0"
        End If

        intRowNumber = ctlMarketWatchControl.CurRow

        If intRowNumber = CDbl("-1") Then
            Return "0"
        End If
        Return (ctlMarketWatchControl.GetCellData(intRowNumber, intColumn))
    End Function

    ''' <summary>
    ''' Builds the name the same way as GetPrice with LTP as the base name, so exchange E and leg L
    ''' give L.ELTP.
    ''' </summary>
    Public Function GetLTP(ByVal pstrExchangeString As String, Optional ByVal pstrKey As String = "") As String
        Dim intColumn As Int32
        Dim intRowNumber As Int32

        Dim mstrColumnName As String = "LTP"
        If pstrExchangeString.Trim() <> "" Then
            mstrColumnName = pstrExchangeString & mstrColumnName
        End If

        If mobjMarketWatchHelper.LegNames IsNot Nothing AndAlso mobjMarketWatchHelper.LegNames.Count > 0 AndAlso mobjMarketWatchHelper.LegNames.Item(ctlMarketWatchControl.GetCurrentColumnInfo.LegID) IsNot Nothing Then
            If mobjMarketWatchHelper.LegNames.Item(ctlMarketWatchControl.GetCurrentColumnInfo.LegID).ToString.Trim.Length > 0 Then
                mstrColumnName = mobjMarketWatchHelper.LegNames.Item(ctlMarketWatchControl.GetCurrentColumnInfo.LegID) & "." & mstrColumnName
            Else
                'For Single Security CF Page Thru Tick
            End If
        End If

        intColumn = ctlMarketWatchControl.GetColumnIndexFromName(mstrColumnName)
        If intColumn = CDbl("-1") Then
            Return "0"
        End If

        intRowNumber = ctlMarketWatchControl.CurRow
        If intRowNumber = CDbl("-1") Then
            Return "0"
        End If
        Return (ctlMarketWatchControl.GetCellData(intRowNumber, intColumn))
    End Function

    ''' <summary>
    ''' Unlike GetPrice, the leg comes from pstrLegId rather than the current column, and the row
    ''' can be chosen by key. The column index is resolved on the helper's grid control but the cell
    ''' is read from ctlMarketWatchControl, so the index only fits when both share the same column
    ''' layout.
    ''' </summary>
    Public Function GetArbitragPrice(ByVal pstrType As String, ByVal pstrLegId As String, Optional ByVal pstrFindRowForKey As String = "") As String
        Dim intColumn As Int32
        Dim intRowNumber As Int32
        Dim mstrColumnName As String

        If pstrType = "BUY" Then
            mstrColumnName = gstrBuyPriceColNm
        Else
            mstrColumnName = gstrSellPriceColNm
        End If

        ' Convert.ToString turns a Nothing leg-name entry into an empty string, so no prefix is
        ' added in that case.
        If Convert.ToString(mobjMarketWatchHelper.LegNames(CInt(pstrLegId))).Trim <> "" Then
            mstrColumnName = mobjMarketWatchHelper.LegNames(CInt(pstrLegId)) & "." & mstrColumnName
        End If

        intColumn = mobjMarketWatchHelper.getMarketWatchControl.GetColumnIndexFromName(mstrColumnName)
        If intColumn = CDbl("-1") Then
            Return "0"
        End If

        If pstrFindRowForKey = "" Then
            intRowNumber = ctlMarketWatchControl.CurRow
        Else
            intRowNumber = ctlMarketWatchControl.GetRowPositionOfKey(pstrFindRowForKey, 1)
        End If

        ' Only a missing row sets gblnIsOppositeScripPresentinMW to True; a missing column returns
        ' "0" without touching the flag.
        If intRowNumber = CDbl("-1") Then
            gblnIsOppositeScripPresentinMW = True
            Return "0"
        End If
        Return (ctlMarketWatchControl.GetCellData(intRowNumber, intColumn))
    End Function

    Public Function GetArbitragLTP(ByVal pstrLegId As String, Optional ByVal pstrFindRowForKey As String = "") As String
        ' Uses the same lookup as GetArbitragPrice with LTP as the base column, but never sets the
        ' global flag. A missing column or row returns "0", and any exception is swallowed and
        ' yields an empty string.
        Try

            Dim intColumn As Int32
            Dim intRowNumber As Int32
            Dim mstrColumnName As String

            mstrColumnName = "LTP"

            If Convert.ToString(mobjMarketWatchHelper.LegNames(CInt(pstrLegId))).Trim <> "" Then
                mstrColumnName = mobjMarketWatchHelper.LegNames(CInt(pstrLegId)) & "." & mstrColumnName
            End If

            intColumn = mobjMarketWatchHelper.getMarketWatchControl.GetColumnIndexFromName(mstrColumnName)
            If intColumn = CDbl("-1") Then
                Return "0"
            End If

            If pstrFindRowForKey = "" Then
                intRowNumber = ctlMarketWatchControl.CurRow
            Else
                intRowNumber = ctlMarketWatchControl.GetRowPositionOfKey(pstrFindRowForKey, 1)
            End If

            If intRowNumber = CDbl("-1") Then
                Return "0"
            End If
            Return (ctlMarketWatchControl.GetCellData(intRowNumber, intColumn))
        Catch ex As Exception

        End Try
        Return ""
    End Function

    Public Function GetArbitragLTQ(ByVal pstrLegId As String, Optional ByVal pstrFindRowForKey As String = "") As String
        ' Identical to GetArbitragLTP except that the base column is LT Qty.
        Try

            Dim intColumn As Int32
            Dim intRowNumber As Int32
            Dim mstrColumnName As String

            mstrColumnName = "LT Qty"

            If Convert.ToString(mobjMarketWatchHelper.LegNames(CInt(pstrLegId))).Trim <> "" Then
                mstrColumnName = mobjMarketWatchHelper.LegNames(CInt(pstrLegId)) & "." & mstrColumnName
            End If

            intColumn = mobjMarketWatchHelper.getMarketWatchControl.GetColumnIndexFromName(mstrColumnName)
            If intColumn = CDbl("-1") Then
                Return "0"
            End If

            If pstrFindRowForKey = "" Then
                intRowNumber = ctlMarketWatchControl.CurRow
            Else
                intRowNumber = ctlMarketWatchControl.GetRowPositionOfKey(pstrFindRowForKey, 1)
            End If

            If intRowNumber = CDbl("-1") Then
                Return "0"
            End If
            Return (ctlMarketWatchControl.GetCellData(intRowNumber, intColumn))
        Catch ex As Exception

        End Try
        Return ""
    End Function

    Private Sub mntRect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mntRect.Click
        ' Toggles the rectangle fill item and sets the font item to the opposite, so exactly one
        ' of the two stays checked. Checked gives FillStyle 2 and unchecked gives 0;
        ' FillData(False) then redraws with the new style.
        Me.mntRect.Checked = Not Me.mntRect.Checked
        Me.mntFont.Checked = Not Me.mntRect.Checked
        If mntRect.Checked Then
            Me.ctlMarketWatchControl.FillStyle = 2
        Else
            Me.ctlMarketWatchControl.FillStyle = 0
        End If

        Me.ctlMarketWatchControl.FillData(False)
    End Sub

    Private Sub mntSaveScreenSettings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mntSaveScreenSettings.Click
        ' Saves with the success message enabled. The reorder flag is cleared as soon as the
        ' background save starts, not when it completes.
        SaveScreenSettings(False, True)
        mblnHasColumnReOrdered = False
    End Sub

    Private Sub SaveScreenSettings(Optional ByVal pblnSuppressMessage As Boolean = False, Optional ByVal pblnShowMessage As Boolean = True)
        ' Runs the save on a thread-pool task, and shows and closes the splash inside the task
        ' unless suppressed. The continuation runs on the caller's synchronization context, so
        ' this must be called on the UI thread. The continuation fires whether the task finished
        ' or faulted, and closes the splash again so an exception cannot leave it open.
        Task.Factory.StartNew(Of String)(Function()
                                             If pblnSuppressMessage = False Then
                                                 WaitSplash.Show("Processing...")
                                             End If

                                             SaveScreenSettingsLocal(pblnSuppressMessage, pblnShowMessage)

                                             If pblnSuppressMessage = False Then
                                                 WaitSplash.Close()
                                             End If
                                             Return Nothing
                                         End Function).ContinueWith(Sub(task2)
                                                                        If pblnSuppressMessage = False Then
                                                                            WaitSplash.Close()
                                                                        End If
                                                                    End Sub, TaskScheduler.FromCurrentSynchronizationContext())
    End Sub

    Private Sub SaveScreenSettingsLocal(Optional ByVal pblnSuppressMessage As Boolean = False, Optional ByVal pblnShowMessage As Boolean = True)
        Dim objMWColumns() As MultiLegMW.MWColumn = ctlMarketWatchControl.MW_Columns_Array
        Dim intColCounter As Short

        ' Copies each displayed column's width and sort settings into its saved field entry, with
        ' Position set to the column's current index so the saved order follows any reordering.
        ' Columns absent from the selected fields are skipped.
        For intColCounter = 0 To objMWColumns.Length - 1
            If mobjMarketWatchController.MarketWatchSelectedFields.Contains(objMWColumns(intColCounter).ID) Then
                mobjMarketWatchController.MarketWatchSelectedFields.MarketWatchField(objMWColumns(intColCounter).ID).Width = CInt(objMWColumns(intColCounter).Width)
                mobjMarketWatchController.MarketWatchSelectedFields.MarketWatchField(objMWColumns(intColCounter).ID).Position = intColCounter
                mobjMarketWatchController.MarketWatchSelectedFields.MarketWatchField(objMWColumns(intColCounter).ID).SortSequence = CInt(objMWColumns(intColCounter).SortSequence)
                mobjMarketWatchController.MarketWatchSelectedFields.MarketWatchField(objMWColumns(intColCounter).ID).SortOrder = CInt(objMWColumns(intColCounter).SortDirection)
            End If
        Next

        ' The success message appears only when persisting returns True and pblnShowMessage is
        ' set; a failed save shows nothing here.
        If mobjMarketWatchController.SaveMarketWatchSelectedFields() Then
            If pblnShowMessage Then
                CommonDialog.MyMessage.Show("Screen Settings Successfully Saved.", gstrMyTitle, "Screen Settings", CommonDialog.CustomDialogIcons.Information)
            End If
        End If

    End Sub

    Private Sub frmMultiLegMW_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.GotFocus
        Call ctlMarketWatchControl.Focus()
    End Sub

    Private Sub frmMultiLegMW_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' Clamps the remembered column to the column count before the cell is re-clicked further
        ' down.
        If (mintSelectedCol > mintNumberOfColumns) Then mintSelectedCol = mintNumberOfColumns

        gblnIsMBPActive = False
        gstrActivePopupWin = ""
        ' Marks this form as the global active market watch. The open-broadcast handler and
        ' CloseActiveMarketWatch read gfrmActiveMarketWatch to decide which window keeps its feed.
        gfrmActiveMarketWatch = Me
        ctlMarketWatchControl.IsActive = True
        Call ctlMarketWatchControl.Focus()
        If Not mobjMarketWatchHelper Is Nothing Then
            ' Single-leg case: a visible scrip-add window taller than 23 is closed and reopened,
            ' with the host reset to 77. A hidden window only resets the host to 77. A visible
            ' window 23 or shorter grows the host by 23 once, guarded by gblnIsMenuHeightExtended
            ' so repeated activations do not keep growing it.
            If mobjMarketWatchHelper.NoOfLegs = CDbl("1") Then
                If gfrmScripAdd IsNot Nothing AndAlso gfrmScripAdd.Visible AndAlso gfrmScripAdd.Height > 23 Then
                    gblnIsMenuHeightExtended = False
                    frmMDI.ElementHost1.Height = 77
                    gfrmScripAdd.Close()
                    Call ShowAddScrip(True)
                ElseIf gfrmScripAdd IsNot Nothing Then
                    If gfrmScripAdd.Visible = False Then
                        gblnIsMenuHeightExtended = False
                        frmMDI.ElementHost1.Height = 77
                    ElseIf gfrmScripAdd.Height <= 23 Then
                        If gblnIsMenuHeightExtended = False Then
                            frmMDI.ElementHost1.Height = frmMDI.ElementHost1.Height + 23
                            gblnIsMenuHeightExtended = True
                        End If
                    End If
                End If
            Else
                ' Multi-leg case: the host is reset to 77, any visible scrip-add window is closed
                ' and the flag cleared, and ShowAddScrip(True) then runs in every case.
                frmMDI.ElementHost1.Height = 77
                If gfrmScripAdd IsNot Nothing AndAlso gfrmScripAdd.Visible Then
                    If gblnIsMenuHeightExtended Then
                        gblnIsMenuHeightExtended = False
                    End If
                    gfrmScripAdd.Close()
                Else
                    frmMDI.ElementHost1.Height = 77
                End If
                ShowAddScrip(True)
            End If
        End If
        ' Both timers restart on each activation. Deactivate stops them, so switching away before
        ' they elapse cancels the pending open and close.
        Call Open_BroadcastControllerTimer.Start()
        Call Close_BroadcastControllerTimer.Start()
        ' Re-clicks the last selected cell. If none was recorded, it clicks cell (0, 1) when the
        ' grid has rows and columns; column 0 holds the row key, so 1 is the first data column.
        If (mintSelectedRow >= 0) And (mintSelectedCol > 0) Then
            Call Me.ctlMarketWatchControl_GridItemClicked(mintSelectedRow, mintSelectedCol)
        Else
            If (Me.ctlMarketWatchControl.MaxRow > 0) And (Me.ctlMarketWatchControl.MaxCol > 0) Then
                Call Me.ctlMarketWatchControl_GridItemClicked(0, 1)
            End If
        End If
        If Not gfrmScripAdd Is Nothing Then
            gfrmScripAdd.setActiveMW = Me
            ' -=== NEW CODE: On: 05-May-2011 === BEGIN
            gfrmScripAdd.ctlScriptAdd.MarketWatchId = CType(Me.MarketWatchId, Integer)
            ' -=== NEW CODE === END
        End If
    End Sub

    Private Sub frmMultiLegMW_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Deactivate
        ctlMarketWatchControl.IsActive = False
        Call Close_BroadcastControllerTimer.Stop()
        Call Open_BroadcastControllerTimer.Stop()
    End Sub

    Private Shared Sub Open_BroadcastControllerHandler(ByVal sender As Object, ByVal e As System.Timers.ElapsedEventArgs)
        ' Stops the timer first so the handler acts once per start, then opens the broadcast of
        ' whichever form is active when the timer elapses.
        Call Open_BroadcastControllerTimer.Stop()

        If gfrmActiveMarketWatch IsNot Nothing Then
            gfrmActiveMarketWatch.SendOpenBroadcastMsg()
        End If
    End Sub

    Private Shared Sub Close_BroadcastControllerHandler(ByVal sender As Object, ByVal e As System.Timers.ElapsedEventArgs)
        ' Stops its timer, then closes the broadcast of every open market watch other than the
        ' active one.
        Call Close_BroadcastControllerTimer.Stop()
        HandleCloseOfActiveMW()
    End Sub

    Private Shared Sub HandleCloseOfActiveMW()
        If gfrmMarketWatch Is Nothing = False Then
            ' Parallel.For visits indexes 0 through Count - 1 concurrently, so
            ' SendCloseBroadcastMsg can run on several windows at once and in no fixed order.
            Parallel.For(0, gfrmMarketWatch.Count, AddressOf CloseActiveMarketWatch)
        End If
    End Sub

    ''' <summary>
    ''' Stops the broadcast of market watch pintIndex when it is not the active window, so only the
    ''' window in use keeps its feed.
    ''' </summary>
    Private Shared Sub CloseActiveMarketWatch(ByVal pintIndex As Integer)
        Dim lfrmMarketWatch As frmMultiLegMW = gfrmMarketWatch(pintIndex)
        If lfrmMarketWatch IsNot Nothing AndAlso lfrmMarketWatch IsNot gfrmActiveMarketWatch Then
            lfrmMarketWatch.SendCloseBroadcastMsg()
        End If
    End Sub

    Private Sub mntFont_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mntFont.Click
        ' Mirrors mntRect_Click: a checked font item gives FillStyle 0 and unchecks the rectangle
        ' item.
        Me.mntFont.Checked = Not Me.mntFont.Checked
        Me.mntRect.Checked = Not Me.mntFont.Checked
        If mntFont.Checked Then
            Me.ctlMarketWatchControl.FillStyle = 0
        Else
            Me.ctlMarketWatchControl.FillStyle = 2
        End If
        Me.ctlMarketWatchControl.FillData(False)
    End Sub

    Private Sub mntTotalNoofScript_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mntTotalNoofScript.Click
        ' Reports the row count of the helper's grid; nothing is shown when the helper is not set.
        If Not mobjMarketWatchHelper Is Nothing Then
            CommonDialog.MyMessage.Show("Total no of Scripts in " & MyText & " :  " & mobjMarketWatchHelper.getMarketWatchControl.MaxRow(), gstrMyTitle, Me.Text, CommonDialog.CustomDialogButtons.OK, CommonDialog.CustomDialogIcons.Information)
        End If
    End Sub

    Private Sub mntRefreshColorSettings_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mntRefreshColorSettings.Click
        RefreshColorSettings()
    End Sub

    Public Sub RefreshColorSettings()
        ' Reloads the colours, then repaints under a lock on the form instance, so the repaint
        ' never overlaps other code that locks on the same form. Any repaint exception is
        ' swallowed.
        LoadUserSelectedColors()

        SyncLock Me
            Try
                Me.ctlMarketWatchControl.FillData(True)
            Catch ex As Exception

            End Try
        End SyncLock

    End Sub


    Public Sub ShowSecurityDetails(ByVal pstrSymbol As String, ByVal pstrSeries As String, ByVal pstrExchange As String)
        ' Reuses the single global details window when it is an undisposed frmSecurity, updating,
        ' showing and activating it. A disposed window, or any other form held in that variable,
        ' is closed and replaced with a new frmSecurity.
        If Not gfrmDetailsSecurityContract Is Nothing Then
            If (gfrmDetailsSecurityContract.IsDisposed = False) AndAlso (gfrmDetailsSecurityContract.Name = "frmSecurity") Then
                CType(gfrmDetailsSecurityContract, Search.frmSecurity).ShowSecurityDetails(pstrSymbol, pstrSeries, pstrExchange)
                gfrmDetailsSecurityContract.Show()
                gfrmDetailsSecurityContract.Activate()
                Exit Sub
            Else
                gfrmDetailsSecurityContract.Close()
            End If
        End If

        gfrmDetailsSecurityContract = New Search.frmSecurity

        ' In MDI-child mode the new window is owned by the main MDI form, unless it already has an
        ' owner.
        If gblnMDIChild Then
            If gfrmDetailsSecurityContract.Owner Is Nothing Then
                gfrmDetailsSecurityContract.Owner = gfrmMDIMain
            End If
        End If

        ' A failure in Show is swallowed and the details are still loaded. A new window gets its
        ' details after being shown, while a reused one gets them before.
        Try
            gfrmDetailsSecurityContract.Show()
        Catch ex As Exception

        End Try



        CType(gfrmDetailsSecurityContract, Search.frmSecurity).ShowSecurityDetails(pstrSymbol, pstrSeries, pstrExchange)
    End Sub


End Class
