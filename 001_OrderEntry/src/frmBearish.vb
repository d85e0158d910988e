' Lists instruments with a bearish bar reversal. It sends the exchange, segment, market, group and
' row-count filters to the server and shows the reply in the inherited list control. FillListView
' builds parallel name and value arrays from the combos and sends them. The reply reaches
' DisplayData on the window's thread, which either loads the list or shows the server's message.
' The exchange and market combos cascade, and the market choice decides whether the group/series
' box is shown and filled. Selected rows can become a temporary market watch: PopulateScripColl
' fills the shared script collection, which OpenMarketWatch then hands on.
Imports Utilities
Imports KeyMaps
Imports GUI
Imports RecordSplitter
Imports Constants
Imports HTTPRequestHelper
Imports CommonDialog
Imports Search

Public Class frmBearish
    Implements IBaseForm

#Region "Private Variables"
    ''' <summary>
    ''' Set by OpenMarketWatch and replaced on each click that finds at least one script.
    ''' </summary>
    Private mobjTempMW As TemporaryMW
    Private mobjSearchEventArg As SearchEventArgs
    ''' <summary>
    ''' Rebuilt by PopulateScripColl on every call and read straight after by OpenMarketWatch.
    ''' </summary>
    Private mobjScripColl As ScriptCollection
    ''' <summary>
    ''' Slot positions in the parallel name and value arrays that FillListView sends; Low and Size
    ''' are not filled there.
    ''' </summary>
    Enum Parameters
        ExchangeId          ' 0
        SegmentId           '1
        Market              ' 2
        GROUP               ' 3
        Top                 ' 4
        High                ' 5
        Low                 ' 6
        Size                '7
    End Enum
#End Region

    Public Sub New()
        InitializeComponent()
        InitializeComponent_Custom()
    End Sub

#Region "Private Methods"
    Private Sub InitializeComponent_Custom()

        gobjUtilityEMS.FillExchangeCombo(Me.cboExchange, False)
        gobjUtilityEMS.FillMarketCombo(Me.cboMarket, False)
        gobjUtilityEMS.FillSegmentCombo(Me.cboSegment, False, False)
        gobjUtilityEMS.SetExchangeId(Me.cboExchange, gobjUtilityEMS.GetExchangeId(gstrDefaultExchange))

    End Sub

    Public Sub FillListView()
        ' c holds parameter names and s the matching values at the same Parameters slot; slots
        ' left unset stay Nothing.
        Dim c(9) As String
        Dim s(9) As String
        c(Parameters.ExchangeId) = "ExchangeID"
        s(Parameters.ExchangeId) = gobjUtilityEMS.GetExchangeId(Me.cboExchange)
        c(Parameters.SegmentId) = "SegmentID"
        s(Parameters.SegmentId) = gobjUtilityEMS.GetSegmentId(Me.cboSegment)
        c(Parameters.Market) = "MarketID"
        s(Parameters.Market) = gobjUtilityEMS.GetMarketId(Me.cboMarket)
        c(Parameters.GROUP) = "Group"
        s(Parameters.GROUP) = Me.cboGroupSeries.Text
        c(Parameters.Top) = "Top"
        s(Parameters.Top) = CboTop.Text

        ' The High slot carries the Action parameter, fixed to Bearish for this screen.
        c(Parameters.High) = "Action"
        s(Parameters.High) = "Bearish"

        ' The answer comes on the sending thread; it is listed on the window's thread, which paints the list.
        Dim lobjResponse As New HTTPRequestHelper.HTTPHelper.ResponseReturned(Sub(pstrResult) BeginInvoke(New HTTPRequestHelper.HTTPHelper.ResponseReturned(AddressOf DisplayData), pstrResult))
        Try
            ' Errors raised while sending are shown here; the reply itself arrives later through
            ' lobjResponse.
            GetDataFromServer("ListBarReversal", c, s, False, lobjResponse, False, "")
        Catch ex As Exception
            CommonDialog.MyMessage.Show(ex.Message, gstrMyTitle, Text, CustomDialogIcons.Exclamation)
        End Try
    End Sub
#End Region

#Region "Form Events"
    Private Sub frmListMostActiveByValue_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ctlInheritedList.ScreenId = ScreenConstants.SCREEN_LIST_MOSTACTIVEBYVALUE
        Me.lblGroupSeries.Visible = False
        Me.cboGroupSeries.Visible = False
        ' Top is set to 20 before the first request, so the initial list asks for 20 rows.
        Me.CboTop.SelectedIndex = Me.CboTop.FindString("20")
        FillListView()

        ShowDockableMsgPnl(Me, Me.pnlSearch, "Bearish Bar Reversal", 3, Me.ctlInheritedList, Me.dockmanger)
        ' Runs after the first request, so the initial request uses whatever group text the box
        ' held before this selection.
        If Me.cboGroupSeries.Items.Count > 0 Then Me.cboGroupSeries.SelectedIndex = 0
    End Sub
#End Region

#Region "Control Events"
    Private Sub btnFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFind.Click
        FillListView()
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub cboExchange_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboExchange.SelectedIndexChanged
        gobjUtilityEMS.OnExchangesChanged(cboExchange, cboMarket, cboSegment, False, Nothing, False)
        ' Resetting the market to its first entry raises the market handler when the index
        ' actually changes, which refreshes the group/series box.
        Me.cboMarket.SelectedIndex = 0
    End Sub

    Private Sub cboMarket_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboMarket.SelectedIndexChanged
        gobjUtilityEMS.OnMarketChanged(cboExchange, cboMarket, cboSegment, False, Nothing, False)
        ' Cleared first, so a non-Equity market, or an exchange with no list, leaves no earlier
        ' groups or series behind.
        Me.cboGroupSeries.DataSource = Nothing
        ' Group/Series applies only to Equity. ZALVITRO lists groups, NSE lists series, and any other
        ' exchange shows an empty box.
        If Me.cboMarket.Text.Equals("Equity") = False Then
            Me.lblGroupSeries.Visible = False
            Me.cboGroupSeries.Visible = False
            Exit Sub
        End If
        Me.lblGroupSeries.Visible = True
        Me.cboGroupSeries.Visible = True

        If Me.cboExchange.Text.Equals("ZALVITRO") Then
            Me.lblGroupSeries.Text = "Group"
            Me.cboGroupSeries.DataSource = gobjUtilityScript.GetDistinctGroup(Constants.General.EX_ZALVITRO_VALUE, Constants.General.MKT_EQUITY_VALUE, True)
        ElseIf Me.cboExchange.Text.Equals("NSE") Then
            Me.lblGroupSeries.Text = "Series"
            If gblnZALROROSelf OrElse gblnZALROROAll Then
                Me.cboGroupSeries.DataSource = gobjUtilitySQLScript.GetDistinctSeries(False)
            Else
                Me.cboGroupSeries.DataSource = gobjUtilityScript.GetDistinctSeries(False)
            End If

        End If
    End Sub

    Private Sub btnCreateMW_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCreateMW.Click
        OpenMarketWatch()
    End Sub

    Private Sub OpenMarketWatch()
        If Me.ctlInheritedList.Items.Count > 0 Then
            PopulateScripColl()

            If Not mobjScripColl Is Nothing AndAlso mobjScripColl.Count > 0 Then
                mobjSearchEventArg = New SearchEventArgs(mobjScripColl, CType(Nothing, System.Object), "")
                mobjTempMW = New TemporaryMW("Bearish Bar Reversal", mobjSearchEventArg, "Default", False, False, True)
            End If
        End If
    End Sub

    Private Sub PopulateScripColl()
        Dim larrToken As New ArrayList
        Dim lobjScript As IScript
        Dim larrExchange() As String
        Dim larrStrEMSMkt() As String
        Dim larrStrToken() As String
        Dim lstrKey As String

        Dim lintCtr As Integer

        ' Each array holds one value per selected row, read from the columns mapped to exchange,
        ' market and token; the three are read index by index, so they are taken to line up row
        ' for row.
        larrExchange = Me.ctlInheritedList.GetAllTheSelectedValues((CType(MyBase.GetValue(KeyMapConstants.EXCHANGE, ""), FormColumnMap)).ActualColumnName)
        larrStrEMSMkt = Me.ctlInheritedList.GetAllTheSelectedValues("Market")
        larrStrToken = Me.ctlInheritedList.GetAllTheSelectedValues((CType(MyBase.GetValue(KeyMapConstants.TOKEN, ""), FormColumnMap)).ActualColumnName)
        mobjScripColl = New ScriptCollection
        ' A Nothing first entry means a needed column is not shown in the list, so the user is
        ' asked to add it and the collection stays empty.
        If larrExchange(0) Is Nothing OrElse larrStrEMSMkt(0) Is Nothing OrElse larrStrToken(0) Is Nothing Then
            CommonDialog.MyMessage.Show("Please select Exchange,Segment and Token Columns from the SelectColumn option.", gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Information)
            Exit Sub
        End If

        For lintCtr = 0 To larrExchange.Length - 1
            ' Rows with any blank exchange, market or token are skipped.
            If larrExchange(lintCtr).Trim.Length > 0 AndAlso larrStrEMSMkt(lintCtr).Trim.Length > 0 AndAlso larrStrToken(lintCtr).Trim.Length > 0 Then
                Dim strEx As String
                Dim strMarket As String = Nothing
                Dim strToken As String
                strEx = gobjUtilityEMS.GetExchangeId(larrExchange(lintCtr).Trim)
                strMarket = gobjUtilityEMS.GetMarketId(larrStrEMSMkt(lintCtr).Trim)
                strToken = larrStrToken(lintCtr).Trim
                ' For example, token 500 with exchange id 1 and market id 2 gives 500^1^2, so two
                ' selected rows for the same instrument add only one script.
                lstrKey = strToken & "^" & strEx & "^" & strMarket
                If larrToken.Contains(lstrKey) = False Then
                    larrToken.Add(lstrKey)

                    lobjScript = gobjUtilityScript.GetScript(strEx, strToken, strMarket)
                    ' Rows whose script can't be found are skipped without a message.
                    If lobjScript Is Nothing = False Then
                        mobjScripColl.Add(lobjScript)
                    End If
                End If
            End If
        Next
    End Sub

    Public Function GetValue(ByVal pstrName As String) As Object Implements IBaseForm.GetValue
        Return pstrName
    End Function
#End Region

#Region "Private Methods"
    Private Sub DisplayData(ByVal pstrResult As String)
        Dim lobjRecordHelper As RecordHelper
        CheckForIllegalCrossThreadCalls = False
        lobjRecordHelper = New RecordHelper(pstrResult)
        ' Field (0,0) is a status code: zero means data, and the whole reply is passed to the
        ' list; any other value shows field (0,1) as a message.
        If (Convert.ToInt16(lobjRecordHelper.getField(0, 0)) = 0) Then
            ctlInheritedList.SetMessage(pstrResult)
            Exit Sub
        End If
        CommonDialog.MyMessage.Show(lobjRecordHelper.getField(0, 1), gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Information)
    End Sub
#End Region

End Class
