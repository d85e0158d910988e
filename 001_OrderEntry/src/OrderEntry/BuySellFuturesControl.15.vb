' Handles order-entry events for the futures buy/sell control. SetParticipantCode reads
' participant rows from a delimited text file kept in a per-user folder. Typing a volume updates
' the lot label, the lot-to-quantity field and the disclosed quantity, and it also forwards the
' volume to listeners in arbitrage mode. Changing the pro/client choice swaps the back-office id
' between the broker id and the client id and enables or locks the related controls.
Option Strict Off
Imports System.Data.OleDb

Namespace OrderEntry
Partial Public Class BuySellFuturesControl
    Inherits BuySellControlBase
    Implements IBuySellControl

    Public Overloads Sub SetParticipantCode(ByVal strUSBackofficeID As String, ByVal strExID As String, ByVal strMktID As String)
        ' The folder is the application startup folder plus the back-office user id, so each user
        ' reads their own Users.txt.
        Dim strDirPath As String = Application.StartupPath & "\" & ctlBackOfficeId.UserId.ToString
        Dim objcon As OleDbConnection = Nothing
        Dim objAdapter As OleDbDataAdapter = Nothing
        Dim dtParticipantInfo As New DataTable
        Try
            ' The Jet text driver treats the folder as the database and each delimited file in it
            ' as a table, with HDR=YES taking column names from the first row.
            objcon = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;" & "Data Source=" & strDirPath & "\;Extended Properties=""text;HDR=YES;FMT=Delimited""")
            objcon.Open()
            Dim strSQL As String = "Select * From Users.txt where UCASE( UsBackOfficeId ) = ?"
            objAdapter = New OleDbDataAdapter(strSQL, objcon)
            ' The id is trimmed and upper-cased, and the query upper-cases the column, so the
            ' match ignores case and surrounding spaces.
            objAdapter.SelectCommand.Parameters.AddWithValue("@UsBackOfficeId", strUSBackofficeID.Trim.ToUpper)
            objAdapter.Fill(dtParticipantInfo)

            objcon.Close()
        Catch exOLEDATA As Exception
            ' Failures are reported to the user rather than rethrown, so callers continue with an
            ' empty or partly filled table.
            MessageBox.Show("Error in funct. SetParticipantCode : " & exOLEDATA.Message)
        Finally
            ' Closing in Finally releases the file connection even when Open or Fill throws.
            If (objcon IsNot Nothing) Then
                objcon.Close()
                objcon = Nothing
            End If
        End Try
    End Sub


    ''' <summary>
    ''' Display the quantity obtained from the accessories control
    ''' </summary>
    Public Sub ReceiveQuantityChange(ByVal pstrQuantity As String) Implements IBuySellControl.ReceiveQuantityChange
        ' Assigning the text raises txtVolume.TextChanged, so lot and disclosed-quantity
        ' recalculation runs exactly as if the user had typed it.
        txtVolume.Text = pstrQuantity
    End Sub

    Private Sub txtVolume_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtVolume.TextChanged
        Dim lCurrentVolume As Integer
        Dim lQty As Integer
        Dim dDisclosedPercentage As Double
        Dim lMultiplesLot As Integer
        Dim lDisclosedQty As Integer
        If (mobjOrderEntry.Mode = MODES.Arbitrage) Then
            ' In arbitrage mode the raw text is forwarded before any validation, so listeners may
            ' receive empty or non-numeric values.
            RaiseEvent QuantityChanged(Me, txtVolume.Text)
        End If
        If mobjOrderEntry.ContractInfo IsNot Nothing Then
            ' lCurrentVolume is the lot size that the disclosed quantity is later rounded up to,
            ' and 1 means no rounding.
            lCurrentVolume = 1
            If mobjOrderEntry.Exchange = Constants.General.EX_MCX OrElse mobjOrderEntry.Exchange = Constants.General.EX_NCDEX Then
                If lblQuantity.Text <> "&Lot" Then
                    lblQuantity.Text = "&Lot"
                End If
                If mobjOrderEntry.Exchange = Constants.General.EX_NCDEX Then
                    ' For NCDEX the entry is copied unchanged rather than multiplied, while the
                    ' lot size is still used for rounding.
                    txtQtyMCX.Text = txtVolume.Text
                    lCurrentVolume = mobjOrderEntry.ContractInfo.BoardLotQuantity
                Else
                    If Not String.IsNullOrEmpty(txtVolume.Text.Trim()) Then
                        ' The volume is in lots, so the displayed quantity is lots times the board
                        ' lot; for example, 3 lots at a board lot of 100 shows 300.
                        txtQtyMCX.Text = CDbl(txtVolume.Text) * mobjOrderEntry.ContractInfo.BoardLotQuantity

                        lCurrentVolume = mobjOrderEntry.ContractInfo.BoardLotQuantity
                    End If
                End If
            ElseIf mobjOrderEntry.Exchange = Constants.General.EX_ZALVITRO AndAlso mobjOrderEntry.Market = Constants.General.MKT_COMMODITIES Then
                If lblQuantity.Text <> "&Lot" Then
                    lblQuantity.Text = "&Lot"
                End If
                If Not String.IsNullOrEmpty(txtVolume.Text.Trim()) Then
                    txtQtyMCX.Text = CDbl(txtVolume.Text) * mobjOrderEntry.ContractInfo.BoardLotQuantity

                    lCurrentVolume = mobjOrderEntry.ContractInfo.BoardLotQuantity
                End If
            ElseIf mobjOrderEntry.Exchange = Constants.General.EX_NSE AndAlso mobjOrderEntry.Market = Constants.General.MKT_COMMODITIES Then
                If lblQuantity.Text <> "&Lot" Then
                    lblQuantity.Text = "&Lot"
                End If

                ' Only this branch also checks IsNumeric, so text that is not a number leaves
                ' txtQtyMCX and the lot size unchanged here.
                If (Not String.IsNullOrEmpty(txtVolume.Text.Trim()) And IsNumeric(txtVolume.Text.Trim())) Then
                    txtQtyMCX.Text = CDbl(txtVolume.Text) * mobjOrderEntry.ContractInfo.TradingLot
                    lCurrentVolume = mobjOrderEntry.ContractInfo.TradingLot

                End If
            ElseIf mobjOrderEntry.Exchange = Constants.General.EX_ZALVITRO AndAlso mobjOrderEntry.Market = Constants.General.MKT_DERIVATIVE Then
                lCurrentVolume = mobjOrderEntry.ContractInfo.BoardLotQuantity
            ElseIf mobjOrderEntry.Market = Constants.General.MKT_CURRENCY Then
                If lblQuantity.Text <> "&Lot" Then
                    lblQuantity.Text = "&Lot"
                End If
                txtQtyMCX.Text = ""
            Else
                ' Switching back to the plain quantity label only happens if a lot label was set
                ' earlier.
                If lblQuantity.Text = "&Lot" Then
                    lblQuantity.Text = "&Qty"
                End If
                txtQtyMCX.Text = ""
            End If

            ' For these exchange and market combinations the volume is already a lot count, so the
            ' lot-size rounding set above is cancelled by resetting to 1.
            If ((mobjBusinessLogic.EMS.GetExchangeId(cboExchange.Text) = Constants.General.EX_MCX_VALUE OrElse mobjBusinessLogic.EMS.GetExchangeId(cboExchange.Text) = Constants.General.EX_DGCX_VALUE OrElse mobjBusinessLogic.EMS.GetExchangeId(cboExchange.Text) = Constants.General.EX_NSE_VALUE OrElse mobjBusinessLogic.EMS.GetExchangeId(cboExchange.Text) = Constants.General.EX_ZALVITRO_VALUE OrElse mobjBusinessLogic.EMS.GetExchangeId(cboExchange.Text) = modMDI.gobjUtilityEMS.GetExchangeId(Constants.General.EX_USE)) AndAlso (mobjBusinessLogic.EMS.GetMarketId(mobjOrderEntry.Market) = Constants.General.MKT_CURRENCY_VALUE OrElse mobjBusinessLogic.EMS.GetMarketId(mobjOrderEntry.Market) = Constants.General.MKT_COMMODITIES_VALUE)) OrElse (mobjBusinessLogic.EMS.GetExchangeId(cboExchange.Text) = Constants.General.EX_MCX_VALUE AndAlso mobjBusinessLogic.EMS.GetMarketId(mobjOrderEntry.Market) = Constants.General.MKT_COMMODITIES_VALUE) Then
                lCurrentVolume = 1
            End If
            ' NSE derivative orders skip automatic disclosed-quantity calculation entirely.
            If Not (mobjOrderEntry.Exchange = Constants.General.EX_NSE AndAlso mobjOrderEntry.Market = Constants.General.MKT_DERIVATIVE) Then

                dDisclosedPercentage = 0.0
                ' Preference slot 19 holds the disclosed percentage; an empty slot leaves it at 0,
                ' which disables the calculation.
                If Not String.IsNullOrEmpty(mobjOrderEntry.OrderPrefSettings(19).Trim()) Then
                    dDisclosedPercentage = mobjOrderEntry.OrderPrefSettings(19)
                End If
                If (dDisclosedPercentage > 0) Then
                    If Not String.IsNullOrEmpty(txtVolume.Text.Trim()) Then
                        lQty = CLng(txtVolume.Text)
                        lDisclosedQty = CLng(txtVolume.Text)
                        If (dDisclosedPercentage > 0) Then

                            ' The disclosed share is rounded up, so 250 at 10% gives 25, and any
                            ' fraction of a unit counts as a whole one.
                            lDisclosedQty = CInt(Math.Ceiling(CDec(lQty) * CDec(dDisclosedPercentage) / 100))
                            ' MCX keeps the plain percentage result with no lot rounding.
                            If (mobjOrderEntry.Exchange <> Constants.General.EX_MCX) Then


                                ' A nonzero remainder means the disclosed amount is not a whole
                                ' number of lots.
                                lMultiplesLot = lDisclosedQty Mod lCurrentVolume

                                If (lMultiplesLot <> 0) Then
                                    ' Below one lot it becomes one full lot (25 with a lot of 75
                                    ' gives 75); otherwise it is raised to the next multiple (200
                                    ' with a lot of 75 has remainder 50 and becomes 225).
                                    If (lDisclosedQty < lCurrentVolume) Then
                                        lDisclosedQty = lCurrentVolume
                                    Else
                                        lDisclosedQty = lDisclosedQty + (lCurrentVolume - lMultiplesLot)
                                    End If
                                Else
                                    lQty = CInt(txtVolume.Text)
                                End If
                            End If
                            ' A zero result, as from a volume of 0, clears the field instead of
                            ' showing 0.
                            If lDisclosedQty > 0 Then
                                txtDisclosedVolume.Text = lDisclosedQty
                            Else
                                txtDisclosedVolume.Text = ""
                            End If
                        End If
                    End If
                Else
                End If
            End If
        End If
    End Sub

    Private Sub cboProClient_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboProClient.SelectedValueChanged

        Me.DoubleBuffered = True

        ' Edit mode keeps the existing order's client settings, and programmatic clearing must not
        ' trigger these changes.
        If mobjOrderEntry.Mode <> MODES.Edit Then
            If Not mblnClearingControls Then
                If cboProClient.Text = Constants.General.PRO Then
                    ' The previous order's client id is saved so it can be restored when the user
                    ' switches back from PRO.
                    mstrTempBackOfficeId = BACKOFFICE_ID_OF_PREVIOUS_ORDER
                    ctlBackOfficeId.SetTxtBackOfficeId = modMDI.BROKER_ID
                    ctlBackOfficeId.Enabled = False

                    If cboCPCode.Items.Count > 0 Then
                        ' The data source is detached before clearing, because text cannot be
                        ' cleared reliably while the list is bound.
                        cboCPCode.DataSource = Nothing
                    End If
                    cboCPCode.Text = ""
                    cboCPCode.Enabled = False
                Else

                    ' The saved id is restored once and then emptied, so later switches do not
                    ' bring it back again.
                    If mstrTempBackOfficeId IsNot Nothing AndAlso mstrTempBackOfficeId.Trim().Length > 0 Then
                        ctlBackOfficeId.SetTxtBackOfficeId = mstrTempBackOfficeId
                        mstrTempBackOfficeId = ""
                    End If
                    ' A broker id left over from PRO mode is blanked so a client order never goes
                    ' out under the broker's id.
                    If ctlBackOfficeId.SubUserBackOfficeId.Trim().ToUpper = modMDI.BROKER_ID OrElse ctlBackOfficeId.Text.Trim().ToUpper() = modMDI.BROKER_ID Then
                        ctlBackOfficeId.SetTxtBackOfficeId = ""
                    End If
                    ctlBackOfficeId.Enabled = True
                    ctlBackOfficeId.ResetControlDisplay = True

                    ' CP code is available on every exchange except ZALVITRO, where it requires
                    ' institutional orders.
                    If (modMDI.gblnInstitutionalOrders AndAlso mobjOrderEntry.ExchangeID = Constants.General.EX_ZALVITRO_VALUE) OrElse mobjOrderEntry.ExchangeID <> Constants.General.EX_ZALVITRO_VALUE Then
                        cboCPCode.Enabled = True
                    Else
                        cboCPCode.Enabled = False
                    End If

                    If cboProClient.Text.Trim().ToUpper() = Constants.General.NRI.ToUpper() Then
                        ' NRI clients are fixed to the CNC product type and the choice is locked.
                        cboProductType.Text = Constants.General.PRODUCT_TYPE_CNC
                        cboProductType.Enabled = False
                    Else
                        ' Administrators, employees and users with sub-users keep whatever
                        ' product-type state they already have; everyone else gets it enabled only
                        ' when SpeculativeUser is true.
                        If mobjBusinessLogic.LoginDetails.UserType = Constants.UserBean.USER_TYPE_ADMINISTRATOR OrElse mobjBusinessLogic.LoginDetails.UserType = Constants.UserBean.USER_TYPE_EMPLOYEE OrElse mobjBusinessLogic.LoginDetails.HasSubUsers Then

                        Else
                            cboProductType.Enabled = SpeculativeUser
                        End If

                    End If
                End If
            End If
        End If
    End Sub

End Class
End Namespace
