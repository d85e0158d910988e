' Fetches a limits summary from the server for a back-office id and an exchange, market and
' segment choice, then shows it either in display labels or in the ctlLimitsSummary list. Load
' fills the combos and the parameter-name array once; the Refresh and Details handlers fill the
' parallel value array and post both to URL_VIEW_LIMITSSUMMARY. In every reply, a nonzero first
' field of the first record marks an error, and the second field holds its text. Refresh sends
' Details "N" and fills the labels when a back-office id is entered, or the list when it is blank;
' Details sends "Y" with the show flags and always fills the list.
Imports CommonDialog
Imports Constants.UserBean
Imports Constants.MarginPositionBean
Imports Constants.ScreenConstants
Imports Constants.RmsConstants
Imports Utilities.UtilitiesHelper

Public Class frmLimitsSummary
    Inherits GUI.cmpForm
    ''' <summary>
    ''' Names and values are parallel arrays indexed by LimitsSummary members, so the name and value
    ''' at one index form one request parameter. Slots that are never assigned stay Nothing.
    ''' </summary>
    Private mstrSummaryParameterNames(11) As String
    Private mstrSummaryParameterValues(11) As String
    ''' <summary>
    ''' Holds the parsed reply only while a click handler runs; each handler sets it back to Nothing
    ''' afterwards.
    ''' </summary>
    Private mobjRecordHelper As RecordSplitter.RecordHelper
    ''' <summary>
    ''' Member order fixes the array slots: BackOfficeId is 0, Group is 3, ShowExchange is 5 and
    ''' Market is 8. Names and values both use these members, so reordering them keeps the pairs
    ''' aligned.
    ''' </summary>
    Enum LimitsSummary
        BackOfficeId
        Segment
        Exchange
        Group
        Details
        ShowExchange
        ShowMarket
        ShowSegment
        Market
        SIZE
    End Enum
    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        Clear_LabelFields()

        Dim IntIndex As Integer

        ' IntIndex is 0 only when neither option is checked. Load checks rbGroup, so this normally
        ' passes.
        If rbGroup.Checked = False AndAlso RbIndividual.Checked = False Then
            IntIndex = 0

        Else
            IntIndex = 1
        End If

        If IntIndex = 0 Then
            MyMessage.Show("Please select Group / Individual", gstrMyTitle, CStr(0))
            Exit Sub
        Else

            Me.Cursor = Cursors.WaitCursor
            Dim strResult As String
            ' Unlike btnDetails, this handler does not reset the values first. ShowExchange,
            ' ShowMarket and ShowSegment therefore still hold whatever a previous Details click
            ' stored.
            mstrSummaryParameterValues(LimitsSummary.BackOfficeId) = ctlBackOfficeId.SubUserBackOfficeId
            mstrSummaryParameterValues(LimitsSummary.Exchange) = gobjUtilityEMS.GetExchangeId(cboExchange)
            mstrSummaryParameterValues(LimitsSummary.Market) = gobjUtilityEMS.GetMarketId(cboMarket)
            mstrSummaryParameterValues(LimitsSummary.Segment) = gobjUtilityEMS.GetSegmentId(cboSegment)
            If rbGroup.Checked Then
                mstrSummaryParameterValues(LimitsSummary.Group) = "Y"
            End If
            If RbIndividual.Checked Then
                mstrSummaryParameterValues(LimitsSummary.Group) = "N"
            End If
            ' "N" asks for the summary reply that ShowSummary or ShowList reads below.
            mstrSummaryParameterValues(LimitsSummary.Details) = "N"


            Try
                strResult = GetDataFromServer(URL_VIEW_LIMITSSUMMARY, mstrSummaryParameterNames, mstrSummaryParameterValues, False, Nothing, False, "")
                mobjRecordHelper = New RecordSplitter.RecordHelper(strResult)
                ' The reply is parsed once here to detect a server error before any display method
                ' parses it again.
                If mobjRecordHelper.getField(0, 0) <> 0 Then
                    MyMessage.Show(mobjRecordHelper.getField(0, 1).ToString, gstrMyTitle, Text, CommonDialog.CustomDialogIcons.Warning)
                Else
                    ' A whitespace-only id counts as blank after Trim, so it falls through to the
                    ' list view.
                    If ctlBackOfficeId.SubUserBackOfficeId.Trim.Length <> 0 Then
                        ShowSummary(strResult)
                    Else
                        ShowList(strResult)
                    End If
                End If

            Catch ex As Exception
                ' The cursor is reset here so the error dialog appears with a normal cursor; it is
                ' reset again after the Try regardless.
                Me.Cursor = Cursors.Default
                MyMessage.Show(ex.Message, gstrMyTitle, Text, CommonDialog.CustomDialogIcons.Error)
            End Try
            mobjRecordHelper = Nothing
            Me.Cursor = Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' Used both before a new request and before filling the labels. Because it unchecks the three
    ''' show boxes, a Details click that follows sends "N" for each show flag unless the user checks
    ''' them again.
    ''' </summary>
    Private Sub Clear_LabelFields()
        lblBuyIntraDayTradesDisplay.Text = ""
        lblBuyDeliveryDisplay.Text = ""
        lblMTMDisplay.Text = ""
        lblIntradayTurnOverTotalDisplay.Text = ""
        lblDeliveryTurnOverTotalDisplay.Text = ""
        lblSellIntraDayTradesDisplay.Text = ""
        lblSellDeliveryTradesDisplay.Text = ""
        lblMarginUnusedDisplay.Text = ""
        lblMTMRealizedDisplay.Text = ""
        lblGrossExposureTradeDisplay.Text = ""
        lblIntraDayTurnoverTradeDisplay.Text = ""
        lblDeliveryTurnoverTradeDisplay.Text = ""
        lblOutstandingIntradayBuyDisplay.Text = ""
        lblOutstandingDelBuyDisplay.Text = ""
        lblMarginUsedDisplay.Text = ""
        lblMTMUnRealizedDisplay.Text = ""
        lblGrossExposureOrdersDisplay.Text = ""
        lblIntraDayTurnoverOrderDisplay.Text = ""
        lblDeliveryTurnoverorderDisplay.Text = ""
        lblOutstandingIntradaySellDisplay.Text = ""
        lblOutstandingDeliverySellDisplay.Text = ""
        lblMarginAvailableDisplay.Text = ""
        lblGrossExposureTotalDisplay.Text = ""
        chkExchange.Checked = False
        chkMarket.Checked = False
        chkSegment.Checked = False
        ctlLimitsSummary.Items.Clear()
    End Sub

    Private Sub frmLimitsSummary_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The combos must be filled before a default exchange can be selected in them.
        gobjUtilityEMS.FillExchangeCombo(cboExchange, True)
        gobjUtilityEMS.FillMarketCombo(cboMarket, True)
        gobjUtilityEMS.FillSegmentCombo(cboSegment, True, False)
        gobjUtilityEMS.SetExchangeId(cboExchange, gobjUtilityEMS.GetExchangeId(gstrDefaultExchange))
        rbGroup.Checked = True
        ' Under Mono a bordered label sized to its text is no higher than the text and draws none of it.
        For Each lobjLabel As Label In Panel2.Controls.OfType(Of Label)().Where(Function(l) l.BorderStyle <> BorderStyle.None)
            ' Width 0 leaves the width unconstrained and only sets a minimum height.
            lobjLabel.MinimumSize = New Size(0, 20)
        Next

        ' Set up the parameters
        mstrSummaryParameterNames(LimitsSummary.BackOfficeId) = f_BackOfficeId   ' BackOfficeID
        ' These names are assigned only here, so both request handlers depend on Load having run.
        mstrSummaryParameterNames(LimitsSummary.Exchange) = f_ExId                ' Exchange
        mstrSummaryParameterNames(LimitsSummary.Segment) = f_CnId             'Segment
        mstrSummaryParameterNames(LimitsSummary.Market) = f_MarketId
        mstrSummaryParameterNames(LimitsSummary.Group) = "MPGROUP"
        mstrSummaryParameterNames(LimitsSummary.Details) = "MPDETAILS"
        mstrSummaryParameterNames(LimitsSummary.ShowExchange) = "MPSHOWEXCHANGE"
        mstrSummaryParameterNames(LimitsSummary.ShowMarket) = "MPSHOWMARKET"
        mstrSummaryParameterNames(LimitsSummary.ShowSegment) = "MPSHOWSEGMENT"
        ' The login details must be present before the back-office id control is used.
        ctlBackOfficeId.LoginDetails = gobjUtilityLoginDetails
        ' ScreenId tells the list control which screen layout to use for the records it receives
        ' through SetMessage.
        ctlLimitsSummary.ScreenId = SCREEN_LIMIT_SUMMARY
    End Sub

    Private Sub btnDetails_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDetails.Click
        ' This is an exact comparison with an empty string, so a whitespace-only id passes here,
        ' whereas Refresh trims before testing.
        If ctlBackOfficeId.SubUserBackOfficeId = "" Then
            MyMessage.Show("Please enter a valid BackOffice Id", gstrMyTitle, CStr(0))
            Exit Sub
        End If
        Me.Cursor = Cursors.WaitCursor
        Dim strResult As String
        Dim lintIndex As Integer
        ' Clears every slot so that no value left over from Refresh leaks into this request.
        For lintIndex = 0 To mstrSummaryParameterValues.Length - 1
            mstrSummaryParameterValues(lintIndex) = ""
        Next
        mstrSummaryParameterValues(LimitsSummary.BackOfficeId) = ctlBackOfficeId.SubUserBackOfficeId
        mstrSummaryParameterValues(LimitsSummary.Exchange) = gobjUtilityEMS.GetExchangeId(cboExchange)
        mstrSummaryParameterValues(LimitsSummary.Market) = gobjUtilityEMS.GetMarketId(cboMarket)
        mstrSummaryParameterValues(LimitsSummary.Segment) = gobjUtilityEMS.GetSegmentId(cboSegment)
        If rbGroup.Checked Then
            mstrSummaryParameterValues(LimitsSummary.Group) = "Y"
        End If
        If RbIndividual.Checked Then
            mstrSummaryParameterValues(LimitsSummary.Group) = "N"
        End If

        ' Asks for the detailed reply and sends the three show flags below with it.
        mstrSummaryParameterValues(LimitsSummary.Details) = "Y"

        If chkExchange.Checked Then
            mstrSummaryParameterValues(LimitsSummary.ShowExchange) = "Y"
        Else
            mstrSummaryParameterValues(LimitsSummary.ShowExchange) = "N"
        End If

        If chkMarket.Checked Then
            mstrSummaryParameterValues(LimitsSummary.ShowMarket) = "Y"
        Else
            mstrSummaryParameterValues(LimitsSummary.ShowMarket) = "N"
        End If

        If chkSegment.Checked Then
            mstrSummaryParameterValues(LimitsSummary.ShowSegment) = "Y"
        Else
            mstrSummaryParameterValues(LimitsSummary.ShowSegment) = "N"
        End If

        Try
            strResult = GetDataFromServer(URL_VIEW_LIMITSSUMMARY, mstrSummaryParameterNames, mstrSummaryParameterValues, False, Nothing, False, "")
            mobjRecordHelper = New RecordSplitter.RecordHelper(strResult)
            If mobjRecordHelper.getField(0, 0) <> 0 Then
                MyMessage.Show(mobjRecordHelper.getField(0, 1).ToString, gstrMyTitle, Text, CommonDialog.CustomDialogIcons.Warning)
            Else
                ' Detail replies always go to the list, whether or not an id was entered.
                ShowList(strResult)
            End If

        Catch ex As Exception
            Me.Cursor = Cursors.Default
            MyMessage.Show(ex.Message, gstrMyTitle, Text, CommonDialog.CustomDialogIcons.Error)
        End Try
        mobjRecordHelper = Nothing
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Reads the raw reply by splitting on '|' instead of using RecordHelper. Fields 0 to 2 are not
    ''' shown, and field 11 is margin used. For example, a 26-part reply "0|a|b|c3|…|c25" puts c3 in
    ''' the buy intraday label and c25 in the MTM label.
    ''' </summary>
    Private Sub ShowSummary(ByVal pstrResult As String)

        Clear_LabelFields()
        Dim lstrData() As String = pstrResult.Split("|"c)
        ' Any other field count leaves every label blank, because Clear_LabelFields has just
        ' emptied them.
        If lstrData.Length = 26 Then
            lblBuyIntraDayTradesDisplay.Text = lstrData(3)
            lblBuyDeliveryDisplay.Text = lstrData(4)
            lblSellIntraDayTradesDisplay.Text = lstrData(5)
            lblSellDeliveryTradesDisplay.Text = lstrData(6)
            lblOutstandingIntradayBuyDisplay.Text = lstrData(7)
            lblOutstandingDelBuyDisplay.Text = lstrData(8)
            lblOutstandingIntradaySellDisplay.Text = lstrData(9)
            lblOutstandingDeliverySellDisplay.Text = lstrData(10)
            lblGrossExposureTotalDisplay.Text = lstrData(12)
            lblGrossExposureTradeDisplay.Text = lstrData(13)
            lblGrossExposureOrdersDisplay.Text = lstrData(14)
            lblIntradayTurnOverTotalDisplay.Text = lstrData(15)
            lblDeliveryTurnOverTotalDisplay.Text = lstrData(16)
            lblIntraDayTurnoverTradeDisplay.Text = lstrData(17)
            lblDeliveryTurnoverTradeDisplay.Text = lstrData(18)
            lblIntraDayTurnoverOrderDisplay.Text = lstrData(19)
            lblDeliveryTurnoverorderDisplay.Text = lstrData(20)
            lblMarginAvailableDisplay.Text = lstrData(23)
            lblMarginUsedDisplay.Text = lstrData(11)
            lblMarginUnusedDisplay.Text = lstrData(24)
            lblMTMDisplay.Text = lstrData(25)
            lblMTMRealizedDisplay.Text = lstrData(21)
            lblMTMUnRealizedDisplay.Text = lstrData(22)
        End If

    End Sub

    ''' <summary>
    ''' Parses the reply itself, so the error check is repeated here. The shown callers reach this
    ''' method only after their own check passed, so for them this branch is not taken.
    ''' </summary>
    Public Sub ShowList(ByVal pstrResult As String)
        Dim lobjRecordHelper As New RecordSplitter.RecordHelper(pstrResult)
        ' Convert.ToInt16 throws on a non-numeric or out-of-range first field; in the shown
        ' callers, that exception is caught by their Try blocks.
        If Convert.ToInt16(lobjRecordHelper.getField(0, 0)) <> 0 Then
            Me.Cursor = Cursors.Default
            CommonDialog.MyMessage.Show(lobjRecordHelper.getField(0, 1), gstrMyTitle, Text, CommonDialog.CustomDialogIcons.Warning)
            Exit Sub
        Else

            ctlLimitsSummary.Items.Clear()
            ' The list is emptied first, so each call replaces the previous rows rather than
            ' adding to them.
            ctlLimitsSummary.SetMessage(lobjRecordHelper)
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub cboExchange_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboExchange.SelectedIndexChanged
        ' The utility is given the market and segment combos so that they can be refilled when the
        ' exchange changes.
        gobjUtilityEMS.OnExchangesChanged(cboExchange, cboMarket, cboSegment, True, Nothing, False)
    End Sub

    Private Sub cboMarket_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cboMarket.SelectedIndexChanged
        ' Same pattern for a market change, with the exchange and segment combos passed in as
        ' well.
        gobjUtilityEMS.OnMarketChanged(cboExchange, cboMarket, cboSegment, True, Nothing, False)
    End Sub

End Class
