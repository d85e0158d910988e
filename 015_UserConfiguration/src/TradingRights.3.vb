' Loads one trading-rights record into the form, clears the form, checks the entered fields
' against a list of allowed combinations, and converts permission check boxes to and from a bit
' mask. FillConrolsWithValues reads each field through mobjRecordHelper, using the control's name
' minus its three-character prefix. It then sets exchange, market and segment through
' mobjUtilityEMS in that order. CheckValidCombination first calls ChkSegment, then builds a Y/N
' string with one character per field and accepts it only if it equals an entry of
' arrValidCombination. The user and profile searches attach a SelectionFinished handler on each
' click, copy the first chosen item into the ID boxes, and detach the handler again.
Imports Constants
Imports Search
Imports RecordSplitter
Imports System.Text
Imports GUI
Imports CommonDialog
Imports Infrastructure

Partial Public Class TradingRights
    Inherits cmpUserControl

#Region "Private Varialbles"

#End Region

#Region "Private Methods"

    ''' <summary>
    ''' Fills each top-level control from the row at ROW_DATA_START; "txtTRGSymbol", for example,
    ''' reads field "TRGSymbol". Combo boxes are not filled inside the loop: segment, exchange,
    ''' market and category values are collected and applied after it.
    ''' </summary>
    Private Sub FillConrolsWithValues()
        Dim strCategoryType As String = ""
        Dim strExchangeName As String = ""
        Dim strMarketName As String = ""
        Dim strSegment As String = ""

        Dim objControl As Control
        Dim objAutoCompleteControl As GUI.AutoCompleteTextBox
        Dim strValue As String 'Will contain field value

        For Each objControl In Me.Controls

            If objControl.GetType().ToString() = Constants.General.TYPE_TEXT_BOX Then
                strValue = mobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, objControl.Name.Substring(3))
                ' Amount-tagged boxes show the stored value divided by AMOUNT_FACTOR; with a
                ' factor of 100, a stored 1500 would show as 15. An empty field is copied as is,
                ' because CDbl("") would throw.
                If objControl.Tag = Constants.General.AMOUNT_TAG Then
                    If strValue <> "" Then
                        objControl.Text = CDbl(mobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, objControl.Name.Substring(3))) / Constants.General.AMOUNT_FACTOR
                    Else
                        objControl.Text = mobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, objControl.Name.Substring(3))
                    End If
                Else
                    objControl.Text = mobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, objControl.Name.Substring(3))
                End If

            ElseIf objControl.GetType().ToString() = Constants.General.TYPE_COMBO_BOX Then

                If objControl.Name.ToString() = "cboTRGSegment" Then

                    ' The segment field also carries the product. A value from 50 to 59 selects
                    ' product index 1, and a value from 60 to 69 selects index 2; in both cases
                    ' the base is subtracted, so 63 becomes segment 3 with product index 2. Any
                    ' other value, including blank or Nothing, selects product index 0 when the
                    ' list has items.
                    strSegment = mobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, objControl.Name.Substring(3))

                    If Not strSegment Is Nothing Then
                        If strSegment <> "" Then
                            If Convert.ToInt32(strSegment) >= 50 AndAlso Convert.ToInt32(strSegment) < 60 Then
                                strSegment = CDbl(strSegment) - 50
                                cboProduct.SelectedIndex = 1
                            ElseIf Convert.ToInt32(strSegment) >= 60 AndAlso Convert.ToInt32(strSegment) < 70 Then
                                strSegment = CDbl(strSegment) - 60
                                cboProduct.SelectedIndex = 2
                            Else
                                If cboProduct.Items.Count > 0 Then
                                    cboProduct.SelectedIndex = 0
                                End If
                            End If
                        Else
                            If cboProduct.Items.Count > 0 Then
                                cboProduct.SelectedIndex = 0
                            End If
                        End If
                    Else
                        If cboProduct.Items.Count > 0 Then
                            cboProduct.SelectedIndex = 0
                        End If
                    End If
                End If
                If objControl.Name.ToString() = "cboTRGExchange" Then
                    strExchangeName = mobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, objControl.Name.Substring(3))
                End If

                If objControl.Name.ToString() = "cboTRGMarket" Then
                    strMarketName = mobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, objControl.Name.Substring(3))
                End If
                ' A blank category is shown as "ALL"; otherwise GetCategoryType turns the stored
                ' value into the text placed in cboTRGCategory after the loop.
                If objControl.Name.ToString() = "cboTRGCategory" Then
                    If mobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, objControl.Name.Substring(3)) <> "" Then
                        strCategoryType = modGeneralUtility.GetCategoryType(mobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, objControl.Name.Substring(3)))
                    Else
                        strCategoryType = "ALL"
                    End If
                End If
            ElseIf objControl.GetType().ToString() = Constants.General.TYPE_PANEL Then
                ' Panels are searched one level deep, and only plain and auto-complete text boxes
                ' inside them are filled.
                Dim objPanelControl As Control
                For Each objPanelControl In objControl.Controls
                    If objPanelControl.GetType().ToString() = Constants.General.TYPE_TEXT_BOX Then
                        objPanelControl.Text = mobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, objPanelControl.Name.Substring(3))
                    ElseIf objPanelControl.GetType().ToString() = Constants.General.TYPE_AUTOCOMPLETE_TEXT_BOX Then
                        objAutoCompleteControl = objPanelControl
                        objAutoCompleteControl.Text = mobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, objPanelControl.Name.Substring(3))
                    End If
                Next
            ElseIf objControl.GetType().ToString() = Constants.General.TYPE_DATE_TIME_PICKER Then
                ' The picker is set only for a non-empty field, so a blank date leaves the
                ' picker's current value in place.
                If mobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, objControl.Name.ToString().Substring(3)) <> "" Then
                    CType(objControl, DateTimePicker).Value = CDate(mobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, objControl.Name.ToString().Substring(3)))
                End If
            ElseIf objControl.GetType().ToString() = Constants.General.TYPE_LIST_BOX Then
                ' The stored field is passed to SetOrderType, which always applies it to
                ' lbxTRGOrderType, whatever this list box is named.
                Dim strDays As String = mobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, objControl.Name.ToString().Substring(3))
                SetOrderType(strDays, lbxTRGOrderType)
            End If
        Next
        cboTRGCategory.Text = strCategoryType

        Try
            ' A blank category type blocks editing: the category combo and Save are disabled and
            ' the user is told to delete and re-add the record. Any other value re-enables both.
            If strCategoryType Is Nothing OrElse strCategoryType.Trim.Length = 0 Then
                MyMessage.Show("M2M Blocked trading right can not be modified kindly delete it and add new record", "", Me.Text, CustomDialogIcons.Error)
                cboTRGCategory.Enabled = False
                btnSave.Enabled = False
            Else
                cboTRGCategory.Enabled = True
                btnSave.Enabled = True
            End If
        Catch ex As Exception
            Logger.WriteLog("Exception In Trading Rights while checking catogary." & ex.Message)
        End Try
        ' Exchange is set before market, and market before segment. mblnFillingOnEdit is True only
        ' around the market and segment calls.
        mobjUtilityEMS.SetExchangeId(cboTRGExchange, strExchangeName)
        mblnFillingOnEdit = True

        mobjUtilityEMS.SetMarketId(cboTRGMarket, strMarketName)
        mobjUtilityEMS.SetSegmentId(cboTRGSegment, strSegment)
        mblnFillingOnEdit = False

        'Added for fining permission 
        SetPermissionsControls(grpTRGPermissions.Controls, mobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, Constants.TradingRights.f_Permissions))
        'Disabling instruments in case of ALL category
        If strCategoryType.Trim() = "ALL" OrElse strCategoryType.Trim = "" Then
            ' When both category and market are ALL or blank, the contract selector, symbol and
            ' series are disabled. Segment and product are disabled only if they are also blank or
            ' ALL, and product is reset to index 0.
            If strMarketName.Trim = "ALL" OrElse strMarketName.Trim = "" Then
                If (cboTRGSegment.Text = "" OrElse cboTRGSegment.Text.Trim() = "ALL") Then
                    cboTRGSegment.Enabled = False
                End If
                If (cboProduct.Text = "" OrElse cboProduct.Text.Trim() = "ALL") Then
                    cboProduct.SelectedIndex = 0
                    cboProduct.Enabled = False
                End If
                ctlContractSelector.Enabled = False
                txtTRGSymbol.Enabled = False
                txtTRGSeries.Enabled = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Clears text boxes, unchecks check boxes, and removes combo and list box selections,
    ''' recursing into group boxes and panels. The contract selector is cleared at the end of every
    ''' call, recursive ones included, whenever mobjUtilityScript is set.
    ''' </summary>
    Private Sub ResetControls(ByRef pobjControls As Control.ControlCollection)
        For Each objControl As Control In pobjControls

            'Set the text to ""
            If objControl.GetType().ToString() = Constants.General.TYPE_TEXT_BOX Then
                objControl.Text = ""
            End If

            If objControl.GetType().ToString() = Constants.General.TYPE_CHECK_BOX Then
                CType(objControl, CheckBox).Checked = False
            End If

            'Clear the combos selection
            If objControl.GetType().ToString() = Constants.General.TYPE_COMBO_BOX Then
                CType(objControl, ComboBox).SelectedIndex = -1
            End If


            If objControl.GetType().ToString() = Constants.General.TYPE_GROUP_BOX Then
                ResetControls(objControl.Controls)
            End If

            If objControl.GetType().ToString() = Constants.General.TYPE_LIST_BOX Then
                CType(objControl, ListBox).ClearSelected()
            End If

            If objControl.GetType().ToString() = Constants.General.TYPE_PANEL Then
                ResetControls(objControl.Controls)
            End If

        Next

        If Not mobjUtilityScript Is Nothing Then
            modGeneralUtility.ClearContract(ctlContractSelector)
        End If

    End Sub

    ''' <summary>
    ''' Returns False in two cases: the segment is a futures, options or commodity segment and the
    ''' contract selector reports a problem, or the segment is equity and only one of symbol and
    ''' series is filled. A blank segment, or any other segment, passes.
    ''' </summary>
    Private Function ChkSegment() As Boolean
        If cboTRGSegment.Text <> "" Then
            If (cboTRGSegment.Text.ToString.ToUpper = Constants.General.SGT_FUTURES.ToUpper _
        OrElse cboTRGSegment.Text.ToString.ToUpper = Constants.General.SGT_OPTIONS.ToUpper _
        OrElse cboTRGSegment.Text.ToString.ToUpper = Constants.General.SGT_COMM_FUTURES.ToUpper _
          OrElse cboTRGSegment.Text.ToString.ToUpper = Constants.General.SGT_COMM_OPTIONS.ToUpper _
              OrElse cboTRGSegment.Text.ToString.ToUpper = Constants.General.SGT_COMM_CASH.ToUpper) Then

                Dim strInstrument As String
                strInstrument = ctlContractSelector.IsValidContract()
                ' A non-blank string from IsValidContract counts as failure; an empty result means
                ' the contract is accepted.
                If strInstrument.Trim <> "" Then
                    Return False
                End If
            ElseIf cboTRGSegment.Text.ToString.ToUpper = Constants.General.SGT_EQUITY.ToUpper Then
                ' Equity needs symbol and series together or neither: symbol "ABC" with a blank
                ' series fails, and both blank passes.
                If Not ((txtTRGSymbol.Text.Trim <> "" AndAlso txtTRGSeries.Text.Trim <> "") OrElse (txtTRGSymbol.Text.Trim = "" AndAlso txtTRGSeries.Text.Trim = "")) Then
                    Return False
                End If
            End If
        End If
        Return True
    End Function

    ''' <summary>
    ''' Builds a twelve-character Y/N pattern in a fixed order: identity fields, category, exchange,
    ''' market, contract segment, a constant "N", instrument, symbol, series, expiry, strike and
    ''' option type. Because the order is fixed, adding or moving a position means changing every
    ''' entry of arrValidCombination.
    ''' </summary>
    Private Function CheckValidCombination() As Boolean
        Dim strPermission As New StringBuilder
        Dim intIndex As Integer

        If Not ChkSegment() Then Return False


        ' "Y" when any of user id, login id, back-office id, profile name or profile id is blank;
        ' "N" only when all five are filled.
        If (txtTRGUSID.Text.Trim.Length = 0 OrElse txtUSLOGINID.Text.Trim.Length = 0 OrElse txtUSBackOfficeId.Text.Trim.Length = 0 OrElse (txtUSProfileId.Text.Trim.Length = 0 OrElse txtTRGPFID.Text.Trim.Length = 0)) Then
            strPermission.Append("Y")
        Else
            strPermission.Append("N")
        End If

        ' Only an index above 0 counts as chosen, so the first entry and no selection (-1) both
        ' give "N"; the exchange and market checks below follow the same rule.
        If (cboTRGCategory.SelectedIndex > 0) Then
            strPermission.Append("Y")
        Else
            strPermission.Append("N")
        End If

        If cboTRGExchange.SelectedIndex > 0 Then
            strPermission.Append("Y")
        Else
            strPermission.Append("N")
        End If

        If cboTRGMarket.SelectedIndex > 0 Then
            strPermission.Append("Y")
        Else
            strPermission.Append("N")
        End If

        If cboTRGSegment.Text.Trim.ToUpper = Constants.General.SGT_FUTURES.ToUpper _
            OrElse cboTRGSegment.Text.Trim.ToUpper = Constants.General.SGT_OPTIONS.ToUpper _
          OrElse cboTRGSegment.Text.Trim.ToUpper = Constants.General.SGT_COMM_FUTURES.ToUpper _
              OrElse cboTRGSegment.Text.Trim.ToUpper = Constants.General.SGT_COMM_OPTIONS.ToUpper _
                  OrElse cboTRGSegment.Text.Trim.ToUpper = Constants.General.SGT_COMM_CASH.ToUpper Then
            strPermission.Append("Y")
        Else
            strPermission.Append("N")
        End If

        ' The sixth position is always "N".
        strPermission.Append("N")

        If ctlContractSelector.InstrumentName.Trim.Length > 0 Then
            strPermission.Append("Y")
        Else
            strPermission.Append("N")
        End If

        ' Symbol counts as present when either the contract selector or the equity symbol box has
        ' one.
        If ctlContractSelector.Symbol.Trim.Length > 0 Or txtTRGSymbol.Text.Trim.Length > 0 Then
            strPermission.Append("Y")
        Else
            strPermission.Append("N")
        End If

        If txtTRGSeries.Text.Trim.Length > 0 Then
            strPermission.Append("Y")
        Else
            strPermission.Append("N")
        End If

        If ctlContractSelector.ExpiryDate.Trim.Length > 0 Then
            strPermission.Append("Y")
        Else
            strPermission.Append("N")
        End If

        If ctlContractSelector.DisplayStrikePrice.Trim.Length > 0 Then
            strPermission.Append("Y")
        Else
            strPermission.Append("N")
        End If

        ' For the three listed exchanges the option-type position is always "Y", whatever
        ' OptionType the selector holds.
        If cboTRGExchange.Text.ToUpper = Constants.General.EX_NMCE.ToUpper OrElse _
            cboTRGExchange.Text.ToUpper = Constants.General.EX_MCX_VALUE.ToUpper OrElse _
           cboTRGExchange.Text.ToUpper = Constants.General.EX_DGCX_VALUE.ToUpper Then
            strPermission.Append("Y")
        ElseIf ctlContractSelector.OptionType.Trim.Length > 0 Then
            strPermission.Append("Y")
        Else
            strPermission.Append("N")
        End If

        'Search in valid combination array
        For intIndex = 0 To arrValidCombination.Length - 1
            ' The whole pattern must match an entry exactly, so "NYYYYNYYNYYY" passes only if that
            ' exact string is in the array.
            If strPermission.ToString = arrValidCombination(intIndex).ToString Then
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' Adds 2 to the power of each checked box's Tag; boxes tagged 0, 2 and 3 give 1 + 4 + 8 = 13.
    ''' Only direct children are scanned, tags must be distinct, and a Tag must be from 0 to 30 for
    ''' the sum to fit in Int32.
    ''' </summary>
    Private Shared Function GetPermissionFromControls(ByRef pobjControls As Control.ControlCollection) As Int32
        Dim lngPermission As Int32
        lngPermission = 0
        For Each objControl As Control In pobjControls
            If objControl.GetType().ToString() = Constants.General.TYPE_CHECK_BOX Then
                If CType(objControl, CheckBox).Checked = True Then
                    ' 2 ^ Tag is a Double, which is converted back to Int32 on assignment.
                    lngPermission = lngPermission + (2 ^ objControl.Tag)
                End If
            End If
        Next
        If lngPermission = 0 Then
            Return 0
        Else
            Return lngPermission
        End If
    End Function

    ''' <summary>
    ''' The reverse of GetPermissionFromControls: every box is unchecked first, then each box whose
    ''' Tag bit is set in the mask is checked, so 13 checks the boxes tagged 0, 2 and 3.
    ''' </summary>
    Private Shared Sub SetPermissionsControls(ByRef pobjControls As Control.ControlCollection, ByVal pintPermission As Int32)

        For Each objControl As Control In pobjControls
            If objControl.GetType().ToString = Constants.General.TYPE_CHECK_BOX Then
                CType(objControl, CheckBox).Checked = False
            End If
        Next
        For Each objControl As Control In pobjControls
            If objControl.GetType().ToString = Constants.General.TYPE_CHECK_BOX Then
                ' The And result is non-zero exactly when that bit is set, and it converts to True
                ' for the If.
                If (pintPermission And CLng(2 ^ CInt(objControl.Tag))) Then
                    CType(objControl, CheckBox).Checked = True
                End If
            End If
        Next

    End Sub

    ''' <summary>
    ''' Uses only the first user, because Collection indexes from 1. Its back-office id, login id
    ''' and id are copied while mblnFillingFromSearch is True. The handler then hides the search
    ''' form, shows the parent again and detaches itself, so the AddHandler on the next click does
    ''' not lead to a second call.
    ''' </summary>
    Private Sub ReceiveSelectedUser(ByVal sender As Object, ByVal e As UserSearchEventArgs)
        If Not e Is Nothing AndAlso Not e.Users Is Nothing Then
            Dim penUsers As Collection = e.Users

            If penUsers.Count > 0 Then
                Dim objSearchedUser As SearchedUser
                objSearchedUser = penUsers(1)
                mblnFillingFromSearch = True
                txtUSBackOfficeId.Text = objSearchedUser.BackOfficeId
                txtUSLOGINID.Text = objSearchedUser.LoginId
                txtTRGUSID.Text = objSearchedUser.Id
                mblnFillingFromSearch = False
            End If
        End If
        If Not sender Is Nothing Then sender.Hide()
        If Not mobjGetControlParent Is Nothing Then
            mobjGetControlParent.Visible = True
        End If

        'Remove the constructed event handler
        RemoveHandler mobjFrmUserSearch.SelectionFinished, AddressOf ReceiveSelectedUser

    End Sub

    ''' <summary>
    ''' A disposed search form is replaced before the handler is attached. ShowDialog blocks until
    ''' the search form closes, and ReceiveSelectedUser runs when a selection is finished.
    ''' </summary>
    Private Sub btnFindUser_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindUser.Click

        If mobjFrmUserSearch.IsDisposed Then
            mobjFrmUserSearch = New frmUserSearch
        End If

        'Register for the Event raised by frmSearch
        'whenever a User is selected from search form
        AddHandler mobjFrmUserSearch.SelectionFinished, AddressOf ReceiveSelectedUser

        'Prepare control for the next time use
        mobjFrmUserSearch.MultiSelect = False
        mobjFrmUserSearch.Clear()
        mobjFrmUserSearch.ShowDialog()

    End Sub

    ''' <summary>
    ''' Unlike the user search, this form is shown modeless, as an MDI child when mblnMDIChild is
    ''' set, and the parent stays hidden until ReceiveSelectedProfile makes it visible. The form is
    ''' not recreated if it has been disposed.
    ''' </summary>
    Private Sub btnProfileSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnProfileSearch.Click
        AddHandler mobjFrmProfileSearch.SelectionFinished, AddressOf ReceiveSelectedProfile

        mobjFrmProfileSearch.MultiSelect = False
        mobjFrmProfileSearch.Clear()
        If mblnMDIChild Then
            mobjFrmProfileSearch.MdiParent = mobjGetControlParent.MdiParent
        End If
        mobjGetControlParent.Visible = False
        mobjFrmProfileSearch.Show()
    End Sub

    ''' <summary>
    ''' Works like ReceiveSelectedUser but copies the first profile's id and name into txtTRGPFID
    ''' and txtUSProfileId, then hides the sender, shows the parent and removes its own handler.
    ''' </summary>
    Private Sub ReceiveSelectedProfile(ByVal sender As Object, ByVal e As ProfileSearchEventArgs)

        If Not e Is Nothing AndAlso Not e.Profiles Is Nothing Then
            Dim penProfiles As Collection = e.Profiles
            If penProfiles.Count > 0 Then
                Dim objSearchedProfile As SearchedProfile
                objSearchedProfile = penProfiles(1)
                mblnFillingFromSearch = True
                txtTRGPFID.Text = objSearchedProfile.ProfileId
                txtUSProfileId.Text = objSearchedProfile.ProfileName
                mblnFillingFromSearch = False
            End If
        End If

        If Not sender Is Nothing Then sender.Hide()
        If Not mobjGetControlParent Is Nothing Then
            mobjGetControlParent.Visible = True
        End If

        'Remove the constructed event handler
        RemoveHandler mobjFrmProfileSearch.SelectionFinished, AddressOf ReceiveSelectedProfile

    End Sub

#End Region

End Class
