' Lets the user enter a new order against an auction, or change an existing one, and sends it to
' the order server. EditAuction fetches the auction's details by id, fills the display labels,
' resets the order id to zero and sets up the pro-client checkbox. btnSave_Click takes the add
' path when the order id is zero and the edit path otherwise, pairing field names and values by
' index before posting them. Both paths read the reply the same way: record 0 holds a status in
' field 0 and a message in field 1. To edit, the caller sets OrderId, AuctionId and OrderRowState
' before the form is used; to add, it calls EditAuction, which returns False when nothing usable
' was loaded.
Imports GUI
Imports CommonFunctions
Imports Utilities
Imports Utilities.UtilityWebRequestParams
Imports Utilities.DateHelper
Imports RecordSplitter
Imports Utilities.FileDirectoryPath
Imports Utilities.OrderStream
Imports Utilities.UtilitiesHelper

Public Class frmBSEEGRModifyAuction
    Inherits cmpForm

    ''' <summary>
    ''' Zero selects the add path in btnSave_Click; any other value selects the edit path.
    ''' EditAuction always sets it back to zero.
    ''' </summary>
    Private mlngOrderId As Long = 0
    Private mlngAuctionId As Long = 0
    ''' <summary>
    ''' Sent unchanged to the edit URL as the order's row state; the add path never reads it.
    ''' </summary>
    Private mlngOrderRowState As Long

    Public Property OrderId() As Long
        Get
            OrderId = mlngOrderId
        End Get
        Set(ByVal Value As Long)

            mlngOrderId = Value

        End Set
    End Property
    Public Property AuctionId() As Long

        Get
            AuctionId = mlngAuctionId
        End Get
        Set(ByVal Value As Long)

            mlngAuctionId = Value

        End Set
    End Property
    Public Property OrderRowState() As Long

        Get
            OrderRowState = mlngOrderRowState
        End Get
        Set(ByVal Value As Long)

            mlngOrderRowState = Value

        End Set
    End Property

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        InitializeCustomComponent()
    End Sub

    Private Sub InitializeCustomComponent()
        ctlBackOfficeId.LoginDetails = modMDI.gobjUtilityLoginDetails
    End Sub

    ''' <summary>
    ''' Clears only the exchange, symbol and auction number labels; the series label, quantity,
    ''' price and pro-client state keep their values.
    ''' </summary>
    Public Sub Clear_TextFields()
        lblExchvalue.Text = ""

        lblSymbolDisplay.Text = ""

        lblAuctionNoDisplay.Text = ""

    End Sub
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()

    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try
            Dim lRecordHelper As RecordHelper
            Dim strResult As String
            If mlngOrderId = 0 Then 'add auction order

                Dim pstrBackOfficeId As String

                ' When the text typed in the control matches the selected sub-user's detail, that
                ' sub-user's back-office id is used; otherwise the raw text is used. This value
                ' only feeds the self-order check below; the request sends SubUserLoginId.
                If ctlBackOfficeId.SubUserDetail = ctlBackOfficeId.MyTextData Then
                    pstrBackOfficeId = ctlBackOfficeId.SubUserBackOfficeId
                Else
                    pstrBackOfficeId = ctlBackOfficeId.MyTextData
                End If
                If (String.IsNullOrWhiteSpace(ctlBackOfficeId.SubUserLoginId.Trim)) Then
                    CommonDialog.MyMessage.Show("Please Select Backoffice id.", gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Warning)
                    ctlBackOfficeId.Focus()
                    Exit Sub
                ElseIf gblnDisallowOrderEntryForSelfFOR_C_OR_T AndAlso gobjUtilityLoginDetails.UserLoginId.Trim.ToUpper = pstrBackOfficeId.Trim.ToUpper AndAlso Not chkProClient.Checked Then
                    CommonDialog.MyMessage.Show("Order entry for self not allowed.", gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Warning)
                    ctlBackOfficeId.Focus()
                    Exit Sub

                End If
                Dim price As Double


                Dim strpname(12) As String
                Dim strpvalue(12) As String
                strpname(0) = Constants.UserBean.f_BackOfficeId
                strpvalue(0) = ctlBackOfficeId.SubUserLoginId
                strpname(1) = Constants.OrderBean.f_Volume
                strpvalue(1) = txtQtyDisplay.Text

                strpname(2) = Constants.AuctionBean.f_Id
                strpvalue(2) = mlngAuctionId

                strpname(3) = Constants.OrderBean.f_Symbol
                strpvalue(3) = lblSymbolDisplay.Text

                strpname(4) = Constants.OrderBean.f_Series
                strpvalue(4) = lblSeriesDisplay.Text

                strpname(5) = Constants.OrderBean.f_Destination
                ' Turns the label text back into an exchange id, which reverses the
                ' GetExchangeString call in EditAuction.
                strpvalue(5) = gobjUtilityEMS.GetExchangeId(lblExchvalue.Text)

                strpname(6) = Constants.OrderBean.f_Price
                strpvalue(6) = txtPriceDisplay.Text

                strpname(7) = Constants.OrderBean.f_ProClientIndicator
                ' Pro orders send "2" and client orders send "1", the same as in the edit path.
                If chkProClient.Checked Then
                    strpvalue(7) = "2"
                Else
                    strpvalue(7) = "1"
                End If

                strpname(8) = Constants.OrderBean.f_Market
                ' Market and segment are fixed values for every auction order, on both the add and
                ' edit paths.
                strpvalue(8) = Constants.General.MKT_EGR_VALUE

                strpname(9) = Constants.OrderBean.f_Segment
                strpvalue(9) = "7"

                Cursor = Cursors.WaitCursor
                price = 0
                ' A blank price skips CDbl and stays 0. A value that is not a number makes CDbl
                ' throw, and the Catch below handles it.
                If txtPriceDisplay.Text.Trim <> "" Then
                    price = CDbl(txtPriceDisplay.Text)
                End If
                ' A zero or blank price (for example "0.00" becomes 0) does not reach the server.
                ' Instead a reply with status "1" is built here, so the shared parsing below shows
                ' the message as an error.
                If price = 0 OrElse txtPriceDisplay.Text.Trim = "" Then
                    strResult = "1|Price should be greater than 0|0"
                Else
                    strResult = GetDataFromServer(Constants.OrderConstants.URL_ADD_ORDER, strpname, strpvalue, False, Nothing, False, "")
                End If

            Else    'edit auction order

                ' Edits send only quantity, price, order id, row state, pro flag, market and
                ' segment. Back office, symbol, series and exchange are not resent.
                Dim strpname(10) As String
                Dim strpvalue(10) As String

                strpname(0) = Constants.OrderBean.f_Volume
                strpvalue(0) = txtQtyDisplay.Text

                strpname(1) = Constants.OrderBean.f_Price
                strpvalue(1) = txtPriceDisplay.Text

                strpname(2) = Constants.OrderBean.f_Id
                strpvalue(2) = mlngOrderId

                strpname(3) = Constants.OrderBean.f_RowState
                strpvalue(3) = mlngOrderRowState

                strpname(4) = Constants.OrderBean.f_ProClientIndicator
                If chkProClient.Checked Then
                    'Make sure that the value passed from the client is 2 for Pro and 1 for Non Pro.
                    strpvalue(4) = "2"
                Else
                    'Make sure that the value passed from the client is 2 for Pro and 1 for Non Pro.
                    strpvalue(4) = "1"
                End If

                strpname(5) = Constants.OrderBean.f_Market
                strpvalue(5) = Constants.General.MKT_EGR_VALUE

                strpname(6) = Constants.OrderBean.f_Segment
                strpvalue(6) = "7"

                Cursor = Cursors.WaitCursor

                Dim price As Double = 0

                If txtPriceDisplay.Text.Trim <> "" Then
                    price = CDbl(txtPriceDisplay.Text)
                End If

                If price = 0 OrElse txtPriceDisplay.Text.Trim = "" Then
                    strResult = "1|Price should be greater than 0|0"
                Else
                    strResult = GetDataFromServer(Constants.OrderConstants.URL_EDIT_ORDER, strpname, strpvalue, False, Nothing, False, "")
                End If

            End If

            lRecordHelper = New RecordHelper(strResult)
            ' A status above zero means failure, and field 1 is shown as the message. A status
            ' that is not a number makes CInt throw, which goes to the Catch.
            If CInt(lRecordHelper.getField(0, 0)) > 0 Then
                CommonDialog.MyMessage.Show(lRecordHelper.getField(0, 1), gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Error)
            Else
                Dim strMsg As String = lRecordHelper.getField(0, 1)
                If (strMsg.Trim.Length <= 0) Then
                    strMsg = "Order Added Successfully"
                End If
            End If
            ' The form closes after any parsed reply, whether it succeeded or failed. In the
            ' failure case the error message has already been shown.
            Clear_TextFields()
            Me.Close()
            Me.Cursor = Cursors.Default

        Catch ex As Exception
            ' Exceptions from parsing or from the server call leave the form open, so the user can
            ' correct the entry and try again.
            Me.Cursor = Cursors.Default
            CommonDialog.MyMessage.Show(ex.Message, gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Warning)

        End Try

    End Sub

    ''' <summary>
    ''' Prepares the form for a new order on the given auction. It returns False on a server error,
    ''' or when record 1 has fewer than five fields.
    ''' </summary>
    Public Function EditAuction(ByVal plngAuctionId As Long) As Boolean
        Dim strResult As String
        Dim lRecordHelper As RecordHelper
        ' Clear controls first
        Dim strpname(3) As String
        Dim strpvalue(3) As String
        Clear_TextFields()
        mlngAuctionId = plngAuctionId

        strpname(0) = Constants.AuctionBean.f_Id
        strpvalue(0) = mlngAuctionId

        ' Asks the server for the auction's details before any order is placed. The reply is read
        ' by the PreAddAuction field positions.
        strResult = GetDataFromServer(Constants.AuctionConstants.URL_PREADD_AUCTION_ORDER, strpname, strpvalue, False, Nothing, False, "")

        lRecordHelper = New RecordHelper(strResult)
        If CInt(lRecordHelper.getField(0, 0)) > 0 Then
            CommonDialog.MyMessage.Show(lRecordHelper.getField(0, 1), gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Error)
            Return False
        ElseIf lRecordHelper.getRecord(1).Length >= 5 Then
            ' The stored auction id is replaced with the id returned by the server, and
            ' btnSave_Click sends that one.
            mlngAuctionId = CLng(lRecordHelper.getField(1, PreAddAuction.AuId))

            lblExchvalue.Text = gobjUtilityEMS.GetExchangeString(lRecordHelper.getField(1, PreAddAuction.Exchange))

            lblSymbolDisplay.Text = lRecordHelper.getField(1, PreAddAuction.Symbol)

            lblSeriesDisplay.Text = lRecordHelper.getField(1, PreAddAuction.Series)

            lblAuctionNoDisplay.Text = lRecordHelper.getField(1, PreAddAuction.AuctionNo)
            mlngOrderId = 0
            ' When pro orders are allowed, the box is enabled and checked if either default flag
            ' is set. When they are not allowed, the box is only checked if the auction default is
            ' set, and it is disabled otherwise. The handler is called directly each time because
            ' CheckedChanged fires only when the value actually changes, and the back-office
            ' control must match the box in every case.
            If (gblnProOrders = True) Then
                chkProClient.Enabled = True
                If (gblnDefaultSettingOfProClientIfApplicable = True) OrElse (glbDefProInAuction = True) Then
                    chkProClient.Checked = True
                    chkProClient_CheckedChanged(Nothing, Nothing)
                ElseIf (modMDI.glbDefProInAuction = True) Then
                    chkProClient.Checked = True
                    chkProClient_CheckedChanged(Nothing, Nothing)
                Else
                    chkProClient.Checked = False
                    chkProClient_CheckedChanged(Nothing, Nothing)
                End If
            Else
                If (modMDI.glbDefProInAuction = True) Then
                    chkProClient.Checked = True
                    chkProClient_CheckedChanged(Nothing, Nothing)
                Else
                    chkProClient.Checked = False
                    chkProClient_CheckedChanged(Nothing, Nothing)
                    chkProClient.Enabled = False
                End If
            End If
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Checking the box fixes the back-office id to BROKER_ID and locks the control. Unchecking
    ''' clears the id only when it still holds BROKER_ID, so an id the user picked is kept.
    ''' </summary>
    Private Sub chkProClient_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkProClient.CheckedChanged
        If chkProClient.Checked = True Then
            ctlBackOfficeId.SetTxtBackOfficeId = BROKER_ID
            ctlBackOfficeId.Enabled = False
        Else
            If (ctlBackOfficeId.SubUserBackOfficeId.Trim.ToUpper = BROKER_ID OrElse Me.ctlBackOfficeId.Text.Trim.ToUpper = BROKER_ID) Then
                ctlBackOfficeId.SetTxtBackOfficeId = ""
            End If
            ctlBackOfficeId.Enabled = True
            ctlBackOfficeId.ResetControlDisplay = True
        End If

    End Sub

    Private Sub frmModifyAuction_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If gblnProOrders = True Then
            chkProClient.Enabled = True
        Else
            chkProClient.Enabled = False
        End If
        ' Removing the handler before adding it means the numeric key filter is attached only
        ' once, even if Load runs more than once.
        RemoveHandler txtPriceDisplay.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress
        AddHandler txtPriceDisplay.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress
        RemoveHandler txtQtyDisplay.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress
        AddHandler txtQtyDisplay.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress
    End Sub

    Public Enum ModifyAuction
        AUCTIONID = 0
        BACKOFFICEID = 1
        PARTICIPANTCODE = 2
    End Enum
    ''' <summary>
    ''' Field positions inside record 1 of the pre-add auction reply, which EditAuction reads.
    ''' </summary>
    Public Enum PreAddAuction
        AuId = 0
        Exchange = 1
        Symbol = 2
        Series = 3
        AuctionNo = 4
    End Enum

End Class
