' Maps a back-office login to participant codes for one exchange and market pair. View asks the
' server for the available codes and the codes already mapped. Add and Remove move entries between
' the two list boxes, and Save sends the chosen codes and the default code back. Items in both
' lists are held as "code - name" text; Save turns each into "code ^ name" and joins them with
' "|". Load must run first, since it obtains the data, EMS and login helpers and fills the
' exchange and market combos that every handler reads. Changing the exchange, market or login
' clears both lists, so View has to run again before Save.
Imports Infrastructure
Imports GUI
Imports CommonDialog


''' <summary>
''' Hosted inside a parent form; that form must be passed through GetParentForm before Add, Remove
''' or an empty Save is used, because their messages read its Text.
''' </summary>
Public Class CPCode
    Inherits cmpUserControl

    Public mobjFrmUserSearch As Search.frmUserSearch
    Public mobjfrmSearchProfile As New Search.frmProfileSearch
    Public mobjUtilityConnParameters As Utilities.UtilitiesHelper.UtilityConnParameters
    Public Shared mobjUtilityScript As Utilities.UtilitiesHelper.UtilityScript
    Public mobjUtilityEMS As Utilities.UtilitiesHelper.UtilityEMS
    Public mobjUtilityLoginDetails As Utilities.UtilitiesHelper.UtilityLoginDetails
    ''' <summary>
    ''' Raw reply of the last server call; View and Save both overwrite it, so it only has meaning
    ''' right after the call that set it.
    ''' </summary>
    Private lstrResults As String = ""
    ''' <summary>
    ''' Texts of entries added by Add or Add INST, each followed by "|"; nothing in this class
    ''' clears it, so it grows across clicks for the same instance.
    ''' </summary>
    Public strAddedRecord As String = ""
    ''' <summary>
    ''' Same format as strAddedRecord, filled by Remove.
    ''' </summary>
    Public strRemovedRecord As String = ""
    ''' <summary>
    ''' View splits its reply on "~" into this array and Save splits on "|", so its layout depends
    ''' on which call ran last.
    ''' </summary>
    Private larrResults() As String
    Private lstInnerList() As String
    Private listRemovedRecords() As String
    Private listAddedRecords() As String
    Private mobjRecordHelper As RecordSplitter.RecordHelper
    Private mblnUserOrProfileIdChanged As Boolean
    Private mintSearchedID As Integer
    Private mstrSearchedBackOfficeID As String
    Private mstrSearchedLoginId As String
    Private mstrSearchedProfileName As String
    Private mstrWarningPercentage As String
    Private mstrUserProfileID As String
    Private mobjControlsCollection As Hashtable
    Private mblnMDIChild As Boolean
    Public mblnCalledFromTab As Boolean
    Public mstrUSLoginID As String
    ''' <summary>
    ''' Data helper used for every server call; assigned in Load.
    ''' </summary>
    Private mobjGetDataFromServer As DataForStocks.GetDataForStocks
    ''' <summary>
    ''' Form whose Text titles several messages; set through GetParentForm.
    ''' </summary>
    Private mobjGetControlParent As System.Windows.Forms.Form
    Private mblnLoaded As Boolean
    Private mblnFillingFromSearch As Boolean
    Private mstrProfileId As String
    Private mstrProfileName As String
    Private mobjCallingForm As System.Windows.Forms.Form
    Private mblnProfileVisible As Boolean
    ''' <summary>
    ''' Decides in OnParentChanged whether View becomes the parent form's default button; it starts
    ''' True and nothing in this class changes it.
    ''' </summary>
    Private mblnUseAcceptButton As Boolean = True
    Private mblnUseCancelButton As Boolean = True
    ''' <summary>
    ''' Parameter names and values sent to the server, matched index for index. View resizes both to
    ''' five slots and Save to seven with ReDim Preserve, so any slot a call does not fill keeps
    ''' what an earlier call left there.
    ''' </summary>
    Public larrParameterName() As String
    Public larrParameterValue() As String 'List of values required for the passed parameter names


#Region "Public Properties"

    ''' <summary>
    ''' Reads and writes mblnCalledFromTab directly, the same flag that BackOfficeId sets to True.
    ''' </summary>
    Public Property IsNotCalledFromTab() As Boolean
        Get
            IsNotCalledFromTab = mblnCalledFromTab
        End Get
        Set(ByVal Value As Boolean)
            mblnCalledFromTab = Value
        End Set
    End Property
    Public ReadOnly Property GetAcceptButton() As System.Windows.Forms.Button
        ''' <summary>
        ''' This property returns reference to the Save button
        ''' </summary>
        ''' <value></value>
        ''' <remarks></remarks>

        Get
            GetAcceptButton = btnSave
        End Get
    End Property
    Public WriteOnly Property GetParentForm() As System.Windows.Forms.Form
        ''' <summary>
        ''' This property holds the reference of the Parent form containing this UserControl
        ''' This will be used for centralized messaging system.
        ''' </summary>
        ''' <value></value>
        ''' <remarks></remarks>

        Set(ByVal Value As System.Windows.Forms.Form)
            mobjGetControlParent = Value
        End Set
    End Property
    ''' <summary>
    ''' Fixes the login for this control: the value goes into the back-office id box, the box is
    ''' disabled so no other login can be picked, and the control is marked as hosted from a tab.
    ''' Nothing happens if the inner control does not exist yet.
    ''' </summary>
    Public WriteOnly Property BackOfficeId() As String
        Set(ByVal Value As String)
            If Not ctlBackOfficeId Is Nothing Then
                ctlBackOfficeId.SetTxtBackOfficeId = Value
                ctlBackOfficeId.Enabled = False
                mblnCalledFromTab = True
            End If
        End Set
    End Property
    Public Property IsMdiChild() As Boolean
        ''' <summary>
        ''' This property denotes whether the parent form containing this User Control is MDIChild or not.
        ''' </summary>
        ''' <value></value>
        ''' <remarks></remarks>

        Get
            IsMdiChild = mblnMDIChild
        End Get
        Set(ByVal Value As Boolean)
            mblnMDIChild = Value
        End Set
    End Property
    Public Property CallingForm() As System.Windows.Forms.Form
        Get
            CallingForm = mobjCallingForm
        End Get
        Set(ByVal Value As System.Windows.Forms.Form)
            mobjCallingForm = Value
        End Set
    End Property
    ''' <summary>
    ''' Login handed in by SetBackOfficeID; Load copies it into the back-office id box, so it only
    ''' reaches the screen if it is set before Load runs.
    ''' </summary>
    Public Property strUSLoginID() As String
        Get
            strUSLoginID = mstrUSLoginID
        End Get
        Set(ByVal Value As String)
            mstrUSLoginID = Value
        End Set
    End Property
#End Region

#Region "Constructor"

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

#End Region


#Region "Load Event"
    ''' <summary>
    ''' Skipped in the designer, so that opening the control there does not touch the helper
    ''' singletons or the server.
    ''' </summary>
    Private Sub CPCode_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If IsInDesignerMode() = False Then 'To check if In Designer or Not
            mobjGetDataFromServer = DataForStocks.GetDataForStocks.GetInstance
            mobjUtilityEMS = Utilities.UtilitiesHelper.UtilityEMS.GetInstance
            mobjUtilityConnParameters = Utilities.UtilitiesHelper.UtilityConnParameters.GetInstance
            mobjGetDataFromServer = DataForStocks.GetDataForStocks.GetInstance
            ' Must come before the SelectedIndex assignments below: the combos are empty until
            ' InitializeEMS fills them, and setting index 0 on an empty combo throws.
            InitializeEMS()
            ' Setting the exchange fires cboExchange_SelectedIndexChanged, which refills the
            ' market combo, so the market is selected only afterwards.
            cboExchange.SelectedIndex = 0
            cboMarket.SelectedIndex = 0
            mobjUtilityLoginDetails = Utilities.UtilitiesHelper.UtilityLoginDetails.GETInstance
            ctlBackOfficeId.LoginDetails = mobjUtilityLoginDetails
            ' Shows the login set earlier through strUSLoginID or SetBackOfficeID; a value set
            ' after Load does not appear here.
            ctlBackOfficeId.SetTxtBackOfficeId = strUSLoginID
        End If
    End Sub
#End Region

    Private mblnIsINSTClient As Boolean
    ''' <summary>
    ''' Read by Save to decide whether the non-institutional exchange and market check applies.
    ''' SetIfINSTClient does not write it, so a host has to set both.
    ''' </summary>
    Public Property IsINSTClient() As Boolean
        Get
            Return mblnIsINSTClient
        End Get
        Set(ByVal value As Boolean)
            mblnIsINSTClient = value
        End Set
    End Property
    ''' <summary>
    ''' Re-enables every editing control, drops the tooltips and clears both lists. Resetting both
    ''' combos to index 0 also fires their change handlers, which clear the lists and the default
    ''' labels again.
    ''' </summary>
    Public Sub EnableControls()
        Try
            btnSave.Enabled = True
            btnAdd.Enabled = True
            btnRemove.Enabled = True
            lstCPCode.Enabled = True
            btnView.Enabled = True
            lstSelCPCode.Enabled = True
            ttpCpCode.RemoveAll()
            If lstCPCode.Items.Count > 0 Then
                lstCPCode.Items.Clear()
            End If
            If lstSelCPCode.Items.Count > 0 Then
                lstSelCPCode.Items.Clear()
            End If
            cboExchange.SelectedIndex = 0
            cboMarket.SelectedIndex = 0
        Catch ex As Exception
            Logger.WriteLog("Error in SetBackOfficeID Function : " + ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Institutional clients get the editing controls enabled and the tooltips removed; for others
    ''' the controls are disabled and tooltips explain why. The parameter shadows the IsINSTClient
    ''' property and does not update it.
    ''' </summary>
    Public Sub SetIfINSTClient(ByVal IsINSTClient As Boolean)
        Try
            If IsINSTClient = True Then
                btnSave.Enabled = True
                btnAdd.Enabled = True
                btnRemove.Enabled = True
                lstCPCode.Enabled = True
                btnView.Enabled = True
                lstSelCPCode.Enabled = True
                ttpCpCode.RemoveAll()
            Else
                ttpCpCode.SetToolTip(btnView, "Only Institutional Client can be Mapped with Participant Codes.")
                ttpCpCode.SetToolTip(btnAdd, "Only Institutional Client can be Mapped with Participant Codes.")
                ttpCpCode.SetToolTip(lstCPCode, "Only Institutional Client can be Mapped with Participant Codes.")
                ttpCpCode.SetToolTip(lstSelCPCode, "Only Institutional Client can be Mapped with Participant Codes.")
                ttpCpCode.SetToolTip(btnSave, "Only Institutional Client can be Mapped with Participant Codes.")

                btnView.Enabled = False
                btnSave.Enabled = False
                btnAdd.Enabled = False
                btnRemove.Enabled = False
                lstCPCode.Enabled = False
                lstSelCPCode.Enabled = False
            End If
        Catch ex As Exception
            Logger.WriteLog("Error in SetBackOfficeID Function : " + ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' First unchecks every check box directly in the collection, then checks each one whose Tag
    ''' shares a bit with the permission number. Example: permission "5" with tags 1, 2 and 4 checks
    ''' tags 1 and 4, since 5 And 2 is 0. Nested containers are not searched, and an empty
    ''' permission leaves all boxes unchecked. A Tag or permission that is not a number makes CLng
    ''' throw; this is logged, and later boxes stay unchecked.
    ''' </summary>
    Private Sub SetPermissionsControls(ByRef pobjControls As Control.ControlCollection, ByVal pstrPermission As String)
        'Function for setting permissions
        Dim lobjControl As Control
        'Set all the checkboxes to false
        For Each lobjControl In pobjControls
            If lobjControl.GetType.ToString = Constants.General.TYPE_CHECK_BOX Then
                DirectCast(lobjControl, CheckBox).Checked = False
            End If
        Next
        Try
            If pstrPermission <> "" Then
                For Each lobjControl In pobjControls
                    If lobjControl.GetType.ToString = Constants.General.TYPE_CHECK_BOX Then
                        If CLng(pstrPermission) And CLng(lobjControl.Tag) Then
                            DirectCast(lobjControl, CheckBox).Checked = True
                        End If
                    End If
                Next
            End If
        Catch ex As Exception
            Logger.WriteLog("Error in SetPermissionsControls : " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Adds up the Tag of each checked box in the collection and returns the total as text, so
    ''' checked tags 1 and 4 give "5". The sum matches the bit test in SetPermissionsControls only
    ''' while every tag is a distinct power of two. If a Tag cannot be converted, the total gathered
    ''' so far is returned.
    ''' </summary>
    Private Shared Function GetPermissionFromControls(ByRef pobjControls As Control.ControlCollection) As String
        'Function for getting current permissions
        Dim lobjControl As Control
        Dim lintPermission As Long = 0
        Try
            For Each lobjControl In pobjControls
                If lobjControl.GetType.ToString = Constants.General.TYPE_CHECK_BOX Then
                    If DirectCast(lobjControl, CheckBox).Checked = True Then
                        lintPermission = lintPermission + CLng(lobjControl.Tag)
                    End If
                End If
            Next
        Catch ex As Exception
            Logger.WriteLog("Error in GetPermissionFromControls : " & ex.Message)
        End Try
        Return lintPermission.ToString
    End Function

    ''' <summary>
    ''' Returns the entry at the given position of the comma-separated mstrWarningPercentage,
    ''' divided by 10000. Example: with "2500,,7", index 0 gives 0.25, index 1 gives "0" for the
    ''' empty entry, and index 5 gives "0" because it is past the end. The Single result is returned
    ''' as text by implicit conversion.
    ''' </summary>
    Private Function FillTextBoxWithValues(ByVal pintIndex As Integer) As String
        'Function for filling warning values into textbox controls
        Dim larrWarningPercentageArray() As String
        larrWarningPercentageArray = mstrWarningPercentage.Split(",")
        If pintIndex < larrWarningPercentageArray.Length Then
            If larrWarningPercentageArray(pintIndex) = "" Then
                Return "0"
            Else
                Return Convert.ToSingle(larrWarningPercentageArray(pintIndex)) / 10000
            End If
        Else
            Return "0"
        End If
    End Function

    ''' <summary>
    ''' Checks the login, the exchange, the market, then a chosen exchange without a specific
    ''' market, and last the pair against ValidExangeMarketCombination. The first failure shows its
    ''' message, moves focus to that control and returns False; later checks are not run.
    ''' </summary>
    Public Function ValidateInputValues() As Boolean
        Dim strValidExangeMarketCombination As String
        Dim blnResult As Boolean = True
        If ctlBackOfficeId.SubUserBackOfficeId.Trim() = "" Then
            MyMessage.Show("Please Enter Login ID", "CP Code Mapping", Me.Text, CustomDialogIcons.Exclamation)
            ctlBackOfficeId.Focus()
            blnResult = False
        ElseIf cboExchange.SelectedIndex = -1 Then
            MyMessage.Show("Please Select Exchange", "CP Code Mapping", Me.Text, CustomDialogIcons.Exclamation)
            cboExchange.Focus()
            blnResult = False
        ElseIf cboMarket.SelectedIndex = -1 Then
            MyMessage.Show("Please Select Market", "CP Code Mapping", Me.Text, CustomDialogIcons.Exclamation)
            cboMarket.Focus()
            blnResult = False
        ElseIf cboExchange.SelectedIndex > 0 AndAlso cboMarket.SelectedIndex <= 0 Then
            MyMessage.Show("Please Select Any Market For The Selected Exchange", "CP Code Mapping", Me.Text, CustomDialogIcons.Exclamation)
            cboMarket.Focus()
            blnResult = False
        Else
            strValidExangeMarketCombination = ValidExangeMarketCombination(cboExchange.Text.Trim(), cboMarket.Text.Trim())
            If strValidExangeMarketCombination <> "" Then
                MyMessage.Show(strValidExangeMarketCombination, "CP Code Mapping", Me.Text, CustomDialogIcons.Exclamation)
                cboExchange.Focus()
                blnResult = False
            Else
                blnResult = True
            End If
        End If
        Return blnResult
    End Function

    ''' <summary>
    ''' Clears check boxes and combo and list box selections in the collection, and recurses into
    ''' group boxes and panels, matching each control by its type name. The default code labels and
    ''' the set-default box are cleared on every call, nested ones included.
    ''' </summary>
    Private Sub ResetControls(ByRef pobjControls As Control.ControlCollection)
        'Function for resting all controls within a parent
        Dim lobjControl As Control
        Try
            For Each lobjControl In pobjControls
                If lobjControl.GetType.ToString = Constants.General.TYPE_CHECK_BOX Then
                    DirectCast(lobjControl, CheckBox).Checked = False
                End If
                If lobjControl.GetType.ToString = Constants.General.TYPE_COMBO_BOX Then
                    DirectCast(lobjControl, ComboBox).SelectedIndex = -1
                End If
                If lobjControl.GetType.ToString = Constants.General.TYPE_GROUP_BOX Then
                    ResetControls(lobjControl.Controls)
                End If
                If lobjControl.GetType.ToString = Constants.General.TYPE_LIST_BOX Then
                    DirectCast(lobjControl, ListBox).ClearSelected()
                End If
                If lobjControl.GetType.ToString = Constants.General.TYPE_PANEL Then
                    ResetControls(lobjControl.Controls)
                End If

            Next
            lblChangeDefaultCPCode.Text = ""
            lblDefaultCPCode.Text = ""
            cboSetDefault.Checked = False

        Catch ex As Exception
            Logger.WriteLog("Error in ResetControls : " & ex.Message)
        End Try
    End Sub
#Region "Private Subroutines"

    ''' <summary>
    ''' Fills the exchange and market combos from the EMS helper and hooks key press handling onto
    ''' the controls. mblnLoaded is set only when the helper exists and no step threw.
    ''' </summary>
    Private Sub InitializeEMS()
        'Function for Initialising the EMS codes

        Try
            If Not mobjUtilityEMS Is Nothing Then
                With mobjUtilityEMS
                    .FillExchangeCombo(Me.cboExchange, True)
                    .FillMarketCombo(Me.cboMarket, True)
                End With

                ' Map the modifying key press events on all the text controls.
                ' One line code to do the whole exercise.
                Utilities.UtilityKeyEvents.MapSpecialKeyPressEvent(Controls)

                mblnLoaded = True
            End If
        Catch ex As Exception
            Logger.WriteLog("Error in InitializeEMS : " & ex.Message)
        End Try
    End Sub
#End Region


    ''' <summary>
    ''' Runs whenever the control is placed on a parent or moved to another one. If the form has no
    ''' default button, View becomes the default while mblnUseAcceptButton is True. If View already
    ''' is the default and the flag is False, the default is removed. A different default button set
    ''' by the form is left alone.
    ''' </summary>
    Protected Overrides Sub OnParentChanged(ByVal e As EventArgs)
        'Function for Making the view button as the default button
        'when the parent form is opened
        If Not Me.ParentForm Is Nothing Then
            If Me.ParentForm.AcceptButton Is Nothing Then
                If mblnUseAcceptButton = True Then
                    Me.ParentForm.AcceptButton = btnView
                End If
            Else
                ' Buttons are compared by window handle; reading Handle creates the handle if it
                ' does not exist yet.
                If CType(Me.ParentForm.AcceptButton, Button).Handle.ToInt32 = btnView.Handle.ToInt32 Then
                    If mblnUseAcceptButton = False Then
                        Me.ParentForm.AcceptButton = Nothing
                    End If
                End If
            End If
        End If
        MyBase.OnParentChanged(e)
    End Sub

#Region "Control Event Handlers"
    ''' <summary>
    ''' The EMS helper refills the market combo for the new exchange. The lists shown belong to the
    ''' old pair, so both lists and the default labels are cleared, and View must run again.
    ''' </summary>
    Private Sub cboExchange_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboExchange.SelectedIndexChanged
        Try
            mobjUtilityEMS.OnExchangesChanged(Me.cboExchange, Me.cboMarket, Nothing, True, Nothing, True)
            If lstCPCode.Items.Count > 0 Then
                lstCPCode.Items.Clear()
            End If
            If lstSelCPCode.Items.Count > 0 Then
                lstSelCPCode.Items.Clear()
            End If
            lblChangeDefaultCPCode.Text = ""
            lblDefaultCPCode.Text = ""
        Catch ex As Exception
            Logger.WriteLog("Error in cboExchange_SelectedIndexChanged : " & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Same clearing as for an exchange change, so codes listed for another market are not kept
    ''' under this one.
    ''' </summary>
    Private Sub cboMarket_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboMarket.SelectedValueChanged
        If lstCPCode.Items.Count > 0 Then
            lstCPCode.Items.Clear()
        End If
        If lstSelCPCode.Items.Count > 0 Then
            lstSelCPCode.Items.Clear()
        End If
        lblChangeDefaultCPCode.Text = ""
        lblDefaultCPCode.Text = ""
    End Sub
    ''' <summary>
    ''' A new login makes the loaded mapping stale, so both lists are cleared; the default labels
    ''' are kept.
    ''' </summary>
    Private Sub ctlBackOfficeId_BackOfficeIdChanged() Handles ctlBackOfficeId.BackOfficeIdChanged
        If lstCPCode.Items.Count > 0 Then
            lstCPCode.Items.Clear()
        End If
        If lstSelCPCode.Items.Count > 0 Then
            lstSelCPCode.Items.Clear()
        End If
    End Sub
    ''' <summary>
    ''' Entries of the reply section that View is parsing; public, and overwritten on each View.
    ''' </summary>
    Public lstDataList() As String
    ''' <summary>
    ''' Loads the codes available for the chosen exchange, market and login into lstCPCode, and the
    ''' codes already mapped into lstSelCPCode. The reply is split on "~". Section 0 starts with the
    ''' success flag or carries "flag|message". Section 1 lists the available codes, and an optional
    ''' section 2 lists the mapped ones. Each entry is separated by "|", with "^" between the code,
    ''' the name and, for mapped codes, a default marker.
    ''' </summary>
    Private Sub btnView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnView.Click
        Dim arrListData(), arrStrSplit() As String
        Dim strCode, strdata As String
        Try

            If lstCPCode.Items.Count > 0 Then
                lstCPCode.Items.Clear()
            End If
            If lstSelCPCode.Items.Count > 0 Then
                lstSelCPCode.Items.Clear()
            End If
            lblChangeDefaultCPCode.Text = ""
            lblDefaultCPCode.Text = ""
            cboSetDefault.Checked = False
            ' Both combos need an entry above index 0 before anything is asked of the server.
            If cboExchange.SelectedIndex < 1 OrElse cboMarket.SelectedIndex < 1 Then
                MyMessage.Show("Please Select Exchange/Market.", "", Me.Text, CustomDialogIcons.Exclamation)
                Exit Sub
            End If

            If ValidateInputValues() = True Then
                Try
                    ReDim Preserve larrParameterName(4)
                    ReDim Preserve larrParameterValue(4)
                    larrParameterName(0) = Constants.General.f_ExchangeId
                    larrParameterName(1) = Constants.General.f_MarketId
                    larrParameterName(2) = Constants.General.f_BackOfficeID
                    larrParameterValue(0) = CStr(mobjUtilityEMS.GetExchangeId(cboExchange.SelectedItem))
                    larrParameterValue(1) = CStr(mobjUtilityEMS.GetMarketId(cboMarket.SelectedItem))
                    larrParameterValue(2) = Me.ctlBackOfficeId.SubUserBackOfficeId.Trim
                    lstrResults = mobjGetDataFromServer.GetDataFromServer(Constants.General.SERVLET_VIEW_CPCODE, larrParameterName, larrParameterValue, False, Nothing)

                Catch ex As Exception
                    ' Uses the Text of the form set through GetParentForm as the title, then ends
                    ' the click.
                    MyMessage.Show(ex.Message, "", mobjGetControlParent.Text, CustomDialogIcons.Information)
                    Exit Sub
                End Try
                larrResults = lstrResults.Split("~")
                Dim inti As Integer
                ' Only the first character of section 0 is compared; on failure, the text after
                ' the first "|" is the message shown.
                If larrResults(0).Substring(0, 1) <> Constants.General.SUCCESS_FLAG Then
                    lstInnerList = larrResults(0).Split("|")
                    MyMessage.Show(lstInnerList(1).ToString, "", Me.Text, CustomDialogIcons.Information)
                    Exit Sub
                End If
                lstDataList = larrResults(1).Split("|")
                If lstDataList.Length > 0 Then
                    For Each strData In lstDataList
                        arrStrSplit = strData.Split("^")
                        ' Text in txtCpCode filters the available list to codes starting with it
                        ' in upper case. For example, "ab" keeps "AB12" but not "XAB". An empty
                        ' box keeps every entry.
                        If Not (txtCpCode.Text = "") Then
                            If arrStrSplit(0).StartsWith(txtCpCode.Text.ToUpper) Then
                                ' Entries are shown as "code - name"; Save relies on that first
                                ' hyphen to rebuild "code ^ name".
                                strCode = arrStrSplit(0) + " - " + arrStrSplit(1)
                                lstCPCode.Items.Add(strCode)
                            End If
                        Else
                            strCode = arrStrSplit(0) + " - " + arrStrSplit(1)
                            lstCPCode.Items.Add(strCode)
                        End If
                    Next
                End If
                ' Mapped codes are read only when the reply has a third section.
                If larrResults.Length > 2 Then
                    lstDataList = larrResults(2).Split("|")
                    For Each lstrData As String In lstDataList
                        Dim lstrarray() As String = lstrData.Split("^")
                        lstrData = lstrarray(0) + " - " + lstrarray(1)
                        lstSelCPCode.Items.Add(lstrData)
                        If lstrarray.Length > 2 Then
                            ' The double negation is true only when the third field is exactly
                            ' "Y", which marks the current default.
                            If Not (lstrarray(2) = "" OrElse lstrarray(2) <> "Y") Then
                                lblDefaultCPCode.Text = lstrData
                                cboSetDefault.Checked = True
                                ' Selecting the item fires lstSelCPCode_SelectedIndexChanged,
                                ' which copies it into the change label. The next line clears that
                                ' label again, so a freshly loaded default is not taken as a
                                ' change.
                                lstSelCPCode.SelectedItem = lstrData
                                lblChangeDefaultCPCode.Text = ""
                            End If
                        End If
                    Next

                End If
                ' Snapshot of the mapped list. The array gets one slot more than there are items,
                ' and that last slot keeps its earlier value or stays Nothing.
                ReDim Preserve listSelectedCPCodes(lstSelCPCode.Items.Count())
                For inti = 0 To lstSelCPCode.Items.Count() - 1
                    listSelectedCPCodes(inti) = lstSelCPCode.Items(inti)
                Next
            Else
                Exit Sub

            End If

        Catch ex As Exception
            Logger.WriteLog("Error in btnView_Click Event : " & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Filled by View with the mapped codes as loaded, before any Add or Remove.
    ''' </summary>
    Public listSelectedCPCodes() As String
    ''' <summary>
    ''' Only stores the login; it shows in the back-office box when Load runs, so call this before
    ''' the control loads.
    ''' </summary>
    Public Sub SetBackOfficeID(ByVal strUserID As String)
        ' SetBackOfficeID, This method used to set back Office Id Value.
        Try
            strUSLoginID = strUserID
        Catch ex As Exception
            Logger.WriteLog("Error in SetBackOfficeID Function : " & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Copies each selected available code into the mapped list unless the same text is already
    ''' there, and logs each added text in strAddedRecord. With no selection, a message is shown
    ''' instead; it reads the Text of the form set through GetParentForm.
    ''' </summary>
    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        Dim i As Integer
        Dim lobjCode As Object
        Try
            If lstCPCode.SelectedIndex > -1 Then
                For i = 0 To lstCPCode.Items.Count - 1
                    lobjCode = lstCPCode.Items(i)
                    ' Items are tested against SelectedItems in list order, so additions keep the
                    ' order of lstCPCode.
                    If lstCPCode.SelectedItems.Contains(lobjCode) Then
                        If Not lstSelCPCode.Items.Contains(lobjCode.ToString) Then
                            lstSelCPCode.Items.Add(lobjCode.ToString)
                            strAddedRecord = strAddedRecord & lobjCode.ToString & "|"
                        End If
                    End If
                Next i
                lstSelCPCode.Refresh()
            Else
                MyMessage.Show("Please Select The Record To Be Removed From Selected Participant Code List", "", mobjGetControlParent.Text, CustomDialogIcons.Exclamation)
                lstCPCode.Focus()
            End If
        Catch ex As Exception
            Logger.WriteLog("Error in btnAdd_Click Event : " & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Walks the mapped list from the end, so removing an item does not shift the items still to be
    ''' visited. Each selected item is logged in strRemovedRecord and removed. Reaching an item
    ''' whose text is exactly "INST" shows a message and stops, whether or not that item is
    ''' selected. Items after it in the list that were already removed stay removed.
    ''' </summary>
    Private Sub btnRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemove.Click
        Dim i As Integer
        Dim lobjCode As Object
        Try
            If lstSelCPCode.SelectedIndex > -1 Then
                For i = lstSelCPCode.Items.Count - 1 To 0 Step -1
                    lobjCode = lstSelCPCode.Items.Item(i)
                    If lobjCode.ToString <> "INST" Then
                        If lstSelCPCode.SelectedItems.Contains(lobjCode) Then
                            strRemovedRecord = strRemovedRecord + lobjCode.ToString + "|"
                            lstSelCPCode.Items.Remove(lobjCode.ToString)


                        End If
                    Else
                        MyMessage.Show("Default Record Cannot Be Removed From Selected Participant Code List", "", mobjGetControlParent.Text, CustomDialogIcons.Exclamation)
                        Exit Sub
                    End If
                Next i
                lstSelCPCode.Refresh()
            Else
                MyMessage.Show("Please Select The Record To Be Removed From Selected Participant Code List", "", mobjGetControlParent.Text, CustomDialogIcons.Exclamation)
                Exit Sub
            End If
        Catch ex As Exception
            Logger.WriteLog("Error in btnRemove_Click Event : " & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Returns an empty string when the pair is allowed and the error text otherwise. If either
    ''' name is "ALL" or empty, the pair is allowed without a lookup. Otherwise the exchange id and
    ''' market id are joined as text and looked up in the fixed list; for example, ids 2 and 4 give
    ''' "24", which is listed. Any exception is logged and treated as an invalid pair.
    ''' </summary>
    Public Function ValidExangeMarketCombination(ByVal pstrExchange As String, ByVal pstrMarket As String) As String
        Try
            Dim strActual As String
            Dim strExchngMarket(15) As String
            Dim intI As Integer
            strExchngMarket(0) = "11"
            strExchngMarket(1) = "12"
            strExchngMarket(2) = "13"
            strExchngMarket(3) = "14"
            strExchngMarket(4) = "21"
            strExchngMarket(5) = "22"
            strExchngMarket(6) = "24"
            strExchngMarket(7) = "33"
            strExchngMarket(8) = "43"
            strExchngMarket(9) = "53"
            strExchngMarket(10) = "54"
            strExchngMarket(11) = "63"
            strExchngMarket(12) = "74"
            strExchngMarket(13) = "16"
            strExchngMarket(14) = "110"
            strExchngMarket(15) = "15"
            ' Each of the three checks below returns early for one way of leaving a side as "ALL"
            ' or empty: both sides, only the market, or only the exchange.
            If Not ((pstrExchange <> "ALL" AndAlso pstrExchange <> "") OrElse (pstrMarket <> "ALL" AndAlso pstrMarket <> "")) Then
                Return ""
            End If
            If Not ((pstrExchange = "ALL" OrElse pstrExchange = "") OrElse (pstrMarket <> "ALL" AndAlso pstrMarket <> "")) Then
                Return ""
            End If
            If Not ((pstrExchange <> "ALL" AndAlso pstrExchange <> "") OrElse (pstrMarket = "ALL" OrElse pstrMarket = "")) Then
                Return ""
            End If
            If (pstrExchange <> "ALL" AndAlso pstrExchange <> "") AndAlso (pstrMarket <> "ALL" AndAlso pstrMarket <> "") Then
                strActual = CStr(mobjUtilityEMS.GetExchangeId(pstrExchange)) & CStr(mobjUtilityEMS.GetMarketId(pstrMarket))
                For intI = 0 To strExchngMarket.Length - 1
                    If strExchngMarket(intI) = strActual Then
                        Return ""
                    End If
                Next
            End If
        Catch ex As Exception
            Logger.WriteLog("Error in ValidExangeMarketCombination() funct. : " & ex.Message)
        End Try
        Return "Invalid Combination Of Exchange And Market"
    End Function
    ''' <summary>
    ''' Turns "AB12 - Desc" into "AB12 ^ Desc": only the first hyphen changes, and the spaces around
    ''' it are kept. Text without a hyphen is returned unchanged.
    ''' </summary>
    Private Function ReplaceFirstHyphen(ByVal pstrEntry As String) As String
        Dim lintPos As Integer = pstrEntry.IndexOf("-")
        If lintPos < 0 Then
            Return pstrEntry
        End If
        Return pstrEntry.Substring(0, lintPos) & "^" & pstrEntry.Substring(lintPos + 1)
    End Function
    ''' <summary>
    ''' Sends the mapped codes for the chosen login, exchange and market, together with the default
    ''' code, and then reloads the internal code table. Checks run in this order: the
    ''' non-institutional rule, a specific exchange and market, a non-empty list, and the
    ''' default-code prompts. Each check can end the click before anything is sent.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim i As Integer
        Dim count As Integer = 0
        Dim lstrCpCodes, strCPCode As String
        Dim lstrDBA() As String
        Try
            lstrCpCodes = ""
            strCPCode = ""
            If IsINSTClient = False Then
                ' Non-institutional clients are blocked only for EX_ZALVITRO_VALUE with the derivative,
                ' commodities or currency markets. Every other pair may be saved for them.
                If mobjUtilityEMS.GetExchangeId(cboExchange.SelectedItem) = Constants.General.EX_ZALVITRO_VALUE AndAlso (mobjUtilityEMS.GetMarketId(cboMarket.SelectedItem) = Constants.General.MKT_DERIVATIVE_VALUE OrElse mobjUtilityEMS.GetMarketId(cboMarket.SelectedItem) = Constants.General.MKT_COMMODITIES_VALUE OrElse mobjUtilityEMS.GetMarketId(cboMarket.SelectedItem) = Constants.General.MKT_CURRENCY_VALUE) Then
                    MyMessage.Show("Only Institutional Client can be mapped to Participant Codes.", "", Me.Text, CustomDialogIcons.Exclamation)
                    Exit Sub
                End If
            End If
            If cboExchange.SelectedIndex < 1 OrElse cboMarket.SelectedIndex < 1 Then
                MyMessage.Show("Please Select Exchange/Market.", "", Me.Text, CustomDialogIcons.Exclamation)
                Exit Sub
            End If
            ' With an empty list and no parent form set, no message appears and the save goes
            ' ahead with an empty code string.
            If lstSelCPCode.Items.Count = 0 Then
                If Not mobjGetControlParent Is Nothing Then
                    MyMessage.Show("Please Select The Participant Code From The List", "", mobjGetControlParent.Text, CustomDialogIcons.Exclamation)
                    lstCPCode.Focus()
                    Exit Sub
                End If
                lstrCpCodes = ""
            Else
                ' lblDefaultCPCode holds the default loaded by View, and lblChangeDefaultCPCode
                ' holds the mapped item last selected. Unchecking the box clears both, so an empty
                ' default is sent.
                If cboSetDefault.Checked = False Then
                    lblChangeDefaultCPCode.Text = ""
                    lblDefaultCPCode.Text = ""
                ElseIf cboSetDefault.Checked = True Then

                    ' No default loaded and none picked: the user may go on, and the default sent
                    ' is empty.
                    If lblDefaultCPCode.Text.Trim = "" AndAlso lblChangeDefaultCPCode.Text.Trim = "" Then
                        If MyMessage.Show("No Default CPCode Set, Are you Sure you want to continue ? ", "Default CPCode", "", CustomDialogButtons.YesNo, CustomDialogIcons.Exclamation) = CustomDialogResults.No Then
                            cboSetDefault.Focus()
                            Exit Sub
                        End If
                    End If
                    ' When both labels hold a value, both codes must still be in the mapped list,
                    ' otherwise the save stops.
                    If Not (lblDefaultCPCode.Text.Trim = "" OrElse lblChangeDefaultCPCode.Text.Trim = "") Then
                        If Not (lstSelCPCode.Items.Contains(lblDefaultCPCode.Text.Trim) AndAlso lstSelCPCode.Items.Contains(lblChangeDefaultCPCode.Text.Trim)) Then
                            MyMessage.Show("Please Add The CPCode in List,which is Set As Default Participantcode", "", "", CustomDialogIcons.Exclamation)
                            lstCPCode.Focus()
                            Exit Sub
                        End If
                    End If
                    ' A loaded default that differs from the picked one asks to confirm the
                    ' change. Answering No puts the old default back in the change label but does
                    ' not stop the save; Yes makes the picked code the default.
                    If Not (lblDefaultCPCode.Text.Trim = "" OrElse lblDefaultCPCode.Text.Trim = lblChangeDefaultCPCode.Text.Trim) Then
                        If MyMessage.Show("Are you Sure you want to Change Default CPCode from:- " + lblDefaultCPCode.Text.Trim + " to CPCOde:-" + lblChangeDefaultCPCode.Text.Trim, "Default CPCode", "", CustomDialogButtons.YesNo, CustomDialogIcons.Exclamation) = CustomDialogResults.No Then
                            lblChangeDefaultCPCode.Text = lblDefaultCPCode.Text.Trim
                            cboSetDefault.Focus()
                        Else
                            lblDefaultCPCode.Text = lblChangeDefaultCPCode.Text.Trim
                        End If
                    Else
                        ' No loaded default, or the same code picked again: the user confirms the
                        ' picked code, and No stops the save.
                        If MyMessage.Show("Are you Sure you want to Set Default CPCode as:- " + lblChangeDefaultCPCode.Text.Trim, "Default CPCode", "", CustomDialogButtons.YesNo, CustomDialogIcons.Exclamation) = CustomDialogResults.No Then
                            cboSetDefault.Focus()
                            Exit Sub
                        End If
                    End If
                End If
                ' count is the 1-based position, so every entry but the last gets a trailing "|".
                ' Example: "A - X" and "B - Y" become "A ^ X|B ^ Y".
                For i = 0 To lstSelCPCode.Items.Count - 1
                    count = count + 1
                    If count < lstSelCPCode.Items.Count Then
                        lstrCpCodes = lstrCpCodes + ReplaceFirstHyphen(lstSelCPCode.Items(i).ToString) + "|"

                    Else
                        lstrCpCodes = lstrCpCodes + ReplaceFirstHyphen(lstSelCPCode.Items(i).ToString)

                    End If

                Next

            End If
            ' Seven slots, of which the first five are filled; the default code goes in slot 4
            ' under the name PUField3.
            ReDim Preserve larrParameterName(6)
            ReDim Preserve larrParameterValue(6)
            larrParameterName(0) = Constants.General.f_ExchangeId
            larrParameterName(1) = Constants.General.f_MarketId
            larrParameterName(2) = Constants.General.f_BackOfficeID
            larrParameterName(3) = Constants.General.f_CPCode
            larrParameterValue(0) = CStr(mobjUtilityEMS.GetExchangeId(cboExchange.SelectedItem))
            larrParameterValue(1) = CStr(mobjUtilityEMS.GetMarketId(cboMarket.SelectedItem))
            larrParameterValue(2) = ctlBackOfficeId.SubUserBackOfficeId.Trim
            larrParameterValue(3) = lstrCpCodes
            If (cboSetDefault.Checked = True) Then
                larrParameterName(4) = "PUField3"
                strCPCode = ""
                ' If no default was loaded, the picked code becomes the default.
                If lblDefaultCPCode.Text.Trim = "" Then
                    lblDefaultCPCode.Text = lblChangeDefaultCPCode.Text.Trim

                End If
                strCPCode = lblDefaultCPCode.Text.Trim
                ' Only the text before the first hyphen is sent, so "AB12 - Desc" sends "AB12 "
                ' with the space before the hyphen. A label without a hyphen is sent whole.
                If (lblDefaultCPCode.Text.Trim.Contains("-")) Then
                    lstrDBA = lblDefaultCPCode.Text.Trim.Split("-")
                    strCPCode = lstrDBA(0)
                End If

                larrParameterValue(4) = strCPCode
            Else
                larrParameterName(4) = "PUField3"
                larrParameterValue(4) = ""
            End If
            lstrResults = mobjGetDataFromServer.GetDataFromServer(Constants.General.SERVLET_SAVE_CPCODE, larrParameterName, larrParameterValue, False, Nothing)
            ' The save reply is "flag|message". The message is shown on both failure and success,
            ' with the title taken from the direct parent.
            larrResults = lstrResults.Split("|")
            If larrResults(0) <> Constants.General.SUCCESS_FLAG Then
                MyMessage.Show(larrResults(1).ToString, "", Me.Parent.Text, CustomDialogIcons.Information)
                btnSave.Focus()
                Exit Sub
            End If
            MyMessage.Show(larrResults(1).ToString, "", Me.Parent.Text, CustomDialogIcons.Exclamation)
            btnSave.Focus()
            ' Runs only after a successful save. It downloads the code master again and rebuilds
            ' dtInternalCPCodes on the EMS helper, so later readers of that table see the new
            ' mapping.
            If True Then
                Dim str As String
                Dim arrf() As String = New String(3) {}
                Dim arrfv() As String = New String(3) {}
                Dim arrResult() As String
                Dim dr As DataRow
                Dim j As Integer
                str = ""
                arrf(0) = "MAXUSID"
                arrf(1) = "userstatus"
                ' The integers are stored as text in the string array by implicit conversion.
                arrfv(0) = 0
                arrfv(1) = 1
                str = mobjGetDataFromServer.GetDataFromServer(Constants.UserConstants.SERVLET_DWD_CP_MASTER, arrf, arrfv, False, Nothing)
                ' Entry 0 of the "~" split is skipped. Each further entry must have at least five
                ' "|" fields in column order; otherwise the exception is logged, and the table
                ' keeps only the rows added so far.
                arrResult = str.Split("~")
                mobjUtilityEMS.dtInternalCPCodes = New DataTable
                mobjUtilityEMS.dtInternalCPCodes.Columns.Add("CPCode")
                mobjUtilityEMS.dtInternalCPCodes.Columns.Add("CPCodeEX")
                mobjUtilityEMS.dtInternalCPCodes.Columns.Add("CPCodeMKT")
                mobjUtilityEMS.dtInternalCPCodes.Columns.Add("CPCodeMappedUser")
                mobjUtilityEMS.dtInternalCPCodes.Columns.Add("CPCodeSetDefault")
                For j = 1 To arrResult.Length - 1
                    dr = mobjUtilityEMS.dtInternalCPCodes.NewRow()
                    dr("CPCode") = arrResult(j).Split("|")(0)
                    dr("CPCodeEX") = arrResult(j).Split("|")(1)
                    dr("CPCodeMKT") = arrResult(j).Split("|")(2)
                    dr("CPCodeMappedUser") = arrResult(j).Split("|")(3)
                    dr("CPCodeSetDefault") = arrResult(j).Split("|")(4)
                    mobjUtilityEMS.dtInternalCPCodes.Rows.Add(dr)
                Next
            End If

        Catch ex As Exception
            Logger.WriteLog("Error in btnSave_Click function : " + ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Records the mapped item last selected as the candidate default, which Save compares against
    ''' the loaded default.
    ''' </summary>
    Private Sub lstSelCPCode_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstSelCPCode.SelectedIndexChanged
        If lstSelCPCode.SelectedItem IsNot Nothing Then
            If lstSelCPCode.SelectedItem.ToString() <> "" Then
                lblChangeDefaultCPCode.Text = lstSelCPCode.SelectedItem.ToString()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Adds the first available entry containing "INST - INSTITUTIONAL" that is not yet mapped,
    ''' logs it in strAddedRecord, and stops. If every such entry is already mapped, nothing
    ''' happens.
    ''' </summary>
    Private Sub btnAddINST_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddINST.Click
        Dim i As Integer
        Try
            For i = 0 To lstCPCode.Items.Count - 1
                If lstCPCode.Items(i).ToString.Contains("INST - INSTITUTIONAL") Then
                    If Not lstSelCPCode.Items.Contains(lstCPCode.Items(i).ToString) Then
                        lstSelCPCode.Items.Add(lstCPCode.Items(i).ToString)
                        strAddedRecord = strAddedRecord & lstCPCode.Items(i).ToString & "|"
                        lstSelCPCode.Refresh()
                        Exit For
                    End If
                End If
            Next i
        Catch ex As Exception

            Logger.WriteLog("Error in btnAdd_Click Event : " & ex.Message)
        End Try


    End Sub
#End Region

End Class
