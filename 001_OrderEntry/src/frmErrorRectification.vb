' Captures a trade correction (series code, price, quantity, and a client type and back-office id
' for each of the buy and sell sides), validates it, sends it to the server and shows the server's
' reply. On load the form looks up the current contract, but only when the current exchange maps
' to the NMCE id. It caches that contract's symbol, tick size and board lot quantity in the three
' fields. The Up and Down key handlers on price and quantity read those cached values, so they
' only step values after the load lookup has run. While the tick or lot is zero, or the series
' code text differs from the cached symbol, the keys do not step the values.
Imports RecordSplitter
Imports Utilities

Partial Public Class frmErrorRectification
    Inherits GUI.cmpForm

    ''' <summary>
    ''' Tick size of the looked-up contract, used divided by 100 as the price step; zero turns off
    ''' price stepping.
    ''' </summary>
    Private mdblTickSize As Double
    ''' <summary>
    ''' Lot size of the looked-up contract, used as the quantity step; zero turns off quantity
    ''' stepping.
    ''' </summary>
    Private mdblBoardLotQuantity As Double
    ''' <summary>
    ''' Symbol of the looked-up contract; the key handlers compare it with the series text box, so
    ''' stepping stops once the user types a different series.
    ''' </summary>
    Private mstrSeriesCode As String

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

        InitializeComponentCustom()

    End Sub

    Private Sub InitializeComponentCustom()

        ctlBuyClientBackOffice.LoginDetails = gobjBusinessLogic.LoginDetails
        ctlSellClientBackOffice.LoginDetails = gobjBusinessLogic.LoginDetails
        FillClientTypes(cboBuyClientType)
        FillClientTypes(cboSellClientType)

        txtPrice.Text = "0.0"
        txtQuantity.Text = "0"

    End Sub
    ''' <summary>
    ''' Loads the three fixed client types and selects the first one, OWN. For the buy list,
    ''' changing the selection raises the handled SelectedIndexChanged event, so the OWN branch runs
    ''' at once.
    ''' </summary>
    Private Shared Sub FillClientTypes(ByRef pcboClientType As GUI.cmpCombobox)

        pcboClientType.Items.Clear()
        pcboClientType.Items.Add(Constants.General.OWN)
        pcboClientType.Items.Add(Constants.General.INSTITUTION)
        pcboClientType.Items.Add(Constants.General.CLIENT)
        pcboClientType.SelectedIndex = 0

    End Sub

#End Region


    Private Sub frmErrorRectification_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim objScripNMCE As Utilities.ContractBase
        txtSeriesCode.Text = gstrFNOSymbol
        ' Resetting before the lookup means a failed lookup leaves both key handlers disabled.
        mdblTickSize = 0
        mdblBoardLotQuantity = 0
        mstrSeriesCode = ""

        ' The lookup runs only for the NMCE exchange; otherwise objScripNMCE stays Nothing and the
        ' not-found message below is shown.
        If Not gstrFNOExchange Is Nothing AndAlso gobjUtilityEMS.GetExchangeId(gstrFNOExchange) = Constants.General.EX_NMCE_VALUE Then
            objScripNMCE = gobjBusinessLogic.ScriptDetails.GetScript(Integer.Parse(gobjBusinessLogic.EMS.GetExchangeId(gstrFNOExchange)), glngFNOToken, Integer.Parse(Constants.General.MKT_COMMODITIES_VALUE))
        End If


        If objScripNMCE IsNot Nothing Then
            txtSeriesCode.Text = objScripNMCE.Symbol
            mstrSeriesCode = objScripNMCE.Symbol

            mdblTickSize = objScripNMCE.TickSize
            mdblBoardLotQuantity = objScripNMCE.BoardLotQuantity

        Else
            ' The series box still holds gstrFNOSymbol from above, so the user can still submit
            ' without a cached contract.
            CommonDialog.MyMessage.Show("Contract not Found in ZALRORO", gstrMyTitle, MyText, CommonDialog.CustomDialogIcons.Information)
        End If
        txtQuantity.Focus()

    End Sub

    Private Sub btnSubmit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSubmit.Click

        Dim objRecordHelper As RecordHelper
        Dim mArrOutput(10) As String
        ' Both arrays hold 11 slots (0 to 10); the input uses slots 0 to 6 in the order the server
        ' call receives them.
        Dim marrInput(10) As String
        Dim strData As String = ""

        Try
            'Data to Send 
            If Not ValidateDetails() Then
                Exit Sub
            End If
            marrInput(0) = txtSeriesCode.Text.Trim
            marrInput(1) = txtPrice.Text.Trim
            marrInput(2) = txtQuantity.Text.Trim
            marrInput(3) = cboBuyClientType.Text.Trim
            marrInput(4) = ctlBuyClientBackOffice.SubUserBackOfficeId
            marrInput(5) = cboSellClientType.Text.Trim
            marrInput(6) = ctlSellClientBackOffice.SubUserBackOfficeId
            strData = GetDataFromServer("", mArrOutput, marrInput, False, Nothing, False, "")
        Catch ex As Exception
            CommonDialog.MyMessage.Show(ex.Message, gstrMyTitle, MyText, CommonDialog.CustomDialogIcons.Exclamation)
            Exit Sub
        End Try
        ' The reply is parsed as records; field 0 of record 0 is a numeric status where non-zero
        ' means failure, and field 1 is the message shown either way.
        objRecordHelper = New RecordHelper(strData)
        If CDbl(objRecordHelper.getField(0, 0)) <> 0 Then
            CommonDialog.MyMessage.Show(objRecordHelper.getField(0, 1).ToString, gstrMyTitle, MyText, CommonDialog.CustomDialogIcons.Exclamation)
        Else
            CommonDialog.MyMessage.Show(objRecordHelper.getField(0, 1).ToString, gstrMyTitle, MyText, CommonDialog.CustomDialogIcons.Information)
        End If
    End Sub

    ''' <summary>
    ''' Checks the fields in screen order and stops at the first empty one, focusing it. Price and
    ''' quantity are only checked for blank text, not for numeric values.
    ''' </summary>
    Public Function ValidateDetails() As Boolean

        If txtSeriesCode.Text.Trim = "" Then
            CommonDialog.MyMessage.Show("Please Enter a Series Code", gstrMyTitle, MyText, CommonDialog.CustomDialogIcons.Information)
            txtSeriesCode.Focus()
            Return False
        End If

        If txtPrice.Text.Trim = "" Then
            CommonDialog.MyMessage.Show("Please Enter Price", gstrMyTitle, MyText, CommonDialog.CustomDialogIcons.Information)
            txtPrice.Focus()
            Return False
        End If

        If txtQuantity.Text.Trim = "" Then
            CommonDialog.MyMessage.Show("Please Enter Quantity", gstrMyTitle, MyText, CommonDialog.CustomDialogIcons.Information)
            txtQuantity.Focus()
            Return False
        End If

        If cboBuyClientType.Text.Trim = "" Then
            CommonDialog.MyMessage.Show("Please  Select Buy Client Type", gstrMyTitle, MyText, CommonDialog.CustomDialogIcons.Information)
            cboBuyClientType.Focus()
            Return False
        End If

        If ctlBuyClientBackOffice.SubUserBackOfficeId.Trim = "" Then
            CommonDialog.MyMessage.Show("Please  Select Buy Client id", gstrMyTitle, MyText, CommonDialog.CustomDialogIcons.Information)
            ctlBuyClientBackOffice.Focus()
            Return False
        End If

        If cboSellClientType.Text.Trim = "" Then
            CommonDialog.MyMessage.Show("Please  Select Sell Client Type", gstrMyTitle, MyText, CommonDialog.CustomDialogIcons.Information)
            cboSellClientType.Focus()
            Return False
        End If

        If ctlSellClientBackOffice.SubUserBackOfficeId.Trim = "" Then
            CommonDialog.MyMessage.Show("Please  Select Sell Client id", gstrMyTitle, MyText, CommonDialog.CustomDialogIcons.Information)
            ctlSellClientBackOffice.Focus()
            Return False
        End If

        Return True

    End Function


    Private Sub txtPrice_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPrice.KeyDown

        Dim dblTickSizeText As Double

        Try

            If mdblTickSize = 0 Then
                Exit Sub
            End If

            dblTickSizeText = 0
            If mstrSeriesCode.ToUpper = txtSeriesCode.Text.Trim.ToUpper Then
                ' Step is the tick divided by 100; a tick size of 5 gives a step of 0.05.
                dblTickSizeText = Double.Parse(mdblTickSize.ToString) / 100
            End If

            If dblTickSizeText > 0 AndAlso e.KeyCode = Keys.Down Then
                ' A price equal to exactly one step is left as is on Down. For example, with a
                ' step of 0.05, a price of 0.05 stays 0.05, while 0.03 becomes -0.02 and is then
                ' reset to 0 below.
                If Convert.ToDouble(txtPrice.Text) <> dblTickSizeText Then

                    txtPrice.Text = Convert.ToDouble(txtPrice.Text) - dblTickSizeText

                End If
                If Convert.ToDouble(txtPrice.Text) < 0 Then
                    txtPrice.Text = "0"
                End If
            ElseIf dblTickSizeText > 0 AndAlso e.KeyCode = Keys.Up Then
                ' Non-numeric price text throws here and the empty catch leaves the box unchanged.
                txtPrice.Text = Convert.ToDouble(txtPrice.Text) + dblTickSizeText

            End If

        Catch Ex As Exception
        End Try

    End Sub
    Private Sub txtQuantity_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtQuantity.KeyDown

        Dim lngBoardLotQty As Long
        Try

            If mdblBoardLotQuantity = 0 Then
                Exit Sub
            End If

            lngBoardLotQty = 0
            ' When the series text no longer matches, the lot stays 0, so Up and Down add or
            ' subtract nothing.
            If mstrSeriesCode.Trim.ToUpper = txtSeriesCode.Text.Trim.ToUpper Then
                lngBoardLotQty = CLng(mdblBoardLotQuantity)
            End If


            If e.KeyCode = Keys.Down Then
                ' Quantity steps by whole board lots. With a lot of 10, 25 goes to 35 on Up and 15
                ' on Down. A quantity of 5 goes to -5 on Down and is reset to one lot.
                ' Convert.ToInt64 limits the value to the 64-bit range. Text that is out of range or
                ' not numeric throws, and the empty catch leaves it unchanged.
                If Convert.ToInt64(txtQuantity.Text.Trim) <> lngBoardLotQty Then
                    txtQuantity.Text = Convert.ToInt64(txtQuantity.Text.Trim) - lngBoardLotQty
                End If
                If Convert.ToInt64(txtQuantity.Text) < 0 Then
                    txtQuantity.Text = lngBoardLotQty
                End If
            ElseIf e.KeyCode = Keys.Up Then
                txtQuantity.Text = Convert.ToInt64(txtQuantity.Text.Trim) + lngBoardLotQty

            End If

        Catch Ex As Exception
        End Try


    End Sub

    Private Sub cboBuyClientType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboBuyClientType.SelectedIndexChanged
        ' For OWN the back-office id is set to BROKER_ID; any other type enables the control and
        ' resets its display so a client can be chosen.
        If cboBuyClientType.Text.Trim.ToUpper = Constants.General.OWN.ToUpper Then
            ctlBuyClientBackOffice.SetTxtBackOfficeId = BROKER_ID
        Else
            ctlBuyClientBackOffice.Enabled = True
            ctlBuyClientBackOffice.ResetControlDisplay = True
        End If
    End Sub

    ''' <summary>
    ''' Same rule as the buy side, applied to the sell client type and sell back-office control.
    ''' </summary>
    Private Sub cboSellClientType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If cboSellClientType.Text.Trim.ToUpper = Constants.General.OWN.ToUpper Then
            ctlSellClientBackOffice.SetTxtBackOfficeId = BROKER_ID
        Else
            ctlSellClientBackOffice.Enabled = True
            ctlSellClientBackOffice.ResetControlDisplay = True
        End If
    End Sub

End Class
