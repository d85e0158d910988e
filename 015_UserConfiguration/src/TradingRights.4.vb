' Loads a trading-right record into the form, checks the user's edits, and sends the record to the
' server to be added or edited. CheckMode prepares the form: for a new record (id zero) it builds
' an empty record helper and locks the contract inputs. Otherwise GetData fetches the record and
' the fill routines copy it into the controls. btnSave_Click validates the fields, adjusts the
' contract text boxes by market and segment, copies the controls back into the record helper and
' posts it. A rejected save whose reply names an existing record id can reload that record through
' GetData.
Imports Constants.General
Imports Constants.TradingRights
Imports System.ComponentModel
Imports Microsoft.VisualBasic
Imports UserConfiguration.TradingRightSymbols
Imports CommonDialog

Partial Public Class TradingRights
    Inherits GUI.cmpUserControl

#Region "Member Variables"

#End Region

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' This routine initialise the controls on the form.
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    ''' -----------------------------------------------------------------------------
    Public Sub CheckMode()
        ' Stays True until the end of the routine, marking that control values are being set by
        ' loading rather than typed by the user.
        mblnLoading = True
        Me.ctlContractSelector.BackColor = Me.BackColor
        ResetControls(Me.Controls)
        ' These defaults are set before branching, so a new record starts with type and user level
        ' "1".
        txtTRGType.Text = "1"
        txtTRGUserLevel.Text = "1"
        ' An id of zero means a new record. Any other value is the id of an existing record to
        ' fetch from the server.
        If mlngId = 0 Then
            ' Even a new record needs a helper built from MakeDataString, because btnSave_Click
            ' reads column names and data rows from it.
            mobjRecordHelper = New RecordSplitter.RecordHelper(MakeDataString())
            ctlContractSelector.Enabled = False
            txtTRGSeries.Enabled = False
            txtTRGSymbol.Enabled = False
            btnClearContract.Enabled = False
            btnFindSymbol.Enabled = False
            btnFindContract.Enabled = False
            EnableDisableControls(False)
            ' When a profile id is known, the record belongs to that profile, and the level combo
            ' is set to 2 only if profiles are visible. Otherwise, level 1 is chosen only when the
            ' list control supplies both a login id and a back office id.
            If mstrProfileId IsNot Nothing Then
                txtTRGPFID.Text = mstrProfileId
                If mblnProfileVisible = True Then
                    SetUserProfile(Me.cboUserLevel, 2)
                End If

                If mstrProfileName IsNot Nothing Then
                    txtUSProfileId.Text = mstrProfileName

                End If
            Else
                If mobjListTradingRights IsNot Nothing Then
                    If mobjListTradingRights.LoginId IsNot Nothing And mobjListTradingRights.BackOfficeId IsNot Nothing Then
                        SetUserProfile(Me.cboUserLevel, 1)
                        txtUSLOGINID.Text = mobjListTradingRights.LoginId
                        txtUSBackOfficeId.Text = mobjListTradingRights.BackOfficeId
                    End If
                End If
            End If
            ' When the form was opened from a calling form, the user level stays editable only if
            ' profiles are visible. Otherwise it is forced to level 1 and locked.
            If mobjCallingForm IsNot Nothing Then
                If mblnProfileVisible = True Then
                    Me.cboUserLevel.Enabled = True
                Else
                    SetUserProfile(Me.cboUserLevel, 1)
                    Me.cboUserLevel.Enabled = False
                End If
            End If
        Else
            Dim strSegment As String
            ' GetData replaces mobjRecordHelper, or sets it to Nothing on failure, so the check
            ' below skips filling when the fetch failed.
            GetData(mlngId)
            If mobjRecordHelper IsNot Nothing Then
                strSegment = mobjRecordHelper.getFieldByName(ROW_DATA_START, f_Segment)
                FillConrolsWithValues()
                FillintoUserControl()

                ' The level follows from the filled text: a profile id with no login or back
                ' office id gives 2 (only when profiles are visible), and both login and back
                ' office ids give 1. Any other mix leaves the combo unchanged.
                If txtUSProfileId.Text <> "" And txtUSLOGINID.Text = "" And _
                       txtUSBackOfficeId.Text = "" Then

                    If mblnProfileVisible = True Then
                        SetUserProfile(Me.cboUserLevel, 2)
                    End If

                ElseIf txtUSLOGINID.Text <> "" And txtUSBackOfficeId.Text <> "" Then
                    SetUserProfile(Me.cboUserLevel, 1)

                End If

            End If
            EnableDisableControls(False)
        End If
        mblnLoading = False
    End Sub
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim strColName As String()
        Dim strData As String()
        Dim strResult() As String
        Dim strMarketId As String
        Dim strSegmentId As String
        Dim strReply As String = ""


        ' Market and segment ids are read once here and drive both the validation below and which
        ' contract fields are kept.
        strMarketId = mobjUtilityEMS.GetMarketId(cboTRGMarket)

        strSegmentId = mobjUtilityEMS.GetSegmentId(cboTRGSegment)
        ' Checks run in order, and the first failure shows a message and leaves without saving.
        ' The login id and category must be filled, and the exchange must be neither blank nor
        ' ALL.
        If txtUSLOGINID.Text.Trim = "" Then
            MyMessage.Show("Please enter login id.", "", Me.Text, _
                             CommonDialog.CustomDialogIcons.Information)
            Exit Sub
        ElseIf cboTRGCategory.Text.Trim = "" Then
            MyMessage.Show("Category value can not be blank for Trading Rights", "", Me.Text, _
                             CommonDialog.CustomDialogIcons.Error)
            cboTRGCategory.Focus()
            Exit Sub
        ElseIf cboTRGExchange.Text.Trim = "" OrElse cboTRGExchange.Text.Trim = "ALL" Then
            MyMessage.Show("Exchange value can not be blank or All for Trading Rights", "", Me.Text, _
                             CommonDialog.CustomDialogIcons.Error)
            cboTRGExchange.Focus()
            Exit Sub
        ElseIf ((strMarketId > MKT_EQUITY_VALUE) AndAlso ((CDbl(ctlContractSelector.DisplayStrikePrice) > 0 OrElse ctlContractSelector.OptionType <> "")) AndAlso CDbl(strSegmentId) = 0) Then
            MyMessage.Show("Please specify a Segment.", "", Me.Text, _
                             CommonDialog.CustomDialogIcons.Information)
            Exit Sub
        ElseIf CDbl(strSegmentId) > 0 AndAlso strMarketId = "0" Then
            MyMessage.Show("Please specify a Market for selected Segment.", "", Me.Text, _
                             CommonDialog.CustomDialogIcons.Information)
            Exit Sub
            'Feedback 382--[Display Dialog box if Instrument name blank-ADDED save functionality by  passing blank instrumentname.]
        ElseIf (strMarketId > MKT_EQUITY_VALUE AndAlso ctlContractSelector.OptionType <> "" AndAlso (CDbl(strSegmentId) <= 0)) Then
            MyMessage.Show("Please specify a Segment .", "", Me.Text, _
                             CommonDialog.CustomDialogIcons.Information)
            Exit Sub
        ElseIf (strMarketId > MKT_EQUITY_VALUE AndAlso ctlContractSelector.OptionType <> "" AndAlso ctlContractSelector.InstrumentName = "") Then
            MyMessage.Show("Please specify a InstrumentName .", "", Me.Text, _
                             CommonDialog.CustomDialogIcons.Information)
            Exit Sub
        ElseIf (strMarketId > MKT_EQUITY_VALUE AndAlso ctlContractSelector.OptionType <> "") AndAlso ctlContractSelector.Symbol.Trim.Length <= 0 Then
            MyMessage.Show("Please specify a Symbol .", "", Me.Text, _
                             CommonDialog.CustomDialogIcons.Information)
            Exit Sub
        End If
        ' For a non-equity market with a strike above zero, every contract part must be present,
        ' checked in order: segment, instrument, symbol, expiry, option type.
        If (strMarketId > MKT_EQUITY_VALUE AndAlso CDbl(ctlContractSelector.DisplayStrikePrice) > 0) Then
            If CDbl(strSegmentId) <= 0 Then
                MyMessage.Show("Please specify a Segment .", "", Me.Text, _
                             CommonDialog.CustomDialogIcons.Information)
                Exit Sub
            ElseIf ctlContractSelector.InstrumentName = "" Then
                MyMessage.Show("Please specify a InstrumentName .", "", Me.Text, _
                                     CommonDialog.CustomDialogIcons.Information)
                Exit Sub
            ElseIf ctlContractSelector.Symbol.Trim.Length <= 0 Then
                MyMessage.Show("Please specify a Symbol .", "", Me.Text, _
                              CommonDialog.CustomDialogIcons.Information)
                Exit Sub
            ElseIf ctlContractSelector.ExpiryDate = "" Then
                MyMessage.Show("Please specify a ExpiryDate .", "", Me.Text, _
                              CommonDialog.CustomDialogIcons.Information)
                Exit Sub
            ElseIf ctlContractSelector.OptionType = "" Then
                MyMessage.Show("Please specify a OptionType .", "", Me.Text, _
                             CommonDialog.CustomDialogIcons.Information)
                Exit Sub
            End If
        End If
        ' For markets other than EGR with a segment above equity or a market above equity, the
        ' contract text boxes are cleared and refilled from the selector.
        If strMarketId <> MKT_EGR_VALUE AndAlso (mobjUtilityEMS.GetSegmentId(cboTRGSegment) > SGT_EQUITY_VALUE OrElse strMarketId > MKT_EQUITY_VALUE) Then
            txtTRGExpiryDate.Text = ""
            txtTRGInstrumentName.Text = ""
            txtTRGStrikePrice.Text = ""
            txtTRGOptionType.Text = ""
            ' When the selector has neither instrument nor expiry, an options segment stores 0 as
            ' the expiry and a futures segment stores -1 as the strike.
            If ctlContractSelector.InstrumentName = "" AndAlso ctlContractSelector.ExpiryDate = "" Then
                If strSegmentId = SGT_OPTIONS_VALUE Then
                    txtTRGExpiryDate.Text = 0
                ElseIf strSegmentId = SGT_FUTURES_VALUE Then
                    txtTRGStrikePrice.Text = -1
                End If
            Else
                ' The selector's expiry is converted through GetLongExpiryDateForScript, using the
                ' exchange and market ids.
                txtTRGExpiryDate.Text = mobjUtilityScript.GetLongExpiryDateForScript(mobjUtilityEMS.GetExchangeId(cboTRGExchange.Text), ctlContractSelector.ExpiryDate, mobjUtilityEMS.GetMarketId(cboTRGMarket.Text))
                txtTRGInstrumentName.Text = ctlContractSelector.InstrumentName
                ' A strike of "-1" from the selector is stored as blank text.
                If ctlContractSelector.ActualStrikePrice = "-1" Then
                    txtTRGStrikePrice.Text = ""
                Else
                    txtTRGStrikePrice.Text = ctlContractSelector.ActualStrikePrice
                End If
                txtTRGOptionType.Text = ctlContractSelector.OptionType
            End If
            ' Series is cleared and the symbol is taken from the selector only.
            txtTRGSymbol.Text = ""
            txtTRGSeries.Text = ""
            txtTRGSymbol.Text = ctlContractSelector.Symbol
        Else
            ' For an equity segment, an equity market or EGR, all contract detail fields are saved
            ' blank.
            If mobjUtilityEMS.GetSegmentId(cboTRGSegment) = SGT_EQUITY_VALUE OrElse strMarketId = MKT_EQUITY_VALUE OrElse strMarketId = MKT_EGR_VALUE Then
                txtTRGInstrumentName.Text = ""
                txtTRGExpiryDate.Text = ""
                txtTRGStrikePrice.Text = ""
                txtTRGOptionType.Text = ""
            End If
        End If
        ' A blank or ALL market is replaced by the market derived from the segment and instrument
        ' name.
        If cboTRGMarket.Text.Trim.Length = 0 OrElse cboTRGMarket.Text.Trim = "ALL" Then
            cboTRGMarket.Text = mobjUtilityEMS.GetMarketString(mobjUtilityEMS.GetMarketIDBasedOnSegmentNInstrumentName(strSegmentId, ctlContractSelector.InstrumentName))
        End If
        ' A segment id of -1 leaves the combo text as typed. Any other id is rewritten to its
        ' standard string.
        If CDbl(strSegmentId) <> -1 Then
            cboTRGSegment.Text = mobjUtilityEMS.GetSegmentString(strSegmentId)
        End If

        ' The helper is rebuilt if GetData failed or a previous save dropped it.
        If mobjRecordHelper Is Nothing Then
            mobjRecordHelper = New RecordSplitter.RecordHelper(MakeDataString())
        End If
        ' Control values must be written into the helper before the header row and data row are
        ' read from it.
        FillValuesFromControls()
        strColName = mobjRecordHelper.getRecord(ROW_COLUMN_NAME)
        strData = mobjRecordHelper.getRecord(ROW_DATA_START)

        ' ReDim Preserve to Length + 2 grows each array by three slots. For example, 10 columns
        ' become 13, and the last three entries are Nothing.
        ReDim Preserve strColName(strColName.Length + 2)
        ReDim Preserve strData(strData.Length + 2)

        Try
            ' A zero id posts to the add servlet. Any other id posts to the edit servlet.
            If mlngId = 0 Then

                strReply = mobjGetDataFromServer.GetDataFromServer(SERVLET_NAME_ADD_TRADING_RIGHT, strColName, strData, False, Nothing)
            Else

                strReply = mobjGetDataFromServer.GetDataFromServer(SERVLET_NAME_EDIT_TRADING_RIGHT, strColName, strData, False, Nothing)

            End If
        Catch ex As Exception

            ' On an exception the message is shown and strReply keeps its initial empty value.
            CommonDialog.MyMessage.Show(ex.Message, "", mobjGetControlParent.Text, _
                                  CommonDialog.CustomDialogIcons.Error)

        End Try

        ' The reply is pipe-delimited: a status flag, then a message, then optionally a record id.
        strResult = strReply.Split("|")

        ' On failure the message is shown. A third field that is neither NULL nor blank is taken
        ' as the id of an existing record that clashes with this one.
        If strResult(0) <> SUCCESS_FLAG Then
            CommonDialog.MyMessage.Show(strResult(1).ToString(), "", mobjGetControlParent.Text, _
                                   CommonDialog.CustomDialogIcons.Error)
            If strResult.Length >= 3 Then
                If strResult(2).ToUpper <> "NULL" And strResult(2).ToUpper <> "" Then

                    ' Storing the id here means a later save goes to the edit servlet instead of
                    ' the add servlet.
                    Me.mlngId = strResult(2).ToString()

                    If Me.mlngId > 0 Then

                        Dim result As CustomDialogResults
                        result = CommonDialog.MyMessage.Show("Do You Want to Modify the Existing Record" + vbCrLf + " 'Yes' will fetch the existing record to be modified ", "", _
                                                              mobjGetControlParent.Text, CustomDialogButtons.YesNo, CustomDialogIcons.Question)

                        ' Yes reloads the existing record the same way as the edit branch of
                        ' CheckMode, except that both level choices here also require profiles to
                        ' be visible. No clears the form, drops the helper and hides trading
                        ' rights on the list control.
                        If result = CustomDialogResults.YES Then

                            mblnLoading = True
                            ResetControls(Me.Controls)
                            GetData(CInt(mlngId))
                            If mobjRecordHelper IsNot Nothing Then
                                FillConrolsWithValues()
                                FillintoUserControl()
                            End If
                            If txtUSProfileId.Text <> "" And txtUSLOGINID.Text = "" And _
                       txtUSBackOfficeId.Text = "" Then


                                If mblnProfileVisible = True Then
                                    SetUserProfile(Me.cboUserLevel, 2)
                                End If


                            ElseIf txtUSLOGINID.Text <> "" And txtUSBackOfficeId.Text <> "" Then

                                If mblnProfileVisible = True Then
                                    SetUserProfile(Me.cboUserLevel, 1)
                                End If
                            End If
                            mblnLoading = False

                        Else
                            Call ResetControls(Controls)
                            mobjRecordHelper = Nothing
                            If mobjListTradingRights IsNot Nothing Then
                                mobjListTradingRights.ShowTradingRights = False
                            End If
                        End If
                    End If
                End If
            End If
        Else
            ' On success the form is cleared. If there is a calling form, the parent closes, the
            ' caller reappears and the list is flagged for refresh; otherwise the list hides
            ' trading rights and reloads its data.
            CommonDialog.MyMessage.Show(strResult(1).ToString(), "", mobjGetControlParent.Text, _
                                                        CommonDialog.CustomDialogIcons.Information)
            Call ResetControls(Controls)
            If mobjCallingForm IsNot Nothing Then
                mobjGetControlParent.Close()
                mobjCallingForm.Visible = True
                If mobjListTradingRights IsNot Nothing Then
                    mobjListTradingRights.DoRefresh = True
                End If
            Else
                If mobjListTradingRights IsNot Nothing Then
                    mobjListTradingRights.ShowTradingRights = False
                    mobjListTradingRights.GetData()
                End If
            End If
        End If
        ' Reached after every server reply, whatever the outcome, but not after a validation exit.
        cboProduct.Enabled = True

    End Sub

    ''' <summary>
    ''' Sends the id as the f_Id field in the first of four slots; the other three stay Nothing. The
    ''' server reply becomes the new record helper. On an exception the helper is set to Nothing, so
    ''' callers skip filling the controls.
    ''' </summary>
    Private Sub GetData(ByVal pintTRGId As Integer)
        Dim strMethodName() As String = New String(3) {}
        Dim strMethodValue() As String = New String(3) {}
        Dim strResult As String = ""
        strMethodName(0) = f_Id
        strMethodValue(0) = CStr(pintTRGId)
        Try
            strResult = mobjGetDataFromServer.GetDataFromServer(SERVLET_NAME_PRE_EDIT_TRADING_RIGHT, strMethodName, strMethodValue, False, Nothing)
        Catch ex As Exception
            CommonDialog.MyMessage.Show(ex.Message, "", mobjGetControlParent.Text, _
                                                        CommonDialog.CustomDialogIcons.Error)
            mobjRecordHelper = Nothing
            Exit Sub
        End Try
        mobjRecordHelper = New RecordSplitter.RecordHelper(strResult)
    End Sub

End Class
