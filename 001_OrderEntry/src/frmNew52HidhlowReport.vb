' Shows two lists side by side for one exchange, market and segment chosen in combo boxes.
' FillListView sends the same server request twice, once with Action HIGH and once with Action
' LOW, and DisplayDataHigh and DisplayDataLow each fill one list view or note label from the
' reply. The constructor fills the combos before the selection handlers are attached in Load, and
' Load then requests the first data. The refresh button repeats the request.
Imports Utilities
Imports Infrastructure
Imports CommonDialog.MyMessage
Imports HTTPRequestHelper.HTTPHelper

Public Class frmNew52HidhlowReport
    Inherits GUI.cmpForm

#Region "New"

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        InitializeComponent_Custom()

    End Sub
#End Region

    ''' <summary>
    ''' The handlers are added here and not with Handles, so the combo filling done in the
    ''' constructor runs without triggering the cascade handlers.
    ''' </summary>
    Private Sub frmListMostActiveByValue_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        AddHandler Me.cboExchange.SelectedIndexChanged, AddressOf Me.cboExchange_SelectionChange
        AddHandler Me.cboMarket.SelectedIndexChanged, AddressOf Me.cboMarket_SelectionChange
        If Not gobjUtilityEMS Is Nothing Then
            gobjUtilityEMS.FillExchangeCombo(Me.cboExchange, False)
            gobjUtilityEMS.FillMarketCombo(Me.cboMarket, False)
            gobjUtilityEMS.FillSegmentCombo(Me.cboSegment, False, False)
        End If
        ' Both list views get the same screen id.
        ctlInheritedListViewHigh.ScreenId = Constants.ScreenConstants.SCREEN_LIST_MOSTACTIVEBYVOLUME
        ctlInheritedListViewLow.ScreenId = Constants.ScreenConstants.SCREEN_LIST_MOSTACTIVEBYVOLUME
        FillListView()
    End Sub


    Private Sub InitializeComponent_Custom()
        gobjUtilityEMS.FillExchangeCombo(Me.cboExchange, True)
        gobjUtilityEMS.FillMarketCombo(Me.cboMarket, True)
        gobjUtilityEMS.FillSegmentCombo(Me.cboSegment, True, False)
        gobjUtilityEMS.SetExchangeId(Me.cboExchange, gobjUtilityEMS.GetExchangeId(gstrDefaultExchange))
    End Sub

    Public Sub FillListView()

        ' The arrays hold six slots, but only indices 0 to 3 are set, so slots 4 and 5 stay
        ' Nothing.
        Dim strFnAdd(5) As String
        strFnAdd(0) = "Action"
        Dim strValAdd(5) As String
        Dim strFnAdd1(5) As String
        Dim strValAdd1(5) As String
        strValAdd(0) = "HIGH"
        strFnAdd(1) = "HLEXID"
        strValAdd(1) = gobjUtilityEMS.GetExchangeId(cboExchange)

        strFnAdd(2) = "HLMARKETID"
        strValAdd(2) = gobjUtilityEMS.GetMarketId(cboMarket)

        strFnAdd(3) = "HLSEGMENTId"
        strValAdd(3) = gobjUtilityEMS.GetSegmentId(cboSegment)

        ' Each reply goes to its own callback, so the HIGH and LOW results never share a list
        ' view.
        Dim objResponseReturned As New HTTPRequestHelper.HTTPHelper.ResponseReturned(AddressOf DisplayDataHigh)
        Dim objResponseReturned1 As New HTTPRequestHelper.HTTPHelper.ResponseReturned(AddressOf DisplayDataLow)

        Try
            ' The LOW request is built only after this call returns without an exception. An
            ' exception here skips it and shows the error message instead.
            GetDataFromServer("ListNEW_52_WEEK_HighLow", strFnAdd, strValAdd, False, objResponseReturned, False, "")

            strFnAdd1(0) = "Action"
            strValAdd1(0) = "LOW"
            strFnAdd1(1) = "HLEXID"
            strValAdd1(1) = gobjUtilityEMS.GetExchangeId(cboExchange)

            strFnAdd1(2) = "HLMARKETID"
            strValAdd1(2) = gobjUtilityEMS.GetMarketId(cboMarket)

            strFnAdd1(3) = "HLSEGMENTID"
            strValAdd1(3) = gobjUtilityEMS.GetSegmentId(cboSegment)

            GetDataFromServer("ListNEW_52_WEEK_HighLow", strFnAdd1, strValAdd1, False, objResponseReturned1, False, "")

        Catch ex As Exception
            CommonDialog.MyMessage.Show(ex.Message, gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Error)
        End Try
    End Sub


    Private Sub DisplayDataHigh(ByVal pstrResult As String)
        ' The reply callback may run off the UI thread, so it re-invokes itself on the form's
        ' thread before it touches any controls.
        If Me.InvokeRequired Then
            Me.Invoke(New Action(Of String)(AddressOf DisplayDataHigh), pstrResult)
            Return
        End If
        Me.ctlInheritedListViewHigh.ClearObjects()
        Me.lblNotehigh.Text = ""

        Dim objRecordHelper = New RecordSplitter.RecordHelper(pstrResult)
        ' Field (0,0) is read as a status number. Zero passes the whole raw reply to the list
        ' view. Any other value shows field (0,1) as a note. Text that is not numeric makes
        ' Convert.ToInt16 throw.
        If (Convert.ToInt16(objRecordHelper.getField(0, 0)) = 0) Then
            Me.ctlInheritedListViewHigh.SetMessage(pstrResult)
        Else
            Me.lblNotehigh.Text = objRecordHelper.getField(0, 1).ToString()
        End If
    End Sub

    Private Sub DisplayDataLow(ByVal pstrResult As String)
        If Me.InvokeRequired Then
            Me.Invoke(New Action(Of String)(AddressOf DisplayDataLow), pstrResult)
            Return
        End If
        Me.ctlInheritedListViewLow.ClearObjects()
        Me.lblNoteLow.Text = ""
        ' This uses the same status rule as DisplayDataHigh, applied to the low list and its
        ' label.
        Dim objRecordHelper = New RecordSplitter.RecordHelper(pstrResult)
        If (Convert.ToInt16(objRecordHelper.getField(0, 0)) = 0) Then
            Me.ctlInheritedListViewLow.SetMessage(pstrResult)
        Else
            Me.lblNoteLow.Text = objRecordHelper.getField(0, 1).ToString()
        End If

    End Sub

    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        FillListView()
    End Sub


    Private Sub cboExchange_SelectionChange()
        Try
            If Not gobjUtilityEMS Is Nothing Then
                ' The market and segment combos are refilled to match the new exchange. Errors are
                ' only logged, so the form stays open.
                gobjUtilityEMS.OnExchangesChanged(cboExchange, Me.cboMarket, Me.cboSegment, False, Nothing, False)
            End If
        Catch ex As Exception
            Logger.WriteLog("Error While cboExchange_SelectionChange : " + ex.Message)
        End Try
    End Sub

    Private Sub cboMarket_SelectionChange()
        Try
            ' Unlike the exchange handler, this one does not check gobjUtilityEMS for Nothing. A
            ' failure here is caught and logged.
            gobjUtilityEMS.OnMarketChanged(cboExchange, Me.cboMarket, Me.cboSegment, False, Nothing, False)
        Catch ex As Exception
            Logger.WriteLog("Error While cboMarket_SelectionChange : " + ex.Message)
        End Try

    End Sub

End Class
