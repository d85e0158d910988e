' Requests a "gapping up" or "gapping down" list for today from the server, using the exchange,
' segment, market, group/series and top-count filters. It then shows the reply in the inherited
' list control. FillListView sends the request, and the reply comes back through a delegate that
' moves it onto the window's thread before DisplayData reads its status. Loading the form and
' pressing Find both send the request. Closing only hides the form, so the same instance and its
' filters are reused. Selected rows can be opened as a temporary market watch through
' PopulateScripColl.
Option Explicit On

Imports System.ComponentModel
Imports CommonDialog
Imports CommonDialog.MyMessage.MessageReply
Imports Constants
Imports Constants.General
Imports GUI
Imports Utilities
Imports HTTPRequestHelper
Imports Utilities.UtilitiesHelper
Imports Search

Partial Public Class frmListGappingUpToday
    Implements IBaseForm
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

#Region "Declarations"
    Private mobjTempMW As TemporaryMW
    Private mobjSearchEventArg As SearchEventArgs
    ''' <summary>
    ''' Rebuilt on each PopulateScripColl call and read by OpenMarketWatch right after, so it only
    ''' reflects the latest selection.
    ''' </summary>
    Private mobjScripColl As ScriptCollection
    ' The side of the shared ListGappingUpDownToday request: "UP" or "DOWN" (Gapping Down Today).
    Public GapAction As String = "UP"

#End Region

    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        InitializeComponent_Custom()
    End Sub

#Region "Custom Designer Code"
    Private Sub InitializeComponent_Custom()
        gobjUtilityEMS.FillExchangeCombo(cboExchange, True)
        gobjUtilityEMS.FillMarketCombo(cboMarket, True)
        gobjUtilityEMS.FillSegmentCombo(cboSegment, True, False)
        gobjUtilityEMS.SetExchangeId(cboExchange, gobjUtilityEMS.GetExchangeId(gstrDefaultExchange))
    End Sub
#End Region

    Public Sub FillListView()

        ' Names and values are paired by index, and only the first six slots are filled.
        Dim lstrName(0 To 9) As String
        Dim lstrValue(0 To 9) As String

        lstrName(0) = "ExchangeID" : lstrValue(0) = gobjUtilityEMS.GetExchangeId(cboExchange)
        lstrName(1) = "SegmentID" : lstrValue(1) = gobjUtilityEMS.GetSegmentId(cboSegment)
        lstrName(2) = "MarketID" : lstrValue(2) = gobjUtilityEMS.GetMarketId(cboMarket)
        ' The Group/Series text is sent even when the combo is hidden for non-Equity markets.
        lstrName(3) = "Group" : lstrValue(3) = cboGroupSeries.Text
        lstrName(4) = "Top" : lstrValue(4) = CboTop.Text
        lstrName(5) = "Action" : lstrValue(5) = GapAction


        Dim objDelegate As [Delegate]
        ' The answer comes on the sending thread; it is listed on the window's thread, which paints the list.
        objDelegate = New HTTPHelper.ResponseReturned(Sub(pstrResult) BeginInvoke(New HTTPHelper.ResponseReturned(AddressOf DisplayData), pstrResult))

        Try
            ' The same request name serves both directions; GapAction alone tells the server which
            ' side to list.
            GetDataFromServer("ListGappingUpDownToday", lstrName, lstrValue, False, objDelegate, False, "")

        Catch ex As Exception
            MyMessage.Show(ex.Message, gstrMyTitle, Me.Text, CustomDialogIcons.Error)
        End Try

    End Sub

    Private Sub DisplayData(ByVal pstrResult As String)
        ' The flag is shared across the process, so it affects every control, not just this form.
        Control.CheckForIllegalCrossThreadCalls = False
        ctlInheritedList.ClearObjects()
        Dim objRecord As RecordSplitter.RecordHelper
        objRecord = New RecordSplitter.RecordHelper(pstrResult)
        ' Field 0 of the first record is a status code, and 0 means success: the whole raw reply
        ' then goes to the list. Any other code shows field 1 as a message. A non-numeric status
        ' makes Convert.ToInt16 throw.
        If Convert.ToInt16(objRecord.getField(0, 0)) = 0 Then
            ctlInheritedList.SetMessage(pstrResult)
        Else
            MyMessage.Show(objRecord.getField(0, 1), gstrMyTitle, Me.Text, CustomDialogIcons.Information)
        End If
    End Sub


    Private Sub frmListMostActiveByValue_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ctlInheritedList.ScreenId = ScreenConstants.SCREEN_LIST_MOSTACTIVEBYVALUE
        Me.lblGroupSeries.Visible = False
        Me.cboGroupSeries.Visible = False
        ' The default top count is set before the first FillListView so the first request uses it.
        ' If "20" is not in the list, FindString returns -1 and the selection is cleared.
        Me.CboTop.SelectedIndex = Me.CboTop.FindString("20")
        FillListView()
        ShowDockableMsgPnl(Me, Me.pnlSearch, Me.MyText, 3, ctlInheritedList, dockmanger)
        Me.cboGroupSeries.SelectedValue = 0
    End Sub

    Private Sub btnFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFind.Click
        FillListView()
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub frmListMostActiveByValue_Closing(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Cancelling the close and hiding keeps the form alive, so its filters and list survive
        ' being reopened.
        Me.cboGroupSeries.SelectedValue = 0
        Me.Hide()
        e.Cancel = True
    End Sub

    Private Sub cboExchange_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboExchange.SelectedIndexChanged
        ' Changing the exchange lets the shared utility refill the dependent market and segment
        ' combos.
        gobjUtilityEMS.OnExchangesChanged(cboExchange, cboMarket, cboSegment, True, Nothing, False)
    End Sub

    Private Sub cboMarket_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboMarket.SelectedIndexChanged
        gobjUtilityEMS.OnMarketChanged(cboExchange, cboMarket, cboSegment, False, Nothing, False)
        ' The source is cleared first, so a market or exchange with no matching branch leaves the
        ' combo empty.
        Me.cboGroupSeries.DataSource = Nothing
        ' Example: exchange NSE with market Equity shows "Series". The series come from the
        ' SQL-based source when either gblnZALROROSelf or gblnZALROROAll is set, and from the
        ' script source otherwise.
        If Me.cboMarket.Text.Equals("Equity") = False Then
            Me.lblGroupSeries.Visible = False
            Me.cboGroupSeries.Visible = False
        Else
            Me.lblGroupSeries.Visible = True
            Me.cboGroupSeries.Visible = True
            If Me.cboExchange.Text.Equals("ZALVITRO") = True Then
                Me.lblGroupSeries.Text = "Group"
                Me.cboGroupSeries.DataSource = gobjUtilityScript.GetDistinctGroup(CInt(EX_ZALVITRO_VALUE), CInt(MKT_EQUITY_VALUE), True)
            ElseIf Me.cboExchange.Text.Equals("NSE") = True Then
                Me.lblGroupSeries.Text = "Series"
                If gblnZALROROSelf = True OrElse gblnZALROROAll = True Then
                    Me.cboGroupSeries.DataSource = gobjUtilitySQLScript.GetDistinctSeries(False)
                Else
                    Me.cboGroupSeries.DataSource = gobjUtilityScript.GetDistinctSeries(False)
                End If
            End If
        End If


    End Sub

    Private Sub btnCreateMW_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCreateMW.Click
        OpenMarketWatch()
    End Sub

    Private Sub OpenMarketWatch()
        ' Nothing happens for an empty list, and no window opens unless at least one script
        ' resolves.
        If ctlInheritedList.Items.Count > 0 Then

            PopulateScripColl()
            If Not mobjScripColl Is Nothing AndAlso mobjScripColl.Count > 0 Then
                mobjSearchEventArg = New SearchEventArgs(mobjScripColl, Nothing, "")
                mobjTempMW = New TemporaryMW("Gapping Up Today ", mobjSearchEventArg, "Default", False, False, True)
            End If
        End If
    End Sub

    Private Sub PopulateScripColl()
        Dim larrToken() As String
        Dim larrExchange() As String
        Dim larrMarket() As String

        Dim larrAllTokens As New ArrayList
        Dim lscriptTemp As IScript

        ' Column names come from the key map, except Market, which uses a fixed name. The three
        ' arrays line up by row index over the selected rows.
        larrExchange = Me.ctlInheritedList.GetAllTheSelectedValues(CType(MyBase.GetValue(KeyMaps.KeyMapConstants.EXCHANGE, ""), KeyMaps.FormColumnMap).ActualColumnName)
        larrMarket = Me.ctlInheritedList.GetAllTheSelectedValues("Market")
        larrToken = Me.ctlInheritedList.GetAllTheSelectedValues(CType(MyBase.GetValue(KeyMaps.KeyMapConstants.TOKEN, ""), KeyMaps.FormColumnMap).ActualColumnName)

        mobjScripColl = New ScriptCollection()
        ' A Nothing first entry means that column is not present. The collection stays empty, so
        ' OpenMarketWatch opens nothing.
        If larrExchange(0) Is Nothing OrElse larrMarket(0) Is Nothing OrElse larrToken(0) Is Nothing Then
            MyMessage.Show("Please select Exchange,Segment and Token Columns from the SelectColumn option.", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
            Return
        End If

        Dim mstrExchangeId As String
        Dim mstrMarketId As String
        Dim mstrToken As String
        Dim mstrtemp As String

        For i As Integer = 0 To larrExchange.Length - 1
            ' Rows with a blank exchange, market or token are skipped.
            If larrExchange(i).Trim.Length > 0 AndAlso larrMarket(i).Trim.Length > 0 AndAlso larrToken(i).Trim.Length > 0 Then
                mstrExchangeId = gobjUtilityEMS.GetExchangeId(larrExchange(i).Trim)
                mstrMarketId = gobjUtilityEMS.GetMarketId(larrMarket(i).Trim())
                mstrToken = larrToken(i).Trim()
                ' Example: token 500325, exchange id 1 and market id 2 give the key "500325^1^2".
                ' A repeat of that key is skipped, so each script is added only once.
                mstrtemp = mstrToken & "^" & mstrExchangeId & "^" & mstrMarketId
                If larrAllTokens.Contains(mstrtemp) = False Then
                    larrAllTokens.Add(mstrtemp)

                    ' CInt and CLng throw on non-numeric ids or tokens. A Nothing result is left
                    ' out of the collection.
                    lscriptTemp = gobjUtilityScript.GetScript(CInt(mstrExchangeId), CLng(mstrToken), CInt(mstrMarketId))

                    If lscriptTemp Is Nothing = False Then
                        mobjScripColl.Add(lscriptTemp)
                    End If
                End If
            End If
        Next i
    End Sub

    ''' <summary>
    ''' Returns the name it was given unchanged, as an Object.
    ''' </summary>
    Public Function GetValue(ByVal pstrName As String) As Object Implements IBaseForm.GetValue
        Return pstrName
    End Function

End Class
