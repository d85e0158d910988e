' Shows a server-computed list of bullish bar reversals, filtered by exchange, segment, market,
' group or series and a top count, and can open the selected rows as a temporary market watch.
' Loading the form or clicking Find runs FillListView, which posts the filter values to the
' server. The reply comes back on the UI thread to DisplayData, which either loads the list or
' shows the server's message. Changing the exchange cascades into the market and segment combos,
' and the market choice decides whether the group/series combo is visible and what fills it.
' OpenMarketWatch reads the selected rows through PopulateScripColl and passes the resulting scrip
' collection to a new TemporaryMW.
Imports Utilities.UtilitiesHelper.UtilityEMS
Imports Utilities.UtilitiesHelper.StringConversions
Imports CommonDialog
Imports CommonDialog.MyMessage
Imports SocketConnection.SocketHelper
Imports Constants.TickerConstants
Imports Utilities.UtilitiesHelper
Imports System.Drawing.Printing
Imports Utilities.UtilitiesHelper.UIEMS
Imports Utilities.UtilitiesHelper.DataBaseEMS
Imports RecordSplitter
Imports Search
Imports InheritedList
Imports Constants
Imports GUI
Imports SECURITY.LoginResolver
Imports Utilities
Imports COMMON.CommonTextFileSaveHelper
Imports HTTPRequestHelper
Imports HTTPRequestHelper.HTTPHelper

Public Class frmBullish
    Implements IBaseForm

    ''' <summary>
    ''' These two fields hold the last market watch built by OpenMarketWatch and the search
    ''' arguments it was given; each successful click replaces both.
    ''' </summary>
    Private mobjTempMW As TemporaryMW
    Private mobjSearchEventArg As SearchEventArgs
    ''' <summary>
    ''' This collection is rebuilt from scratch on every PopulateScripColl call, and OpenMarketWatch
    ''' goes on only when it ends up non-empty.
    ''' </summary>
    Private mobjScripColl As ScriptCollection

#Region "Enums"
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
#End Region
    Public Sub New()
        MyBase.New()
        InitializeComponent()
        InitializeComponent_Custom()
    End Sub

    Private Sub InitializeComponent_Custom()

        gobjUtilityEMS.FillExchangeCombo(cboExchange, False)
        gobjUtilityEMS.FillMarketCombo(cboMarket, False)
        gobjUtilityEMS.FillSegmentCombo(cboSegment, False, False)
        gobjUtilityEMS.SetExchangeId(cboExchange, gobjUtilityEMS.GetExchangeId(gstrDefaultExchange))
    End Sub

    ''' <summary>
    ''' Sends the current filter values as named parameters under ListBarReversal, with Action fixed
    ''' to Bullish. The send is asynchronous, so this returns before the answer arrives and the list
    ''' is filled later by DisplayData. Group is sent as the combo's text, which is empty when no
    ''' group or series is loaded.
    ''' </summary>
    Public Sub FillListView()
        Dim lstrParamNames(9) As String
        Dim lstrParamValues(9) As String

        lstrParamNames(0) = "ExchangeID"
        lstrParamValues(0) = gobjUtilityEMS.GetExchangeId(cboExchange)
        lstrParamNames(1) = "SegmentID"
        lstrParamValues(1) = gobjUtilityEMS.GetSegmentId(cboSegment)
        lstrParamNames(2) = "MarketID"
        lstrParamValues(2) = gobjUtilityEMS.GetMarketId(cboMarket)
        lstrParamNames(3) = "Group"
        lstrParamValues(3) = cboGroupSeries.Text
        lstrParamNames(4) = "Top"
        lstrParamValues(4) = CboTop.Text
        lstrParamNames(5) = "Action"
        lstrParamValues(5) = "Bullish"

        ' The answer comes on the sending thread; it is listed on the window's thread, which paints the list.
        Dim objResponseHandler As New HTTPHelper.ResponseReturned(Sub(pstrResult) BeginInvoke(New HTTPHelper.ResponseReturned(AddressOf DisplayData), pstrResult))
        Try
            ' Only a failure raised while sending is caught here; errors reported inside the reply
            ' are handled by DisplayData.
            GetDataFromServer("ListBarReversal", lstrParamNames, lstrParamValues, False, objResponseHandler, False, "")

        Catch ex As Exception
            MyMessage.Show(ex.Message, gstrMyTitle, Me.Text, CustomDialogIcons.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Hides the group/series pair until a market change shows it, defaults Top to the 20 entry,
    ''' issues the first request, and then docks the search panel beside the list.
    ''' </summary>
    Private Sub frmListMostActiveByValue_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ctlInheritedList.ScreenId = ScreenConstants.SCREEN_LIST_MOSTACTIVEBYVALUE
        lblGroupSeries.Visible = False
        cboGroupSeries.Visible = False

        ' FindString returns -1 when no entry starts with 20, which leaves the combo without a
        ' selection.
        CboTop.SelectedIndex = CboTop.FindString("20")
        FillListView()
        ShowDockableMsgPnl(Me, pnlSearch, "Bullish Bar Reversal", 3, ctlInheritedList, dockmanger)
        ' This runs after the first request, so that request goes out with whatever group text was
        ' present at that moment.
        If cboGroupSeries.Items.Count > 0 Then cboGroupSeries.SelectedIndex = 0

    End Sub

    Private Sub btnFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFind.Click
        FillListView()
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub cboExchange_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboExchange.SelectedIndexChanged
        gobjUtilityEMS.OnExchangesChanged(cboExchange, cboMarket, cboSegment, False, Nothing, False)
        ' Resets the market to the first entry after an exchange change; when the index actually
        ' changes, this raises cboMarket_SelectedIndexChanged and refreshes the group/series
        ' combo.
        cboMarket.SelectedIndex = 0
    End Sub

    Private Sub cboMarket_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboMarket.SelectedIndexChanged

        gobjUtilityEMS.OnMarketChanged(cboExchange, cboMarket, cboSegment, False, Nothing, False)
        ' The combo is cleared first so a list from the previous exchange never lingers. For
        ' exchanges other than the two named below, it stays empty even while shown.
        cboGroupSeries.DataSource = Nothing
        If cboMarket.Text.Equals("Equity") = False Then
            lblGroupSeries.Visible = False
            cboGroupSeries.Visible = False
        Else
            lblGroupSeries.Visible = True
            cboGroupSeries.Visible = True
            If cboExchange.Text.Equals("ZALVITRO") Then
                lblGroupSeries.Text = "Group"
                cboGroupSeries.DataSource = gobjUtilityScript.GetDistinctGroup(Constants.General.EX_ZALVITRO_VALUE, Constants.General.MKT_EQUITY_VALUE, True)
            ElseIf cboExchange.Text.Equals("NSE") Then
                lblGroupSeries.Text = "Series"
                ' Series are read from a different source when either of these two flags is set.
                If gblnZALROROSelf = True OrElse gblnZALROROAll = True Then
                    cboGroupSeries.DataSource = gobjUtilitySQLScript.GetDistinctSeries(False)
                Else
                    cboGroupSeries.DataSource = gobjUtilityScript.GetDistinctSeries(False)
                End If
            End If
        End If

    End Sub

    Private Sub btnCreateMW_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCreateMW.Click
        OpenMarketWatch()
    End Sub

#Region "Control's methods"

    ''' <summary>
    ''' Does nothing when the list is empty or when no selected row resolves to a scrip.
    ''' </summary>
    Private Sub OpenMarketWatch()
        If ctlInheritedList.Items.Count > 0 Then
            PopulateScripColl()
            If Not mobjScripColl Is Nothing AndAlso mobjScripColl.Count > 0 Then
                mobjSearchEventArg = New Search.SearchEventArgs(mobjScripColl, Nothing, "")
                mobjTempMW = New TemporaryMW("Bullish Bar Reversal ", mobjSearchEventArg, "Default", False, False, True)
            End If
        End If
    End Sub

    Private Sub PopulateScripColl()
        Dim lobjExchanges As String()
        Dim lobjMarkets As String()
        Dim lobjTokens As String()
        Dim lstrUniqueKey As String
        Dim lobjScrip As IScript
        Dim lstrMarketID As String
        Dim lstrExchangeID As String
        Dim lstrToken As String
        Dim larrUniqueKeys As New ArrayList

        ' The exchange and token column names are looked up through the form's key map, while the
        ' market column is read by its literal name; the three arrays are then walked in parallel
        ' by index.
        lobjExchanges = ctlInheritedList.GetAllTheSelectedValues(CType(MyBase.GetValue(KeyMaps.KeyMapConstants.EXCHANGE, ""), KeyMaps.FormColumnMap).ActualColumnName)
        lobjMarkets = ctlInheritedList.GetAllTheSelectedValues("Market")
        lobjTokens = ctlInheritedList.GetAllTheSelectedValues(CType(MyBase.GetValue(KeyMaps.KeyMapConstants.TOKEN, ""), KeyMaps.FormColumnMap).ActualColumnName)
        mobjScripColl = New ScriptCollection

        ' A Nothing first entry is treated as the column being absent from the list, so the user
        ' is asked to add it.
        If lobjExchanges(0) Is Nothing OrElse lobjMarkets(0) Is Nothing OrElse lobjTokens(0) Is Nothing Then
            MyMessage.Show("Please select Exchange,Segment and Token Columns from the SelectColumn option.", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
        Else
            For iCount As Integer = 0 To lobjExchanges.Length - 1
                ' Rows with any blank exchange, market or token are skipped.
                If lobjExchanges(iCount).Trim.Length > 0 AndAlso lobjMarkets(iCount).Trim.Length > 0 AndAlso lobjTokens(iCount).Trim.Length > 0 Then
                    lstrExchangeID = gobjUtilityEMS.GetExchangeId(lobjExchanges(iCount).Trim)
                    lstrMarketID = gobjUtilityEMS.GetMarketId(lobjMarkets(iCount).Trim)
                    lstrToken = lobjTokens(iCount).Trim

                    ' For example, token 500325 with exchange id 1 and market id 2 gives
                    ' 500325^1^2; a later row with the same three values is skipped, so duplicate
                    ' selections add one scrip.
                    lstrUniqueKey = lstrToken & "^" & lstrExchangeID & "^" & lstrMarketID
                    If larrUniqueKeys.Contains(lstrUniqueKey) = False Then
                        larrUniqueKeys.Add(lstrUniqueKey)
                        ' Scrips that the lookup cannot find are left out of the collection
                        ' without a message.
                        lobjScrip = gobjUtilityScript.GetScript(CInt(lstrExchangeID), CLng(lstrToken), CInt(lstrMarketID))
                        If lobjScrip IsNot Nothing Then
                            mobjScripColl.Add(lobjScrip)
                        End If
                    End If
                End If
            Next
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Returns the requested name back unchanged, whatever it is.
    ''' </summary>
    Public Function GetValue(ByVal pstrName As String) As Object Implements IBaseForm.GetValue

        Return pstrName

    End Function

#Region "Servers response"
    ''' <summary>
    ''' The reply is a record whose first field is a status. With 0, the whole raw reply goes to the
    ''' list control to parse and display; with any other value, the record's second field is shown
    ''' as a message.
    ''' </summary>
    Private Sub DisplayData(ByVal pstrResult As String)
        Control.CheckForIllegalCrossThreadCalls = False

        Dim lobjRecordHelper As New RecordHelper(pstrResult)
        Dim i As Integer
        i = Convert.ToInt16(lobjRecordHelper.getField(0, 0))

        If i = 0 Then
            ctlInheritedList.SetMessage(pstrResult)
        Else
            MyMessage.Show(lobjRecordHelper.getField(0, 1), gstrMyTitle, Me.Text, CustomDialogIcons.Information)
        End If

    End Sub


#End Region

End Class
