''' <summary>
''' Shows the stocks that are losing momentum. FillListView reads the exchange, segment, market and
''' top-count combos and sends an asynchronous "ListStocksGainingLoosingMomentum" request with
''' Action "LOOSING". The reply goes to DisplayData, which moves itself onto the UI thread, clears
''' the list, and then either loads the raw result or shows the status description from the header.
''' On load the form sets the screen id, defaults the top count to 20, runs the first query and
''' docks the search panel. Find runs the query again with the current selections.
''' </summary>
Public Class frmListStocksLoosingMomentum
  Inherits GUI.cmpForm
  Implements IBaseForm

  Public Enum Parameters
    ExchangeId
    SegmentId
    Market
    GROUP
    Top
    High
    Low
    Size
  End Enum

  Public Sub New()
    InitializeComponent()
    InitializeComponent_Custom()
  End Sub

  Private Sub InitializeComponent_Custom()
    gobjUtilityEMS.FillExchangeCombo(cboExchange, True)

    gobjUtilityEMS.FillMarketCombo(cboMarket, True)
    gobjUtilityEMS.FillSegmentCombo(cboSegment, True, False)

    gobjUtilityEMS.SetExchangeId(cboExchange, gobjUtilityEMS.GetExchangeId(gstrDefaultExchange))
  End Sub

  Public Sub FillListView()
    ' Keys and values are paired by index. Slots 3 and 6 to 9 stay Nothing.
    Dim strKeys(9), strValues(9) As String
    strKeys(0) = "ExchangeID" : strValues(0) = gobjUtilityEMS.GetExchangeId(cboExchange)
    strKeys(1) = "SegmentID" : strValues(1) = gobjUtilityEMS.GetSegmentId(cboSegment)
    strKeys(2) = "MarketID" : strValues(2) = gobjUtilityEMS.GetMarketId(cboMarket)
    strKeys(4) = "Top" : strValues(4) = CboTop.Text
    strKeys(5) = "Action" : strValues(5) = "LOOSING"
    ' The response can come back on a non-UI thread, so DisplayData checks InvokeRequired first.
    Dim objCallback As Object = New HTTPRequestHelper.HTTPHelper.ResponseReturned(AddressOf DisplayData)

    Try
      GetDataFromServer("ListStocksGainingLoosingMomentum", strKeys, strValues, False, objCallback, False, "")
    Catch ex As Exception
      CommonDialog.MyMessage.Show(ex.Message, modMDI.gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Exclamation)
    End Try
  End Sub

  Private Sub DisplayData(ByVal pstrResult As String)
    ' BeginInvoke runs this same method again on the form's thread, where the list control may be
    ' touched. The Return ends the off-thread call.
    If Me.InvokeRequired Then
      Me.BeginInvoke(New HTTPRequestHelper.HTTPHelper.ResponseReturned(AddressOf DisplayData), pstrResult)
      Return
    End If
    Me.ctlInheritedList.ClearObjects()
    Dim _objRecordHelper As New RecordSplitter.RecordHelper(pstrResult)
    ' A status code of 0 counts as success, and the whole unparsed result string goes to the list.
    ' Convert.ToInt16 throws if the field is not numeric.
    If Convert.ToInt16(_objRecordHelper.getField(RecordSplitter.enumFieldPosition.HEADER, RecordSplitter.enumHeaderFields.STATUS_CODE)) = 0 Then
      Me.ctlInheritedList.SetMessage(pstrResult)
    Else
      CommonDialog.MyMessage.Show(_objRecordHelper.getField(RecordSplitter.enumFieldPosition.HEADER, RecordSplitter.enumHeaderFields.STATUS_DESCRIPTION), modMDI.gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Information)
    End If
  End Sub

  Private Sub frmListMostActiveByValue_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    Me.ctlInheritedList.ScreenId = Constants.ScreenConstants.SCREEN_LIST_MOSTACTIVEBYVALUE
    ' FindString picks the first item starting with "20". If no item matches it returns -1, which
    ' leaves the combo with no selection.
    CboTop.SelectedIndex = CboTop.FindString("20")
    FillListView()
    modMDI.ShowDockableMsgPnl(Me, Me.pnlSearch, "Stocks Loosing Momentum", 3, Me.ctlInheritedList, Me.dockmanger)
  End Sub

  Private Sub btnFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFind.Click
    FillListView()
  End Sub

  Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
    Me.Close()
  End Sub

#Region " Exchange Changed "
  Private Sub cboExchange_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboExchange.SelectedIndexChanged
    gobjUtilityEMS.OnExchangesChanged(cboExchange, cboMarket, cboSegment, True, Nothing, False)
  End Sub
#End Region

#Region " Market Changed "
  Private Sub cboMarket_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboMarket.SelectedIndexChanged
    gobjUtilityEMS.OnMarketChanged(cboExchange, cboMarket, cboSegment, False, Nothing, False)
  End Sub
#End Region

  Public Function GetValue(ByVal pstrName As String) As Object Implements IBaseForm.GetValue
    ' Returns the requested name unchanged.
    Return pstrName
  End Function

End Class
