' Lets the user pick an exchange, market and contract, then asks the server for contract margin
' data and shows the reply. Loading fills the exchange and market combos, and each market change
' reconfigures the contract selector. Refresh copies the selection into the shared parameter
' arrays and passes RefreshBook's delegate as the response handler. RefreshBook moves onto the UI
' thread, then either shows a server message or fills the list.
Imports RecordSplitter
Imports GUI
Imports Infrastructure
Imports Constants.General

Public Class frmExchangeSpanMargin
    Inherits GUI.cmpForm

    ''' <summary>
    ''' Parallel name and value arrays, matched by index and rewritten on every refresh.
    ''' </summary>
    Private mstrNameParameters(8) As String
    Private mstrValueParameters(8) As String
    ''' <summary>
    ''' The same delegate is reused by RefreshBook's BeginInvoke, so the marshalled call re-enters
    ''' RefreshBook on the UI thread.
    ''' </summary>
    Private mobjDelegate As New HTTPRequestHelper.HTTPHelper.ResponseReturned(AddressOf RefreshBook)

    Private Sub frmSpanMarginReport_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        gobjUtilityEMS.FillExchangeCombo(cboExchange, False)
        cboExchange.SelectedIndex = 0
        cmbMarket.Items.Add(MKT_DERIVATIVE)
        cmbMarket.Items.Add(MKT_COMMODITIES)
        cmbMarket.Items.Add(MKT_CURRENCY)
        ' Setting the index raises SelectedIndexChanged, which configures the contract selector
        ' for the first exchange and market.
        cmbMarket.SelectedIndex = 0
    End Sub
    Private Sub cmbMarket_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbMarket.SelectedIndexChanged
        Dim llngExchangeID As Integer = gobjUtilityEMS.GetExchangeId(cboExchange.Text)
        Dim llngMarketId As Integer = gobjUtilityEMS.GetMarketId(cmbMarket.Text)
        ctlContractSelector.SetExchangeMarket(CStr(llngExchangeID), CStr(llngMarketId), "")

        ctlContractSelector.ExpiryDates = gobjUtilityScript.FetchScriptExpiryDates(CStr(llngExchangeID), CStr(llngMarketId))
        ctlContractSelector.SelectFirstInstrumentName()
    End Sub
    Private Sub btnRefresh_Click(ByVal sender As Object, _
                                   ByVal e As System.EventArgs) Handles btnRefresh.Click
        GetData()
    End Sub

    Private Sub GetData()

        mstrNameParameters(0) = "Exchange"
        mstrNameParameters(1) = "Market"
        mstrNameParameters(2) = "Symbol"
        mstrNameParameters(3) = "InstrumentName"
        mstrNameParameters(4) = "ExpiryDate"
        mstrNameParameters(5) = "StrikePrice"
        mstrNameParameters(6) = "OptionType"

        '' build values to enter
        Dim llngExchangeID As Integer = gobjUtilityEMS.GetExchangeId(cboExchange.Text)
        Dim llngIncludeMarketId As Integer = gobjUtilityEMS.GetMarketId(cmbMarket.Text)
        mstrValueParameters(0) = CStr(llngExchangeID)
        mstrValueParameters(1) = CStr(llngIncludeMarketId)
        mstrValueParameters(2) = ctlContractSelector.Symbol
        mstrValueParameters(3) = ctlContractSelector.InstrumentName
        ' The selector's expiry date is converted to the long form for this exchange and market.
        mstrValueParameters(4) = gobjUtilityScript.GetLongExpiryDateForScript(llngExchangeID, ctlContractSelector.ExpiryDate, CStr(llngIncludeMarketId))
        mstrValueParameters(5) = ctlContractSelector.ActualStrikePrice
        mstrValueParameters(6) = ctlContractSelector.OptionType
        GetDataFromServer("ListContractMarginUser", mstrNameParameters, mstrValueParameters, _
        False, mobjDelegate, False, "")
    End Sub
    Private Sub RefreshBook(ByVal pstrResult As String)

        ' When called off the UI thread, the caller polls every 5 ms until the UI-thread call
        ' finishes.
        If Me.InvokeRequired Then
            Dim aIAsync As IAsyncResult = Me.BeginInvoke(mobjDelegate, New Object() {pstrResult})
            While Not aIAsync.IsCompleted
                System.Threading.Thread.Sleep(5)
            End While
            Me.EndInvoke(aIAsync)
        Else

            SyncLock Me
                Try
                    Dim objRecordHelper As New RecordHelper(pstrResult)
                    ' A positive status in row 0, field 0 means field 1 holds a message to show.
                    ' Zero or less sends the whole record to the list. A non-numeric status throws
                    ' and is logged.
                    If CInt(objRecordHelper.getField(0, 0)) > 0 Then
                        MessageBox_Show(Me, objRecordHelper.getField(0, 1), gstrMyTitle, Me.Text, MessageBoxIcon.Information)
                    Else
                        ctlInheritedList.SetMessage(objRecordHelper)
                    End If
                Catch ex As Exception
                    Logger.WriteLog("frmExchangeSpanMargin RefreshBook Exception" & ex.Message)
                End Try
            End SyncLock
        End If
    End Sub

End Class
