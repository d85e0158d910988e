' Shows one auction's details, fetched from the server, and submits an order against it.
' EditAuction must run first: it looks up the auction by id, fills the exchange, symbol, series
' and auction-number labels, sets the order id to zero and picks the pro-client default. btnSave
' then branches on the order id: zero sends an add request carrying back-office id, symbol, series
' and exchange, and any other value sends an edit request carrying order id and row state. Both
' paths read a pipe-separated reply through RecordHelper, where a positive status in the first
' field shows the second field as a message, and then the form closes.
Imports Utilities
Imports CommonDialog

Public Class frmModifyAuction

    Inherits GUI.cmpForm

#Region "Public Variables and Enums"

    ''' <summary>
    ''' Zero makes btnSave take the add-order path and any other value takes the edit path.
    ''' EditAuction sets it back to zero.
    ''' </summary>
    Private mlngOrderId As Long = 0
    ''' <summary>
    ''' Starts as EditAuction's argument, is then replaced by the id the server returns, and is sent
    ''' as the auction id when adding.
    ''' </summary>
    Private mlngAuctionId As Long = 0
    ''' <summary>
    ''' Row State of the Order. Used when the order is first placed in DB and not in Memory
    ''' </summary>
    ''' <remarks></remarks>
    Private mlngOrderRowState As Long

    Enum ModifyAuction
        AUCTIONID
        BACKOFFICEID
        PARTICIPANTCODE
    End Enum

#End Region


#Region "Constructor"

    Sub New()
        InitializeComponent()
        ' Runs after InitializeComponent because it sets a property on ctlBackOfficeId, which only
        ' exists once the designer code has built it.
        Me.InitializeCustomComponent()
    End Sub

#End Region


    ''' <summary>
    ''' Members follow the order of the fields that EditAuction reads from record 1, indices 0 to 4.
    ''' </summary>
    Public Enum PreAddAuction
        AuId
        Exchange
        Symbol
        Series
        AuctionNo
    End Enum

#Region "Public Properties"

    Public Property OrderId() As Long
        Get
            Return mlngOrderId
        End Get
        Set(ByVal Value As Long)
            mlngOrderId = Value
        End Set
    End Property

    Public Property AuctionId() As Long
        Get
            Return mlngAuctionId
        End Get
        Set(ByVal Value As Long)
            mlngAuctionId = Value
        End Set
    End Property

    ''' <summary>
    ''' Sent unchanged as the row-state parameter of an edit request.
    ''' </summary>
    Public Property OrderRowState() As Long
        Get
            Return mlngOrderRowState
        End Get
        Set(ByVal value As Long)
            mlngOrderRowState = value
        End Set
    End Property

#End Region

#Region "Private Methods"

    ''' <summary>
    ''' Init Control
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub InitializeCustomComponent()
        Me.ctlBackOfficeId.LoginDetails = gobjUtilityLoginDetails
    End Sub

    ''' <summary>
    ''' Clear all text fields.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub Clear_TextFields()
        ' Called before a fresh auction load and after a save.
        lblExchvalue.Text = ""
        lblSymbolDisplay.Text = ""
        lblAuctionNoDisplay.Text = ""
    End Sub

#End Region

#Region "Button click Events"

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click

        Dim objRs As RecordSplitter.RecordHelper
        Dim strResponse As String
        Dim strValue As String

        Try

            ' in case of new order
            If mlngOrderId = 0 Then

                Const NO_OF_PARAMS_IN_ADD_ORDER As Integer = 11

                ' check if the backoffice id entered is the same or not
                If ctlBackOfficeId.SubUserDetail = ctlBackOfficeId.MyTextData Then

                    strValue = ctlBackOfficeId.SubUserBackOfficeId

                Else

                    strValue = ctlBackOfficeId.MyTextData

                End If

                ' SubUserLoginId is the value actually sent to the server, so a blank value means
                ' no user is selected.
                If String.IsNullOrWhiteSpace(ctlBackOfficeId.SubUserLoginId.Trim) Then

                    MyMessage.Show("Please Select Backoffice id.", gstrMyTitle, Me.Text, CustomDialogIcons.Exclamation)
                    ctlBackOfficeId.Focus()

                    Exit Sub

                Else

                    ' Self-orders are blocked only when the global flag is set and pro-client is
                    ' unchecked. The login id and back-office id are compared trimmed and
                    ' upper-cased, so "ab1 " matches "AB1".
                    If gblnDisallowOrderEntryForSelfFOR_C_OR_T AndAlso gobjUtilityLoginDetails.UserLoginId.Trim.ToUpper = strValue.Trim.ToUpper AndAlso chkProClient.Checked = False Then

                        MyMessage.Show("Order entry for self not allowed.", gstrMyTitle, Me.Text, CustomDialogIcons.Exclamation)
                        ctlBackOfficeId.Focus()

                        Exit Sub

                    End If

                End If

                Dim arrParamNames(NO_OF_PARAMS_IN_ADD_ORDER - 1) As String
                Dim arrParamValues(NO_OF_PARAMS_IN_ADD_ORDER - 1) As String

                arrParamNames(0) = Constants.UserBean.f_BackOfficeId
                arrParamValues(0) = Me.ctlBackOfficeId.SubUserLoginId

                arrParamNames(1) = Constants.OrderBean.f_Volume
                arrParamValues(1) = Me.txtQtyDisplay.Text

                arrParamNames(2) = Constants.AuctionBean.f_Id
                arrParamValues(2) = CStr(mlngAuctionId)

                arrParamNames(3) = Constants.OrderBean.f_Symbol
                arrParamValues(3) = Me.lblSymbolDisplay.Text
                arrParamNames(4) = Constants.OrderBean.f_Series
                arrParamValues(4) = Me.lblSeriesDisplay.Text

                arrParamNames(5) = Constants.OrderBean.f_Destination
                ' Converts the exchange label back to an id, the reverse of GetExchangeString in
                ' EditAuction.
                arrParamValues(5) = gobjUtilityEMS.GetExchangeId(Me.lblExchvalue.Text)

                arrParamNames(6) = Constants.OrderBean.f_Price
                arrParamValues(6) = Me.txtPriceDisplay.Text

                arrParamNames(7) = Constants.OrderBean.f_ProClientIndicator
                ' The pro-client indicator is "2" when checked and "1" otherwise. The edit path
                ' uses the same rule.
                If chkProClient.Checked Then
                    arrParamValues(7) = "2"
                Else
                    arrParamValues(7) = "1"
                End If

                ' Start waiting cursor
                Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

                Dim tempPriceValue As Double = 0
                If txtPriceDisplay.Text.Trim <> "" Then
                    ' Implicit string-to-Double conversion: "12.5" becomes 12.5. Non-numeric text
                    ' throws, and the Catch below shows the error as a message.
                    tempPriceValue = txtPriceDisplay.Text
                End If

                ' A zero or blank price never reaches the server. Instead a local reply in the
                ' server's pipe format with status 1 is built, so the shared handling below shows
                ' it as a message.
                If tempPriceValue = 0 OrElse txtPriceDisplay.Text.Trim = "" Then
                    strResponse = "1|Price should be greater than 0|0"
                Else
                    strResponse = GetDataFromServer(Constants.OrderConstants.URL_ADD_ORDER, arrParamNames, arrParamValues, False, Nothing, False, "")
                End If

            Else
                ' In Case order is being modified
                Const NO_OF_PARAMS_IN_EDIT_ORDER As Integer = 9

                ' An edit sends volume, price, order id, row state and pro-client. Back-office id
                ' and instrument fields are not sent.
                Dim arrParamNames(NO_OF_PARAMS_IN_EDIT_ORDER - 1) As String
                Dim arrParamValues(NO_OF_PARAMS_IN_EDIT_ORDER - 1) As String

                arrParamNames(0) = Constants.OrderBean.f_Volume
                arrParamValues(0) = Me.txtQtyDisplay.Text

                arrParamNames(1) = Constants.OrderBean.f_Price
                arrParamValues(1) = Me.txtPriceDisplay.Text

                arrParamNames(2) = Constants.OrderBean.f_Id
                arrParamValues(2) = CStr(Me.mlngOrderId)

                arrParamNames(3) = Constants.OrderBean.f_RowState
                arrParamValues(3) = CStr(Me.mlngOrderRowState)

                arrParamNames(4) = Constants.OrderBean.f_ProClientIndicator
                If Me.chkProClient.Checked Then
                    arrParamValues(4) = "2"
                Else
                    arrParamValues(4) = "1"
                End If

                ' Start waiting cursor
                Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

                Dim tempPriceValue As Double = 0
                If Me.txtPriceDisplay.Text.Trim <> "" Then
                    tempPriceValue = Me.txtPriceDisplay.Text
                End If

                If tempPriceValue = 0 OrElse Me.txtPriceDisplay.Text.Trim = "" Then
                    strResponse = "1|Price should be greater than 0|0"
                Else
                    strResponse = GetDataFromServer(Constants.OrderConstants.URL_EDIT_ORDER, arrParamNames, arrParamValues, False, Nothing, False, "")
                End If

            End If

            ' The status is read from record 0, field 0, and the message from field 1. For the
            ' local price reply, the status is 1 and the message is the price text.
            objRs = New RecordSplitter.RecordHelper(strResponse)

            If CInt(objRs.getField(0, 0)) > 0 Then

                MyMessage.Show(objRs.getField(0, 1), gstrMyTitle, Me.Text, CustomDialogIcons.Information)

            Else

                ' With a non-positive status, the server's message, or a default text when it is
                ' blank, is kept in strValue.
                strValue = objRs.getField(0, 1)

                If strValue.Trim.Length <= 0 Then
                    strValue = "Order Added Successfully"
                End If

            End If

            ' Reached after both the message and the success branches, so the form clears and
            ' closes in either case.
            Clear_TextFields()
            Me.Close()
            Me.Cursor = System.Windows.Forms.Cursors.Default

        Catch exp As Exception

            ' Errors from price conversion, the server call or reply parsing land here, and the
            ' form stays open.
            MyMessage.Show(exp.Message, gstrMyTitle, Me.Text, CustomDialogIcons.Exclamation)

        End Try


    End Sub

#End Region

#Region "Public Methods"

    ''' <summary>
    ''' Returns True only when the status is not positive and record 1 has at least five fields. It
    ''' returns False after showing the server message, and also when the record is too short.
    ''' </summary>
    Public Function EditAuction(ByVal plngAuctionId As Long) As Boolean

        Dim objRs As RecordSplitter.RecordHelper
        Dim strResponse As String

        ' Set No of params
        Const NO_OF_PARAMS_MODIFY_NO_AUCTION As Integer = 4

        Dim arrParamNames(NO_OF_PARAMS_MODIFY_NO_AUCTION - 1) As String
        Dim arrParamValues(NO_OF_PARAMS_MODIFY_NO_AUCTION - 1) As String

        Clear_TextFields()

        mlngAuctionId = plngAuctionId

        arrParamNames(0) = Constants.AuctionBean.f_Id
        arrParamValues(0) = CStr(mlngAuctionId)

        strResponse = GetDataFromServer(Constants.AuctionConstants.URL_PREADD_AUCTION_ORDER, arrParamNames, arrParamValues, False, Nothing, False, "")

        objRs = New RecordSplitter.RecordHelper(strResponse)

        ' Uses the same status convention as btnSave: positive means the message in field 1 is
        ' shown.
        If CInt(objRs.getField(0, 0)) > 0 Then

            MyMessage.Show(objRs.getField(0, 1), gstrMyTitle, Me.Text, CustomDialogIcons.Information)

            ' Close Modify Auction Form
            Return False

        ElseIf objRs.getRecord(1).Length >= 5 Then

            mlngAuctionId = CLng(objRs.getField(1, 0))

            lblExchvalue.Text = gobjUtilityEMS.GetExchangeString(objRs.getField(1, 1))
            lblSymbolDisplay.Text = objRs.getField(1, 2)
            lblSeriesDisplay.Text = objRs.getField(1, 3)
            lblAuctionNoDisplay.Text = objRs.getField(1, 4)

            ' Makes the next Save take the add-order path, even if an order id was set earlier.
            mlngOrderId = 0

            ' When pro orders are allowed, the checkbox is enabled and checked if either default
            ' flag is set. When they are not allowed, it is checked only for glbDefProInAuction
            ' (staying enabled); otherwise it is unchecked and disabled.
            If gblnProOrders Then

                chkProClient.Enabled = True

                If gblnDefaultSettingOfProClientIfApplicable OrElse glbDefProInAuction Then
                    chkProClient.Checked = True
                    ' The handler is called directly because setting Checked to its current value
                    ' raises no CheckedChanged event, and the back-office control must still be
                    ' synced.
                    chkProClient_CheckedChanged(Nothing, Nothing)
                Else
                    If glbDefProInAuction Then
                        chkProClient.Checked = True
                        chkProClient_CheckedChanged(Nothing, Nothing)
                    Else
                        chkProClient.Checked = False
                        chkProClient_CheckedChanged(Nothing, Nothing)
                    End If

                End If

            Else
                If glbDefProInAuction Then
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

#End Region

    ''' <summary>
    ''' Checking fixes the back-office id to BROKER_ID and locks the control. Unchecking clears the
    ''' id only if it currently holds BROKER_ID (compared upper-cased), so an id the user chose is
    ''' kept. The control is then re-enabled.
    ''' </summary>
    Private Sub chkProClient_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkProClient.CheckedChanged

        If chkProClient.Checked Then
            ctlBackOfficeId.SetTxtBackOfficeId = BROKER_ID
            ctlBackOfficeId.Enabled = False
        Else
            If ctlBackOfficeId.SubUserBackOfficeId.Trim.ToUpper = BROKER_ID OrElse ctlBackOfficeId.Text.Trim.ToUpper = BROKER_ID Then
                ctlBackOfficeId.SetTxtBackOfficeId = ""
            End If
            ctlBackOfficeId.Enabled = True
            ctlBackOfficeId.ResetControlDisplay = True
        End If

    End Sub

    Private Sub frmModifyAuction_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If gblnProOrders Then
            chkProClient.Enabled = True
        Else
            chkProClient.Enabled = False
        End If

        ' to allow only integer in the textbox
        RemoveHandler txtPriceDisplay.KeyPress, AddressOf UtilityKeyEvents.TextBox_Numeric_KeyPress
        AddHandler txtPriceDisplay.KeyPress, AddressOf UtilityKeyEvents.TextBox_Numeric_KeyPress
        RemoveHandler txtQtyDisplay.KeyPress, AddressOf UtilityKeyEvents.TextBox_Numeric_KeyPress
        AddHandler txtQtyDisplay.KeyPress, AddressOf UtilityKeyEvents.TextBox_Numeric_KeyPress

    End Sub
End Class
