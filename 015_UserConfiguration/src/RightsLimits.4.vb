' Sets up the rights-and-limits user control for adding or editing a record. Blank limit boxes are
' defaulted to "0", and text boxes inside panels are checked by their tag as amounts or
' quantities. CheckMode rebuilds the Y/N combination table and picks add or edit mode from the
' caller name and mlngId. In edit mode it loads a record from the server into mobjRecordHelper and
' the controls; in add mode it builds a blank record. Both modes then set up the contract selector
' and the segment and commodity combos from the selected market.
Imports Constants.RightLimitBean
Imports Constants.General
Imports Constants.RightsLimits
Imports CommonDialog

Partial Public Class RightsLimits
    Inherits GUI.cmpUserControl
    ''' <summary>
    ''' Jagged table of 12-character Y/N patterns, rebuilt on each CheckMode call. Rows 0 and 1 hold
    ''' the same seven patterns. Rows 2 and 3 each hold one element left as Nothing.
    ''' </summary>
    Private marrValidCombination()() As String

    ''' <summary>
    ''' Replaces the text of each listed limit box with "0" only when it is empty or whitespace, so
    ''' "  " becomes "0" and "12" stays. Other content is not checked here.
    ''' </summary>
    Private Sub FillNumericFields()
        Dim strValue As String = "0"
        If txtRLMaxOrderQuantity.Text.Trim = "" Then
            txtRLMaxOrderQuantity.Text = strValue
        End If
        If txtRLTotalOrderQuantity.Text.Trim = "" Then
            txtRLTotalOrderQuantity.Text = strValue
        End If
        If txtRLTradeTurnoverLimit.Text.Trim = "" Then
            txtRLTradeTurnoverLimit.Text = strValue
        End If
        If txtRLTurnoverLimit.Text.Trim = "" Then
            txtRLTurnoverLimit.Text = strValue
        End If
        If txtRLTradeGrossExposure.Text.Trim = "" Then
            txtRLTradeGrossExposure.Text = strValue
        End If
        If txtRLTradeNetExposure.Text.Trim = "" Then
            txtRLTradeNetExposure.Text = strValue
        End If
        If txtRLGrossExposure.Text.Trim = "" Then
            txtRLGrossExposure.Text = strValue
        End If
        If txtRLNetExposure.Text.Trim = "" Then
            txtRLNetExposure.Text = strValue
        End If
        If txtRLBuyAmount.Text.Trim = "" Then
            txtRLBuyAmount.Text = strValue
        End If
        If txtRLSellAmount.Text.Trim = "" Then
            txtRLSellAmount.Text = strValue
        End If
        If txtRLBuyOutstandingAmount.Text.Trim = "" Then
            txtRLBuyOutstandingAmount.Text = strValue
        End If
        If txtRLSellOutstandingAmount.Text.Trim = "" Then
            txtRLSellOutstandingAmount.Text = strValue
        End If
        If txtRLTotalBuyAmount.Text.Trim = "" Then
            txtRLTotalBuyAmount.Text = strValue
        End If
        If txtRLTotalSellAmount.Text.Trim = "" Then
            txtRLTotalSellAmount.Text = strValue
        End If
        If txtRLMaxOrderValue.Text.Trim = "" Then
            txtRLMaxOrderValue.Text = strValue
        End If
        If txtRLTotalOrderValue.Text.Trim = "" Then
            txtRLTotalOrderValue.Text = strValue
        End If
        If txtRLTotalNetQuantity.Text.Trim = "" Then
            txtRLTotalNetQuantity.Text = strValue
        End If
    End Sub

    ''' <summary>
    ''' Searches one level deep: text boxes that sit directly in panels that are direct children of
    ''' this control. Types are matched by their full type-name string. It stops at the first
    ''' failure, shows the message, focuses that box and returns False. It returns True when nothing
    ''' fails or no box carries either tag.
    ''' </summary>
    Private Function ValidateAmountField() As Boolean

        Dim lControl As Control
        Dim lchildcontrol As Control
        Dim lErrorMessage As String
        For Each lControl In Me.Controls
            If lControl.GetType.ToString = TYPE_PANEL Then
                For Each lchildcontrol In lControl.Controls
                    If lchildcontrol.GetType.ToString = TYPE_TEXT_BOX Then
                        If lchildcontrol.Tag = AMOUNT_TAG Then
                            ' Amount-tagged boxes are checked as prices. Any "-1" in the returned
                            ' text is shown as "0", and only the exact text "Success" counts as a
                            ' pass.
                            lErrorMessage = Utilities.UtilityValidateChar.ValidatePrice(lchildcontrol.Text, 999999999999999.0, -1, 2)
                            lErrorMessage = lErrorMessage.Replace("-1", "0")
                            If lErrorMessage <> "Success" Then
                                MyMessage.Show(lErrorMessage, "", Me.Text, CustomDialogIcons.Error)
                                lchildcontrol.Select()
                                Return False
                            End If
                        End If
                        ' This is a separate If rather than ElseIf, so a box is checked against
                        ' both tags independently.
                        If lchildcontrol.Tag = NUMERIC_TAG Then
                            ' Quantity-tagged boxes go through ValidateVolume with 0 as the last
                            ' argument. Their failure text is prefixed with "Quantity fields ".
                            lErrorMessage = Utilities.UtilityValidateChar.ValidateVolume(lchildcontrol.Text, 999999999999999, -1, 0)
                            lErrorMessage = lErrorMessage.Replace("-1", "0")
                            If lErrorMessage <> "Success" Then
                                MyMessage.Show("Quantity fields " & lErrorMessage, "", Me.Text, CustomDialogIcons.Error)
                                lchildcontrol.Select()
                                Return False
                            End If
                        End If
                    End If
                Next
            End If
        Next
        Return True
    End Function

    Public Sub CheckMode()
        ' Both arrays have four slots, but the server request below fills only index 0.
        Dim arrstrFieldName(3) As String
        Dim arrstrFieldValue(3) As String
        Dim strData As String = ""

        ResetControls(Me.Controls, True)
        ctlContractSelector.BackColor = Me.BackColor
        ' The table is rebuilt from scratch on every call, so earlier contents are discarded.
        marrValidCombination = New String(3)() {}
        marrValidCombination(0) = New String(6) {}
        marrValidCombination(1) = New String(6) {}
        marrValidCombination(2) = New String(0) {}
        marrValidCombination(3) = New String(0) {}
        marrValidCombination(0)(0) = "YYYYYNNNNNNN"
        marrValidCombination(0)(1) = "YYYYNNNNNNNN"
        marrValidCombination(0)(2) = "YYNYYNNNNNNN"
        marrValidCombination(0)(3) = "YYNYNNNNNNNN"
        marrValidCombination(0)(4) = "YYYNNNNNNNNN"
        marrValidCombination(0)(5) = "YYNNNNNNNNNN"
        marrValidCombination(0)(6) = "YNNNNNNNNNNN"


        marrValidCombination(1)(0) = "YYYYYNNNNNNN"
        marrValidCombination(1)(1) = "YYYYNNNNNNNN"
        marrValidCombination(1)(2) = "YYNYYNNNNNNN"
        marrValidCombination(1)(3) = "YYNYNNNNNNNN"
        marrValidCombination(1)(4) = "YYYNNNNNNNNN"
        marrValidCombination(1)(5) = "YYNNNNNNNNNN"
        marrValidCombination(1)(6) = "YNNNNNNNNNNN"
        ' The flag is cleared here and is not set back to True anywhere in this method.
        mblnLoaded = False
        ' Any non-null caller name forces ADD_MODE, whatever mlngId held. An unmatched name
        ' changes only mlngId. The "SECURITY LEVEL" and "DEFAULT" branches differ only in the
        ' caption.
        If Not mstrCallerName Is Nothing Then
            Select Case mstrCallerName.ToUpper
                Case "USER LEVEL"
                    Me.Text = "User Level"
                    optUser.Checked = True
                    txtRLUserLevel.Text = "1"
                    txtRLType.Text = "1"
                Case "USER GROUP LEVEL"
                    Me.Text = "UserGroup Level"
                    optUserGroup.Checked = True
                    txtRLUserLevel.Text = "2"
                    txtRLType.Text = "1"
                Case "SECURITY LEVEL"
                    Me.Text = "Security Level"
                    txtRLUserLevel.Text = "1"
                    txtRLType.Text = "0"
                    chkDefault.Checked = True
                    optUser.Checked = True
                Case "DEFAULT"
                    Me.Text = "Default"
                    txtRLUserLevel.Text = "1"
                    txtRLType.Text = "0"
                    chkDefault.Checked = True
                    optUser.Checked = True
            End Select
            mlngId = ADD_MODE
        End If
        ' Edit path: the record id is sent as the only name/value pair. If the call throws, the
        ' message is shown and strData stays "", so the controls are filled from an empty record.
        If mlngId <> ADD_MODE Then
            arrstrFieldName(0) = RLID
            arrstrFieldValue(0) = mlngId
            Try
                strData = mobjGetDataFromServer.GetDataFromServer(SERVLET_NAME_PREEDIT_RIGHTSLIMITS, arrstrFieldName, arrstrFieldValue)
            Catch ex As Exception
                MyMessage.Show(ex.Message, "", Me.Text, CustomDialogIcons.Information)
            End Try
            mobjRecordHelper = New RecordSplitter.RecordHelper(strData)
            FillControlsWithValues()
            FillintoUserControl()
            Dim lFirstField As String
            lFirstField = mobjRecordHelper.getFieldByName(ROW_DATA_START, f_Segment)
            If txtRLSymbol.Text.Trim <> "" Then
                ctlContractSelector.Symbol = txtRLSymbol.Text.Trim
            End If
            ' The profile level comes from which identity boxes are filled. A profile id alone
            ' gives level 2, and both login and back-office ids give level 1. Any other mix leaves
            ' the combo unchanged.
            If txtUSProfileId.Text <> "" And txtUSLOGINID.Text = "" And txtUSBackOfficeId.Text = "" Then
                SetUserProfile(cboUserProfileLevel, 2)
            ElseIf txtUSLOGINID.Text <> "" And txtUSBackOfficeId.Text <> "" Then
                SetUserProfile(cboUserProfileLevel, 1)
            End If
            EnableDisableControls(False)
        Else
            ' Add path: a blank record is built from MakeDataString. A profile id passed in takes
            ' precedence over the login and back-office pair from mobjListRightLimits, and either
            ' source disables chkDefault.
            EnableDisableControls(False)
            mobjRecordHelper = New RecordSplitter.RecordHelper(MakeDataString)
            If Not mstrProfileId Is Nothing Then
                txtRLPFID.Text = mstrProfileId
                SetUserProfile(cboUserProfileLevel, 2)
                If Not mstrProfileName Is Nothing Then
                    txtUSProfileId.Text = mstrProfileName
                End If
                chkDefault.Enabled = False
            ElseIf Not mobjListRightLimits Is Nothing Then
                ' The ids are copied only when both LoginId and BackofficeId are non-null.
                If Not mobjListRightLimits.LoginId Is Nothing And Not mobjListRightLimits.BackofficeId Is Nothing Then
                    SetUserProfile(cboUserProfileLevel, 1)
                    txtUSLOGINID.Text = mobjListRightLimits.LoginId
                    txtUSBackOfficeId.Text = mobjListRightLimits.BackofficeId

                End If
                chkDefault.Enabled = False
            End If
            ' With a calling form present, the profile combo is either left selectable or forced
            ' to level 1.
            If Not mobjCallingForm Is Nothing Then
                If mblnProfileVisible = True Then
                    cboUserProfileLevel.Enabled = True
                Else
                    SetUserProfile(cboUserProfileLevel, 1)
                End If
            End If
            ' In add mode the branch id is fixed to "1" and every contract-selection control is
            ' disabled.
            txtRLBRID.Text = "1"
            ctlContractSelector.Enabled = False
            btnClearContract.Enabled = False
            btnSelectContract.Enabled = False
            txtRLSeries.Enabled = False
            txtRLSymbol.Enabled = False
            btnFindSymbol.Enabled = False
        End If
        ' The stored expiry is converted using the exchange and market ids taken from the combos'
        ' text. A blank expiry clears the selector's date.
        If txtRLExpiryDate.Text.Trim.Length > 0 Then
            ctlContractSelector.ExpiryDate = mobjUtilityScript.GetStringExpiryDate(mobjUtilityEMS.GetExchangeId(cboRLExchange.Text.Trim), _
            txtRLExpiryDate.Text, mobjUtilityEMS.GetMarketId(cboRLMarket.Text.Trim))
        Else
            ctlContractSelector.ExpiryDate = ""
        End If
        ctlContractSelector.SetStrikePrices()
        ' Events are switched back on before the strike price and option type are assigned.
        ctlContractSelector.DoNotFireAnyEvents = False
        ctlContractSelector.DisplayStrikePrice = txtRLStrikePrice.Text
        ctlContractSelector.OptionType = txtRLOptionType.Text
        ' Market ids above MKT_CURRENCY_VALUE and up to MKT_ITP_VALUE inclusive disable both
        ' combos. An id equal to MKT_CURRENCY_VALUE falls to the Else branch, where the segment is
        ' enabled and the commodity type is enabled unless the market is equity. Convert.ToInt32
        ' throws on a non-numeric id.
        If Convert.ToInt32(mobjUtilityEMS.GetMarketId(cboRLMarket.Text)) > Convert.ToInt32(MKT_CURRENCY_VALUE) And Convert.ToInt32(mobjUtilityEMS.GetMarketId(cboRLMarket.Text)) <= Convert.ToInt32(MKT_ITP_VALUE) Then
            cboRLSegment.Enabled = False
            cboRLCommInstType.Enabled = False
        Else
            cboRLSegment.Enabled = True
            If Convert.ToInt32(mobjUtilityEMS.GetMarketId(cboRLMarket.Text)) <> Convert.ToInt32(MKT_EQUITY_VALUE) Then
                cboRLCommInstType.Enabled = True
            Else
                cboRLCommInstType.Enabled = False
            End If
        End If
        ' This runs after the range check, so a blank or "ALL" market always leaves the segment
        ' combo disabled.
        If cboRLMarket.Text.Trim = "" Or cboRLMarket.Text.Trim = "ALL" Then
            cboRLSegment.Enabled = False
        End If
    End Sub

End Class
