' Searches for bhav copy records: filters chosen in a search control go to the server, and the
' reply is shown in a list control. Parameter names and values sit in two parallel arrays indexed
' by the BhavCopy enum. The load handler fills the names once, and each search refills the values
' and sends both arrays together, so a slot's name and value must share the same index. Resizing
' or moving a list column repeats the search.
Imports DownloadsifNotExists
Imports UtilFanda


Public Class frmBhavCopy

    ''' <summary>
    ''' Holds ten slots (0 to 9), but this form assigns only the seven enum slots other than Size,
    ''' so the remaining slots stay Nothing when sent.
    ''' </summary>
    Private mstrParameterNames(9) As String
    Private mstrParameterValues(9) As String
    ''' <summary>
    ''' Each member is the array index that pairs a parameter name with its value.
    ''' </summary>
    Public Enum BhavCopy
        Exchange = 0
        Segment = 1
        Symbol = 2
        Market = 3
        Series = 4
        InstrumentType = 5
        OptionType = 6
        Size = 7
    End Enum

#Region "Form Events"

    Private Sub btnFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFind.Click
        FindBhavCopy()
    End Sub

    Public Sub FindBhavCopy()
        Dim strErrorCode As String
        Dim objRecordHelper As RecordSplitter.RecordHelper
        Try

            Me.Cursor = Cursors.WaitCursor
            mstrParameterValues(BhavCopy.Exchange) = ctlSearchControl.SelectedExchangeId
            mstrParameterValues(BhavCopy.Market) = ctlSearchControl.SelectedMarketId
            ' A search runs only when both exchange and market are set and neither is "0". For
            ' example, exchange "1" with market "0" shows the combination message and sends no
            ' request.
            If Not mstrParameterValues(BhavCopy.Exchange) = Nothing AndAlso Not mstrParameterValues(BhavCopy.Exchange) = "0" Then
                If Not mstrParameterValues(BhavCopy.Market) = Nothing AndAlso Not mstrParameterValues(BhavCopy.Market) = "0" Then
                    mstrParameterValues(BhavCopy.InstrumentType) = ctlSearchControl.SelectedInstrumentName
                    mstrParameterValues(BhavCopy.OptionType) = ctlSearchControl.SelectedOptionType
                    mstrParameterValues(BhavCopy.Segment) = ctlSearchControl.SelectedSegmentId
                    mstrParameterValues(BhavCopy.Series) = ctlSearchControl.SelectedSeries
                    mstrParameterValues(BhavCopy.Symbol) = ctlSearchControl.SelectedSymbol
                    ' The market value is read again here; it holds the same control value stored
                    ' before the checks.
                    mstrParameterValues(BhavCopy.Market) = ctlSearchControl.SelectedMarketId

                    ' The reply string is parsed by RecordHelper; field (0,0) is a status code,
                    ' where 0 passes the records to the list and any other value shows the text in
                    ' field (0,1). A non-numeric status makes Convert.ToInt16 throw, which the
                    ' Catch handles.
                    strErrorCode = modMDI.GetDataFromServer(Constants.OrderConstants.URL_LIST_BHAVCOPY, mstrParameterNames, mstrParameterValues, False, Nothing, False, "")
                    objRecordHelper = New RecordSplitter.RecordHelper(strErrorCode)

                    If Convert.ToInt16(objRecordHelper.getField(0, 0)) = 0 Then
                        ctlInheritedList.SetMessage(objRecordHelper)
                    Else
                        CommonDialog.MyMessage.Show(objRecordHelper.getField(0, 1), gstrMyTitle, Text, CommonDialog.CustomDialogIcons.Information)
                    End If

                Else
                    CommonDialog.MyMessage.Show("Please enter correct  Exchange/Market Combination", gstrMyTitle, Text, CommonDialog.CustomDialogIcons.Information)
                End If
            Else
                CommonDialog.MyMessage.Show("Please enter correct  Exchange/Market Combination", gstrMyTitle, Text, CommonDialog.CustomDialogIcons.Information)
            End If

        Catch ex As Exception
            ExceptionHandler(gstrMyTitle, "btnFind_Click", ex)
        End Try
        ' This sits after the Try block, so the wait cursor is cleared whether the search succeeds
        ' or fails.
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Parameter names are assigned only here, so this must run before any search sends the names
    ''' array.
    ''' </summary>
    Private Sub frmListActivityLog_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        mstrParameterNames(BhavCopy.Exchange) = Constants.SearchConstants.PARAMEXCHANGE
        mstrParameterNames(BhavCopy.InstrumentType) = Constants.SearchConstants.PARAMINSTRUMENTTYPE
        mstrParameterNames(BhavCopy.OptionType) = Constants.SearchConstants.PARAMOPTIONTYPE
        mstrParameterNames(BhavCopy.Segment) = Constants.SearchConstants.PARAMSEGMENT
        mstrParameterNames(BhavCopy.Series) = Constants.SearchConstants.PARAMSERIES
        mstrParameterNames(BhavCopy.Symbol) = Constants.SearchConstants.PARAMSYMBOL
        mstrParameterNames(BhavCopy.Market) = Constants.SearchConstants.PARAMMARKET
        ctlInheritedList.ScreenId = Constants.ScreenConstants.SCREEN_LIST_BhavCopy
        modMDI.ShowDockableMsgPnl(Me, Me.pnlSearch, "BhavCopy Search.", 3, Me.ctlInheritedList, Me.dockmanger)

    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Try
            Me.Close()
        Catch excep As Exception
            ExceptionHandler(gstrMyTitle, "cmd_Close", excep)
        End Try
        Me.Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' Calls the Find handler so the list is searched again after its columns change.
    ''' </summary>
    Private Sub ctlInheritedList_ColumnResizePositionComplete() Handles ctlInheritedList.ColumnResizePositionComplete
        btnFind_Click(Me, New System.EventArgs)
    End Sub
#End Region


End Class
