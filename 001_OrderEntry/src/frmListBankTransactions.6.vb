' Partial form that shows bank transactions in the inherited list control. GetValue lets other
' code read the selected row by key-map name: the base form's column map turns each name into a
' visible column, and display text such as exchange or segment names is turned into IDs through
' gobjUtilityEMS. Focus handlers select row 0 whenever the list has rows but no selection.
' OpenMarketWatch and PopulateScripColl work as a pair: PopulateScripColl fills the shared field
' mobjScripColl, and OpenMarketWatch then opens a temporary market watch on it.
' CopyOrderNumerInClipBoard copies the exchange order number of the first selected row.
Imports System.Collections.Generic
Imports Utilities
Imports KeyMaps
Imports Constants
Imports Infrastructure
Imports GUI.FormIDs

Partial Public Class frmListBankTransactions
    Inherits GUI.cmpForm
    Implements IBaseForm

#Region "Declarations"
    ''' <summary>
    ''' Holds the market watch window opened by OpenMarketWatch, so it stays referenced after that
    ''' method returns.
    ''' </summary>
    Private mobjTempMW As TemporaryMW
    Private mobjSearchEventArg As Search.SearchEventArgs
    ''' <summary>
    ''' Filled by PopulateScripColl and read by OpenMarketWatch. The scrips come back through this
    ''' field, not through that function's return value.
    ''' </summary>
    Private mobjScripColl As ScriptCollection
    ''' <summary>
    ''' Positions run from Exchange = 0 upward in declaration order, so SIZE takes the value 21, the
    ''' count of the members above it.
    ''' </summary>
    Public Enum OrderList
        Exchange = 0
        Segment
        Symbol
        Market
        Series
        InstrumentType
        OptionType
        User
        Account
        IntraDay
        BuySellIndicator
        Group
        BookType
        Aggregate
        Status
        Token
        ExpiryDate
        OrderNumber
        StartTime
        EndTime
        StrikePrice
        ''' <summary>
        ''' Marked as a dummy; it only closes the list, and its value is one past StrikePrice.
        ''' </summary>
        SIZE ' this is a dummy
    End Enum

    ''' <summary>
    ''' Differs from OrderList: it has TRNumber and no Status, StartTime or EndTime, so Token is 14
    ''' here, not 15, and SIZE is 19.
    ''' </summary>
    Public Enum TradeList
        Exchange = 0
        Segment
        Symbol
        Market
        Series
        InstrumentType
        OptionType
        User
        Account
        IntraDay
        BuySellIndicator
        Group
        BookType
        Aggregate
        Token
        ExpiryDate
        OrderNumber
        TRNumber
        StrikePrice
        SIZE ' this is a dummy
    End Enum
    Public Delegate Sub SetDelegatedMessage(ByVal pobjRecordHelper As RecordSplitter.RecordHelper)
    Private Delegate Sub del_EnabledDisable(ByVal pblnEnabled As Boolean)
    ''' <summary>
    ''' Signature for listing payments. The first flag chooses whether filter values come from the
    ''' form's controls; the strings give explicit order, user, exchange, token, trade and
    ''' transaction-code filters.
    ''' </summary>
    Public Delegate Sub del_ListPayments(ByVal pblnGetValuesFromControl As Boolean, ByVal pblnSetPrefix As Boolean, ByVal pstrOrdNum As String, ByVal pstrUsId As String, ByVal pstrExch As String, ByVal pstrToken As String, ByVal pstrTrdNum As String, ByVal pstrOrdTrnsCd As String, ByVal pobjRecordHelper As RecordSplitter.RecordHelper)
    Public Delegate Sub del_RefreshForm(ByVal pstrResult As String, ByVal pstrOrdNumber As String)

#End Region

#Region "ResendTrans Event Implementation"
    Public Delegate Sub ResendTransEventEventHandler(ByVal plngOrderId As Long)
#End Region

#Region "User Defined Method to Retrieve values "
    ''' <summary>
    ''' Returns Nothing if the name is blank, if gobjKeyMapController is Nothing, if the mapped
    ''' column name is blank, or if an exception is logged.
    ''' </summary>
    Public Function GetValue(ByVal pstrName As String) As Object Implements IBaseForm.GetValue
        Dim objvalue As Object = Nothing
        Dim strKey As String = ""
        Dim blnDefined As Boolean = False
        Try
            If pstrName IsNot Nothing AndAlso pstrName.Trim.Length > 0 Then
                'Get the colindex from the key and keyvalue 
                If gobjKeyMapController IsNot Nothing Then
                    Dim objColumnMap As KeyMaps.FormColumnMap = CType(MyBase.GetValue(pstrName, ""), KeyMaps.FormColumnMap)
                    ' With no column map for the name, the name itself is used as the column key,
                    ' so it must match a list column directly.
                    If objColumnMap IsNot Nothing Then
                        strKey = objColumnMap.ActualColumnName
                        If strKey.Trim.Length > 0 Then
                            blnDefined = True
                        End If
                    Else
                        strKey = pstrName
                        blnDefined = True
                    End If
                End If
                If blnDefined Then
                    Select Case pstrName.Trim.ToUpper
                        Case KeyMapConstants.EXCHANGE.ToUpper
                            ' The list shows the exchange name; callers get the exchange ID that
                            ' GetExchangeId returns for it.
                            Dim strExchange As String = ctlInheritedList.GetSelectedValue(strKey)
                            objvalue = gobjUtilityEMS.GetExchangeId(strExchange)
                        Case KeyMapConstants.MARKET.ToUpper
                            ' The market ID depends on both the segment and the instrument type.
                            ' The instrument type is read from a column with the fixed name "Inst
                            ' Type", not one taken from the key map.
                            Dim strSegment As String = ctlInheritedList.GetSelectedValue(strKey)
                            strSegment = gobjUtilityEMS.GetSegmentID(strSegment)
                            ' If the segment does not resolve to an ID, objvalue stays Nothing.
                            If Not String.IsNullOrWhiteSpace(strSegment) Then
                                Dim strInstType As String = ctlInheritedList.GetSelectedValue("Inst Type")
                                objvalue = CStr(gobjUtilityEMS.GetMarketIDBasedOnSegmentNInstrumentName(strSegment, strInstType))
                            End If
                        Case KeyMapConstants.SEGMENT.ToUpper
                            Dim strSegment As String = ctlInheritedList.GetSelectedValue(strKey)
                            objvalue = gobjUtilityEMS.GetSegmentID(strSegment)
                        Case KeyMapConstants.TOKEN.ToUpper
                            Dim strToken As String = ctlInheritedList.GetSelectedValue(strKey)
                            objvalue = strToken
                        ' The market, exchange and token are read by calling GetValue again. For a
                        ' market above the equity value, the symbol comes from the script object.
                        ' Otherwise, and whenever a conversion throws, the raw cell text is used.
                        Case "SYMBOL"
                            'to avoid ClassCastException
                            Try
                                Dim strMarket As String = CType(GetValue(KeyMapConstants.MARKET), String)
                                If strMarket > General.MKT_EQUITY_VALUE Then
                                    ' If GetScript finds no script, objvalue stays Nothing. It
                                    ' does not fall back to the cell.
                                    Dim objScript As IScript = gobjUtilityScript.GetScript(CType(GetValue(KeyMapConstants.EXCHANGE), Integer), CType(GetValue(KeyMapConstants.TOKEN), Long), CType(GetValue(KeyMapConstants.MARKET), Integer))
                                    If Not objScript Is Nothing Then
                                        objvalue = objScript.Symbol
                                    End If
                                Else
                                    objvalue = ctlInheritedList.GetSelectedValue(strKey)
                                End If
                            Catch exp As Exception
                                objvalue = ctlInheritedList.GetSelectedValue(strKey)
                            End Try
                        ' Builds token^exchange^market only when all three are non-blank. For
                        ' example, token "500", exchange "1" and market "2" give "500^1^2". If any
                        ' part is blank, the result is Nothing.
                        Case KeyMapConstants.KEY
                            Dim strToken As String = CType(GetValue(KeyMapConstants.TOKEN), String)
                            Dim strExchange As String = CType(GetValue(KeyMapConstants.EXCHANGE), String)
                            Dim strSegment As String = CType(GetValue(KeyMapConstants.MARKET), String)
                            If If(strToken Is Nothing OrElse strToken.Trim.Length <= 0 OrElse strExchange Is Nothing OrElse strExchange.Trim.Length <= 0 OrElse strSegment Is Nothing OrElse strSegment.Trim.Length <= 0, False, True) Then
                                objvalue = strToken & "^" & strExchange & "^" & strSegment
                            End If
                        ' This and the two total cases below share one pattern. They return 0 for
                        ' an empty list, the running total when its column index is at least 0,
                        ' and an empty string when that column is not shown.
                        Case KeyMapConstants.TOTALQTY
                            objvalue = 0
                            If ctlInheritedList.GetItemCount > 0 Then
                                If mintTotaQtyIndex >= 0 Then
                                    objvalue = mlngTotalQty
                                Else
                                    objvalue = ""
                                End If
                            End If
                        Case KeyMapConstants.TOTALPENDINGQTY
                            objvalue = 0
                            If ctlInheritedList.GetItemCount > 0 Then
                                If mintTotalPenQtyColIndx >= 0 Then
                                    objvalue = mlngTotalPendingQty
                                Else
                                    objvalue = ""
                                End If
                            End If

                        Case KeyMapConstants.TOTALVALUE
                            objvalue = 0
                            If ctlInheritedList.GetItemCount > 0 Then
                                If mintTotalValueIndex >= 0 Then
                                    objvalue = mdmlTotalOrderValue
                                Else
                                    objvalue = ""
                                End If
                            End If
                        Case Else
                            ' Any other key returns the raw text of the mapped column in the
                            ' selected row.
                            objvalue = ctlInheritedList.GetSelectedValue(strKey)
                    End Select
                End If
            End If
        Catch ex As Exception
            Logger.WriteLog("Error in frmListBankTransactions.GetValue : " & ex.Message)
        End Try
        Return objvalue
    End Function

#End Region


    ''' <summary>
    ''' Counts every row whose first cell is non-blank, whether or not it is selected. For example,
    ''' three rows with one blank first cell give "Tot. No. of Orders = 2". It returns an empty
    ''' string when the count is zero.
    ''' </summary>
    Private Function GetListDetails() As String
        Dim strMessage As String = ""
        Dim lngSelecteditemCount As Integer = 0
        For Each lstVwItem As ListViewItem In ctlInheritedList.Items
            '//Checking for a zero because the name of the key is not available
            If lstVwItem.SubItems(0).Text.Trim.Length > 0 Then
                lngSelecteditemCount += 1
            End If
        Next
        If lngSelecteditemCount > 0 Then
            strMessage = "Tot. No. of Orders = " & lngSelecteditemCount
        End If
        Return strMessage
    End Function


#Region "Form Event Handling"

    ''' <summary>
    ''' Records this form as the active popup in a global, clears the search control's account when
    ''' the global flag asks for it, and selects row 0 only when rows exist and none is selected.
    ''' </summary>
    Private Sub frmListBankTransactions_Activated(ByVal sender As Object, ByVal e As System.EventArgs)
        gstrActivePopupWin = "frmListBankTransactions"
        If gblnSetBlankBankOfficeId Then ctlSearchControl.SelectedAccount = ""
        ctlInheritedList.Focus()
        If ctlInheritedList.GetItemCount > 0 AndAlso ctlInheritedList.SelectedItems.Count = 0 Then
            Me.ctlInheritedList.SetFocusNSelection(0, True)
        End If
    End Sub

#End Region

#Region "SetFocus"
    ''' <summary>
    ''' The two branches differ only when a row is already selected. The default branch leaves it
    ''' alone, and the cancel branch refocuses the list without changing the selection.
    ''' </summary>
    Public Sub SetFocus(Optional ByVal pblnCancelOrder As Boolean = False)


        ctlInheritedList.Focus()
        If pblnCancelOrder = False Then
            'select the first row in the list
            If ctlInheritedList.GetItemCount > 0 AndAlso ctlInheritedList.SelectedItems.Count = 0 Then
                Me.ctlInheritedList.SetFocusNSelection(0, True)
            End If
        Else
            'On cancel retain the focus where it was
            If ctlInheritedList.GetItemCount > 0 Then
                If ctlInheritedList.SelectedItems.Count = 0 Then
                    ctlInheritedList.SetFocusNSelection(0, True)
                Else
                    ctlInheritedList.Focus()
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' In modify mode, with a row already selected and more than one row in the list, focus is not
    ''' reset. Instead ResendReq(False) is called.
    ''' </summary>
    Public Sub setFocusForModify(Optional ByVal pblnModifyOrder As Boolean = False)
        ctlInheritedList.Focus()
        If pblnModifyOrder = False Then
            'select the first row in the list
            If ctlInheritedList.GetItemCount > 0 Then
                If ctlInheritedList.SelectedItems.Count = 0 Then
                    Me.ctlInheritedList.SetFocusNSelection(0, True)
                End If
            End If
        Else
            'On modify retain the focus where it was
            If ctlInheritedList.GetItemCount > 0 Then
                If ctlInheritedList.SelectedItems.Count = 0 Then
                    ctlInheritedList.SetFocusNSelection(0, True)
                Else
                    If ctlInheritedList.GetItemCount > 1 Then
                        ResendReq(False)
                    End If
                End If
            End If
        End If
    End Sub
#End Region

#Region "Launch MarketWatch to view the selected scrips in MW"

    ''' <summary>
    ''' Does nothing for an empty list. The market watch opens only if at least one selected row
    ''' resolved to a script object.
    ''' </summary>
    Private Sub OpenMarketWatch()
        If ctlInheritedList.GetItemCount > 0 Then
            PopulateScripColl()
            If Not (mobjScripColl Is Nothing OrElse mobjScripColl.Count <= 0) Then
                'Launch Market Watch
                mobjSearchEventArg = New Search.SearchEventArgs(mobjScripColl, Nothing, "")
                mobjTempMW = New TemporaryMW("Orders", mobjSearchEventArg, "Default", False, False, True)
            End If
        End If
    End Sub

#End Region

#Region "Get the Key Value Combination for Selected Scrips"
    ''' <summary>
    ''' Reads the exchange, segment and token cells of all selected rows through the column map. The
    ''' resulting scrips go into a new mobjScripColl, and the function itself returns Nothing on
    ''' both paths.
    ''' </summary>
    Private Function PopulateScripColl() As ScriptCollection
        Dim lstTokens As New ArrayList
        Dim mstrExchange As String
        Dim mstrKey As String
        Dim mstrSegment As String
        Dim marrExchange() As String
        Dim marrSegment() As String
        Dim marrToken() As String
        Dim objScrip As IScript

        marrExchange = ctlInheritedList.GetAllTheSelectedValues(CType(CType(MyBase.GetValue(KeyMapConstants.EXCHANGE, ""), KeyMaps.FormColumnMap).ActualColumnName, String))
        marrSegment = ctlInheritedList.GetAllTheSelectedValues(CType(CType(MyBase.GetValue(KeyMapConstants.MARKET, ""), KeyMaps.FormColumnMap).ActualColumnName, String))
        marrToken = ctlInheritedList.GetAllTheSelectedValues(CType(CType(MyBase.GetValue(KeyMapConstants.TOKEN, ""), KeyMaps.FormColumnMap).ActualColumnName, String))

        mobjScripColl = New ScriptCollection

        ' A Nothing in the first element is taken to mean the column is not shown in the list. The
        ' user is told to add it, and mobjScripColl is left empty.
        If marrExchange(0) Is Nothing OrElse marrSegment(0) Is Nothing OrElse marrToken(0) Is Nothing Then

            MessageBox_Show(Me, "Please select Exchange,Segment and Token Columns from the SelectColumn option.", gstrMyTitle, Me.Text, MessageBoxIcon.Information)
            Return Nothing
        Else
            For intIndx As Integer = 0 To marrExchange.Length - 1
                ' Rows with any blank cell are skipped. The exchange and segment names are mapped
                ' to IDs, and CInt and CLng then expect numeric text for all three parts.
                If marrExchange(intIndx).Trim.Length > 0 AndAlso marrSegment(intIndx).Trim.Length > 0 AndAlso marrToken(intIndx).Trim.Length > 0 Then
                    mstrExchange = gobjUtilityEMS.GetExchangeId(marrExchange(intIndx).Trim)
                    ' Here the segment cell goes through GetMarketId directly, unlike the MARKET
                    ' case in GetValue, which also uses the instrument type.
                    mstrSegment = gobjUtilityEMS.GetMarketId(marrSegment(intIndx).Trim)
                    Dim strToken As String = marrToken(intIndx).Trim
                    mstrKey = strToken & "^" & mstrExchange & "^" & mstrSegment
                    ' The token^exchange^market key removes duplicates, so two selected rows for
                    ' the same scrip add it only once.
                    If lstTokens.Contains(mstrKey) = False Then
                        lstTokens.Add(mstrKey)
                        objScrip = gobjUtilityScript.GetScript(CInt(mstrExchange), CLng(strToken), CInt(mstrSegment))
                        If Not objScrip Is Nothing Then
                            mobjScripColl.Add(objScrip)
                        End If
                    End If
                End If
            Next
            Return Nothing
        End If
    End Function
#End Region

#Region "Option Maximum Used"
    ''' <summary>
    ''' mblnFocusOnOrdList records whether the list currently holds keyboard focus. This handler
    ''' clears it and the GotFocus handler below sets it.
    ''' </summary>
    Private Sub ctlInheritedList_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        mblnFocusOnOrdList = False
    End Sub
#End Region

#Region "Option Maximum Used"
    Private Sub ctlInheritedList_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        mblnFocusOnOrdList = True
    End Sub
#End Region


    ''' <summary>
    ''' Hands focus on to the list and applies the same rule as Activated: row 0 is selected only
    ''' when there are rows but no selection.
    ''' </summary>
    Private Sub frmListBankTransactions_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        ctlInheritedList.Focus()
        If ctlInheritedList.GetItemCount > 0 AndAlso ctlInheritedList.SelectedItems.Count = 0 Then
            Me.ctlInheritedList.SetFocusNSelection(0, True)
        End If
    End Sub

    ''' <summary>
    ''' Uses only the first selected row. An index of -1 for the exchange order number column means
    ''' that column is not shown, and the user is prompted to add it.
    ''' </summary>
    Public Sub CopyOrderNumerInClipBoard()
        If ctlInheritedList.SelectedItems.Count > 0 Then

            If mintExOrderNoIndex > -1 Then
                Dim mlngExOrderNo As String  '//ExOrder No is a string
                mlngExOrderNo = ctlInheritedList.SelectedItems(0).SubItems(mintExOrderNoIndex).Text
                ' A blank order number leaves the clipboard unchanged.
                If mlngExOrderNo IsNot Nothing AndAlso mlngExOrderNo.Trim.Length > 0 Then
                    Clipboard.SetDataObject(mlngExOrderNo)
                End If
            Else
                MessageBox_Show(Me, " Please select OrderNumber Column from Select Column Option.", gstrMyTitle, " Order Number Column ", MessageBoxIcon.Information)
            End If
        Else
            MessageBox_Show(Me, " Please select a record. ", gstrMyTitle, " No record Selected.", MessageBoxIcon.Information)
        End If
    End Sub

End Class
