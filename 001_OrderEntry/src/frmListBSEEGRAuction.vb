' Fetches the EGR-market auctions for one exchange from a server and shows them in the inherited
' list control, letting the user pick one to modify or to drive the current-instrument globals.
' FindAuctions sends the exchange id, symbol text, series text and the EGR market to
' GetDataFromServer, passing RefreshForm as the callback. RefreshForm moves itself to the UI
' thread, then either shows the server's error or loads the records, and re-enables Find.
' mstrExchangeId is the shared state: the property and the exchange combo set it, and it is read
' for the list's screen id, the MBP button's visibility, the request and ToString. Selecting or
' checking a row copies its symbol, series, token, segment and exchange into globals, and Modify
' or F12 opens an edit form for the single checked auction.
Imports Infrastructure.Logger
Imports Constants.SearchConstants
Imports Constants.OrderConstants
Imports Constants.General
Imports HTTPRequestHelper
Imports Constants.ScreenConstants
Imports Utilities.Helper
Imports System.ComponentModel

Public Class frmListBSEEGRAuction
    Inherits GUI.cmpForm

    Public Enum Auctions_Fetch_List
        Exchange
        Symbol
        Series
        market
    End Enum
    ''' <summary>
    ''' Parallel arrays of seven slots each: parameter name i goes with value i.
    ''' GetDataByCallingServlet fills only slots 0 to 3, so slots 4 to 6 stay Nothing.
    ''' </summary>
    Dim mstrListAuctionParameters(6) As String
    Dim mstrListAuctionValues(6) As String

    ''' <summary>
    ''' Starts as the ZALVITRO value, so the screen id and the request use ZALVITRO until the
    ''' property or the combo changes it.
    ''' </summary>
    Private mstrExchangeId As String = EX_ZALVITRO_VALUE
   
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub
    Public Sub FindAuctions()
        GetDataByCallingServlet()
    End Sub

    Public Property ExchangeId() As String
        Get
            Return mstrExchangeId
        End Get
        Set(ByVal Value As String)
            ' Setting the exchange also switches the list's screen id, so the column layout
            ' follows the exchange.
            mstrExchangeId = Value
            SetListViewScreenId()
        End Set
    End Property

    ''' <summary>
    ''' Only the ZALVITRO and NSE values map to a screen id. Any other exchange leaves the previous
    ''' ScreenId in place.
    ''' </summary>
    Public Sub SetListViewScreenId()
        If mstrExchangeId = EX_ZALVITRO_VALUE Then
            ctlInheritedList.ScreenId = SCREEN_LIST_AUCTIONS_ZALVITRO
        ElseIf mstrExchangeId = EX_NSE_VALUE Then
            ctlInheritedList.ScreenId = SCREEN_LIST_AUCTIONS_NSE

        End If

    End Sub
    ''' <summary>
    ''' Returns True as soon as the request is handed off, not when data arrives, because results
    ''' come later through RefreshForm.
    ''' </summary>
    Private Function GetDataByCallingServlet() As Boolean
        mstrListAuctionParameters(0) = PARAMEXCHANGE
        mstrListAuctionValues(0) = mstrExchangeId

        mstrListAuctionParameters(1) = PARAMSYMBOL
        mstrListAuctionValues(1) = txtSymbol.Text

        mstrListAuctionParameters(2) = PARAMSERIES
        mstrListAuctionValues(2) = txtSeries.Text

        mstrListAuctionParameters(3) = PARAMMARKET
        ' The market is always EGR, whatever the user has entered.
        mstrListAuctionValues(3) = MKT_EGR_VALUE
        Try

            ' Find stays disabled until RefreshForm or the Catch below re-enables it, so a second
            ' request cannot start while one is pending.
            EnabledDisableButton(False)

            Me.Cursor = Cursors.WaitCursor

            Dim objCallBack As HTTPHelper.ResponseReturned = AddressOf RefreshForm 'Getting handle of a method in a delegate
            GetDataFromServer(URL_LIST_AUCTION, mstrListAuctionParameters, mstrListAuctionValues, False, objCallBack, False, "")

            Return True
        Catch ex As Exception
            WriteLog("frmListAuction GetDataByCallingServlet Exception" & ex.Message)
            ' RefreshForm will not run if the call failed here, so the cursor and button are
            ' restored on this path.
            Me.Cursor = Cursors.Default
            EnabledDisableButton(True)
            Return False
        End Try
    End Function
    Private Sub RefreshForm(ByVal pstrResult As String)
        ' The response arrives on a worker thread, so it is passed to the UI thread first.
        If Me.InvokeRequired Then
            ' A disposed form is skipped because BeginInvoke on it would throw.
            If Not Me.IsDisposed Then Me.BeginInvoke(New HTTPHelper.ResponseReturned(AddressOf RefreshForm), pstrResult)
            Return
        End If
        SyncLock Me
            Try
                Me.Cursor = Cursors.WaitCursor
                ctlInheritedList.Clear()
                Dim grdobj As New RecordSplitter.RecordHelper(pstrResult)
                ' Field 0 of the first record is a status code. If it reads 2, the message in
                ' field 1 is shown and the list stays empty after the Clear above. If it reads 0,
                ' the whole record set goes to the list. Non-numeric text makes CInt throw, and
                ' the exception is only logged.
                If CInt(grdobj.getField(0, 0)) > 0 Then
                    Me.Cursor = Cursors.Default
                    CommonDialog.MyMessage.Show(grdobj.getField(0, 1), gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Error)
                Else

                    ctlInheritedList.SetMessage(grdobj)
                End If
            Catch ex As Exception
                WriteLog("frmListBSEEGRAuction RefreshForm Exception" & ex.Message)
            End Try
            ' Runs after both the error and success paths. It re-enables Find and selects the
            ' first row, which updates the instrument globals through SelectedIndexChanged.
            Me.Cursor = Cursors.Default
            EnabledDisableButton(True)
            If ctlInheritedList.Items.Count > 0 Then
                ctlInheritedList.Items.Item(0).Selected = True
            End If
            ctlInheritedList.Focus()
        End SyncLock
    End Sub
    Private Sub cboFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboFind.Click
        FindAuctions()
    End Sub
    Private Sub frmListAuction_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.AcceptButton = cboFind
        ' The combo is filled before the screen id is set and the first fetch runs, so the
        ' exchange id used for the fetch is whatever it holds at that point.
        gobjUtilityEMS.FillExchangeCombo(cboExchanges, True)

        SetListViewScreenId()
        ' The caption is fixed to ZALVITRO whatever the exchange id is.
        Dim title As String = "ZALVITRO EGR Auction List"
        ShowDockableMsgPnl(Me, pnlSearch, title, 3, ctlInheritedList, dockmanger)
        ' The Auction MBP button is offered only for ZALVITRO.
        If gobjUtilityEMS.GetExchangeString(mstrExchangeId) = EX_ZALVITRO Then
            btnAuctionMBP.Visible = True
        Else
            btnAuctionMBP.Visible = False
        End If
        FindAuctions()
    End Sub
    ''' <summary>
    ''' Each completed column resize or reorder triggers a fresh fetch.
    ''' </summary>
    Private Sub ctlInheritedList_ColumnResizePositionComplete() Handles ctlInheritedList.ColumnResizePositionComplete
        FindAuctions()
    End Sub
    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub frmListAuction_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
    End Sub

    ''' <summary>
    ''' Only Find is toggled, so Modify and MBP stay usable during a fetch.
    ''' </summary>
    Private Sub EnabledDisableButton(ByVal pblnEnabled As Boolean)
        cboFind.Enabled = pblnEnabled
    End Sub

    Private Sub btnModify_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnModify.Click
        ' Exactly one checked row is required. Selecting a row alone does not count.
        If ctlInheritedList.CheckedItems.Count = 0 Then
            CommonDialog.MyMessage.Show("Please Select an Auction", gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Exclamation)
            Exit Sub
        ElseIf ctlInheritedList.CheckedItems.Count > 1 Then
            CommonDialog.MyMessage.Show("Select only one auction", gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Exclamation)
            Exit Sub
        End If
        ' Column 0 of the checked row holds the auction id. CLng throws on non-numeric text, and
        ' nothing here catches it.
        If ctlInheritedList.CheckedItems(0).SubItems(0).Text.Trim.Length > 0 Then
            Dim objfrmBSEEGRModifyAuction As frmBSEEGRModifyAuction
            ' Any modify form that is already open is closed before a new one is created, so only
            ' one edits an auction at a time.
            objfrmBSEEGRModifyAuction = GetHandleFormAlreadyOpen(GetType(frmBSEEGRModifyAuction))
            If Not objfrmBSEEGRModifyAuction Is Nothing AndAlso Not objfrmBSEEGRModifyAuction.IsDisposed() Then
                objfrmBSEEGRModifyAuction.Close()
            End If
            objfrmBSEEGRModifyAuction = Nothing
            objfrmBSEEGRModifyAuction = New frmBSEEGRModifyAuction
            objfrmBSEEGRModifyAuction.MdiParent = Me.MdiParent
            ' The form is shown only if EditAuction reports success.
            If objfrmBSEEGRModifyAuction.EditAuction(CLng(ctlInheritedList.CheckedItems(0).SubItems(0).Text)) Then
                objfrmBSEEGRModifyAuction.Show()
            End If
        Else
            CommonDialog.MyMessage.Show("There is no order to modify", gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Exclamation)
        End If
    End Sub

    Private Sub cboExchanges_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboExchanges.SelectedIndexChanged
        ' Changing the combo updates the screen id and MBP button but does not refetch. The next
        ' Find uses the new id.
        mstrExchangeId = gobjUtilityEMS.GetExchangeId(cboExchanges.GetItemText(cboExchanges.SelectedItem))
        SetListViewScreenId()
        btnAuctionMBP.Visible = (gobjUtilityEMS.GetExchangeString(mstrExchangeId) = EX_ZALVITRO)
    End Sub

    Public Overrides Function ToString() As String
        Try
            ' Form.ToString gives "TypeName, Text: caption". Keeping the part before the first
            ' comma and appending the exchange name gives "…frmListBSEEGRAuctionZALVITRO", with no
            ' separator.
            Dim tempstr() As String = MyBase.ToString.Split(","c)
            Return tempstr(0).Trim + gobjUtilityEMS.GetExchangeString(mstrExchangeId)
        Catch ex As Exception
            Return MyBase.ToString
        End Try
    End Function

    Private Sub ctlInheritedList_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles ctlInheritedList.ItemCheck
        'below code is required to send key data to the connected control
        'e.currentcheck will be false when the checkbox wiull be checked
        Try
            ' Only a check is handled: the first already-checked row is unchecked, so at most one
            ' row stays checked.
            If (e.CurrentValue = CheckState.Unchecked) Then
                If Not ctlInheritedList.CheckedItems Is Nothing AndAlso ctlInheritedList.CheckedItems.Count > 0 Then
                    ctlInheritedList.CheckedItems(0).Checked = False
                End If

                ' Selecting the row also raises SelectedIndexChanged, which repeats the same
                ' global update.
                ctlInheritedList.Items(e.Index).Selected = True

                If Not ctlInheritedList.SelectedItems Is Nothing Then
                    If Not ctlInheritedList.SelectedItems(0).SubItems(ctlInheritedList.GetColumnIndex("Symbol")).Text = "" AndAlso _
                                    Not ctlInheritedList.SelectedItems(0).SubItems(ctlInheritedList.GetColumnIndex("Ser")).Text = "" Then
                        gstrCMSymbol = ctlInheritedList.SelectedItems(0).SubItems(ctlInheritedList.GetColumnIndex("Symbol")).Text.ToString
                        gstrCMSeries = ctlInheritedList.SelectedItems(0).SubItems(ctlInheritedList.GetColumnIndex("ser")).Text.ToString
                        ' The token lookup always uses the ZALVITRO exchange value and the EGR market
                        ' value, whatever exchange is chosen.
                        glngCMToken = gobjUtilityScript.GetScript(CInt(EX_ZALVITRO_VALUE), CInt(MKT_EGR_VALUE), gstrCMSymbol, gstrCMSeries).Id
                        ' Series "EQ" maps to the equity market value. Every other series gets 7.
                        If (gstrCMSeries = "EQ") Then
                            gintCurrentSegment = CInt(MKT_EQUITY_VALUE)
                        Else
                            'not important for bond segment, default placeed
                            gintCurrentSegment = 7
                        End If
                        gstrCMExchange = ctlInheritedList.SelectedItems(0).SubItems(ctlInheritedList.GetColumnIndex("Exch")).Text.ToString
                    Else
                        ' Only symbol and series are cleared here. Token, segment and exchange
                        ' keep their previous values.
                        gstrCMSymbol = "" : gstrCMSeries = ""
                    End If
                End If
            End If
        Catch ex As Exception
            WriteLog(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Same global update as ItemCheck, but driven by selection. With no row selected, symbol and
    ''' series are cleared. Any exception is swallowed without logging.
    ''' </summary>
    Private Sub ctlInheritedList_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctlInheritedList.SelectedIndexChanged
        Try

            If ctlInheritedList.SelectedItems.Count > 0 Then
                If Not ctlInheritedList.SelectedItems(0).SubItems(ctlInheritedList.GetColumnIndex("Symbol")).Text = "" AndAlso _
                                Not ctlInheritedList.SelectedItems(0).SubItems(ctlInheritedList.GetColumnIndex("Ser")).Text = "" Then
                    gstrCMSymbol = ctlInheritedList.SelectedItems(0).SubItems(ctlInheritedList.GetColumnIndex("Symbol")).Text.ToString
                    gstrCMSeries = ctlInheritedList.SelectedItems(0).SubItems(ctlInheritedList.GetColumnIndex("ser")).Text.ToString
                    glngCMToken = gobjUtilityScript.GetScript(CInt(EX_ZALVITRO_VALUE), CInt(MKT_EGR_VALUE), gstrCMSymbol, gstrCMSeries).Id
                    If (gstrCMSeries = "EQ") Then
                        gintCurrentSegment = CInt(MKT_EQUITY_VALUE)
                    Else
                        'not important for bond segment, default placeed
                        gintCurrentSegment = 7
                    End If

                    gstrCMExchange = ctlInheritedList.SelectedItems(0).SubItems(ctlInheritedList.GetColumnIndex("Exch")).Text.ToString
                Else
                    gstrCMSymbol = "" : gstrCMSeries = ""
                End If
            Else
                gstrCMSymbol = "" : gstrCMSeries = ""
            End If



        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Reorders a three-part "^" key. "A^B^C" becomes "||C||A||B". Split always returns at least
    ''' one element, so the length check always passes, and a key with fewer than three parts throws
    ''' IndexOutOfRangeException.
    ''' </summary>
    Private Shared Function ConvertKeyFormat(ByVal pstrKey As String) As String
        Dim status As String = ""
        Dim sb As String = ""
        Dim mb As String = ""
        Dim Result As String = ""

        Dim FieldData As String()
        FieldData = pstrKey.Split("^"c)

        If FieldData IsNot Nothing AndAlso FieldData.Length() > 0 Then
            mb = FieldData(0)
            status = FieldData(1)
            sb = FieldData(2)

            Result = "||" + sb + "||" + mb + "||" + status
        End If

        Return Result
    End Function
    ''' <summary>
    ''' Returns field 1 of a "^" key, so "T^E^M" gives "E". A key without a second field throws.
    ''' </summary>
    Private Shared Function GetExchangeIdFromSelectedLegKey(ByVal pstrKey As String) As String
        Dim FieldData As String()
        Dim ExchangeID As String
        FieldData = pstrKey.Split("^"c)
        ExchangeID = ""
        If FieldData(1) <> "" Then
            ExchangeID = FieldData(1)
        End If
        Return ExchangeID
    End Function
    ''' <summary>
    ''' Returns field 2 of a "^" key, so "T^E^M" gives "M". A key with fewer than three fields
    ''' throws.
    ''' </summary>
    Private Shared Function GetMarketIdFromSelectedLegKey(ByVal pstrKey As String) As String
        Dim FieldData As String()
        Dim MarketID As String
        FieldData = pstrKey.Split("^"c)
        MarketID = ""
        If FieldData(2) <> "" Then
            MarketID = FieldData(2)
        End If
        Return MarketID
    End Function
    ''' <summary>
    ''' Returns field 0 of a "^" key, so "T^E^M" gives "T" and an empty key gives "".
    ''' </summary>
    Private Shared Function GetTokenFromSelectedLegKey(ByVal pstrKey As String) As String
        Dim FieldData As String()
        Dim Token As String
        FieldData = pstrKey.Split("^"c)
        Token = ""
        If FieldData(0) <> "" Then
            Token = FieldData(0)
        End If
        Return Token
    End Function
   
    Private Sub btnAuctionMBP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAuctionMBP.Click
        ' Does nothing if the main MDI form is not set. Otherwise it opens the auction
        ' market-by-price view with no argument.
        If Not gfrmMDIMain Is Nothing Then
            gfrmMDIMain.ShowBSEEGRAuctionMarketByPrice(Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Although named KeyUp, this handles KeyDown. F12 runs the same checks as the Modify button
    ''' and marks the key handled.
    ''' </summary>
    Private Sub frmListBSEEGRAuction_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.F12 Then
            btnModify_Click(Nothing, Nothing)
            e.Handled = True
        End If
    End Sub
End Class
