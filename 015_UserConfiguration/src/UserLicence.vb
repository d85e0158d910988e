' Lets an operator choose which exchange and market pairs a back-office user is licensed for, and
' stores that choice as one packed number. InitializeControl fills the checked list with one item
' per valid market and exchange pair. Each item is tagged with a bit position from the
' ExchangeMarket table. InitializeControl must run first because it sets the helper objects that
' the lookup and save code use. On save, CalculateUserLicence sums 2 raised to each checked item's
' position, sends the result with the back-office id to the server's AddUserLicence call, and
' HideControl reports the outcome.
Imports GUI
Imports Search
Imports Utilities
Imports Constants
Imports CommonDialog
Imports RecordSplitter
Imports System.Math
Imports DataForStocks
Public Class UserLicence

#Region "Declaration"

    ''' <summary>
    ''' Values are bit positions, not masks: NSECM = 4 adds 2^4 = 16 to the licence value, so
    ''' renumbering an entry changes the meaning of stored licences.
    ''' </summary>
    Private Enum ExchangeMarket As Integer
        BSECM = 1
        BSEFO = 2
        BSECURR = 3
        NSECM = 4
        NSEFO = 5
        NSECURR = 6
        NCDEX = 7
        NMCE = 8
        MCX = 9
        MCXCURR = 10
        GBOT = 11
    End Enum

    ''' <summary>
    ''' Parameter names and values for the server call, passed as parallel arrays; btnSave_Click
    ''' fills only slots 0 and 1.
    ''' </summary>
    Private mstParameterNames(3), mstrParameterValues(3) As String

    Private mobjUtilityEMS As UtilitiesHelper.UtilityEMS
    Private mobjUserSearch As New Search.frmUserSearch

    Private mobjGetDataFromServer As DataForStocks.GetDataForStocks
    Private mobjRecordHelper As RecordHelper
    ''' <summary>
    ''' Packed licence value, which CalculateUserLicence rebuilds from zero on each call.
    ''' </summary>
    Private mlngUserLicenceValue As Long

#End Region

    Public Event HideControl(ByVal pblnSuccessfull As Boolean)

#Region "Public Function"

    Public Sub InitializeControl()

        Dim lstrExchange As String = ""
        Dim lstrMarket As String = ""

        mobjUtilityEMS = Utilities.UtilitiesHelper.UtilityEMS.GetInstance
        mobjGetDataFromServer = DataForStocks.GetDataForStocks.GetInstance

        Dim lstrMarkets() As String

        ' The outer loop walks markets and the inner loop walks the exchanges valid for that
        ' market, so each list item is one exchange and market pair.
        lstrMarkets = mobjUtilityEMS.GetValidMarkets(True)

        For i As Integer = 0 To lstrMarkets.Length - 1
            lstrMarket = lstrMarkets(i)

            Dim lstrExchanges() As String

            '   Get the Valid Exchanges For Market
            lstrExchanges = mobjUtilityEMS.GetValidExchanges(CInt(mobjUtilityEMS.GetMarketId(lstrMarket)))

            For j As Integer = 0 To lstrExchanges.Length - 1
                lstrExchange = lstrExchanges(j)

                Dim lshortExcMarketValue As Short

                ' Ids are looked up by name and then matched against constants; the result becomes
                ' the item's bit position.
                lshortExcMarketValue = FetchExchangeMasterBitValue(mobjUtilityEMS.GetExchangeId(lstrExchange), mobjUtilityEMS.GetMarketId(lstrMarket))

                Dim lListItem As New MYListViewItem(lshortExcMarketValue, lstrExchange, lstrMarket)

                chklstUserLicence.Items.Add(lListItem)

            Next

        Next


        ' The search dialog lives as long as this control, so its selection arrives through this
        ' handler rather than through the ShowDialog return.
        AddHandler mobjUserSearch.SelectionFinished, AddressOf ReceiveSelectedUser
        UtilityKeyEvents.MapSpecialKeyPressEvent(Me.Controls)

    End Sub

    ''' <summary>
    ''' Maps an exchange id and market id to an ExchangeMarket position, and pairs not listed return
    ''' 0. For example, the NSE id with the derivative market id returns 5.
    ''' </summary>
    Private Function FetchExchangeMasterBitValue(ByVal pintExchangeId As String, ByVal pintMarketId As String) As Integer

        If pintExchangeId = Constants.General.EX_ZALVITRO_VALUE And pintMarketId = Constants.General.MKT_EQUITY_VALUE Then
            Return ExchangeMarket.BSECM
        ElseIf pintExchangeId = Constants.General.EX_ZALVITRO_VALUE And pintMarketId = Constants.General.MKT_DERIVATIVE_VALUE Then
            Return ExchangeMarket.BSEFO
        ElseIf pintExchangeId = mobjUtilityEMS.GetExchangeId(General.EX_USE) And pintMarketId = General.MKT_CURRENCY_VALUE Then
            Return ExchangeMarket.BSECURR
        ElseIf pintExchangeId = Constants.General.EX_NSE_VALUE And pintMarketId = Constants.General.MKT_EQUITY_VALUE Then
            Return ExchangeMarket.NSECM
        ElseIf pintExchangeId = Constants.General.EX_NSE_VALUE And pintMarketId = Constants.General.MKT_DERIVATIVE_VALUE Then
            Return ExchangeMarket.NSEFO
        ElseIf pintExchangeId = Constants.General.EX_NSE_VALUE And pintMarketId = Constants.General.MKT_CURRENCY_VALUE Then
            Return ExchangeMarket.NSECURR
        ElseIf pintExchangeId = Constants.General.EX_NMCE_VALUE And pintMarketId = Constants.General.MKT_COMMODITIES_VALUE Then
            Return ExchangeMarket.NMCE
        ElseIf pintExchangeId = Constants.General.EX_NCDEX_VALUE And pintMarketId = Constants.General.MKT_COMMODITIES_VALUE Then
            Return ExchangeMarket.NCDEX
        ElseIf pintExchangeId = Constants.General.EX_MCX_VALUE And pintMarketId = Constants.General.MKT_COMMODITIES_VALUE Then
            Return ExchangeMarket.MCX
        ElseIf pintExchangeId = Constants.General.EX_MCX_VALUE And pintMarketId = Constants.General.MKT_CURRENCY_VALUE Then
            Return ExchangeMarket.MCXCURR
        ElseIf pintExchangeId = Constants.General.EX_DGCX_VALUE And pintMarketId = Constants.General.MKT_COMMODITIES_VALUE Then
            Return ExchangeMarket.GBOT
        Else
            Return 0
        End If

    End Function

#End Region

#Region "Event Handlers"

    Private Sub btnSearchUser_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearchUser.Click
        mobjUserSearch.ShowDialog()
    End Sub

    Private Sub ReceiveSelectedUser(ByVal sender As Object, ByVal pobjEventArg As Search.UserSearchEventArgs)
        ' Only the entry at index 1 of Users is read; when there are no users the text box keeps
        ' its current value.
        If pobjEventArg.Users.Count > 0 Then
            txtBackOfficeId.Text = DirectCast(pobjEventArg.Users.Item(1), Search.SearchedUser).BackOfficeId
        End If

        ' The dialog is hidden rather than disposed, so the same instance can be shown again.
        pobjEventArg.Users = Nothing
        mobjUserSearch.Hide()
    End Sub

    Private Sub btnSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectAll.Click
        For i As Integer = 0 To chklstUserLicence.Items.Count - 1
            chklstUserLicence.SetItemChecked(i, True)
        Next
    End Sub

    Private Sub btnDeselectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeselectAll.Click
        DeSelectAll()
    End Sub

    Public Sub DeSelectAll()
        For i As Integer = 0 To chklstUserLicence.Items.Count - 1
            chklstUserLicence.SetItemChecked(i, False)
        Next
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim lstrReturnString As String

        mstParameterNames(0) = "userbackofficeId"
        mstrParameterValues(0) = txtBackOfficeId.Text

        CalculateUserLicence()

        mstParameterNames(1) = "UlLicensestatus"
        mstrParameterValues(1) = mlngUserLicenceValue

        ' RecordHelper parses the reply: field (0,0) holds the status flag and field (0,1) holds
        ' the text shown when the save fails.
        lstrReturnString = mobjGetDataFromServer.GetDataFromServer("AddUserLicence", mstParameterNames, mstrParameterValues, False, Nothing)

        mobjRecordHelper = New RecordHelper(lstrReturnString)
        If mobjRecordHelper.getField(0, 0) <> General.SUCCESS_FLAG Then

            MyMessage.Show(mobjRecordHelper.getField(0, 1), "", "User Licence", CustomDialogIcons.Information)
            ' Both outcomes clear the checks and raise HideControl; they differ only in the
            ' message and in the flag passed.
            DeSelectAll()
            RaiseEvent HideControl(False)
        Else
            MyMessage.Show("Record Successfully Saved.", "", "User Licence", CustomDialogIcons.Information)
            DeSelectAll()
            RaiseEvent HideControl(True)
        End If

        mobjRecordHelper = Nothing
    End Sub

#End Region

#Region "Private Function"

    Public Sub CalculateUserLicence()
        mlngUserLicenceValue = 0

        ' Example: checking BSECM (1) and NSEFO (5) gives 2 + 32 = 34. With nothing checked the
        ' value stays 0.
        For i As Integer = 0 To chklstUserLicence.CheckedItems.Count - 1
            CalculateBitValue(mlngUserLicenceValue, CType(chklstUserLicence.CheckedItems(i), MYListViewItem).BitValue)
        Next

    End Sub

    Private Sub CalculateBitValue(ByRef pintBitValue As Integer, ByVal pintBitPosition As Short)
        pintBitValue = pintBitValue + Pow(2, pintBitPosition)
    End Sub

    Public Function FetchLicenceValue() As Long
        CalculateUserLicence()
        Return mlngUserLicenceValue
    End Function

    ''' <summary>
    ''' A zero licence means no pair is licensed, so all checks are cleared; any other value goes to
    ''' the list's own PopulateControl.
    ''' </summary>
    Public Sub PopulatedExMktFromUserLicence(ByVal plngUserLicence As Long)
        If plngUserLicence = 0 Then
            DeSelectAll()
        Else
            chklstUserLicence.PopulateControl(plngUserLicence)
        End If
    End Sub
#End Region

#Region "Public Sub"

    ''' <summary>
    ''' Search mode hides the user lookup and the save button. The host can still read the selection
    ''' through FetchLicenceValue.
    ''' </summary>
    Public Sub ControlForSearch()
        pnlUserSearch.Visible = False
        btnSave.Visible = False
    End Sub

    Public Sub SetBackOfficeId(ByVal pstrBackOfficeId As String)
        txtBackOfficeId.Text() = pstrBackOfficeId
    End Sub

    Public Sub HideSaveButton(ByVal pblnHide As Boolean)
        btnSave.Visible = Not pblnHide
    End Sub

    ''' <summary>
    ''' Clears the id and every check so the control can be reused for another user.
    ''' </summary>
    Public Sub RefreshControl()
        txtBackOfficeId.Text = ""
        DeSelectAll()
    End Sub

#End Region

End Class
