Partial Public Class frmDeptOrderEntryPanel
    Inherits GUI.cmpForm

    ''' <summary>
    ''' This handler runs on price LostFocus and volume TextChanged. PopulateControlOnEdit also
    ''' calls it directly with Nothing arguments, which it does not use. It does nothing while
    ''' mblnLoadingComplete is False.
    ''' </summary>
    Private Sub txtVolume_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPrice.LostFocus, txtVolume.TextChanged
        Dim decPrice As Decimal
        If mblnLoadingComplete Then
            Dim intDays As Integer
            Dim decFV As Decimal
            If Not String.IsNullOrWhiteSpace(txtPrice.Text) Then
                ' With no volume, accrued interest, value and consideration keep their previous
                ' text. The yield below is still worked out from the price.
                If Not String.IsNullOrWhiteSpace(txtVolume.Text) AndAlso Not mobjDeptOrderEntry.DeptContract Is Nothing Then
                    'UI Changes casting conversion error
                    'Calculate Accrued Interest
                    'ACI Calculation Error 
                    txtAccruedInterest.Text = CDec(txtVolume.Text) * mobjDeptOrderEntry.DeptContract.Accrued_Interest
                    'Populate value for Retail
                    If mobjDeptOrderEntry.DeptContract.Segment = "R" Then
                        If Not mobjDeptOrderEntry.DeptContract Is Nothing Then
                            'ACI Calculation Error
                            txtValue.Text = CDec(txtVolume.Text) * mobjDeptOrderEntry.DeptContract.FaceValue
                        End If
                    End If
                    'UI Changes casting conversion error
                    'Calculate Consideration
                    If Not String.IsNullOrWhiteSpace(txtAccruedInterest.Text) Then
                        ' Retail consideration is volume * price + accrued interest. Otherwise the
                        ' price is per 100 of face value, so a face value of 1000, a price of 95
                        ' and a volume of 10 give 9500 plus accrued interest.
                        If mobjDeptOrderEntry.DeptContract.Segment = "R" Then
                            txtConsideration.Text = (CDec(txtVolume.Text) * CDec(txtPrice.Text)) + CDec(txtAccruedInterest.Text)
                        Else
                            'Temp code
                            txtConsideration.Text = ((mobjDeptOrderEntry.DeptContract.FaceValue * CDec(txtPrice.Text)) * CDbl(txtVolume.Text) / 100) + CDec(txtAccruedInterest.Text)
                        End If
                    End If
                End If

                If Not mobjDeptOrderEntry.DeptContract Is Nothing Then
                    'DebtMarket ML - Price is a decimal or number
                    'Calculate YTM
                    Dim mdtmMaturityDate As Date = New Date(1970, 1, 1)
                    ' LongExpiryDate is read as minutes since 1 January 1970, so a value of 1440
                    ' gives 2 January 1970.
                    mdtmMaturityDate = mdtmMaturityDate.AddMinutes(mobjDeptOrderEntry.DeptContract.LongExpiryDate)
                    'Lookup from LongExpiry date and Current date

                    '-----------------Numbers of Days Validation I need the accurate date for Yield Calculation-----------------

                    intDays = DateDiff(DateInterval.Day, Now.AddDays(1), mdtmMaturityDate)

                    ' The day count runs from tomorrow to maturity. Only an exact zero is replaced
                    ' by 1, which keeps the yield divisions below from dividing by zero on the day
                    ' before maturity.
                    If intDays = 0 Then
                        intDays = 1
                    End If

                    '-----------------End Task----------------------

                    If mobjDeptOrderEntry.DeptContract.Standard = "NS" Then
                        ' Non-standard bonds are entered at a dirty price, so no yield is worked
                        ' out.
                        txtYield.Text = 0
                    Else
                        'calculate next Payment day
                        'to abide with securities standard to calculate next months coupon we use the semi annual
                        'formula for the yield calculation.
                        'Logic to calculate next coupon for active and ss contracts need to be different

                        If mobjDeptOrderEntry.DeptContract.Standard = "S" Then
                            Dim dtmNextPaymentDate As Date
                            'read ipperiod from deptcontract and add it to current date to get next payment date
                            dtmNextPaymentDate = Now
                            If CStr(mobjDeptOrderEntry.DeptContract.IP_Period) <> "" Then
                                Try
                                    ' IP_Period is taken as a number of months. If it does not
                                    ' convert, the error is swallowed and the next payment date
                                    ' stays at now.
                                    dtmNextPaymentDate = dtmNextPaymentDate.AddMonths(CInt(CStr(mobjDeptOrderEntry.DeptContract.IP_Period)))
                                Catch ex As Exception
                                End Try
                            End If
                            'calculate future nominal value at the next coupon payment
                            Dim decPrincipal As Decimal
                            ' The amount received at the final payment, per 100 of face value, is
                            ' redemption plus one coupon. A coupon of 5 gives 105.
                            decPrincipal = 100 + mobjDeptOrderEntry.DeptContract.Coupon

                            'update the pv price
                            If mdtmMaturityDate < dtmNextPaymentDate Then
                                ' This is a simple discount yield on the redemption amount:
                                ' (principal - price) * 365 * 100 / (price * days). A principal of
                                ' 105, a price of 100 and 365 days give a yield of 5.
                                If mobjDeptOrderEntry.DeptContract.Segment = "R" Then
                                    ' A Retail price is per unit of face value, so price plus
                                    ' accrued interest is scaled to a price per 100. A price of
                                    ' 1000, accrued interest of 20 and a face value of 1000 give
                                    ' 102. An Institutional price is already per 100, so only the
                                    ' accrued interest is scaled.
                                    decPrice = ((CDec(txtPrice.Text) + CDec(mobjDeptOrderEntry.DeptContract.Accrued_Interest)) * 100) / mobjDeptOrderEntry.DeptContract.FaceValue
                                ElseIf mobjDeptOrderEntry.DeptContract.Segment = "I" Then
                                    decPrice = CDec(txtPrice.Text) + ((CDec(mobjDeptOrderEntry.DeptContract.Accrued_Interest) * 100) / mobjDeptOrderEntry.DeptContract.FaceValue)
                                End If
                                'Based on formula used in Excel
                                txtYield.Text = (((decPrincipal - decPrice) * 365) * 100) / (decPrice * intDays)
                            Else
                                'caculate no of days to maturity date
                                'display yield
                                decFV = intDays / 365
                                ' decFV holds the years to maturity (days / 365). The yield is
                                ' (annual coupon amount + (face value - price) / years) divided by
                                ' the average of face value and price, times 100. A face value of
                                ' 1000, a coupon of 5, a price of 950 and 2 years give (50 + 25) /
                                ' 975 * 100, about 7.69.
                                If mobjDeptOrderEntry.DeptContract.Segment = "I" Then
                                    decPrice = ((CDbl(txtPrice.Text) * CDbl(mobjDeptOrderEntry.DeptContract.FaceValue)) / 100)
                                    'Changes as per Excel for price    
                                    txtYield.Text = (100 * (((mobjDeptOrderEntry.DeptContract.Coupon * mobjDeptOrderEntry.DeptContract.FaceValue) / 100) + ((mobjDeptOrderEntry.DeptContract.FaceValue - decPrice) / decFV))) / ((mobjDeptOrderEntry.DeptContract.FaceValue + decPrice) / 2)
                                ElseIf mobjDeptOrderEntry.DeptContract.Segment = "R" Then
                                    decPrice = ((CDbl(txtPrice.Text) * 100) / CDbl(mobjDeptOrderEntry.DeptContract.FaceValue))
                                    'Changes as per Excel for price
                                    txtYield.Text = (100 * (((mobjDeptOrderEntry.DeptContract.Coupon * mobjDeptOrderEntry.DeptContract.FaceValue) / 100) + ((mobjDeptOrderEntry.DeptContract.FaceValue - CDec(txtPrice.Text)) / decFV))) / ((mobjDeptOrderEntry.DeptContract.FaceValue + CDec(txtPrice.Text)) / 2)
                                End If
                                ' Only this branch rounds the yield to 4 decimals. The other yield
                                ' results are shown unrounded.
                                txtYield.Text = FormatNumber(txtYield.Text, 4)
                            End If
                        ElseIf mobjDeptOrderEntry.DeptContract.Standard = "SS" Then 'SS here is Skuk Square - Shariah Compliant

                            If mobjDeptOrderEntry.DeptContract.Segment = "I" Then
                                decPrice = CDec(txtPrice.Text)
                            ElseIf mobjDeptOrderEntry.DeptContract.Segment = "R" Then
                                decPrice = ((CDbl(txtPrice.Text) * 100) / CDbl(mobjDeptOrderEntry.DeptContract.FaceValue))
                            End If

                            ' Sukuk yield is a plain discount to 100 per 365 days. A price of 98
                            ' and 73 days give 2 * 365 * 100 / (98 * 73), about 10.20.
                            txtYield.Text = (((100 - decPrice) * 365) * 100) / (decPrice * intDays)

                        End If
                    End If
                End If
            End If
        End If
    End Sub

    Private Sub cboGoodTillCancel_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboGoodTillCancel.SelectedIndexChanged
        ' Retention is applied only after loading completes. AddOrder and PopulateControlOnEdit
        ' call SetOrderRetention themselves.
        If mblnLoadingComplete Then
            SetOrderRetention(Me.cboGoodTillCancel.Text)
        End If
    End Sub

    Private Sub txtSymbol_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSymbol.TextChanged
        Dim objStack As New StackTrace ' here we create an object of the StackTrace and initiate it. it captures the current stack trace.
        Dim objBond As Utilities.BOND
        Dim strSegment As String

        ' The lookup below is skipped only when the call stack text contains both "AddOrder" and
        ' "txtISIN_TextChanged", so renaming either method changes this behaviour. Outside
        ' AddOrder, a symbol set from the ISIN handler does look the bond up again.
        If mblnLoadingComplete Then
            'software starts filling the txtISIN textbox. but then, this textbox programatically fills the symbol and triggers the symbol textbox change event. 
            'now, this wasnt suppsoing to happen. infact it becomes a loop and ultimately fails.
            'so here we check whether txtISIN textchange event was triggered by software or if it was triggered by user. 
            'if it was triggered by software as a side affect of some other event then we should exit.

            If Not (objStack.ToString.Contains("AddOrder") AndAlso objStack.ToString.Contains("txtISIN_TextChanged")) Then

                ClearControlsOnSymbolChange()
                If modMDI.gobjUtilityEMS.GetMarketId(cboMarket.Text) = Constants.General.MKT_DEBT_VALUE Then
                    objBond = modMDI.gobjUtilityScript.GetDeptBond(Me.txtSymbol.Text)
                Else
                    objBond = modMDI.gobjUtilityScript.GetDeptBondT0(Me.txtSymbol.Text)
                End If
                If Not objBond Is Nothing Then
                    'Fill the ISIN textbox.
                    Me.txtISIN.Text = objBond.ISIN
                    Me.txtAccruedInterest.Text = objBond.Accrued_Interest
                    Me.txtFaceValue.Text = objBond.FaceValue
                    'Comparing the price actual segment and the actual, and reinitialzing the segment field accordingly
                    If objBond.Segment = "I" Then
                        Me.txtSegment.Text = "Institutional"
                    ElseIf objBond.Segment = "R" Then
                        Me.txtSegment.Text = "Retail"
                    End If
                    If Not mobjDeptOrderEntry.DeptContract Is Nothing Then
                        If mobjDeptOrderEntry.DeptContract.Segment <> objBond.Segment Then
                            RePopulateContolsOnChangeOfSegment()
                        End If
                    End If
                End If
                ' The old segment is captured before the contract is replaced so that a change can
                ' be detected. With no earlier contract, strSegment stays Nothing, which VB
                ' compares equal to an empty string, so any non-empty new segment counts as a
                ' change.
                If Not mobjDeptOrderEntry.DeptContract Is Nothing Then
                    'Segment could not be blank when we call RePopulateContolsOnChangeOfSegment()
                    strSegment = mobjDeptOrderEntry.DeptContract.Segment
                End If
                'Assign the contract
                mobjDeptOrderEntry.DeptContract = objBond

                'if the contract has been found then 
                If (Not mobjDeptOrderEntry Is Nothing AndAlso Not mobjDeptOrderEntry.DeptContract Is Nothing) Then
                    'If segment has changed then repopulate the controls
                    If (mobjDeptOrderEntry.DeptContract.Segment <> strSegment) Then
                        RePopulateContolsOnChangeOfSegment()
                    End If
                End If
            End If

            If Not mobjDeptOrderEntry.DeptContract Is Nothing Then
                ' This runs even when the lookup above was skipped. NS shows a dirty price with no
                ' yield or accrued interest. S shows a clean price with both. SS shows a clean
                ' price with yield only, and accrued interest is forced to 0.
                If mobjDeptOrderEntry.DeptContract.Standard.Trim.ToUpper = "NS" Then
                    Me.pnlYield.Visible = False
                    Me.pnlEstAccuredInterest.Visible = False
                    Me.txtYield.Text = 0
                    Me.txtAccruedInterest.Text = 0
                    Me.lblPrice.Text = "Dirty Prc."
                ElseIf mobjDeptOrderEntry.DeptContract.Standard.Trim.ToUpper = "S" Then
                    Me.pnlYield.Visible = True
                    Me.pnlEstAccuredInterest.Visible = True
                    Me.lblPrice.Text = "Clean Prc."
                ElseIf mobjDeptOrderEntry.DeptContract.Standard.Trim.ToUpper = "SS" Then
                    Me.pnlYield.Visible = True
                    Me.pnlEstAccuredInterest.Visible = False
                    Me.txtAccruedInterest.Text = 0
                    Me.lblPrice.Text = "Clean Prc."
                End If
            End If

        End If

    End Sub

    Private Sub txtISIN_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtISIN.TextChanged
        Dim objStack As New StackTrace ' here we create an object of the StackTrace and initiate it. it captures the current stack trace.
        Dim objBond As Utilities.BOND
        Dim strSegment As String

        ' The lookup below is skipped only when the call stack text contains both "AddOrder" and
        ' "txtSymbol_TextChanged". Renaming either method changes whether the two handlers look
        ' the bond up again from each other.
        If mblnLoadingComplete Then
            'There is a problem here. If this event is fired by the txtSymbol control then the app goes into an infinite loop. its fixed here.
            'coz, the underlying code has a line which sets the bond. the above if is to make sure that ISIN textbox does not modify the bond.
            'so, bond should be modified only when either the user changes the symbol or when populating the data for modifying the order.
            If Not (objStack.ToString.Contains("AddOrder") AndAlso objStack.ToString.Contains("txtSymbol_TextChanged")) Then

                ClearControlsOnSymbolChange()
                If modMDI.gobjUtilityEMS.GetMarketId(cboMarket.Text) = Constants.General.MKT_DEBT_VALUE Then
                    objBond = modMDI.gobjUtilityScript.GetDeptBondOnISIN(Me.txtISIN.Text)
                Else
                    objBond = modMDI.gobjUtilityScript.GetDeptBondT0OnISIN(Me.txtISIN.Text)
                End If
                If Not objBond Is Nothing Then
                    'Fill the symbol textbox
                    Me.txtSymbol.Text = objBond.Symbol
                    Me.txtAccruedInterest.Text = objBond.Accrued_Interest
                    Me.txtFaceValue.Text = objBond.FaceValue
                    If objBond.Segment = "I" Then
                        Me.txtSegment.Text = "Institutional"
                    ElseIf objBond.Segment = "R" Then
                        Me.txtSegment.Text = "Retail"
                    End If
                End If
                If Not mobjDeptOrderEntry.DeptContract Is Nothing Then
                    'Segment could not be blank when we call RePopulateContolsOnChangeOfSegment()
                    strSegment = mobjDeptOrderEntry.DeptContract.Segment
                End If
                'Assign the contract
                mobjDeptOrderEntry.DeptContract = objBond
                'if the contract has been found then
                If (Not mobjDeptOrderEntry Is Nothing AndAlso Not mobjDeptOrderEntry.DeptContract Is Nothing) Then
                    'If segment has changed then repopulate the controls
                    If (mobjDeptOrderEntry.DeptContract.Segment <> strSegment) Then
                        RePopulateContolsOnChangeOfSegment()
                    End If
                End If
            End If
        End If
    End Sub
#Region " Higher level methods"

    Public Sub EditOrder(ByRef pobjDeptOrderEntry As OrderEntry.DeptOrderEntry)
        ClearControls()
        Me.mobjDeptOrderEntry = pobjDeptOrderEntry
        mobjDeptOrderEntry.Mode = Constants.OrderConstants.EDIT_ORDER_MODE

        ' In modify mode the symbol, ISIN, back office, client type, settlement type and negotiate
        ' controls are locked.
        EnableDisableControls(False)
        ' This is called before PopulateControlOnEdit, which selects a settlement type and sets
        ' the remaining fields afterwards.
        RePopulateContolsOnChangeOfSegment()
        PopulateControlOnEdit()
        'set the right caption for the button depending upon the buy or sell indicator
        SetControlForBuySellMode()
    End Sub

    Public Sub AddOrder(ByRef pobjDeptOrderEntry As OrderEntry.DeptOrderEntry)
        'Retail order: Symbol is empty after negotiation
        'Cleared controls inorder to load the latest positions before negotiating.
        ClearControls()
        Me.mobjDeptOrderEntry = pobjDeptOrderEntry
        mobjDeptOrderEntry.Mode = Constants.OrderConstants.ADD_ORDER_MODE
        'set BO for login 
        If Not modMDI.gobjUtilityLoginDetails Is Nothing Then
            ' The back office control gets login details only when they are available.
            ctlBackOfficeId.LoginDetails = modMDI.gobjUtilityLoginDetails
        End If

        EnableDisableControls(True)
        Me.PopulateAutoFillTextBoxes(pobjDeptOrderEntry.Market)

        SetControlForBuySellMode()
        SetOrderRetention(Me.cboGoodTillCancel.Text)
        ' The symbol, ISIN and segment controls are filled only when the order already has a
        ' contract. Otherwise the user picks the bond.
        If Not mobjDeptOrderEntry Is Nothing AndAlso Not mobjDeptOrderEntry.DeptContract Is Nothing Then
            Me.RePopulateContolsOnChangeOfSegment()
            PopulateControl()
        End If
    End Sub

    Private Sub ClearControls()
        ' While False, the TextChanged handlers return without doing anything, so clearing fields
        ' does not trigger lookups or recalculation.
        mblnLoadingComplete = False
        Me.txtSymbol.Text = ""
        Me.txtISIN.Text = ""
        Me.txtValue.Text = ""
        Me.txtVolume.Text = ""
        Me.txtPrice.Text = ""
        Me.cboSettlementType.Text = ""
        Me.txtDisclosedValue.Text = ""
        Me.txtDisclosedVolume.Text = ""
        Me.cboGoodTillCancel.Text = ""
        Me.dtpGoodTillDate.Value = DateTime.Now
        Me.txtAccruedInterest.Text = ""
        Me.txtConsideration.Text = ""
        Me.txtYield.Text = ""

        Me.chkNegotiate.Checked = False
        Me.txtNegotiateClients.Enabled = False


        ' This is always set back to True at the end, even if the flag was False before the call.
        mblnLoadingComplete = True
    End Sub

    Private Sub ClearControlsOnSymbolChange()
        ' Same guard as ClearControls. Symbol, ISIN and retention fields are kept, so only the
        ' values tied to the old bond are cleared.
        mblnLoadingComplete = False
        Me.txtValue.Text = ""
        Me.txtVolume.Text = ""
        Me.txtPrice.Text = ""
        Me.txtDisclosedValue.Text = ""
        Me.txtDisclosedVolume.Text = ""
        Me.txtAccruedInterest.Text = ""
        Me.txtConsideration.Text = ""
        Me.txtYield.Text = ""

        mblnLoadingComplete = True
    End Sub


    Private Sub RePopulateContolsOnChangeOfSegment()
        'Populate the combos based on the Symbol
        FillSettlementTypeBasedOnSegment()
        'Set the visibility of the upper panels
        SetControlBasedOnSegment()
    End Sub

    ''' <summary> does the population of the control</summary>
    ''' <remarks></remarks>
    Private Sub PopulateControl()
        ' Setting these raises txtSymbol_TextChanged and txtISIN_TextChanged, because
        ' mblnLoadingComplete is True at this point.
        Me.txtSymbol.Text = mobjDeptOrderEntry.DeptContract.Symbol
        Me.txtISIN.Text = mobjDeptOrderEntry.DeptContract.ISIN
        Me.txtAccruedInterest.Text = mobjDeptOrderEntry.DeptContract.Accrued_Interest

    End Sub

    ''' <summary> does the population of control when editing order</summary>
    ''' <remarks></remarks>
    Private Sub PopulateControlOnEdit()
        'settlement type has to be selected here
        SelectSettlementType()
        Me.cboMarket.Text = mobjDeptOrderEntry.Market
        'Populate the symbol, isin ,priceprecision
        PopulateControl()
        Me.txtValue.Text = mobjDeptOrderEntry.Value
        Me.txtVolume.Text = mobjDeptOrderEntry.VolumeRemaining
        Me.txtPrice.Text = mobjDeptOrderEntry.Price
        'update backoffice
        ctlBackOfficeId.SetTxtBackOfficeId = mobjDeptOrderEntry.BackOfficeId
        Me.cboClientType.Text = mobjDeptOrderEntry.ClientType
        Me.chkAON.Checked = mobjDeptOrderEntry.AON
        Me.txtDisclosedVolume.Text = mobjDeptOrderEntry.DisclosedVolume
        Me.txtDisclosedValue.Text = mobjDeptOrderEntry.DisclosedValue
        Me.cboGoodTillCancel.Text = mobjDeptOrderEntry.OrderRetentionStatus
        SetOrderRetention(Me.cboGoodTillCancel.Text)
        If mobjDeptOrderEntry.OrderRetentionStatus = Constants.General.GOOD_TILL_DATE Then
            ' GoodTillDate is held as ticks. Both retention kinds restore the picker the same way.
            Me.dtpGoodTillDate.Value = New Date(mobjDeptOrderEntry.GoodTillDate)
        ElseIf mobjDeptOrderEntry.OrderRetentionStatus = Constants.General.GOOD_TILL_TIME Then
            Me.dtpGoodTillDate.Value = New Date(mobjDeptOrderEntry.GoodTillDate)
        End If
        ' The calculation handler fills Value only for Retail. For Institutional, Value and
        ' disclosed value are worked out below as volume * face value, so a volume of 10 and a
        ' face value of 1000 give 10000.
        Me.txtVolume_TextChanged(Nothing, Nothing)
        If mobjDeptOrderEntry.DeptContract.Segment = "I" Then
            Me.txtValue.Text = (CDbl(Me.txtVolume.Text) * mobjDeptOrderEntry.DeptContract.FaceValue)
            If Not String.IsNullOrWhiteSpace(txtDisclosedVolume.Text) Then
                Me.txtDisclosedValue.Text = (CDbl(txtDisclosedVolume.Text) * mobjDeptOrderEntry.DeptContract.FaceValue)
            End If
        End If
    End Sub

    Private Sub EnableDisableControls(ByVal pblnEnable As Boolean)
        Me.txtSymbol.Enabled = pblnEnable
        Me.txtISIN.Enabled = pblnEnable
        Me.ctlBackOfficeId.Enabled = pblnEnable
        Me.cboClientType.Enabled = pblnEnable
        Me.cboSettlementType.Enabled = pblnEnable
        Me.chkNegotiate.Enabled = pblnEnable
    End Sub

    Private Sub SetControlForBuySellMode()

        ' Layout is held back so that the colour and caption changes are applied together on
        ' ResumeLayout.
        Me.SuspendLayout()
        'set the caption for the buy sell button
        If mobjDeptOrderEntry.BuySellIndicator.ToUpper = Constants.General.BUY.ToUpper Then
            ' The colours are reassigned only when the form is not already in that colour scheme.
            If Not Me.BackColor.Name = Color.Navy.Name Then
                Me.BackColor = Color.Navy
                Me.ForeColor = Color.White
                btnBuySell.ForeColor = Color.Black
            End If
            btnBuySell.Text = "Buy"
        ElseIf mobjDeptOrderEntry.BuySellIndicator.ToUpper = Constants.General.SELL.ToUpper Then
            If Not Me.BackColor.Name = Color.Red.Name Then
                Me.BackColor = Color.Red
                Me.ForeColor = Color.Black
                btnBuySell.ForeColor = Color.Black
            End If
            btnBuySell.Text = "Sell"
        End If
        ' Modification mode overrides the Buy or Sell caption. The ampersand makes Alt+M the
        ' mnemonic.
        If mobjDeptOrderEntry.Mode = Constants.OrderConstants.EDIT_ORDER_MODE Then
            btnBuySell.Text = "&Modify"
        End If
        Me.ResumeLayout()

    End Sub

#End Region

End Class
