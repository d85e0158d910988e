' Lets the user find, view, create, edit and delete security groups, each a named set of equity
' securities, derivative contracts and commodity contracts, with every read and write going
' through GetDataFromServer. A group search fills the group list; loading a group's details fills
' the assigned list and keeps a snapshot of it in mobjSecurityContractCollection. The user then
' picks a market, searches it and moves items between the search list and the assigned list.
' Saving in add mode sends every assigned Id. Saving in edit mode compares the assigned list with
' the snapshot and sends only the added and removed Ids, split by market.
#Region "Imports Directives"

Imports Constants
Imports Constants.General
Imports Constants.SecuritiesConstants
Imports Constants.SecurityGroupDetailBean
Imports Infrastructure
Imports CommonDialog
Imports RecordSplitter

#End Region

''' <summary>
''' Two list views hold the results: lvwSecurityGroup holds SecurityGroup objects and lvwSecurities
''' holds SecurityContractItem objects from the market search. The list box lbxAssignedSecurities is
''' the working copy of the group being built or edited, and the save handler reads it.
''' </summary>
Public Class frmSecurityGroupDetails
    Inherits GUI.cmpForm

#Region "Variables"

    ''' <summary>
    ''' Holds the parsed reply of the most recent server call. Each handler replaces it with a new
    ''' instance, so it never carries data from one request to the next.
    ''' </summary>
    Private mobjRecordHelper As RecordHelper
    ''' <summary>
    ''' Set in the market search to the market value of the last successful search. No other handler
    ''' shown here reads it.
    ''' </summary>
    Private mstrMarketId As String
    ''' <summary>
    ''' Name of the group whose details were loaded last. The edit handler compares it with the
    ''' selected group, so editing only starts on the group shown in the assigned list.
    ''' </summary>
    Private mstrGroupName As String
    ''' <summary>
    ''' Add mode. It is set by the add button, cleared by the edit button, and checked before
    ''' flgEdit when saving.
    ''' </summary>
    Private flgAdd As Boolean
    ''' <summary>
    ''' Edit mode. It is set only by the edit button and selects the diff-based save path.
    ''' </summary>
    Private flgEdit As Boolean
    ''' <summary>
    ''' Gateway for all server requests. It comes from GetInstance when the form loads.
    ''' </summary>
    Private mobjGetDataForStock As DataForStocks.GetDataForStocks
    ''' <summary>
    ''' Holds the logged-in user's details. The edit handler reads UserType from it to decide
    ''' whether the selected group may be changed.
    ''' </summary>
    Private mobjUtilityLoginDetails As Utilities.UtilitiesHelper.UtilityLoginDetails
    Private mobjUtilityEMS As Utilities.UtilitiesHelper.UtilityEMS

    ' Collection containing Assigned securities  Collection while  EDIT 
    Private mobjSecurityContractCollection As Collection

#End Region

#Region "Methods"

#Region "Form Events"

    ''' <summary>
    ''' Gets the shared helper instances, fills the market combo, and sets up the list controls. It
    ''' starts the form in browse mode with every group action and every assign or remove button
    ''' disabled until a group search gives something to act on.
    ''' </summary>
    Private Sub frmSecurityGroupDetails_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Create An instance To Get Data For Stocks for  Having Communication with The Server
        mobjGetDataForStock = DataForStocks.GetDataForStocks.GetInstance()

        ' Create an instance To access Utility Class 
        mobjUtilityLoginDetails = Utilities.UtilitiesHelper.UtilityLoginDetails.GETInstance()
        mobjUtilityEMS = Utilities.UtilitiesHelper.UtilityEMS.GetInstance()
        ' Fill the ComboBox Markets in windows form 

        mobjUtilityEMS.FillMarketCombo(cboMarket, False)
        ' Add A Column Security Group Name  in listbox
        lvwSecurityGroup.Columns.Add("SECURITY GROUPS", lvwSecurityGroup.Width - 4, HorizontalAlignment.Center)
        ' The list box shows each SecurityContractItem through its Text property. MultiExtended
        ' lets the user pick several items for removal.
        lbxAssignedSecurities.DisplayMember = "Text"
        lbxAssignedSecurities.SelectionMode = SelectionMode.MultiExtended
        lbxAssignedSecurities.HorizontalScrollbar = True

        ' No group is selected or loaded yet, so save, details, edit and delete stay off. Later
        ' handlers turn them on as a search or detail load succeeds.
        btnSaveSecurityGroupDetails.Enabled = False
        btnGetSecurityGroupDetails.Enabled = False
        btnEditSecurityGroup.Enabled = False
        btnDeleteSecurityGroup.Enabled = False
        txtSGName.Enabled = False
        EnableDisableSelectionButtons(False)
        flgAdd = False
        flgEdit = False
    End Sub

#End Region

#Region "Button Events"


    ''' <summary>
    ''' Searches groups by the name typed by the user and rebuilds the group list from the reply. A
    ''' status of 0 in row 0, field 0 means success; field 2 of that row is the number of groups,
    ''' and rows 1 to 4 hold the group fields. Any other status shows the message in row 0, field 1.
    ''' </summary>
    Private Sub btnFindSecurityGroups_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFindSecurityGroups.Click
        Dim lobjSecurityGroup As SecurityGroup
        Dim larrParameters(3) As String
        Dim larrValues(3) As String
        Dim lstrResult As String

        ' An empty or whitespace-only name is rejected before any server call.
        If txtSecurityGroupName.Text.Trim = "" Then
            ' If Txt Control Is Null Give a messagebox to type a name 
            MyMessage.Show("Please Enter a securityGroup Name ", "", Me.Text, CustomDialogIcons.Exclamation)
        Else
            Me.Cursor = Cursors.WaitCursor
            ' Clear The List before Every Search 
            lvwSecurityGroup.Items.Clear()
            ' A new search drops the loaded group's assigned list and the search results and
            ' leaves browse mode, so nothing from the old group can be saved against the new list.
            ClearControls()
            EnableDisableSelectionButtons(False)
            txtSGName.Enabled = False
            btnEditSecurityGroup.Enabled = False

            ' Pass The ParameterName And Values in the form of A Array to The DLL file 
            larrParameters(0) = PARAMSECURITYGROUPNAME
            larrValues(0) = txtSecurityGroupName.Text
            ' On a failed request the cursor is restored and the handler returns. The group list
            ' stays cleared and the buttons keep their disabled state.
            Try
                ' Get The Satisfied String ForThe SecurityGroup Values From The Server And Fill in The List
                lstrResult = mobjGetDataForStock.GetDataFromServer(SERVLET_LIST_SECURITYGROUP, larrParameters, larrValues, False, Nothing)
            Catch excp As Exception
                Me.Cursor = Cursors.Default
                MyMessage.Show(excp.Message, "", Me.Text, CustomDialogIcons.Error)
                Exit Sub
            End Try

            mobjRecordHelper = New RecordHelper(lstrResult)

            ' Row 0 carries the reply status. Only a status of 0 fills the list.
            If CType(mobjRecordHelper.getField(0, 0), Double) = 0 Then
                ' Column lintIndex of rows 1 to 4 makes up one group. For example, a count of 3 in
                ' row 0, field 2 reads columns 0, 1 and 2 of those rows, giving three
                ' SecurityGroup items.
                For lintIndex As Integer = 0 To mobjRecordHelper.getField(0, 2) - 1
                    lobjSecurityGroup = New SecurityGroup(mobjRecordHelper.getField(1, lintIndex), mobjRecordHelper.getField(2, lintIndex), mobjRecordHelper.getField(3, lintIndex), mobjRecordHelper.getField(4, lintIndex))
                    lvwSecurityGroup.Items.Add(lobjSecurityGroup)
                Next
                ' The details and delete buttons are turned on only when at least one group came
                ' back. This stops them acting on an empty list.
                If CType(mobjRecordHelper.getField(0, 2), Double) = 0 Then
                    btnGetSecurityGroupDetails.Enabled = False
                    btnDeleteSecurityGroup.Enabled = False
                Else
                    btnGetSecurityGroupDetails.Enabled = True
                    btnDeleteSecurityGroup.Enabled = True
                End If

            Else
                ' A non-zero status leaves the list empty and shows the server's message.
                MyMessage.Show(mobjRecordHelper.getField(0, 1), "", Me.Text, CustomDialogIcons.Error)
            End If
            Me.Cursor = Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' Searches the market chosen in cboMarket for securities or contracts whose symbol starts with
    ''' the typed text. The market decides which request is sent and how the reply is shown in
    ''' lvwSecurities. A market is checked first, then the text, and neither check makes a request.
    ''' </summary>
    Private Sub btnFindSecurities_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFindSecurities.Click
        Dim lstrList As String
        Dim larrParameters(3) As String
        Dim larrValues(3) As String
        Dim lstrResult As String = ""
        larrParameters(0) = SearchConstants.PARAMSYMBOL
        larrValues(0) = txtSelectSecurityName.Text.Trim()
        If cboMarket.SelectedIndex = -1 Then
            MyMessage.Show("Please select a Market", "", Me.Text, CustomDialogIcons.Exclamation)
            Exit Sub
        End If
        If txtSelectSecurityName.Text.Length = 0 Then
            MyMessage.Show("Please Enter initials for security/Contract", "", Me.Text, CustomDialogIcons.Exclamation)
            Exit Sub
        End If
        ' CLear Securities Or Contracts List 
        lvwSecurities.Items.Clear()
        ' Columns are dropped here and rebuilt by the fill method for the chosen market. Equity
        ' shows three columns and the two contract markets show six.
        lvwSecurities.Columns.Clear()
        Me.Cursor = Cursors.WaitCursor
        Try
            ' The displayed combo text picks the request. A market text matching none of the three
            ' leaves lstrResult empty.
            If cboMarket.Text = MKT_EQUITY Then
                lstrResult = mobjGetDataForStock.GetDataFromServer(SecurityConstants.SERVLET_NAME_SEARCH_SECURITY, larrParameters, larrValues, False, Nothing)
            ElseIf cboMarket.Text = MKT_DERIVATIVE Then
                lstrResult = mobjGetDataForStock.GetDataFromServer(NSEContractBean.SERVLET_NAME_CONTRACTS_SEARCH, larrParameters, larrValues, False, Nothing)
            ElseIf cboMarket.Text = MKT_COMMODITIES Then
                lstrResult = mobjGetDataForStock.GetDataFromServer(NCDEXContractBean.SERVLET_NAME_CONTRACTS_SEARCH, larrParameters, larrValues, False, Nothing)
            End If
        Catch excp As Exception
            MyMessage.Show(excp.Message, "", Me.Text, CustomDialogIcons.Error)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try
        ' A first character of 1 marks a failed reply, and only other values are parsed into a
        ' list.
        If CType(lstrResult.Substring(0, 1), Double) <> 1 Then

            If cboMarket.Text = MKT_EQUITY Then
                mstrMarketId = MKT_EQUITY_VALUE
                ' Inserts a column count and a row of field names at the first '~' of the reply,
                ' so the data rows after it can be read with getFieldByName. Equity rows get 6
                ' names and the two contract markets get 7.
                lstrList = lstrResult.Substring(0, lstrResult.IndexOf("~")) & "~6|~SCID|SCSymbol|SCCompanyName|SCSeries|NSCID|BSCID" & lstrResult.Substring(lstrResult.IndexOf("~"))
                mobjRecordHelper = New RecordHelper(lstrList)
                FillSecurityListBox(mobjRecordHelper)
            ElseIf cboMarket.Text = MKT_DERIVATIVE Then
                mstrMarketId = MKT_DERIVATIVE_VALUE
                ' The same splice for derivative contracts, with seven field names.
                ' FillContractListBox then reads Id, instrument, symbol, expiry, strike and option
                ' type by name.
                lstrList = lstrResult.Substring(0, lstrResult.IndexOf("~")) & "~7|~NCNID|NCNToken|NCNInstrumentName|NCNSymbol|NCNExpiryDate|NCNStrikePrice|NCNOptionType" & lstrResult.Substring(lstrResult.IndexOf("~"))
                mobjRecordHelper = New RecordHelper(lstrList)
                FillContractListBox(mobjRecordHelper)
            ElseIf cboMarket.Text = MKT_COMMODITIES Then
                mstrMarketId = MKT_COMMODITIES_VALUE
                lstrList = lstrResult.Substring(0, lstrResult.IndexOf("~")) & "~7|~NCDID|NCDToken|NCDInstrumentName|NCDSymbol|NCDExpiryDate|NCDStrikePrice|NCDOptionType" & lstrResult.Substring(lstrResult.IndexOf("~"))
                mobjRecordHelper = New RecordHelper(lstrList)
                FillCommodityContractListBox(mobjRecordHelper)
            End If
        End If


        ' On failure the text after the first two characters is shown as the error message.
        If CType(lstrResult.Substring(0, 1), Double) = 1 Then
            MyMessage.Show(lstrResult.Substring(2), "", Me.Text, CustomDialogIcons.Error)
        End If
        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Copies every search result into the assigned list, skipping any item already there with the
    ''' same Id and market. The source items are not removed from lvwSecurities.
    ''' </summary>
    Private Sub btnAssignAllSecurities_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAssignAllSecurities.Click
        Dim lobjSecurityToRemove As SecurityContractItem
        Dim lobjSecurityContractItem As SecurityContractItem
        Dim lintIndex As Integer

        If lvwSecurities.Items.Count = 0 Then
            Exit Sub
        End If
        For lintIndex = 0 To lvwSecurities.Items.Count - 1
            lobjSecurityToRemove = lvwSecurities.Items(lintIndex)
            ' Without this check, pressing the button twice, or assigning items already loaded
            ' from the group, would add duplicates. Those duplicates would then be sent again on
            ' save.
            If IsSecurityAssigned(lobjSecurityToRemove) = False Then
                ' Equity items keep only Id, symbol, series and market. Contract items use the
                ' seven-argument constructor, which keeps instrument, expiry, strike and option
                ' type.
                If lobjSecurityToRemove.MarketId = MKT_EQUITY_VALUE Then
                    lobjSecurityContractItem = New SecurityContractItem(lobjSecurityToRemove.Id, lobjSecurityToRemove.Symbol, lobjSecurityToRemove.Series, lobjSecurityToRemove.MarketId)
                Else
                    lobjSecurityContractItem = New SecurityContractItem(lobjSecurityToRemove.Id, lobjSecurityToRemove.Instrument, lobjSecurityToRemove.Symbol, lobjSecurityToRemove.ExpiryDate, lobjSecurityToRemove.StrikePrice, lobjSecurityToRemove.OptionType, lobjSecurityToRemove.MarketId)
                End If
                lbxAssignedSecurities.Items.Add(lobjSecurityContractItem)
            End If
        Next lintIndex
    End Sub

    ''' <summary>
    ''' Copies only the selected search results into the assigned list, with the same duplicate
    ''' check and per-market copy as assign-all. It warns when nothing is selected.
    ''' </summary>
    Private Sub btnAssignSelectedSecurities_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAssignSelectedSecurities.Click
        Dim lobjSecurityToRemove As SecurityContractItem
        Dim lobjSecurityContractItem As SecurityContractItem
        Dim lintIndex As Integer

        If lvwSecurities.Items.Count = 0 Then
            Exit Sub
        End If
        If lvwSecurities.SelectedItems.Count = 0 Then
            MyMessage.Show("Please select  the Securities to be Assigned", "", Me.Text, CustomDialogIcons.Exclamation)
        Else
            ' The loop walks SelectedItems by index and only adds to lbxAssignedSecurities. The
            ' selection is left unchanged until the loop ends.
            For lintIndex = 0 To lvwSecurities.SelectedItems.Count - 1
                lobjSecurityToRemove = lvwSecurities.SelectedItems(lintIndex)
                If IsSecurityAssigned(lobjSecurityToRemove) = False Then
                    If lobjSecurityToRemove.MarketId = MKT_EQUITY_VALUE Then
                        lobjSecurityContractItem = New SecurityContractItem(lobjSecurityToRemove.Id, lobjSecurityToRemove.Symbol, lobjSecurityToRemove.Series, lobjSecurityToRemove.MarketId)
                    Else
                        lobjSecurityContractItem = New SecurityContractItem(lobjSecurityToRemove.Id, lobjSecurityToRemove.Instrument, lobjSecurityToRemove.Symbol, lobjSecurityToRemove.ExpiryDate, lobjSecurityToRemove.StrikePrice, lobjSecurityToRemove.OptionType, lobjSecurityToRemove.MarketId)
                    End If
                    lbxAssignedSecurities.Items.Add(lobjSecurityContractItem)
                End If
            Next lintIndex
            ' Clearing the selection after assigning means a second press does not assign the same
            ' rows again without a new pick.
            lvwSecurities.SelectedItems.Clear()
        End If
    End Sub

    ''' <summary>
    ''' Removes the selected assigned items after a Yes/No confirmation. Removals only change the
    ''' working list; the server sees them when the group is saved in edit mode.
    ''' </summary>
    Private Sub btnRemSelectedSecurities_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRemSelectedSecurities.Click
        Dim lobjSecurityToRemove As SecurityContractItem
        Dim lintIndex As Integer
        Dim lobjDialogResult As CustomDialogResults

        If lbxAssignedSecurities.Items.Count = 0 Then
            Exit Sub
        End If
        If lbxAssignedSecurities.SelectedItems.Count = 0 Then
            MyMessage.Show("Please select Securities to be removed", "", Me.Text, CustomDialogIcons.Exclamation)
            Exit Sub
        End If
        lobjDialogResult = MyMessage.Show("Do you really want to remove Selected Securities?", "", Me.MyText, CustomDialogButtons.YesNo, CustomDialogIcons.Question)
        If lobjDialogResult = CustomDialogResults.Yes Then
            ' The count is read once, before the loop. Each pass removes the current first
            ' selected item, which shrinks SelectedItems by one. For example, with 3 selected the
            ' loop runs 3 times and always takes index 0.
            For lintIndex = 0 To lbxAssignedSecurities.SelectedItems.Count - 1
                lobjSecurityToRemove = CType(lbxAssignedSecurities.SelectedItems(0), SecurityContractItem)
                lbxAssignedSecurities.Items.Remove(lobjSecurityToRemove)
            Next lintIndex
        End If

    End Sub

    ''' <summary>
    ''' Clears the whole assigned list after confirmation. When the list is already empty, no dialog
    ''' appears.
    ''' </summary>
    Private Sub btnRemAllSecurities_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRemAllSecurities.Click
        Dim lobjDialogResult As CustomDialogResults
        If lbxAssignedSecurities.Items.Count > 0 Then
            lobjDialogResult = MyMessage.Show("Do you really want to remove all Assigned Securities?", "", Me.MyText, CustomDialogButtons.YesNo, CustomDialogIcons.Question)
            If lobjDialogResult = CustomDialogResults.Yes Then
                lbxAssignedSecurities.Items.Clear()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Loads the selected group's members into the assigned list and a snapshot collection, then
    ''' turns on the edit button. The request sends the group Id and the optional symbol filter from
    ''' txtSymbol. The reply has three counted sections in order: equity, derivative and commodity.
    ''' </summary>
    Private Sub btnGetSecurityGroupDetails_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnGetSecurityGroupDetails.Click
        Dim lobjSecurityContractItem As SecurityContractItem
        Dim lobjSecurityGroup As SecurityGroup
        Dim larrParameters(4) As String
        Dim larrValues(4) As String
        Dim lstrResult As String
        Dim lintIndex, lintEquityOffset As Integer
        Dim lintNSEOffset, lintNCDEXOffset, lintTotalNSERecords, lintTotalNCDEXRecords, lintTotalEQRecords As Integer

        If lvwSecurityGroup.SelectedItems.Count = 0 Then
            MyMessage.Show("Please Select a SecurityGroup", "", Me.Text, CustomDialogIcons.Exclamation)
            Exit Sub
        End If
        ' The assigned list is cleared before the request. A failed request therefore leaves it
        ' empty rather than showing the previous group.
        lbxAssignedSecurities.Items.Clear()
        Me.Cursor = Cursors.WaitCursor
        ' Only the first selected group is used, whatever else is selected.
        lobjSecurityGroup = CType(lvwSecurityGroup.SelectedItems(0), SecurityGroup)
        larrParameters(0) = SecurityGroupBean.f_Id
        larrValues(0) = lobjSecurityGroup.SecurityGroupId

        ' txtSymbol narrows the members returned. An empty string is sent when it is blank.
        larrParameters(1) = SearchConstants.PARAMSYMBOL
        larrValues(1) = txtSymbol.Text.Trim()

        Try
            lstrResult = mobjGetDataForStock.GetDataFromServer(SERVLET_GET_SECURITYGROUPDETAILS, larrParameters, larrValues, False, Nothing)

        Catch excp As Exception
            Me.Cursor = Cursors.Default
            MyMessage.Show(excp.Message, "", Me.Text, CustomDialogIcons.Error)
            Exit Sub

        End Try

        mobjRecordHelper = New RecordHelper(lstrResult)

        ' A fresh snapshot is made on every load. The edit save compares the assigned list with it
        ' to work out which items to add and delete.
        mobjSecurityContractCollection = New Collection

        ' A non-zero status returns quietly with no message. The list stays empty and the buttons
        ' keep their earlier state.
        If CType(mobjRecordHelper.getField(0, 0), Double) <> 0 Then
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

        ' Recording the group name ties any following edit to this group; the edit handler refuses
        ' a different selection.
        mstrGroupName = lobjSecurityGroup.SecurityGroupName
        txtSGName.Text = lobjSecurityGroup.SecurityGroupName
        txtSGName.Enabled = False
        EnableDisableSelectionButtons(False)
        btnSaveSecurityGroupDetails.Enabled = False
        ' Edit becomes possible only after a successful detail load, because the snapshot it
        ' depends on is filled here.
        btnEditSecurityGroup.Enabled = True

        ' Equity records start at row 4, and row 3, field 0 holds their count.
        lintEquityOffset = 4

        ' Security Records Get from RecordHelper (Equity) 
        lintTotalEQRecords = CType(mobjRecordHelper.getField(3, 0), Integer)

        If CType(mobjRecordHelper.getField(3, 0), Integer) > 0 Then
            ' For example, with 2 equity records, rows 4 and 5 are read. Fields 0 to 2 give Id,
            ' symbol and series.
            For lintIndex = lintEquityOffset To (lintEquityOffset + lintTotalEQRecords - 1)
                lobjSecurityContractItem = New SecurityContractItem(mobjRecordHelper.getField(lintIndex, 0), mobjRecordHelper.getField(lintIndex, 1), mobjRecordHelper.getField(lintIndex, 2), MKT_EQUITY_VALUE)
                lbxAssignedSecurities.Items.Add(lobjSecurityContractItem)
                mobjSecurityContractCollection.Add(lobjSecurityContractItem)
            Next
        End If

        ' Contract Records For  Derivative  market  get from recordHelper
        lintNSEOffset = lintEquityOffset + lintTotalEQRecords + 1
        ' The derivative count row follows the equity rows plus one. With 2 equity records the
        ' offset is 4 + 2 + 1 = 7, so the count is in row 7 and the records start at row 8.
        lintTotalNSERecords = CType(mobjRecordHelper.getField(lintNSEOffset, 0), Integer)
        If lintTotalNSERecords > 0 Then
            ' Each derivative record uses fields 0 to 5 and is tagged with the derivative market
            ' value. With 3 records, rows 8 to 10 are read.
            For lintIndex = lintNSEOffset + 1 To lintNSEOffset + lintTotalNSERecords
                lobjSecurityContractItem = New SecurityContractItem(mobjRecordHelper.getField(lintIndex, 0), mobjRecordHelper.getField(lintIndex, 1), mobjRecordHelper.getField(lintIndex, 2), mobjRecordHelper.getField(lintIndex, 3), mobjRecordHelper.getField(lintIndex, 4), mobjRecordHelper.getField(lintIndex, 5), MKT_DERIVATIVE_VALUE)
                lbxAssignedSecurities.Items.Add(lobjSecurityContractItem)
                mobjSecurityContractCollection.Add(lobjSecurityContractItem)
            Next
        End If

        ' Contract Records For commodity market get from recordHelper
        lintNCDEXOffset = lintNSEOffset + lintTotalNSERecords + 2
        ' The commodity offset adds two rows after the derivative block. Continuing the example, 7
        ' + 3 + 2 = 12, so the count is in row 12 and the records start at row 13.
        lintTotalNCDEXRecords = CType(mobjRecordHelper.getField(lintNCDEXOffset, 0), Integer)
        If lintTotalNCDEXRecords > 0 Then
            ' Each commodity item goes into both the assigned list and the snapshot. This keeps
            ' the two equal right after loading.
            For lintIndex = lintNCDEXOffset + 1 To lintNCDEXOffset + lintTotalNCDEXRecords
                lobjSecurityContractItem = New SecurityContractItem(mobjRecordHelper.getField(lintIndex, 0), mobjRecordHelper.getField(lintIndex, 1), mobjRecordHelper.getField(lintIndex, 2), mobjRecordHelper.getField(lintIndex, 3), mobjRecordHelper.getField(lintIndex, 4), mobjRecordHelper.getField(lintIndex, 5), MKT_COMMODITIES_VALUE)
                lbxAssignedSecurities.Items.Add(lobjSecurityContractItem)
                mobjSecurityContractCollection.Add(lobjSecurityContractItem)
            Next
        End If
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Saves the group currently being built. In add mode it sends name, purpose, limits and
    ''' comma-joined Id lists per market. In edit mode it also sends the group Id and row state,
    ''' plus separate add and delete Id lists found by comparing the assigned list with the loaded
    ''' snapshot. On success it updates the group list and returns the form to browse mode.
    ''' </summary>
    Private Sub btnSaveSecurityGroupDetails_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSaveSecurityGroupDetails.Click
        Dim lobjSecurityGroup As SecurityGroup
        Dim larrParameters(), larrValues() As String
        Dim lstrEquitySecuritiesAdd As String = ""
        Dim lstrEquitySecuritiesDelete As String = ""
        Dim lstrContractAdd As String = ""
        Dim lstrContractDelete As String = ""
        Dim lstrNCDEXAdd As String = ""
        Dim lstrNCDEXDelete As String = ""

        Dim lstrResult As String = ""
        Dim lblnAlreadyPresent As Boolean
        Dim lobjCollSecurityContractItem As SecurityContractItem

        lobjSecurityGroup = Nothing
        Me.Cursor = Cursors.WaitCursor

        Try
            ' flgAdd is tested first, so add mode wins whenever both flags are set.
            If flgAdd = True Then
                ' For  ADDING New SecurityGroup details
                Dim lobjSecurityContractAdditem As SecurityContractItem
                For Each lobjSecurityContractAdditem In lbxAssignedSecurities.Items
                    Select Case lobjSecurityContractAdditem.MarketId
                        Case MKT_EQUITY_VALUE
                            If lstrEquitySecuritiesAdd = "" Then
                                lstrEquitySecuritiesAdd = lobjSecurityContractAdditem.Id
                            Else
                                ' Each new Id is put in front of the existing text with a comma.
                                ' For example, Ids 5 then 9 give "9,5". The order is the reverse
                                ' of the list, and a single Id has no comma.
                                lstrEquitySecuritiesAdd = lobjSecurityContractAdditem.Id & "," & lstrEquitySecuritiesAdd
                            End If
                        Case MKT_DERIVATIVE_VALUE
                            If lstrContractAdd = "" Then
                                lstrContractAdd = lobjSecurityContractAdditem.Id
                            Else
                                lstrContractAdd = lobjSecurityContractAdditem.Id & "," & lstrContractAdd
                            End If
                        Case MKT_COMMODITIES_VALUE
                            If lstrNCDEXAdd = "" Then
                                lstrNCDEXAdd = lobjSecurityContractAdditem.Id
                            Else
                                lstrNCDEXAdd = lobjSecurityContractAdditem.Id & "," & lstrNCDEXAdd
                            End If
                    End Select
                Next
            ElseIf flgEdit = True Then
                ' For EDITING SecurityGroup details
                lobjSecurityGroup = CType(lvwSecurityGroup.SelectedItems(0), SecurityGroup)
                ' Edit, first pass: an assigned item counts as new only when no snapshot item has
                ' the same Id and market.
                For Each lobjSecurityContractAdditem As SecurityContractItem In lbxAssignedSecurities.Items

                    ' The flag is reset for each assigned item, so one match never carries over to
                    ' the next.
                    lblnAlreadyPresent = False
                    'check in the colllection whether security is already  present 
                    If Not mobjSecurityContractCollection Is Nothing Then
                        ' Matching needs both Id and MarketId. An equity and a contract that share
                        ' an Id are still treated as different items.
                        For Each lobjCollSecurityContractItem In mobjSecurityContractCollection
                            If lobjSecurityContractAdditem.Id = lobjCollSecurityContractItem.Id And _
                            lobjSecurityContractAdditem.MarketId = lobjCollSecurityContractItem.MarketId Then
                                lblnAlreadyPresent = True
                                Exit For
                            End If
                        Next
                    End If
                    ' New items go into the add strings by market. An item whose market matches
                    ' none of the three cases is skipped.
                    If lblnAlreadyPresent = False Then
                        Select Case lobjSecurityContractAdditem.MarketId
                            Case MKT_EQUITY_VALUE
                                If lstrEquitySecuritiesAdd = "" Then
                                    lstrEquitySecuritiesAdd = lobjSecurityContractAdditem.Id
                                Else
                                    lstrEquitySecuritiesAdd = lobjSecurityContractAdditem.Id & "," & lstrEquitySecuritiesAdd
                                End If
                            Case MKT_DERIVATIVE_VALUE
                                If lstrContractAdd = "" Then
                                    lstrContractAdd = lobjSecurityContractAdditem.Id
                                Else
                                    lstrContractAdd = lobjSecurityContractAdditem.Id & "," & lstrContractAdd
                                End If
                            Case MKT_COMMODITIES_VALUE
                                If lstrNCDEXAdd = "" Then
                                    lstrNCDEXAdd = lobjSecurityContractAdditem.Id
                                Else
                                    lstrNCDEXAdd = lobjSecurityContractAdditem.Id & "," & lstrNCDEXAdd
                                End If
                        End Select
                    End If
                Next

                ' Edit, second pass: a snapshot item missing from the assigned list is added to
                ' the delete string for its market. Items that are in both lists are never sent.
                If Not mobjSecurityContractCollection Is Nothing Then
                    For Each lobjCollSecurityContractItem In mobjSecurityContractCollection
                        lblnAlreadyPresent = False
                        For Each lobjSecurityContractAdditem As SecurityContractItem In lbxAssignedSecurities.Items
                            If lobjCollSecurityContractItem.Id = lobjSecurityContractAdditem.Id And _
                            lobjCollSecurityContractItem.MarketId = lobjSecurityContractAdditem.MarketId Then
                                lblnAlreadyPresent = True
                                Exit For
                            End If
                        Next
                        ' for derivative security not found DELETE IT 
                        If lblnAlreadyPresent = False Then
                            ' The deleted Id goes to the delete string for whichever market it
                            ' came from, equity, derivative or commodity.
                            Select Case lobjCollSecurityContractItem.MarketId
                                Case MKT_EQUITY_VALUE
                                    If lstrEquitySecuritiesDelete = "" Then
                                        lstrEquitySecuritiesDelete = lobjCollSecurityContractItem.Id
                                    Else
                                        lstrEquitySecuritiesDelete = lobjCollSecurityContractItem.Id & "," & lstrEquitySecuritiesDelete
                                    End If
                                Case MKT_DERIVATIVE_VALUE
                                    If lstrContractDelete = "" Then
                                        lstrContractDelete = lobjCollSecurityContractItem.Id
                                    Else
                                        lstrContractDelete = lobjCollSecurityContractItem.Id & "," & lstrContractDelete
                                    End If
                                Case MKT_COMMODITIES_VALUE
                                    If lstrNCDEXDelete = "" Then
                                        lstrNCDEXDelete = lobjCollSecurityContractItem.Id
                                    Else
                                        lstrNCDEXDelete = lobjCollSecurityContractItem.Id & "," & lstrNCDEXDelete
                                    End If
                            End Select
                        End If
                    Next
                End If
            End If

            ' Make The Parameter ArrayList To Pass
            If flgAdd = True Then
                ' The add request carries name, purpose, limits and the three add lists. The Id
                ' fields are empty strings when no item of that market is assigned.
                ReDim larrParameters(7)
                ReDim larrValues(7)
                ' For ADD New SecurityGroup details
                larrParameters(0) = SecurityGroupBean.f_Name
                larrValues(0) = txtSGName.Text.Trim()
                larrParameters(1) = SecurityGroupBean.f_Purpose
                larrValues(1) = txtSGPurpose.Text.Trim()
                larrParameters(2) = SecurityGroupBean.f_ForLimits
                larrValues(2) = txtSGForLimits.Text.Trim()
                larrParameters(3) = PARAMADDSECURITIES
                larrValues(3) = lstrEquitySecuritiesAdd
                larrParameters(4) = PARAMADDCONTRACTS
                larrValues(4) = lstrContractAdd
                larrParameters(5) = PARAMADDNCDEXCONTRACTS
                larrValues(5) = lstrNCDEXAdd

            ElseIf flgEdit = True Then
                ' The edit request also carries the group Id, its row state and the three delete
                ' lists. The server uses these to apply only the changes.
                ReDim larrParameters(12)
                ReDim larrValues(12)
                larrParameters(0) = SecurityGroupBean.f_Id
                larrValues(0) = lobjSecurityGroup.SecurityGroupId
                larrParameters(1) = SecurityGroupBean.f_Name
                larrValues(1) = txtSGName.Text.Trim()
                larrParameters(2) = SecurityGroupBean.f_Purpose
                larrValues(2) = txtSGPurpose.Text.Trim()
                larrParameters(3) = SecurityGroupBean.f_ForLimits
                larrValues(3) = txtSGForLimits.Text.Trim()
                larrParameters(4) = SecurityGroupBean.f_RowState
                ' The row state read from the selected group is sent back. After a successful edit
                ' it is replaced with the value in the reply.
                larrValues(4) = lobjSecurityGroup.Rowstate
                larrParameters(5) = PARAMADDSECURITIES
                larrValues(5) = lstrEquitySecuritiesAdd
                larrParameters(6) = PARAMADDCONTRACTS
                larrValues(6) = lstrContractAdd
                larrParameters(7) = PARAMADDNCDEXCONTRACTS
                larrValues(7) = lstrNCDEXAdd
                larrParameters(8) = PARAMDELETESECURITIES
                larrValues(8) = lstrEquitySecuritiesDelete
                larrParameters(9) = PARAMDELETECONTRACTS
                larrValues(9) = lstrContractDelete
                larrParameters(10) = PARAMDELETENCDEXCONTRACTS
                larrValues(10) = lstrNCDEXDelete
            End If

            ' With neither flag set no request is made, and lstrResult stays empty for the parse
            ' below.
            If flgAdd = True Then
                lstrResult = mobjGetDataForStock.GetDataFromServer(SERVLET_ADD_SECURITYGROUPDETAILS, larrParameters, larrValues, False, Nothing)
            ElseIf flgEdit = True Then
                lstrResult = mobjGetDataForStock.GetDataFromServer(SERVLET_EDIT_SECURITYGROUPDETAILS, larrParameters, larrValues, False, Nothing)
            End If
        Catch excp As Exception
            Me.Cursor = Cursors.Default
            MyMessage.Show(excp.Message, "", Me.Text, CustomDialogIcons.Error)
            Exit Sub
        End Try
        ' The cursor is restored on every exit path below. A request exception was already handled
        ' in the Catch.
        mobjRecordHelper = New RecordHelper(lstrResult)

        ' A non-zero status shows the server message and keeps the form in add or edit mode, so
        ' the user can correct the data and save again.
        If CType(mobjRecordHelper.getField(0, 0), Double) <> 0 Then
            MyMessage.Show(mobjRecordHelper.getField(0, 1).ToString(), "", Me.Text, CustomDialogIcons.Error)
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

        ' On success the server's message in row 0, field 1 is shown as a notice, then the search
        ' and assigned controls are cleared.
        MyMessage.Show(mobjRecordHelper.getField(0, 1).ToString(), "", Me.Text, CustomDialogIcons.Exclamation)
        ClearControls()
        If flgAdd = True Then
            ' A new group's list entry takes the Id and two more fields from row 1 of the reply,
            ' plus the typed name. It is added without running a new search.
            lobjSecurityGroup = New SecurityGroup(mobjRecordHelper.getField(1, 0), txtSGName.Text.Trim(), mobjRecordHelper.getField(1, 1), mobjRecordHelper.getField(1, 2))
            lvwSecurityGroup.Items.Add(lobjSecurityGroup)
            txtSGName.Text = ""
        ElseIf flgEdit = True Then
            Dim lobjGroupItem As SecurityGroup
            ' In edit mode the matching entry in the group list is updated in place with the new
            ' name and the row state from the reply, found by comparing group Ids.
            For Each lobjGroupItem In lvwSecurityGroup.Items
                If lobjGroupItem.SecurityGroupId = lobjSecurityGroup.SecurityGroupId Then
                    lobjGroupItem.SecurityGroupName = txtSGName.Text.Trim()
                    lobjGroupItem.Rowstate = mobjRecordHelper.getField(1, 0)
                    Exit For
                End If
            Next
            ' Reloading the details refreshes the assigned list and the snapshot from the server.
            ' Without this, a second edit would compare against stale data. It relies on the group
            ' still being selected.
            btnGetSecurityGroupDetails_Click(sender, e)
        End If
        ' Back to browse mode: the group list and group buttons are enabled again, and the name
        ' box and assign or remove buttons are disabled.
        btnSaveSecurityGroupDetails.Enabled = False
        EnableDisableSelectionButtons(False)
        EnableDisableButtons(True)
        txtSGName.Enabled = False
        btnAddSecurityGroup.Enabled = True
        lvwSecurityGroup.Enabled = True
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Leaves add or edit mode without saving. Both the working list and the snapshot are dropped,
    ''' so a later edit needs the details loaded again first.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        'setting all the buttons to default

        ClearControls()
        txtSGName.Text = ""
        lvwSecurityGroup.SelectedItems.Clear()
        lvwSecurityGroup.Enabled = True
        ' Dropping the snapshot matters: the edit save checks it for Nothing and would otherwise
        ' compare against a group no longer shown.
        mobjRecordHelper = Nothing
        mobjSecurityContractCollection = Nothing
        EnableDisableButtons(True)
        txtSGName.Enabled = False
        btnSaveSecurityGroupDetails.Enabled = False
        EnableDisableSelectionButtons(False)
    End Sub

    ''' <summary>
    ''' Enters add mode. The group list and group buttons are locked, the name box and assign or
    ''' remove buttons are unlocked, and the working lists start empty.
    ''' </summary>
    Private Sub btnAddSecurityGroup_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAddSecurityGroup.Click
        'change for adding securitygroups
        'setting the flag to true
        EnableDisableButtons(False)
        btnAddSecurityGroup.Enabled = False
        btnEditSecurityGroup.Enabled = False
        btnSaveSecurityGroupDetails.Enabled = True
        EnableDisableSelectionButtons(True)

        txtSGName.Enabled = True
        txtSGName.Text = ""
        txtSGName.Focus()
        ' Locking the group list stops the selection from changing while a new group is built.
        lvwSecurityGroup.Enabled = False

        ' Only flgAdd is set here. The save handler checks flgAdd before flgEdit.
        flgAdd = True
        ClearControls()
        lvwSecurityGroup.SelectedItems.Clear()
        ' Purpose and limits are set to "0" and sent with the new group on save.
        txtSGPurpose.Text = CStr(0)
        txtSGForLimits.Text = CStr(0)

    End Sub

    ''' <summary>
    ''' Enters edit mode for the selected group, but only when that group's details are the ones
    ''' loaded, matched by name against mstrGroupName. It then checks the group type against the
    ''' logged-in user's type and, when editing is not allowed, turns off save and the assign or
    ''' remove buttons.
    ''' </summary>
    Private Sub btnEditSecurityGroup_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEditSecurityGroup.Click
        Dim lobjSecurityGroup As SecurityGroup
        Dim lstrMessage() As String
        Dim lstrUserType As String

        If lvwSecurityGroup.SelectedItems.Count = 0 Then
            Exit Sub
        End If
        lobjSecurityGroup = CType(lvwSecurityGroup.SelectedItems(0), SecurityGroup)

        ' A mismatch means the assigned list and snapshot belong to another group. Saving them
        ' under the selected group's Id would apply the wrong changes, so edit mode is refused.
        If mstrGroupName <> lobjSecurityGroup.SecurityGroupName Then
            ReDim lstrMessage(4)
            lstrMessage(0) = "Group Can not be changed from '"
            lstrMessage(1) = mstrGroupName
            lstrMessage(2) = "' to  '"
            lstrMessage(3) = lobjSecurityGroup.SecurityGroupName
            lstrMessage(4) = " during Edit"
            MyMessage.Show(String.Concat(lstrMessage), "", Me.Text, CustomDialogIcons.Exclamation)
            Exit Sub
        End If
        ' Clearing flgAdd makes the save handler take the edit path.
        flgAdd = False
        flgEdit = True

        btnAddSecurityGroup.Enabled = False
        btnEditSecurityGroup.Enabled = False
        btnSaveSecurityGroupDetails.Enabled = True

        txtSGName.Enabled = True
        EnableDisableButtons(False)
        EnableDisableSelectionButtons(True)
        lvwSecurityGroup.Enabled = False
        txtSGPurpose.Text = CStr(0)
        txtSGForLimits.Text = CStr(0)

        ' The permission check runs only when login details are available. Without them, editing
        ' stays fully enabled.
        If Not mobjUtilityLoginDetails Is Nothing Then
            'implementing user authentication
            lstrUserType = lobjSecurityGroup.SecurityGroupType
            Select Case lstrUserType
                ' Administrator groups can be changed only by an administrator. Employee groups
                ' can be changed by an administrator or an employee. Other group types get no
                ' check.
                Case UserBean.USER_TYPE_ADMINISTRATOR
                    If mobjUtilityLoginDetails.UserType <> UserBean.USER_TYPE_ADMINISTRATOR Then
                        MyMessage.Show("Loggedin User can not Modify Selected Group", "", Me.Text, CustomDialogIcons.Exclamation)
                        btnSaveSecurityGroupDetails.Enabled = False
                        EnableDisableSelectionButtons(False)
                    End If
                Case UserBean.USER_TYPE_EMPLOYEE
                    ' A refused user stays in edit mode with save disabled. Cancel is the way back
                    ' to browse mode.
                    If mobjUtilityLoginDetails.UserType <> UserBean.USER_TYPE_ADMINISTRATOR And mobjUtilityLoginDetails.UserType <> UserBean.USER_TYPE_EMPLOYEE Then
                        MyMessage.Show("Loggedin User can not Modify Selected Group", "", Me.Text, CustomDialogIcons.Exclamation)
                        btnSaveSecurityGroupDetails.Enabled = False
                        EnableDisableSelectionButtons(False)
                    End If
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Deletes the selected group on the server and, on success, removes it from the list. The
    ''' details and delete buttons are turned on again only if groups remain.
    ''' </summary>
    Private Sub btnDeleteSecurityGroup_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDeleteSecurityGroup.Click
        Dim lobjSecurityGroup As SecurityGroup
        Dim larrParameters(3) As String
        Dim larrValues(3) As String
        Dim lstrResult As String

        If lvwSecurityGroup.SelectedItems.Count = 0 Then
            MyMessage.Show("Please select the Security group to be deleted", "", Me.Text, CustomDialogIcons.Exclamation)
            Exit Sub
        End If
        Me.Cursor = Cursors.WaitCursor
        ' The working lists are cleared before the request, whatever its result, because they may
        ' belong to the group being deleted.
        ClearControls()
        EnableDisableSelectionButtons(False)
        txtSGName.Text = ""
        txtSGName.Enabled = False
        lobjSecurityGroup = CType(lvwSecurityGroup.SelectedItems(0), SecurityGroup)

        Try
            larrParameters(0) = SecurityGroupBean.f_Id
            larrValues(0) = lobjSecurityGroup.SecurityGroupId


            lstrResult = mobjGetDataForStock.GetDataFromServer(SERVLET_DELETE_SECURITYGROUP, larrParameters, larrValues, False, Nothing)
        Catch excp As Exception
            MyMessage.Show(excp.Message, "", Me.Text, CustomDialogIcons.Exclamation)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try
        mobjRecordHelper = New RecordHelper(lstrResult)
        ' Status 0 shows the server message as a notice and removes the group locally without a
        ' new search. Any other status shows the message and changes nothing.
        If CType(mobjRecordHelper.getField(0, 0), Double) = 0 Then
            MyMessage.Show(mobjRecordHelper.getField(0, 1).ToString(), "", Me.Text, CustomDialogIcons.Exclamation)
            lvwSecurityGroup.Items.Remove(lobjSecurityGroup)
            btnAddSecurityGroup.Enabled = True
            btnFindSecurityGroups.Enabled = True
            ' Deleting the last group turns off details and delete, since both need a selected
            ' group.
            If lvwSecurityGroup.Items.Count > 0 Then
                btnGetSecurityGroupDetails.Enabled = True
                btnDeleteSecurityGroup.Enabled = True
            Else
                btnGetSecurityGroupDetails.Enabled = False
                btnDeleteSecurityGroup.Enabled = False
            End If
        Else
            MyMessage.Show(mobjRecordHelper.getField(0, 1).ToString(), "", Me.Text, CustomDialogIcons.Exclamation)
        End If
        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Double-clicking a group does the same as the details button, including its warning when no
    ''' group is selected.
    ''' </summary>
    Private Sub lvwSecurityGroup_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwSecurityGroup.DoubleClick
        btnGetSecurityGroupDetails_Click(Me, e)

    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        'close the form
        Me.Close()
    End Sub

#End Region

    ''' <summary>
    ''' Turns the four group-level buttons on or off together. Callers set save, edit and the name
    ''' box themselves.
    ''' </summary>
    Private Sub EnableDisableButtons(ByVal pblnEnabled As Boolean)
        btnFindSecurityGroups.Enabled = pblnEnabled
        btnAddSecurityGroup.Enabled = pblnEnabled
        btnDeleteSecurityGroup.Enabled = pblnEnabled
        btnGetSecurityGroupDetails.Enabled = pblnEnabled

    End Sub

    ''' <summary>
    ''' Column layout for equity results: a hidden Id column followed by symbol and series.
    ''' </summary>
    Private Sub FillSecurityHeader()
        lvwSecurities.Columns.Clear()
        ' A width of 0 keeps the Id column out of sight while the column stays in the layout.
        lvwSecurities.Columns.Add("Id", 0, HorizontalAlignment.Left)
        lvwSecurities.Columns.Add("Symbol", 130, HorizontalAlignment.Left)
        lvwSecurities.Columns.Add("Series", 100, HorizontalAlignment.Center)
    End Sub

    ''' <summary>
    ''' Turns the four assign and remove buttons on or off together. They are on only in add or edit
    ''' mode.
    ''' </summary>
    Private Sub EnableDisableSelectionButtons(ByVal pEnabled As Boolean)
        btnAssignAllSecurities.Enabled = pEnabled
        btnAssignSelectedSecurities.Enabled = pEnabled
        btnRemAllSecurities.Enabled = pEnabled
        btnRemSelectedSecurities.Enabled = pEnabled
    End Sub

    ''' <summary>
    ''' Resets the search inputs, search results and assigned list. Group selection and the snapshot
    ''' are left alone.
    ''' </summary>
    Private Sub ClearControls()
        txtSymbol.Text = ""
        txtSelectSecurityName.Text = ""
        ' An index of -1 clears the market choice, so the market search asks for a market again.
        cboMarket.SelectedIndex = -1
        lvwSecurities.Columns.Clear()
        lvwSecurities.Items.Clear()
        lbxAssignedSecurities.Items.Clear()
    End Sub

    ''' <summary>
    ''' Fills lvwSecurities with equity items from the spliced reply, reading fields by name. Data
    ''' rows start at ROW_DATA_START.
    ''' </summary>
    Private Sub FillSecurityListBox(ByVal pobjRecordHelper As RecordHelper)
        Dim lintIndex As Integer
        Dim lstrId, lstrSymbol, lstrSeries As String
        lvwSecurities.SuspendLayout()
        lvwSecurities.Items.Clear()
        FillSecurityHeader()

        ' A record count at or below ROW_DATA_START means no data rows, so only the headers are
        ' shown.
        If pobjRecordHelper.numberOfRecords() > ROW_DATA_START Then

            For lintIndex = ROW_DATA_START To pobjRecordHelper.numberOfRecords() - 1
                lstrId = pobjRecordHelper.getFieldByName(lintIndex, SecurityBean.f_Id)
                lstrSymbol = pobjRecordHelper.getFieldByName(lintIndex, SecurityBean.f_Symbol)
                lstrSeries = pobjRecordHelper.getFieldByName(lintIndex, SecurityBean.f_Series)
                ' Every item is tagged with the equity market value, which the assign and save
                ' handlers branch on.
                lvwSecurities.Items.Add(New SecurityContractItem(lstrId, lstrSymbol, lstrSeries, MKT_EQUITY_VALUE))
            Next lintIndex
        End If
        lvwSecurities.ResumeLayout()
    End Sub

    ''' <summary>
    ''' Fills lvwSecurities with commodity contracts from the spliced reply, using the NCDEX field
    ''' names and tagging each item with the commodity market value.
    ''' </summary>
    Private Sub FillCommodityContractListBox(ByRef pobjRecordHelper As RecordHelper)
        Dim lintIndex As Integer
        Dim lstrId, lstrInstrumentType As String
        Dim lstrSymbol, lstrExpiryDate As String
        Dim lstrStrikePrice, lstrOptionType As String
        lvwSecurities.SuspendLayout()
        lvwSecurities.Items.Clear()
        Try
            FillUserHeader()
            ' The loop runs from ROW_DATA_START to the last record. For example, with a start of 2
            ' and 5 records it reads rows 2, 3 and 4.
            If pobjRecordHelper.numberOfRecords() > ROW_DATA_START Then
                For lintIndex = ROW_DATA_START To pobjRecordHelper.numberOfRecords() - 1
                    lstrId = pobjRecordHelper.getFieldByName(lintIndex, NCDEXContractBean.f_Id)
                    lstrInstrumentType = pobjRecordHelper.getFieldByName(lintIndex, NCDEXContractBean.f_InstrumentType)
                    lstrSymbol = pobjRecordHelper.getFieldByName(lintIndex, NCDEXContractBean.f_Symbol)
                    lstrExpiryDate = pobjRecordHelper.getFieldByName(lintIndex, NCDEXContractBean.f_ExpiryDate)
                    lstrStrikePrice = pobjRecordHelper.getFieldByName(lintIndex, NCDEXContractBean.f_StrikePrice)
                    lstrOptionType = pobjRecordHelper.getFieldByName(lintIndex, NCDEXContractBean.f_OptionType)
                    lvwSecurities.Items.Add(New SecurityContractItem(lstrId, lstrInstrumentType, lstrSymbol, lstrExpiryDate, lstrStrikePrice, lstrOptionType, MKT_COMMODITIES_VALUE))
                Next lintIndex
            End If
            lvwSecurities.ResumeLayout()
            Exit Sub
        Catch excp As Exception
            ' A read error is logged, not shown. The list keeps whatever rows were added before
            ' the failure.
            Logger.WriteLog("Error in frmSecurityGroupDetails inside FillContractListBox" & excp.Message)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Fills lvwSecurities with derivative contracts in the same way, using the NSE field names and
    ''' tagging each item with the derivative market value.
    ''' </summary>
    Private Sub FillContractListBox(ByRef pobjRecordHelper As RecordHelper)
        Dim lintIndex As Integer
        Dim lstrId, lstrInstrumentType As String
        Dim lstrSymbol, lstrExpiryDate As String
        Dim lstrStrikePrice, lstrOptionType As String
        lvwSecurities.SuspendLayout()
        lvwSecurities.Items.Clear()
        Try
            FillUserHeader()
            ' Only rows from ROW_DATA_START onward are read, the same as the equity and commodity
            ' fills.
            If pobjRecordHelper.numberOfRecords() > ROW_DATA_START Then
                For lintIndex = ROW_DATA_START To pobjRecordHelper.numberOfRecords() - 1
                    lstrId = pobjRecordHelper.getFieldByName(lintIndex, NSEContractBean.f_Id)
                    lstrInstrumentType = pobjRecordHelper.getFieldByName(lintIndex, NSEContractBean.f_InstrumentType)
                    lstrSymbol = pobjRecordHelper.getFieldByName(lintIndex, NSEContractBean.f_Symbol)
                    lstrExpiryDate = pobjRecordHelper.getFieldByName(lintIndex, NSEContractBean.f_ExpiryDate)
                    lstrStrikePrice = pobjRecordHelper.getFieldByName(lintIndex, NSEContractBean.f_StrikePrice)
                    lstrOptionType = pobjRecordHelper.getFieldByName(lintIndex, NSEContractBean.f_OptionType)
                    lvwSecurities.Items.Add(New SecurityContractItem(lstrId, lstrInstrumentType, lstrSymbol, lstrExpiryDate, lstrStrikePrice, lstrOptionType, MKT_DERIVATIVE_VALUE))
                Next lintIndex
            End If
            lvwSecurities.ResumeLayout()
            Exit Sub
        Catch excp As Exception
            Logger.WriteLog("Error in frmSecurityGroupDetails inside FillContractListBox" & excp.Message)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Column layout shared by both contract markets: a hidden Id followed by symbol, instrument,
    ''' expiry, strike and option type.
    ''' </summary>
    Private Sub FillUserHeader()
        lvwSecurities.Columns.Clear()
        lvwSecurities.Columns.Add("Id", 0, HorizontalAlignment.Left)
        lvwSecurities.Columns.Add("Symbol", 100, HorizontalAlignment.Left)
        lvwSecurities.Columns.Add("Instrument", 120, HorizontalAlignment.Left)
        lvwSecurities.Columns.Add("Expiry Date", 100, HorizontalAlignment.Right)
        lvwSecurities.Columns.Add("Strike Price", 50, HorizontalAlignment.Right)
        lvwSecurities.Columns.Add("Option Type", 50, HorizontalAlignment.Center)
    End Sub

    ''' <summary>
    ''' Checks whether an item with the same Id is already in the assigned list. Id and MarketId
    ''' are both compared. The assign buttons call this so that an item is never added twice.
    ''' </summary>
    Public Function IsSecurityAssigned(ByVal pobjSecurity As SecurityContractItem) As Boolean
        Dim lblnPresent As Boolean
        Dim lintIndex As Integer
        Dim lobjAddedSecurity As SecurityContractItem

        lblnPresent = False
        ' Linear scan of the assigned list, ending at the first match. An empty list returns
        ' False.
        For lintIndex = 0 To lbxAssignedSecurities.Items.Count - 1
            lobjAddedSecurity = CType(lbxAssignedSecurities.Items(lintIndex), SecurityContractItem)
            If lobjAddedSecurity.Id = pobjSecurity.Id And lobjAddedSecurity.MarketId = pobjSecurity.MarketId Then
                lblnPresent = True
                Exit For
            End If
        Next lintIndex

        ' False means the item may be added. Both assign handlers skip the item when this returns
        ' True.
        Return lblnPresent
    End Function
#End Region

End Class
