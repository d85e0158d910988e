' Runs one user deposit transfer or payout, depending on TransactionType. The caller must set
' UserDepositId and TransactionType before the form loads. On load, the form asks the server for
' pre-transfer data and keeps the parsed reply in mobjRecordHelper. That reply gives the free
' balance and the list of destinations for the combobox. On Transfer, ValidateTransfer checks the
' input, and the same stored reply maps the chosen destination back to its category, exchange,
' market and segment. The request is then sent, the result goes to the parent through
' OnTransferComplete, and the form closes.
#Region " Imports"
Imports RecordSplitter
Imports CommonDialog
Imports Utilities
#End Region

Public Class frmTransferDeposit
    Inherits GUI.cmpForm

    'This Form is used to process the user deposit transfers and payouts.


#Region " Class Level Variables"
    Private mstrUserDepositId As String ' The user deposit id to be transfered.
    Private mstrTransactionType As String 'The transaction type
    ''' <summary>
    ''' Record 0 holds the status code and message, record 1 holds the free balance, and each record
    ''' from 2 onward is one destination, with field 4 as its display text and fields 0 to 3 as its
    ''' identifiers.
    ''' </summary>
    Private mobjRecordHelper As RecordSplitter.RecordHelper ' ObjectModel to hold the category exchange information.
#End Region

#Region " Event Handlers"
    ''' <summary>
    ''' Event to bubble status of the deposit to parent form with flag to
    ''' identify if modification is available in parent grid
    ''' </summary>
    ''' <remarks></remarks>
    Public Event OnTransferComplete(ByVal pblnSuccess As Boolean)
#End Region

#Region " Constructor"
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub
#End Region


#Region " Properties"
    ''' <summary>
    ''' Load sends this as the id parameter, so it must be set before the form is shown.
    ''' </summary>
    Public Property UserDepositId() As String
        Get
            Return mstrUserDepositId
        End Get
        Set(ByVal Value As String)
            mstrUserDepositId = Value
        End Set
    End Property

    ''' <summary>
    ''' Only the transfer constant turns on the destination combobox; any other value, including
    ''' Nothing, is handled as a payout.
    ''' </summary>
    Public Property TransactionType() As String
        Get
            Return mstrTransactionType
        End Get
        Set(ByVal Value As String)
            mstrTransactionType = Value
        End Set
    End Property

#End Region

#Region "Private Methods"

    ''' <summary>
    ''' validates for required fields
    ''' </summary>
    ''' <returns>Error message if invalid data</returns>
    ''' <remarks></remarks>
    Private Function ValidateTransfer() As String
        ' An empty result means valid; the checks run in order and the first failure is returned.
        Dim strError As String = ""
        Try
            If txtMaxAmount.Text.Trim() = "" Then
                strError = "No Free Balance"
                Return strError
            End If

            If txtTransferAmount.Text.Trim() = "" Then
                strError = "Amount missing"
                Return strError
            End If

            If Convert.ToDouble(txtTransferAmount.Text) > Convert.ToDouble(txtMaxAmount.Text) Then
                strError = "Amount cannot be greater than the free balance"
                Return strError
            End If

            ' The test is <=, so an amount of exactly 0 is rejected too.
            If Convert.ToDouble(txtTransferAmount.Text) <= 0 Then
                strError = "Amount cannot be less than zero"
                Return strError
            End If

            ' Only transfers need a destination; payouts skip this check.
            If mstrTransactionType = Constants.UserConstants.TRANSACTION_TYPE_TRANSFER And _
            cboTransferTo.SelectedIndex < 0 Then
                strError = "Transfer to missing"
                Return strError
            End If
            Return strError
        Catch ex As Exception
            Return ex.Message
        End Try

    End Function
#End Region

#Region " Control Event Handlers"

    ''' <summary>
    ''' Process the transfer request for the user deposits.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnTransfer_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnTransfer.Click
        Dim strValidation As String
        ' Each array has ten slots, indexes 0 to 9. A payout fills three of them and a transfer
        ' fills seven; the rest stay Nothing.
        Dim strParameterName(9), strParameterValue(9) As String
        Dim strTempString As String
        Dim shtIndex As Short
        Dim objrecTransferUserDeposit As RecordHelper

        strValidation = ValidateTransfer()

        If strValidation = "" Then
            'Do nothing
        Else
            MyMessage.Show(strValidation, gstrMyTitle, Me.Text, CustomDialogIcons.Error)
            Exit Sub
        End If

        strParameterName(0) = Constants.UserDepositBean.f_Id
        strParameterValue(0) = mstrUserDepositId

        strParameterName(1) = Constants.UserConstants.PARAMTRANSACTIONTYPE
        strParameterValue(1) = mstrTransactionType

        strParameterName(2) = Constants.UserConstants.PARAMUSERDEPOSITTRANSFERAMOUNT
        ' The amount is parsed and turned back into text, so input such as "050.50" is sent as
        ' "50.5".
        strParameterValue(2) = CStr(Convert.ToDouble(txtTransferAmount.Text))

        If mstrTransactionType = Constants.UserConstants.TRANSACTION_TYPE_TRANSFER Then
            ' Load added the combobox items in record order starting at record 2, so item i maps
            ' to record i + 2. For example, the second item (index 1) reads record 3.
            shtIndex = CShort(cboTransferTo.SelectedIndex)
            strParameterName(3) = Constants.UserConstants.PARAMUSERDEPOSITTOCATEGORY
            strParameterValue(3) = CStr(mobjRecordHelper.getField(shtIndex + 2, 0))

            strParameterName(4) = Constants.UserConstants.PARAMUSERDEPOSITTOEXCHANGE
            strParameterValue(4) = CStr(mobjRecordHelper.getField(shtIndex + 2, 1))

            strParameterName(5) = Constants.UserConstants.PARAMUSERDEPOSITTOMARKET
            strParameterValue(5) = CStr(mobjRecordHelper.getField(shtIndex + 2, 2))

            strParameterName(6) = Constants.UserConstants.PARAMUSERDEPOSITTOSEGMENT
            strParameterValue(6) = CStr(mobjRecordHelper.getField(shtIndex + 2, 3))
        End If

        ' This stops a second click from sending the same request again while the call is running.
        btnTransfer.Enabled = False
        Try
            strTempString = GetDataFromServer(Constants.UserConstants.URL_TRANSFER_USER_DEPOSIT, strParameterName, strParameterValue, False, Nothing, False, "")
            objrecTransferUserDeposit = New RecordSplitter.RecordHelper(strTempString)

            ' A status of "0" means success, and the server message in field 1 is shown in both
            ' cases. The parent gets True or False, and the form closes either way. If an
            ' exception occurs, the form stays open.
            If objrecTransferUserDeposit.getField(0, 0) = "0" Then
                MyMessage.Show(objrecTransferUserDeposit.getField(0, 1), gstrMyTitle, Me.Text, CustomDialogIcons.Error)
                RaiseEvent OnTransferComplete(True)
            Else
                MyMessage.Show(objrecTransferUserDeposit.getField(0, 1), gstrMyTitle, Me.Text, CustomDialogIcons.Exclamation)
                RaiseEvent OnTransferComplete(False)
            End If
            Close()
        Catch ex As Exception
            MyMessage.Show(ex.Message, gstrMyTitle, Me.Text, CustomDialogIcons.Exclamation)
        End Try

    End Sub

    ''' <summary>
    ''' Load the transfer from deposit information.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub frmTransferDeposit_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The handler is attached here so the amount box only takes keystrokes that the shared
        ' numeric key handler allows.
        AddHandler txtTransferAmount.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress

        Dim strTempstring As String
        Dim strParameterName(4), strParameterValue(4) As String
        Dim shtCount As Short

        If mstrTransactionType = Constants.UserConstants.TRANSACTION_TYPE_TRANSFER Then
            lblTranferTo.Visible = True
            cboTransferTo.Visible = True
            MyText = "Transfer Deposit"
            lblTransferAmt.Text = "Transfer Amt"
        Else
            lblTranferTo.Visible = False
            cboTransferTo.Visible = False
            MyText = "Payout"
            lblTransferAmt.Text = "Payout Amt"
        End If

        ' The free balance is for display only, since it comes from the server reply below.
        txtMaxAmount.Enabled = False
        strParameterName(0) = Constants.UserDepositBean.f_Id
        strParameterValue(0) = mstrUserDepositId
        Try

            strTempstring = GetDataFromServer(Constants.UserConstants.URL_PRE_TRANSFER_USER_DEPOSIT, strParameterName, strParameterValue, False, Nothing, False, "")
            mobjRecordHelper = New RecordSplitter.RecordHelper(strTempstring)
            ' When the status is not "0", the free balance stays empty, so a later Transfer fails
            ' with "No Free Balance".
            If mobjRecordHelper.getField(0, 0) = "0" Then
                txtMaxAmount.Text = mobjRecordHelper.getField(1, 0)
            Else
                MyMessage.Show(mobjRecordHelper.getField(0, 1), gstrMyTitle, Me.Text, CustomDialogIcons.Exclamation)
            End If


            ' This runs whatever the status was. With two or fewer records the combobox stays
            ' empty, and a transfer then fails validation.
            If mobjRecordHelper.getRecords.Length > 2 Then
                For shtCount = 2 To mobjRecordHelper.getRecords.Length - 1
                    cboTransferTo.Items.Add(mobjRecordHelper.getField(shtCount, 4))
                Next
            End If
        Catch ex As Exception
            MyMessage.Show(ex.Message, gstrMyTitle, Text, CustomDialogIcons.Exclamation)
        End Try



    End Sub

    ''' <summary>
    ''' Close the transfer deposit window.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        ' Closes the form without raising OnTransferComplete, so the parent gets no result.
        Close()
    End Sub
#End Region

End Class
