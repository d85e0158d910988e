' Lists stocks gaining momentum, filtered by the exchange, segment, market and top-count chosen on
' the form. FillListView sends the filters to the server request
' "ListStocksGainingLoosingMomentum" with the action "GAINING". The reply goes to DisplayData,
' which moves itself onto the UI thread before filling the list. On load the top-count is set to
' 20 and the list is fetched at once, and Find fetches it again. OpenMarketWatch turns the
' selected rows into a script collection through PopulateScripColl and opens a temporary market
' watch from it.
Imports Utilities
Imports Constants
Imports HTTPRequestHelper
Imports CommonDialog
Imports KeyMaps

Public Class frmListStocksGainingMomentum
    Implements IBaseForm

    Private mobjTempMW As TemporaryMW
    Private mobjSearchEventArg As Search.SearchEventArgs
    Private mobjScripColl As ScriptCollection

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        InitializeComponent_Custom()
        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Enum Parameters
        ExchangeId
        SegmentId
        Market
        GROUP
        Top
        High
        Low
        Size
    End Enum

    Private Sub InitializeComponent_Custom()
        'Fills the combos with all values
        gobjUtilityEMS.FillExchangeCombo(cboExchange, True)
        gobjUtilityEMS.FillMarketCombo(cboMarket, True)
        gobjUtilityEMS.FillSegmentCombo(cboSegment, True, False)
        gobjUtilityEMS.SetExchangeId(cboExchange, gobjUtilityEMS.GetExchangeId(gstrDefaultExchange))
    End Sub

    Public Sub FillListView()
        'fills the listview with exchange, segment and market combobox selected value
        Dim strNames(9) As String
        ' Names and values are paired by index, so slot 3 and slots 6 to 9 stay Nothing.
        Dim strValues(9) As String
        strNames(0) = "ExchangeID"
        strValues(0) = gobjUtilityEMS.GetExchangeId(cboExchange)
        strNames(1) = "SegmentID"
        strValues(1) = gobjUtilityEMS.GetSegmentId(cboSegment)
        strNames(2) = "MarketID"
        strValues(2) = gobjUtilityEMS.GetMarketId(cboMarket)
        strNames(4) = "Top"
        strValues(4) = CboTop.Text
        strNames(5) = "Action"
        strValues(5) = "GAINING"


        ' DisplayData receives the server's raw reply string.
        Dim objCallBack As New HTTPHelper.ResponseReturned(AddressOf DisplayData)


        Try
            'Fetch the data from the server
            GetDataFromServer("ListStocksGainingLoosingMomentum", strNames, strValues, False, objCallBack, False, "")
        Catch ex As Exception
            CommonDialog.MyMessage.Show(ex.Message, gstrMyTitle, Me.Text, CustomDialogIcons.Error)
        End Try
    End Sub

    Private Sub DisplayData(ByVal pstrResult As String)
        ' The callback can arrive on a non-UI thread. BeginInvoke queues the same method with the
        ' same string on the UI thread, and Return stops the body from running twice.
        If Me.InvokeRequired Then
            Me.BeginInvoke(New HTTPHelper.ResponseReturned(AddressOf DisplayData), pstrResult)
            Return
        End If
        ' The list is cleared before the status check, so an error reply leaves it empty.
        ctlInheritedList.ClearObjects()

        Dim objMWRecords As New RecordSplitter.RecordHelper(pstrResult)
        ' Field 0 of record 0 is a status code. A value of 0 passes the whole raw reply to the
        ' list, and any other value shows field 1 as a warning. A non-numeric status makes
        ' Convert.ToInt16 throw here.
        If (Convert.ToInt16(objMWRecords.getField(0, 0)) = 0) Then
            ctlInheritedList.SetMessage(pstrResult)
        Else
            MyMessage.Show(objMWRecords.getField(0, 1), gstrMyTitle, Me.Text, CustomDialogIcons.Exclamation)
        End If
    End Sub

    Private Sub frmListMostActiveByValue_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ctlInheritedList.ScreenId = ScreenConstants.SCREEN_LIST_MOSTACTIVEBYVALUE
        ' FindString gives the first item starting with "20", or -1 if there is none, which leaves
        ' nothing selected.
        CboTop.SelectedIndex = CboTop.FindString("20")
        FillListView()
        ShowDockableMsgPnl(Me, pnlSearch, "Stocks Gaining Momentum", 3, ctlInheritedList, dockmanger)
    End Sub

    Private Sub btnFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFind.Click
        FillListView()
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub cboExchange_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboExchange.SelectedIndexChanged
        ' Changing the exchange refreshes the market and segment combos so they stay consistent
        ' with it.
        gobjUtilityEMS.OnExchangesChanged(cboExchange, cboMarket, cboSegment, True, Nothing, False)
    End Sub


    Private Sub cboMarket_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboMarket.SelectedIndexChanged
        gobjUtilityEMS.OnMarketChanged(cboExchange, cboMarket, cboSegment, False, Nothing, False)
    End Sub

    Private Sub btnCreateMW_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        OpenMarketWatch()
    End Sub

    Private Sub OpenMarketWatch()
        ' A market watch is opened only when the list has rows and at least one selected row
        ' resolved to a script.
        If (Me.ctlInheritedList.Items.Count > 0) Then
            PopulateScripColl()
            If ((Not mobjScripColl Is Nothing) AndAlso (mobjScripColl.Count > 0)) Then
                mobjSearchEventArg = New Search.SearchEventArgs(mobjScripColl, Nothing, "")
                mobjTempMW = New TemporaryMW("Most Active By Value " + Me.cboExchange.Text, mobjSearchEventArg, "Default", False, False, True)
            End If
        End If
    End Sub

    Private Sub PopulateScripColl()
        Dim objArrInstruments As New ArrayList
        Dim arrstrExchanges() As String = ctlInheritedList.GetAllTheSelectedValues(CType(MyBase.GetValue(KeyMapConstants.EXCHANGE, ""), FormColumnMap).ActualColumnName)
        Dim arrstrMarkets() As String = ctlInheritedList.GetAllTheSelectedValues(CType(MyBase.GetValue(KeyMapConstants.MARKET, ""), FormColumnMap).ActualColumnName)
        Dim arrstrInstrumentNames() As String = ctlInheritedList.GetAllTheSelectedValues(CType(MyBase.GetValue(KeyMapConstants.TOKEN, ""), FormColumnMap).ActualColumnName)
        Dim strInstrument As String

        mobjScripColl = New ScriptCollection

        ' A Nothing first entry in any of the three column arrays means that column is not
        ' available. The user is warned and the collection is left empty.
        If (arrstrExchanges(0) Is Nothing OrElse arrstrMarkets(0) Is Nothing OrElse arrstrInstrumentNames(0) Is Nothing) Then
            MyMessage.Show("Please select Exchange,Segment and Token Columns from the SelectColumn option.", gstrMyTitle, Me.Text, CustomDialogIcons.Exclamation)
            Exit Sub
        End If

        ' All three arrays are indexed by the exchange array's length, so they must have the same
        ' length and row order.
        For nCtr As Int32 = 0 To arrstrExchanges.Length - 1
            If (arrstrExchanges(nCtr).Trim.Length > 0 AndAlso arrstrMarkets(nCtr).Trim.Length > 0 AndAlso arrstrInstrumentNames(nCtr).Trim.Length > 0) Then

                Dim strExchangeId As String = gobjUtilityEMS.GetExchangeId(arrstrExchanges(nCtr).Trim)
                ' The market id comes from the segment id of the market column's value, looked up
                ' with an empty instrument name.
                Dim strMarketId As String = gobjUtilityEMS.GetMarketIDBasedOnSegmentNInstrumentName(gobjUtilityEMS.GetSegmentId(arrstrMarkets(nCtr).Trim), "")
                Dim strInstrumentName As String = arrstrInstrumentNames(nCtr).Trim

                ' A key such as "ABC^1^2" adds each instrument, exchange and market combination
                ' once. Rows whose GetScript returns Nothing are skipped.
                strInstrument = strInstrumentName + "^" + strExchangeId + "^" + strMarketId
                If Not objArrInstruments.Contains(strInstrument) Then
                    objArrInstruments.Add(strInstrument)
                    Dim mobjscript = gobjUtilityScript.GetScript(strExchangeId, strInstrumentName, strMarketId)
                    If (Not mobjscript Is Nothing) Then mobjScripColl.Add(mobjscript)
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Returns the name unchanged. PopulateScripColl calls MyBase.GetValue, so its column lookups
    ''' do not go through this method.
    ''' </summary>
    Public Function GetValue(ByVal pstrName As String) As Object Implements IBaseForm.GetValue
        Return pstrName
    End Function

End Class
