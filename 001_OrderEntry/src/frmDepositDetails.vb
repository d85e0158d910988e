' Shows one user deposit's free balance and remaining-deposit calculation, each fetched from the
' server by deposit id, and opens a transfer or payout dialog for it. Load, the refresh button and
' every completed dialog call ListUserDepositDetails, which loads the free balance first and the
' remaining calculation second. The second step reads the free balance back from the first list to
' enable or disable the transfer and payout buttons, so the order matters. UserDepositId should be
' set before the form loads; otherwise every request sends 0.
Option Strict On
Imports Constants, Utilities, Infrastructure

Public Class frmDepositDetails
    Inherits GUI.cmpForm

    Enum DEPOSIT_LEVEL
        USER = 1
        EXCHANGE = 2
        EXCHANGE_MARKET = 3
        EXCHANGE_SEGMENT = 4
        MARKET = 5
        SEGMENT = 6
    End Enum

    Private mstrBackOfficeId As String
    ''' <summary>
    ''' Despite its prefix this holds the id as a Long; the UserDepositId property converts it to
    ''' and from text.
    ''' </summary>
    Private mstrUserDepositId As Long

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub frmDepositDetails_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ListUserDepositDetails()
        Dim appReader As New System.Configuration.AppSettingsReader
        Try
            ' If the PayOut setting is missing or not a Boolean, the error is only logged and the
            ' payout button keeps its designer visibility.
            Dim blnIsPayOut As Boolean = CBool(appReader.GetValue("PayOut", GetType(Boolean)))
            If blnIsPayOut = False Then
                btnPayout.Visible = False
            Else
                btnPayout.Visible = True
            End If
        Catch ex As Exception
            Logger.WriteLog("Error in fetching PayOut from config file.")
        End Try

    End Sub

    Private Sub GetFreeBalanceFromServer()
        ' Four slots are declared but only the first two are filled, so the last two go to the
        ' server as Nothing.
        Dim strFields(3) As String
        Dim strParameters(3) As String
        strFields(0) = UserDepositBean.f_Id
        strFields(1) = UserConstants.PARAMDEPOSITDETAILTYPE
        strParameters(0) = CStr(mstrUserDepositId)
        strParameters(1) = UserConstants.PARAMVALUEDEPOSITDETAILTYPEFREE

        Try
            Dim strData As String = GetDataFromServer(UserConstants.URL_LIST_USER_DEPOSIT_DETAILS, strFields, strParameters, False, Nothing, False, "")
            ' The list is cleared before the reply is checked, so an error reply leaves it empty.
            ctlFreeBalance.Clear()
            Dim recFreeBalance As New RecordSplitter.RecordHelper(strData)
            ' The first field of the first record is an error code: any value above zero marks a
            ' failure, and field (0,1) carries the message shown.
            If Convert.ToInt16(recFreeBalance.getField(0, 0)) > 0 Then
                Me.Cursor = Cursors.Default
                btnTransferDeposit.Enabled = False
                CommonDialog.MyMessage.Show(recFreeBalance.getField(0, 1), gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Warning)
            Else
                btnTransferDeposit.Enabled = True
                ctlFreeBalance.SetMessage(strData)
                Me.Cursor = Cursors.Default
            End If
        Catch ex As Exception
            CommonDialog.MyMessage.Show(ex.Message, gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Warning)
        End Try

    End Sub

    Private Sub ListUserDepositDetails()
        GetFreeBalanceFromServer()
        GetDepositRemainingCalculation()
    End Sub

    Private Sub GetDepositRemainingCalculation()
        Dim strFields(3) As String
        Dim strParameters(3) As String
        strFields(0) = UserDepositBean.f_Id
        strFields(1) = UserConstants.PARAMDEPOSITDETAILTYPE
        strParameters(0) = CStr(mstrUserDepositId)
        strParameters(1) = UserConstants.PARAMVALUEDEPOSITDETAILTYPEREMAINING
        Try
            Dim strData As String = GetDataFromServer(UserConstants.URL_LIST_USER_DEPOSIT_DETAILS, strFields, strParameters, False, Nothing, False, "")
            ctlDepositCalculation.Clear()
            Dim recDepositCalculation As New RecordSplitter.RecordHelper(strData)
            If Convert.ToInt16(recDepositCalculation.getField(0, 0)) > 0 Then
                Me.Cursor = Cursors.Default
                CommonDialog.MyMessage.Show(recDepositCalculation.getField(0, 1), gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Warning)
            Else
                ctlDepositCalculation.SetMessage(strData)
                ' This reads the free-balance list filled by GetFreeBalanceFromServer, so it
                ' overrides that step's transfer-button setting. If the list is empty,
                ' GetFreeBalance returns 0 and both buttons are disabled.
                If GetFreeBalance() > 0 Then
                    btnTransferDeposit.Enabled = True
                    btnPayout.Enabled = True
                Else
                    btnTransferDeposit.Enabled = False
                    btnPayout.Enabled = False
                End If
                Me.Cursor = Cursors.Default
            End If
        Catch ex As Exception
            CommonDialog.MyMessage.Show(ex.Message, gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Warning)
        End Try
    End Sub

    Public Event OnTransferComplete(ByVal pblnSuccess As Boolean)

    Private Sub btnTransferDeposit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTransferDeposit.Click
        ' A fresh dialog is used per click, and Finally disposes it even when showing it throws.
        Dim frmTransferDeposit As New frmTransferDeposit
        Try
            frmTransferDeposit.UserDepositId = CStr(mstrUserDepositId)
            frmTransferDeposit.TransactionType = UserConstants.TRANSACTION_TYPE_TRANSFER
            ' The handler sits on this dialog instance only, so it goes away when the dialog is
            ' disposed.
            AddHandler frmTransferDeposit.OnTransferComplete, AddressOf TransferComplete
            frmTransferDeposit.ShowDialog()
        Catch ex As Exception
            CommonDialog.MyMessage.Show(ex.Message, gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Warning)
        Finally
            frmTransferDeposit.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Listeners of this form are told the result before both lists are reloaded from the server.
    ''' </summary>
    Private Sub TransferComplete(ByVal pblnSuccess As Boolean)
        RaiseEvent OnTransferComplete(pblnSuccess)
        ListUserDepositDetails()
    End Sub

    Private Function GetFreeBalance() As Double
        Dim iPos As Integer = 0
        Dim strFreeBalance As String = ""
        Try
            ' The balance comes from the last row, e.g. with 3 rows iPos is 2. The text is taken
            ' from the second column.
            If ctlFreeBalance.ListView.Items.Count > 0 Then
                iPos = ctlFreeBalance.ListView.Items.Count - 1
            End If
            ' With no rows, Items(0) throws, and the Catch below turns that into a balance of 0.
            strFreeBalance = ctlFreeBalance.ListView.Items(iPos).SubItems(1).Text

            If strFreeBalance.Trim = "" AndAlso IsNumeric(strFreeBalance) Then
                Return 0
            Else
                Return Convert.ToDouble(strFreeBalance)
            End If
        Catch ex As Exception
            Logger.WriteLog("Error in frmDepositDetails.GetFreeBalance : " & ex.Message)
            Return 0
        End Try
    End Function

    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        ListUserDepositDetails()
    End Sub

    Private Sub btnPayout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPayout.Click
        Dim frmTransferDeposit As New frmTransferDeposit
        Try
            frmTransferDeposit.UserDepositId = CStr(mstrUserDepositId)
            frmTransferDeposit.TransactionType = UserConstants.TRANSACTION_TYPE_PAYOUT
            AddHandler frmTransferDeposit.OnTransferComplete, AddressOf TransferComplete
            frmTransferDeposit.ShowDialog()
        Catch ex As Exception
            CommonDialog.MyMessage.Show(ex.Message, gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Warning)
        Finally
            frmTransferDeposit.Dispose()
        End Try
    End Sub

    Public Property BackOfficeId() As String
        Get
            Return mstrBackOfficeId
        End Get
        Set(ByVal value As String)
            ' Nothing is stored as an empty string, so after any set the getter never returns
            ' Nothing.
            If value Is Nothing Then value = ""
            mstrBackOfficeId = value
        End Set
    End Property

    Public Property UserDepositId() As String
        Set(ByVal value As String)
            ' CLng throws on text that is not numeric, so a bad id fails here and not in a later
            ' server call.
            mstrUserDepositId = CLng(value)
        End Set
        Get
            Return CStr(mstrUserDepositId)
        End Get
    End Property
End Class
