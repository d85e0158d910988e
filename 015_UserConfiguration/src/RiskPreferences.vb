' Lets a user enter or edit one risk preference record: a user (login and back office id), an
' exchange, market and product, and a group of margin and MTM flag check boxes packed into one
' number. On Load the control takes the shared EMS utility, script utility and server gateway,
' fills the combos and gives each flag box its bit value. PreEditUserRiskPreferences either
' fetches the record for Id into a RecordHelper and spreads it over the controls, or, in add mode,
' copies the user from the ListRiskPreferences host. Submit validates the selections, fills an
' empty record built by MakeDataString from the controls, and sends its column names and values to
' the add or the edit servlet depending on whether Id equals the add-mode constant. Afterwards the
' control returns either to a calling form or to the list host.
#Region " ---- IMPORTS ------"
Imports GUI
Imports Infrastructure
Imports Infrastructure.Delegates
Imports Constants
Imports Utilities
Imports CommonDialog
Imports Search
Imports System.Collections.ObjectModel
#End Region

Partial Public Class RiskPreferences : Inherits cmpUserControl

    '--------------------------------------------------------------------------------------------------------------------------------------------
    ' Declaration of variables and objects
    '--------------------------------------------------------------------------------------------------------------------------------------------
#Region " --- RiskPrefernces Control Variables,Objects,Properties, Enums and delegate Declations Start Here--"
    ''' <summary>
    ''' Holds the single record being shown or sent. It is rebuilt from the server reply in
    ''' PreEditUserRiskPreferences and from the MakeDataString template in btnSubmit_Click, and its
    ''' field names are the control names without their three-letter prefix.
    ''' </summary>
    Private mobjRecordHelper As RecordSplitter.RecordHelper
    ''' <summary>
    ''' Record key. It starts at -1 and is compared with Constants.General.ADD_MODE to choose
    ''' between the add and the edit servlets, and between fetching a record and seeding from the
    ''' list host in PreEditUserRiskPreferences.
    ''' </summary>
    Private mlngId As Long = -1
    Private mstrCallerName As String
    Private mintLevel As Int32
    Private marrValidCombination As String()()
    Private mobjFrmUserSearch As frmUserSearch
    ''' <summary>
    ''' Product combo entries in their stored order. The saved product field is the index in this
    ''' array, so Delivery is sent as 2 and a stored 1 reselects IntraDay. FillValuesFromControls
    ''' skips ALL, so ALL leaves the field empty.
    ''' </summary>
    Private Product() As String = {"ALL", "IntraDay", "Delivery"}
    Private InstType() As String = {"ALL", "Future", "Options"}
    Private mobjFrmProfileSearch As frmProfileSearch
    ''' <summary>
    ''' While False, the two user TextChanged handlers leave the paired box alone. Code that writes
    ''' the user boxes turns it off around the write.
    ''' </summary>
    Private mblnLoaded As Boolean
    ''' <summary>
    ''' Set while a search result or a TextChanged handler writes the user boxes, so that the other
    ''' handler does not blank the paired box or the hidden user id.
    ''' </summary>
    Private mblnFillingFromSearch As Boolean

    Private mblnMDIChild As Boolean
    ''' <summary>
    ''' Server gateway taken in the Load handler. The pre-edit fetch, the add and the edit all go
    ''' through its GetDataFromServer.
    ''' </summary>
    Private mobjGetDataFromServer As DataForStocks.GetDataForStocks
    ''' <summary>
    ''' Form hosting the control, set through GetParentForm. Message captions, hiding during
    ''' searches and closing after submit or cancel all use it, so it must be set before those
    ''' buttons are used.
    ''' </summary>
    Private mobjGetControlParent As System.Windows.Forms.Form
    Private mobjRiskPreferences As RiskPreferences
    Private mobjListRiskPreferences As ListRiskPreferences
    Private mstrProfileId As String
    Private mstrProfileName As String
    ''' <summary>
    ''' When set, a successful submit or a cancel closes the host form and shows this form again,
    ''' instead of updating the list control.
    ''' </summary>
    Private mobjCallingForm As System.Windows.Forms.Form
    Private mobjUtilityEMS As UtilitiesHelper.UtilityEMS
    ''' <summary>
    ''' Shared by all instances and reassigned on each Load from the same GetInstance call.
    ''' </summary>
    Public Shared mobjUtilityScript As UtilitiesHelper.UtilityScript
    Private mblnProfileVisible As Boolean
    Private mintPreviousIndex As Integer = -1
    ''' <summary>
    ''' Whether OnParentChanged may make the submit and cancel buttons the host form's Enter and
    ''' Escape buttons. Both default to True.
    ''' </summary>
    Private mblnUseAcceptButton As Boolean = True
    Private mblnUseCancelButton As Boolean = True
    Private mobjSearchedScriptSearchForm As frmSearchContracts
    Private mblnFillingOnEdit As Boolean
    Public Enum Limit
        UserLevel = 0
        UserGroupLevel = 1
        DefaultLevel = 2
    End Enum
    Public Enum ValidCombinationKeys
        User
        Exchange
        Segment
        Group
        No_Of_Keys_To_Check
    End Enum
#End Region

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        InitializeComponent_Custom()
    End Sub

#Region "Published Properties of the Risk Preferences,ParentForm,isMDIClild with Set and Get Start here"
    Public ReadOnly Property GetAcceptButton() As System.Windows.Forms.Button
        Get
            Return Me.btnSubmit
        End Get
    End Property
    Public WriteOnly Property GetParentForm() As System.Windows.Forms.Form
        Set(ByVal Value As System.Windows.Forms.Form)
            mobjGetControlParent = Value
        End Set
    End Property
    ''' <summary>
    ''' Read by btnProfileSearch_Click to decide whether the profile search joins the host's MDI
    ''' parent.
    ''' </summary>
    Public Property IsMdiChild() As Boolean
        Get
            Return mblnMDIChild
        End Get
        Set(ByVal Value As Boolean)
            mblnMDIChild = Value
        End Set
    End Property
    Public Property CallingForm() As System.Windows.Forms.Form
        Get
            Return mobjCallingForm
        End Get
        Set(ByVal Value As System.Windows.Forms.Form)
            mobjCallingForm = Value
        End Set
    End Property


    ''' <summary>
    ''' List control that embeds this one. Submit and Cancel update its refresh and visibility
    ''' flags, and PreEditUserRiskPreferences copies its user in add mode.
    ''' </summary>
    Public Property ListRiskPreferences() As ListRiskPreferences
        Get
            Return mobjListRiskPreferences
        End Get
        Set(ByVal Value As ListRiskPreferences)
            mobjListRiskPreferences = Value
        End Set
    End Property

    ''' <summary>
    ''' Setting a profile resets the control's top-level check boxes and combos, disabled or not,
    ''' and the enabled controls inside group boxes.
    ''' </summary>
    Public Property ProfileId() As String
        Get
            Return mstrProfileId
        End Get
        Set(ByVal value As String)
            mstrProfileId = value
            Me.ResetControls(Me.Controls, True)
            If Not mobjListRiskPreferences Is Nothing Then
            End If
        End Set
    End Property

    Public Property ProfileName() As String
        Get
            Return mstrProfileName
        End Get
        Set(ByVal value As String)
            mstrProfileName = value
        End Set
    End Property

    Public Property ProfileVisible() As Boolean
        Get
            Return mblnProfileVisible
        End Get
        Set(ByVal value As Boolean)
            mblnProfileVisible = value
        End Set
    End Property

    Public Property UseAcceptButton() As Boolean
        Get
            Return mblnUseAcceptButton
        End Get
        Set(ByVal value As Boolean)
            mblnUseAcceptButton = value
        End Set
    End Property

    Public Property UseCancelButton() As Boolean
        Get
            Return mblnUseCancelButton
        End Get
        Set(ByVal value As Boolean)
            mblnUseCancelButton = value
        End Set
    End Property

    Public Property Level() As Int32
        Get
            Return mintLevel
        End Get
        Set(ByVal value As Int32)
            mintLevel = value
        End Set
    End Property

#End Region

#Region " --- InitializeComponent_Custom Function Start Here --- "
    Private Sub InitializeComponent_Custom()
        Me.cboURPExchange.DropDownStyle = ComboBoxStyle.DropDownList
        Me.cboURPProduct.DropDownStyle = ComboBoxStyle.DropDownList
        mblnLoaded = True

        mobjFrmUserSearch = New frmUserSearch
        AddHandler mobjFrmUserSearch.SelectionFinished, AddressOf ReceiveSelectedUser
        mobjFrmProfileSearch = New frmProfileSearch
        AddHandler mobjFrmProfileSearch.SelectionFinished, AddressOf ReceiveSelectedProfile
        FillProductCombo()
    End Sub
#End Region

#Region "Risk Preferences  Published Properties of the Risk Preferences, Start Here "

    Public Property GetCallerName() As String
        Get
            Return mstrCallerName
        End Get
        Set(ByVal Value As String)
            mstrCallerName = Value
        End Set
    End Property

    ''' <summary>
    ''' Spreads the first data row of mobjRecordHelper over the controls. Each top-level text box
    ''' takes the field named by its own name minus the prefix, except the back office box, which
    ''' takes the login id parameter field. The three key combos are only read into strings here and
    ''' applied after the loop.
    ''' </summary>
    Private Sub FillControlsWithValues()
        Dim strExchange, strSegment, strSymbol, strProduct, strBuySell, strMarket, strUserId As String
        Dim strLoginID As String = ""
        strBuySell = "" : strExchange = "" : strSegment = "" : strProduct = "" : strSymbol = "" : strMarket = "" : strUserId = ""
        Dim mobjControl As Windows.Forms.Control

        For Each mobjControl In Me.Controls
            If mobjControl.GetType().ToString = Constants.General.TYPE_TEXT_BOX Then
                If mobjControl.Name.ToString() <> "txtUSBackOfficeId" Then
                    mobjControl.Text = mobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, mobjControl.Name.Substring(3))
                Else
                    mobjControl.Text = mobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, Constants.RiskPreferences.PARAMUSLOGINID)
                End If
                ' Turned off so the user TextChanged handlers do not blank the box just filled. It
                ' stays off for the rest of the loop and is restored after it.
                mblnLoaded = False
            End If
            If mobjControl.GetType().ToString = Constants.General.TYPE_COMBO_BOX Then
                If mobjControl.Name.ToString = "cboURPProduct" Then
                    strProduct = mobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, mobjControl.Name.Substring(3))
                End If
                If mobjControl.Name.ToString = "cboURPExchange" Then
                    strExchange = mobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, mobjControl.Name.Substring(3))
                End If
                If mobjControl.Name.ToString = "cboURPMarket" Then
                    strMarket = mobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, mobjControl.Name.Substring(3))
                End If
            End If
        Next
        mblnLoaded = True
        ' The exchange must be set before the market, because the exchange change handler
        ' reselects the first market and would undo an earlier market choice.
        mobjUtilityEMS.SetExchangeId(Me.cboURPExchange, strExchange)
        mblnFillingOnEdit = True
        mobjUtilityEMS.SetMarketId(Me.cboURPMarket, strMarket)

        ' The product comes last because the market change handler resets it. An empty stored
        ' product, as saved when ALL was chosen, leaves the box as that handler left it. A stored
        ' 2 selects the third entry, Delivery, which relies on the combo holding Product in order.
        If Not strProduct Is Nothing Then
            If strProduct <> "" Then
                Me.cboURPProduct.SelectedIndex = Convert.ToInt32(strProduct)
            End If
        End If


        ' Markets whose id lies above the currency id and at most at the ITP id get a locked
        ' product box, as in the market change handler.
        If Convert.ToInt32(mobjUtilityEMS.GetMarketId(Me.cboURPMarket.Text)) > Convert.ToInt32(Constants.General.MKT_CURRENCY_VALUE) And Convert.ToInt32(mobjUtilityEMS.GetMarketId(Me.cboURPMarket.Text)) <= Convert.ToInt32(Constants.General.MKT_ITP_VALUE) Then
            Me.cboURPProduct.Enabled = False
        Else
            Me.cboURPProduct.Enabled = True
        End If

        ' Edit mode fixes the record's key whatever was chosen above: user, exchange, market and
        ' product are locked and Find user is disabled, so only the flags stay editable.
        Me.cboURPExchange.Enabled = False
        Me.cboURPMarket.Enabled = False
        Me.cboURPProduct.Enabled = False
        Me.txtUSLOGINID.Enabled = False
        Me.txtUSBackOfficeId.Enabled = False
        Me.btnFindUser.Enabled = False

    End Sub
    ''' <summary>
    ''' Selects a product by name. pstrValue is compared exactly with the Product entries, so
    ''' IntraDay selects IntraDay, while a number such as 2, an unknown name, Nothing, a blank or 0
    ''' all end on ALL.
    ''' </summary>
    Public Sub SetProductId(ByRef pcboProduct As ComboBox, ByVal pstrValue As String)
        Dim strProduct As String = Product(0) ' Default to be set at the END! 
        Try
            If (pstrValue Is Nothing) OrElse (pstrValue.Trim().Length = 0) OrElse (pstrValue.Trim() = "0") Then
                'Set Default and exit from the function
                pcboProduct.Text = strProduct
                Return
            End If

            Dim i As Integer
            For i = 0 To Product.Length - 1
                If pstrValue = Product(i).ToString() Then
                    strProduct = Product(i)
                    Exit For
                End If
            Next i
        Catch exputManagement As Exception
        Finally
            ' The Finally also runs after the early Return and after a caught error, so the combo
            ' text is set on every path.
            pcboProduct.Text = strProduct     ' Will be at ALL, if pstrValue was not found
        End Try
    End Sub
    ''' <summary>
    ''' Copies the controls into the first data row of the template record from MakeDataString,
    ''' using the same prefix-stripped names. Key combos showing ALL or nothing are skipped, which
    ''' leaves their field empty.
    ''' </summary>
    Private Sub FillValuesFromControls()
        Dim mobjControl As Windows.Forms.Control
        For Each mobjControl In Me.Controls
            If mobjControl.GetType().ToString = Constants.General.TYPE_TEXT_BOX Then
                If mobjControl.Name.ToString() = "txtUSBackOfficeId" Then
                    mobjRecordHelper.setFieldByName(Constants.General.ROW_DATA_START, mobjControl.Name.ToString().Substring(3), mobjControl.Text.Trim)
                End If
            End If
            If mobjControl.GetType().ToString = Constants.General.TYPE_COMBO_BOX Then
                If mobjControl.Name.ToString() = "cboURPProduct" Then
                    If Me.cboURPProduct.Text.Trim <> "ALL" Then
                        If Me.cboURPProduct.Text.Trim <> "" Then
                            ' Array.IndexOf gives the position in Product. With ALL excluded
                            ' above, a listed entry can only write 1 or 2.
                            mobjRecordHelper.setFieldByName(Constants.General.ROW_DATA_START, mobjControl.Name.ToString().Substring(3), CStr(Array.IndexOf(Me.Product, Me.cboURPProduct.Text.Trim)))
                        End If
                    End If
                End If
                If mobjControl.Name.ToString() = "cboURPExchange" Then
                    If Me.cboURPExchange.Text.Trim <> "ALL" Then
                        If Me.cboURPExchange.Text.Trim <> "" Then
                            ' Exchange and market are stored as ids looked up by the EMS utility,
                            ' not as the combo text.
                            mobjRecordHelper.setFieldByName(Constants.General.ROW_DATA_START, mobjControl.Name.ToString().Substring(3), mobjUtilityEMS.GetExchangeId(Me.cboURPExchange))
                        End If
                    End If
                End If
                If mobjControl.Name.ToString() = "cboURPMarket" Then
                    If Me.cboURPMarket.Text.Trim <> "ALL" Then
                        If Me.cboURPMarket.Text.Trim <> "" Then
                            mobjRecordHelper.setFieldByName(Constants.General.ROW_DATA_START, mobjControl.Name.ToString().Substring(3), mobjUtilityEMS.GetMarketId(Me.cboURPMarket))
                        End If
                    End If
                End If
            End If
        Next
        ' The flags go last, as one number under the bit value field built by
        ' GetPermissionFromControls.
        mobjRecordHelper.setFieldByName(Constants.General.ROW_DATA_START, Constants.RiskPreferences.f_Bitvalue, GetPermissionFromControls(Me.grpRPFlags.Controls))
    End Sub
    ''' <summary>
    ''' Reverses GetPermissionFromControls. Every check box in the collection is cleared, then each
    ''' one is checked when its Tag bit is set in the stored number; for example 9 checks the boxes
    ''' tagged 1 and 8, chkMargin1 and chkMTM2. The Tags must already hold their values from
    ''' SetPermissionsTagValues.
    ''' </summary>
    Private Sub SetPermissionsControls(ByRef pobjControls As Windows.Forms.Control.ControlCollection, ByVal pstrPermission As String)

        For Each mobjControl As Windows.Forms.Control In pobjControls
            If mobjControl.GetType().ToString = Constants.General.TYPE_CHECK_BOX Then
                CType(mobjControl, System.Windows.Forms.CheckBox).Checked = False
            End If
        Next
        Try
            ' An empty value leaves all boxes cleared. A value that CLng cannot read throws, is
            ' logged, and stops the loop.
            If pstrPermission <> "" Then
                For Each mobjControl As Windows.Forms.Control In pobjControls
                    If mobjControl.GetType().ToString = Constants.General.TYPE_CHECK_BOX Then

                        If (CLng(pstrPermission) And CLng(mobjControl.Tag)) <> 0 Then
                            ' Checking a box fires its CheckedChanged handler, so a stored
                            ' Margin9, MTM9, Margin8, MTM8, Margin6 or MTM6 bit also checks and
                            ' locks its dependent boxes.
                            CType(mobjControl, System.Windows.Forms.CheckBox).Checked = True
                        End If
                    End If
                Next
            End If
        Catch ex As Exception
            Logger.WriteLog("Error in SetPermissionsControls : " & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Packs the checked boxes of the collection into one number by adding their Tags. The Tags are
    ''' distinct powers of two, so the sum equals their bitwise OR; chkMargin1 and chkMTM2 give 1 +
    ''' 8 = 9. With nothing checked it returns "0". Only direct children are read, and an error is
    ''' logged and returns what was summed so far.
    ''' </summary>
    Private Shared Function GetPermissionFromControls(ByRef pobjControls As Windows.Forms.Control.ControlCollection) As String
        Dim lngPermission As Long = 0
        Try
            For Each mobjControl As Windows.Forms.Control In pobjControls
                If mobjControl.GetType().ToString = Constants.General.TYPE_CHECK_BOX Then
                    If CType(mobjControl, System.Windows.Forms.CheckBox).Checked Then
                        lngPermission += CLng(mobjControl.Tag)
                    End If
                End If           ' If CheckBox
            Next
        Catch ex As Exception
            Logger.WriteLog("Error in GetPermissionFromControls : " & ex.Message)
        End Try
        Return lngPermission.ToString()
    End Function

    Private Sub SetPermissionsTagValues()
        ' Gives each flag box its bit: Margin n gets 2^(2n-2) and MTM n gets 2^(2n-1). The 18
        ' boxes use bits 0 to 17, and all of them checked sum to 262143. Load calls this before
        ' any flag is packed or unpacked.
        Me.chkMargin1.Tag = 1 : Me.chkMTM1.Tag = 2 : Me.chkMargin2.Tag = 4 : Me.chkMTM2.Tag = 8 : Me.chkMargin3.Tag = 16 : Me.chkMTM3.Tag = 32 : Me.chkMargin4.Tag = 64 : Me.chkMTM4.Tag = 128 : Me.chkMargin5.Tag = 256 : Me.chkMTM5.Tag = 512 : Me.chkMargin6.Tag = 1024 : Me.chkMTM6.Tag = 2048 : Me.chkMargin7.Tag = 4096 : Me.chkMTM7.Tag = 8192 : Me.chkMargin8.Tag = 16384 : Me.chkMTM8.Tag = 32768 : Me.chkMargin9.Tag = 65536
        Me.chkMTM9.Tag = 131072
    End Sub
    Private Shared Sub SetLimitsPercentage(ByRef pobjControls As Windows.Forms.Control.ControlCollection, ByVal pintPermission As Integer)
        For Each mobjControl As Windows.Forms.Control In pobjControls
            If mobjControl.GetType().ToString = Constants.General.TYPE_CHECK_BOX Then
                CType(mobjControl, System.Windows.Forms.CheckBox).Checked = False
            End If
        Next
        For Each mobjControl As Windows.Forms.Control In pobjControls
            If mobjControl.GetType().ToString = Constants.General.TYPE_CHECK_BOX Then
                If (pintPermission And CInt(mobjControl.Tag)) <> 0 Then
                    CType(mobjControl, System.Windows.Forms.CheckBox).Checked = True
                End If
            End If
        Next
    End Sub
    Private Shared Function GetCheckedLimitsPercentage(ByRef pobjControls As Windows.Forms.Control.ControlCollection) As Integer
        Dim intLimitValue As Integer = 0
        For Each mobjControl As Windows.Forms.Control In pobjControls
            If mobjControl.GetType().ToString = Constants.General.TYPE_CHECK_BOX Then
                If CType(mobjControl, System.Windows.Forms.CheckBox).Checked Then
                    intLimitValue += (mobjControl.Tag)
                End If
            End If
        Next
        If intLimitValue = 0 Then
            Return 0
        End If
        Return (intLimitValue)
    End Function
    Public Property Id() As Long
        Get
            Return mlngId
        End Get
        Set(ByVal Value As Long)
            mlngId = Value
        End Set
    End Property

    ''' <summary>
    ''' Builds an empty record: a fixed prefix, a row of column names, and a data row with one empty
    ''' value per column, the rows joined by ~. The columns are every top-level combo plus the back
    ''' office text box, named without their prefix, then the bit value field. With four such
    ''' controls the data row is five bars.
    ''' </summary>
    Private Function MakeDataString() As String
        Dim strcontrolrow As String = ""
        Dim strMakestockrow As String = ""
        For Each mobjControl As Windows.Forms.Control In Me.Controls
            If (mobjControl.GetType().ToString = Constants.General.TYPE_COMBO_BOX) Or _
            (mobjControl.GetType().ToString = Constants.General.TYPE_TEXT_BOX And mobjControl.Name.ToString() = "txtUSBackOfficeId") Then

                strcontrolrow = strcontrolrow & mobjControl.Name.ToString().Substring(3) & "|"
                strMakestockrow = strMakestockrow & "|"
            End If
        Next
        strcontrolrow = strcontrolrow & Constants.RiskPreferences.f_Bitvalue & "|"
        strMakestockrow = strMakestockrow & "|"
        Return "0||~1|~" & strcontrolrow & "~" & strMakestockrow
    End Function
  
    Private Sub FillFromUserControl()
        If mobjUtilityEMS.GetMarketId(Me.cboURPMarket.Text) > Constants.General.MKT_EQUITY_VALUE AndAlso Array.IndexOf(Me.Product, Me.cboURPProduct.Text) > 0 Then
            Exit Sub
        End If
        If mobjUtilityEMS.GetMarketId(Me.cboURPMarket.Text) > Constants.General.MKT_EQUITY_VALUE AndAlso Array.IndexOf(Me.Product, Me.cboURPProduct.Text) = 0 Then
            Exit Sub
        End If
    End Sub
#End Region

#Region " ---- Edit ---- "
    ''' <summary>
    ''' Prepares the control for an edit or an add. Outside add mode it asks the pre-edit servlet
    ''' for the record whose f_Id is Id, loads the reply into mobjRecordHelper, and fills the key
    ''' fields and then the flags. In add mode with a list host, it copies that host's login and
    ''' back office id when both are present, and enables Find user.
    ''' </summary>
    Public Sub PreEditUserRiskPreferences()

        Dim pastrValueColumn(3), pastrValueColumnParameter(3) As String
        Dim pstrValueStockRow As String = ""
        ' Clears the previous record first, disabled controls included, so a failed fetch leaves a
        ' blank form.
        ResetControls(Me.Controls, True)
        If mlngId <> Constants.General.ADD_MODE Then
            pastrValueColumnParameter(0) = Constants.RiskPreferences.f_Id
            pastrValueColumn(0) = Id
            Try
                pstrValueStockRow = mobjGetDataFromServer.GetDataFromServer(Constants.RiskPreferences.SERVLET_NAME_PREEDIT_RISKPREFERENCES, pastrValueColumnParameter, pastrValueColumn, False, Nothing)
            Catch exp As Exception
                ' On a server error the message is shown and the reset form stays, with no record
                ' loaded.
                MyMessage.Show(exp.Message, "", Me.Text, CustomDialogIcons.Information)
                Exit Sub
            End Try
            mobjRecordHelper = New RecordSplitter.RecordHelper(pstrValueStockRow)
            FillControlsWithValues()
            ' The flags are set after the key fields. The market selection made there has already
            ' enabled or disabled boxes 5 to 7, which does not stop a stored bit from checking
            ' them.
            SetPermissionsControls(Me.grpRPFlags.Controls, mobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, Constants.RiskPreferences.f_Bitvalue))
        ElseIf Not mobjListRiskPreferences Is Nothing Then

            If Not mobjListRiskPreferences.LoginId Is Nothing And Not mobjListRiskPreferences.BackofficeId Is Nothing Then
                ' mblnLoaded is turned off so that writing one user box does not make its
                ' TextChanged handler blank the other.
                mblnLoaded = False
                Me.txtUSLOGINID.Text = mobjListRiskPreferences.LoginId
                Me.txtUSBackOfficeId.Text = mobjListRiskPreferences.BackofficeId
                mblnLoaded = True
            End If
            Me.btnFindUser.Enabled = True
        End If

    End Sub
#End Region

#Region "Submit button clicked Start Here --"
    ''' <summary>
    ''' Validates, builds the record and sends it. The checks run in order and the first failure
    ''' shows a message and stops: both user boxes filled, each key combo selected, a specific
    ''' exchange for a specific market, a specific market for a specific product, and at least one
    ''' flag.
    ''' </summary>
    Private Sub btnSubmit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSubmit.Click

        Dim intMECount As Integer = 0

        ' Both boxes are needed. Typing in either box clears the other, so a complete user has to
        ' come from the search or from the list host.
        If Me.txtUSLOGINID.Text.Trim() = "" OrElse Me.txtUSBackOfficeId.Text.Trim() = "" Then
            MyMessage.Show("Enter User details", "", CStr(Me.mobjGetControlParent.Text), CustomDialogIcons.Exclamation)
            Exit Sub
        End If
        If Me.cboURPExchange.SelectedIndex = -1 Then
            MyMessage.Show("Please Select Exchange", "User Risk Preferences", Me.Text, CustomDialogIcons.Information)
            Me.cboURPExchange.Focus()
            Exit Sub
        End If
        If Me.cboURPMarket.SelectedIndex = -1 Then
            MyMessage.Show("Please Select Market", "User Risk Preferences", Me.Text, CustomDialogIcons.Information)
            Me.cboURPMarket.Focus()
            Exit Sub
        End If
        If Me.cboURPProduct.SelectedIndex = -1 Then
            MyMessage.Show("Please Select Product", "User Risk Preferences", Me.Text, CustomDialogIcons.Information)
            Me.cboURPProduct.Focus()
            Exit Sub
        End If

        ' Index 0 does not count as a specific choice here; for example, market index 2 with
        ' exchange index 0 is refused.
        If Me.cboURPMarket.SelectedIndex > 0 AndAlso Me.cboURPExchange.SelectedIndex <= 0 Then
            MyMessage.Show("Please select specific value for Exchange for Market Selected", "User Risk Preferences", Me.mobjGetControlParent.Text, CustomDialogIcons.Information)
            Me.cboURPMarket.Focus()
            Exit Sub
        End If
        If Me.cboURPProduct.SelectedIndex > 0 AndAlso Me.cboURPMarket.SelectedIndex <= 0 Then
            MyMessage.Show("Please select specific value for Market for Product Selected", "User Risk Preferences", Me.mobjGetControlParent.Text, CustomDialogIcons.Information)
            Me.cboURPMarket.Focus()
            Exit Sub
        End If
        ' End custom editing validation for Market/Exchange/Product/Permissions
        For Each mobjControl As Windows.Forms.Control In Me.grpRPFlags.Controls
            ' Every check box in the flag group is cast to cmpCheckbox and counted when checked.
            ' Boxes that are disabled but checked count too.
            If mobjControl.GetType().ToString = Constants.General.TYPE_CHECK_BOX Then
                If CType(mobjControl, GUI.cmpCheckbox).Checked Then
                    intMECount += 1
                End If
            End If
        Next
        If intMECount = 0 Then
            MyMessage.Show("Please set atleast one Risk Parameter", "", Me.mobjGetControlParent.Text, CustomDialogIcons.Exclamation)
            Exit Sub
        End If

        Dim pastrValueStockRow, pstrReturnValue As String
        Dim pastrValueColumn(), pastrValueColumnParameter(), pastrMessageArr() As String
        ' The record is rebuilt from the empty template on every submit, so only what the controls
        ' write back is sent.
        mobjRecordHelper = New RecordSplitter.RecordHelper(MakeDataString())
        FillValuesFromControls()
        ' Column names and values are sent as two parallel arrays, read from the name row and the
        ' first data row.
        pastrValueColumnParameter = mobjRecordHelper.getRecord(Constants.General.ROW_COLUMN_NAME)
        pastrValueColumn = mobjRecordHelper.getRecord(Constants.General.ROW_DATA_START)
        ReDim Preserve pastrValueColumnParameter(pastrValueColumnParameter.Length + 2)
        ReDim Preserve pastrValueColumn(pastrValueColumn.Length + 2)
        Try
            ' ADD_MODE selects the add servlet. Any other Id goes to the edit servlet with f_Id
            ' set to that Id.
            If mlngId = Constants.General.ADD_MODE Then

                pstrReturnValue = mobjGetDataFromServer.GetDataFromServer(Constants.RiskPreferences.SERVLET_NAME_ADD_RISKPREFERENCES, pastrValueColumnParameter, pastrValueColumn, False, Nothing)
            Else
                pastrValueColumnParameter(pastrValueColumnParameter.Length - 4) = Constants.RiskPreferences.f_Id : pastrValueColumn(pastrValueColumnParameter.Length - 4) = Id
                pstrReturnValue = mobjGetDataFromServer.GetDataFromServer(Constants.RiskPreferences.SERVLET_NAME_EDIT_RISKPREFERENCES, pastrValueColumnParameter, pastrValueColumn, False, Nothing)
            End If

        Catch exp As Exception
            MyMessage.Show(exp.Message, "", Me.mobjGetControlParent.Text, CustomDialogIcons.Exclamation)
            Exit Sub
        End Try
        ' The reply is split on |. The first part is compared with the success flag and, on
        ' failure, the second part is the message shown.
        pastrMessageArr = pstrReturnValue.Split("|"c)
        If pastrMessageArr(0) <> Constants.General.SUCCESS_FLAG Then
            MyMessage.Show(pastrMessageArr(1).ToString(), "", Me.mobjGetControlParent.Text, CustomDialogIcons.Exclamation)
            If Not mobjListRiskPreferences Is Nothing Then
                ' A failure tells the list host not to refresh.
                mobjListRiskPreferences.DoRefresh = False
            End If
        Else
            If mlngId = Constants.General.ADD_MODE Then
                MyMessage.Show("Successfully Added", "", Me.mobjGetControlParent.Text, CustomDialogIcons.Information)
            Else
                MyMessage.Show("Successfully Updated", "", Me.mobjGetControlParent.Text, CustomDialogIcons.Information)
            End If
            ' On success the form is cleared. The control then returns either to the calling form,
            ' which is shown again with the list marked for refresh, or, with no calling form,
            ' hides itself inside the list host and reloads the host's data.
            ResetControls(Me.Controls, True)
            If Not mobjCallingForm Is Nothing Then
                Me.mobjGetControlParent.Close()
                If mobjCallingForm.GetType.BaseType.FullName = Constants.General.TYPE_FORM Then
                    mobjCallingForm.Visible = True
                    mobjListRiskPreferences.DoRefresh = True
                End If
            Else
                If Not mobjListRiskPreferences Is Nothing Then
                    mobjListRiskPreferences.ShowRiskPreferences = False
                    mobjListRiskPreferences.GetData()
                End If
            End If

        End If
    End Sub

#End Region

#Region "Product on index change"

    Private Sub cboRPProduct_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboURPProduct.SelectedIndexChanged

    End Sub
#End Region

#Region "Exchange on index change"
  
#End Region


#Region "User Cancel button from the Risk Preferences Control Logic goes Here --"
    ''' <summary>
    ''' Clears the form and leaves the same way a successful submit does, but without asking the
    ''' list to refresh or reload.
    ''' </summary>
    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        ResetControls(Me.Controls, True)
        If Not mobjCallingForm Is Nothing Then
            Me.mobjGetControlParent.Close()
            If mobjCallingForm.GetType.BaseType.FullName = Constants.General.TYPE_FORM Then
                mobjCallingForm.Visible = True
            End If
        Else
            If Not mobjListRiskPreferences Is Nothing Then
                mobjListRiskPreferences.ShowRiskPreferences = False
            End If
        End If
    End Sub
#End Region

#Region "--  Open ScriptSearch Window on Changing the Market To  ENtity -- "
   

    Private Sub btnFindSymbol_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim strExchangeId As String
        ' Only the equity market text opens a script search here. A missing exchange id is sent as
        ' 0.
        If Me.cboURPMarket.Text.Trim = Constants.General.SGT_EQUITY Then
            strExchangeId = mobjUtilityEMS.GetExchangeId(Me.cboURPExchange.Text)
            If strExchangeId Is Nothing OrElse strExchangeId.Trim().Length = 0 Then
                strExchangeId = "0"
            End If

            ScriptSearch(CInt(strExchangeId), CInt(Constants.General.MKT_EQUITY_VALUE))
        Else
            MyMessage.Show(" Please select a proper combination of exchange, market  and segment . ", "", Me.Text, CustomDialogIcons.Information)
        End If
    End Sub
#End Region

#Region "Open Script Search window Is There to choose the Entity whose Exchange ,Market and Segment RiskPreferences must be applied. --"

 
    Private Sub btnSelectContract_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)


        Try
            Dim pintExchangeId, pintMarketId As Integer

            pintExchangeId = CInt(mobjUtilityEMS.GetExchangeId(Me.cboURPExchange.Text))
            pintMarketId = CInt(mobjUtilityEMS.GetMarketId(Me.cboURPMarket.Text))
            ' A non-equity script search needs a non-zero exchange id and market id; the equity
            ' market is refused here. The Finally resets the host cursor on every path.
            If pintExchangeId <> 0 AndAlso pintMarketId <> 0 AndAlso pintMarketId <> Constants.General.MKT_EQUITY_VALUE Then
                ScriptSearch(pintExchangeId, pintMarketId)
            Else
                MyMessage.Show(" Please select proper exchange market combination .", "", Me.Text, CustomDialogIcons.Information)
                Return
            End If

        Catch exp As Exception
            Me.mobjGetControlParent.Cursor = Cursors.Default
            MyMessage.Show(exp.Message, "", mobjGetControlParent.Text, CustomDialogIcons.Exclamation)
        Finally
            Me.mobjGetControlParent.Cursor = System.Windows.Forms.Cursors.Default
        End Try

    End Sub
#Region "Look up call from the searchForm to controlMe "

    Private Sub ScriptSearch(ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer)

        Try
            Dim Symbol, strSegment As String
            If pintMarketId <> Constants.General.MKT_EQUITY_VALUE Then
            Else

            End If
        Catch exp As Exception
            Me.mobjGetControlParent.Parent.Cursor = Cursors.Default
            MyMessage.Show(exp.Message, "", mobjGetControlParent.Text, CustomDialogIcons.Exclamation)
        Finally
            Me.mobjGetControlParent.Parent.Cursor = Cursors.Default
        End Try
    End Sub
#End Region

#Region "-- Receives the Selected Entity  for  from Search window  --"
    Private Sub ReceiveSelectedScript(ByVal sender As Object, ByVal e As ISearchEventArgs)
        Try
            Dim pColl As ScriptCollection
            Dim pScript As IScript
            If Not e Is Nothing AndAlso Not e.Script Is Nothing Then
                pColl = e.Script
                If pColl.Count > 0 Then
                    pScript = pColl.Item(0)

                    If pScript.MarketId >= Constants.General.MKT_DERIVATIVE_VALUE Then

                    Else

                    End If
                End If
            End If
        Catch exp As Exception
            Me.mobjGetControlParent.Cursor = Cursors.Default
            MyMessage.Show(exp.Message, "", Me.Text, CustomDialogIcons.Exclamation)
        Finally
            If Not sender Is Nothing Then
                sender.Hide()
            End If
            If Not mobjGetControlParent Is Nothing Then
                mobjGetControlParent.Visible = True
            End If
            Me.mobjGetControlParent.Cursor = System.Windows.Forms.Cursors.Default
            RemoveHandler Me.mobjSearchedScriptSearchForm.SelectionFinished, AddressOf ReceiveSelectedScript
            Me.mobjSearchedScriptSearchForm = Nothing
        End Try
    End Sub
#End Region

#Region "User searches for the  user Logic is written here "
    Private Sub cmdFindUser_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindUser.Click


        ' A disposed search form is replaced and its SelectionFinished handler is wired again,
        ' because the handler added in InitializeComponent_Custom belongs to the old instance.
        If mobjFrmUserSearch.IsDisposed Then
            mobjFrmUserSearch = New frmUserSearch
            AddHandler mobjFrmUserSearch.SelectionFinished, AddressOf ReceiveSelectedUser
        End If
        mobjFrmUserSearch.MultiSelect = False
        mobjFrmUserSearch.Clear()
        ' The host stays hidden while the modal search is open; ReceiveSelectedUser shows it
        ' again.
        mobjGetControlParent.Visible = False
        mobjFrmUserSearch.ShowDialog()
    End Sub
#End Region

#Region "Receive Selected  User From the Search Form "
    ''' <summary>
    ''' Fills the user boxes from the first selected user. The VB Collection is 1-based, so
    ''' colUsers(1) is the first item. The search form is hidden and the host shown again even when
    ''' nothing was selected.
    ''' </summary>
    Public Sub ReceiveSelectedUser(ByVal sender As Object, ByVal e As UserSearchEventArgs)
        Dim colUsers As Collection
        Dim objUser As Search.SearchedUser
        If Not e Is Nothing AndAlso Not e.Users Is Nothing Then
            colUsers = e.Users
            If colUsers.Count > 0 Then
                'Get the user object from the collection.
                objUser = CType(colUsers(1), Search.SearchedUser)
                ' Guards the three writes so that the TextChanged handlers keep the other box and
                ' the id.
                mblnFillingFromSearch = True
                Me.txtUSLOGINID.Text = objUser.LoginId
                Me.txtUSBackOfficeId.Text = objUser.BackOfficeId
                Me.txtURPUSID.Text = objUser.Id
                mblnFillingFromSearch = False
            End If
        End If

        If Not sender Is Nothing Then
            sender.Hide()
        End If
        If Not mobjGetControlParent Is Nothing Then
            mobjGetControlParent.Visible = True
        End If
    End Sub
#End Region

#Region " Profile Search event handlers"
    ''' <summary>
    ''' Opens the profile search modeless, as an MDI child of the host's MDI parent when this
    ''' control is marked as one, and hides the host until ReceiveSelectedProfile shows it again.
    ''' </summary>
    Private Sub btnProfileSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        mobjFrmProfileSearch.MultiSelect = False
        mobjFrmProfileSearch.Clear()
        If mblnMDIChild Then
            mobjFrmProfileSearch.MdiParent = mobjGetControlParent.MdiParent
        End If
        mobjGetControlParent.Visible = False
        mobjFrmProfileSearch.Show()
    End Sub

    ' RECEIVE Selected PROFILE FROM THE SEARCH FORM HERE
    Private Sub ReceiveSelectedProfile(ByVal sender As Object, ByVal e As ProfileSearchEventArgs)
        Dim colProfiles As Collection
        Dim objProfile As SearchedProfile
        If Not e Is Nothing AndAlso Not e.Profiles Is Nothing Then
            colProfiles = e.Profiles
            If colProfiles.Count > 0 Then
                'Get the Profile object from the collection.
                objProfile = CType(colProfiles(1), SearchedProfile)
                mblnFillingFromSearch = True
                mblnFillingFromSearch = False
            End If
        End If

        ' The search form is hidden and the host shown again whether or not a profile came back.
        If Not sender Is Nothing Then
            sender.Hide()
        End If
        If Not mobjGetControlParent Is Nothing Then
            mobjGetControlParent.Visible = True
        End If
    End Sub
#End Region

#Region "Text Box Change "
    Private Sub txtUSBackOfficeID_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtUSBackOfficeId.TextChanged
        'This code needs to be present so that if the user changes the User Name, we
        'need to re-check the User Name when we hit the Submit button.
        If Not mblnFillingFromSearch And mblnLoaded Then
            ' The flag blocks the login handler, which would otherwise treat this clear as a user
            ' edit. Typing in the back office box clears the login and the id, and the login
            ' handler then does nothing.
            mblnFillingFromSearch = True
            txtUSLOGINID.Text = ""
            txtURPUSID.Text = ""
            mblnFillingFromSearch = False
        End If
    End Sub
    Private Sub txtUSLOGINID_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtUSLOGINID.TextChanged
        'This code needs to be present so that if the user changes the User Name, we
        'need to re-check the User Name when we hit the Submit button.
        If Not mblnFillingFromSearch And mblnLoaded Then
            ' Mirrors the back office handler. The guard stops the two handlers from clearing each
            ' other in turn.
            mblnFillingFromSearch = True
            txtUSBackOfficeId.Text = ""
            txtURPUSID.Text = ""
            mblnFillingFromSearch = False
        End If
    End Sub

    Private Sub EnableDisableControls(ByVal pblnEnable As Boolean)
        txtUSLOGINID.Enabled = pblnEnable
        Me.txtUSBackOfficeId.Enabled = pblnEnable
        btnFindUser.Enabled = pblnEnable
        Me.lblLoginId.Enabled = pblnEnable
        Me.lblUSID.Enabled = pblnEnable
    End Sub

#End Region

#Region " Utility functions "

    ''' <summary>
    ''' Resets selections, not text. In the given collection, each enabled control, or every control
    ''' when pValue is True, is reset: check boxes are cleared and enabled, combos lose their
    ''' selection and are enabled, and text boxes are enabled with their text kept. Group boxes are
    ''' recursed without pValue, so disabled controls inside a group keep their state.
    ''' </summary>
    Private Sub ResetControls(ByRef pobjControls As Windows.Forms.Control.ControlCollection, Optional ByVal pValue As Boolean = False)
        For Each mobjControl As Windows.Forms.Control In pobjControls

            If mobjControl.Enabled Or pValue Then
                If mobjControl.GetType().ToString = Constants.General.TYPE_CHECK_BOX Then
                    CType(mobjControl, System.Windows.Forms.CheckBox).Checked = False
                    CType(mobjControl, System.Windows.Forms.CheckBox).Enabled = True
                End If
                If mobjControl.GetType().ToString = Constants.General.TYPE_COMBO_BOX Then
                    ' When a selection existed, setting SelectedIndex to -1 fires the combo's
                    ' SelectedIndexChanged, so the exchange and market handlers can run during a
                    ' reset.
                    CType(mobjControl, System.Windows.Forms.ComboBox).SelectedIndex = -1
                    CType(mobjControl, System.Windows.Forms.ComboBox).Enabled = True
                End If
                If mobjControl.GetType().ToString = Constants.General.TYPE_GROUP_BOX Then
                    ResetControls(mobjControl.Controls)
                End If

                If mobjControl.GetType().ToString = Constants.General.TYPE_TEXT_BOX Then
                    CType(mobjControl, System.Windows.Forms.TextBox).Enabled = True
                End If
            End If
        Next
    End Sub

    Private Shared Sub SetUserProfile(ByRef pcboLevel As cmpCombobox, ByVal pLevel As String)
        If pLevel = 1 Then
            pcboLevel.Text = "USER"
        ElseIf pLevel = 2 Then
            pcboLevel.Text = "PROFILE"
        End If
    End Sub
    Private Shared Function getUserProfile(ByRef pcboLevel As cmpCombobox) As String
        Dim strLevel As String = ""
        If pcboLevel.Text = "USER" Then
            strLevel = CStr(1)
        ElseIf pcboLevel.Text = "PROFILE" Then
            strLevel = CStr(2)
        End If
        Return strLevel
    End Function
    ''' <summary>
    ''' Adds the Product entries in order, skipping any already present so that repeated calls add
    ''' no duplicates, then selects ALL. The combo index matches the Product index only while the
    ''' combo holds nothing else, and the stored product field relies on that.
    ''' </summary>
    Private Sub FillProductCombo()
        For kArray As Integer = 0 To Me.Product.Length - 1
            If Not Me.cboURPProduct.Items.Contains(Me.Product(kArray)) Then
                Me.cboURPProduct.Items.Add(Me.Product(kArray))
            End If
        Next
        Me.cboURPProduct.SelectedIndex = 0
    End Sub
#End Region

#Region " --- Utitlty Functions & Member Variables --- "


    Private Sub InitializeEMS()
        ' With no EMS utility nothing is filled, mblnLoaded is left as it was, and no key mapping
        ' is done.
        If Not mobjUtilityEMS Is Nothing Then
            mobjUtilityEMS.FillExchangeCombo(Me.cboURPExchange, True)
            mobjUtilityEMS.FillMarketCombo(Me.cboURPMarket, True)

            If Not mobjUtilityEMS.IsValidExchange(Constants.General.EX_ZALVITRO_VALUE) AndAlso Not mobjUtilityEMS.IsValidExchange(Constants.General.EX_NSE_VALUE) AndAlso Not mobjUtilityEMS.IsValidExchange(mobjUtilityEMS.GetExchangeId(Constants.General.EX_USE)) Then

            End If
            If Not mobjUtilityEMS.IsValidExchange(Constants.General.EX_MCX_VALUE) AndAlso Not mobjUtilityEMS.IsValidExchange(Constants.General.EX_NCDEX_VALUE) AndAlso Not mobjUtilityEMS.IsValidExchange(Constants.General.EX_NMCE_VALUE) Then

            End If


            mblnLoaded = True
            UtilityKeyEvents.MapSpecialKeyPressEvent(Controls)
        End If
    End Sub


#End Region

#Region "--- RiskPreferences Control's Load and Parent Changed events goes Here --"
    Private Sub RiskPreferences_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The reset runs before the shared utilities are fetched.
        ResetControls(Me.Controls, True)
        ' In the designer the singletons and the server are skipped. The rest of Load still runs,
        ' and its errors are swallowed by the empty Catch.
        If Not IsInDesignerMode Then
            mobjUtilityEMS = UtilitiesHelper.UtilityEMS.GetInstance()
            mobjUtilityScript = UtilitiesHelper.UtilityScript.GetInstance()
            mobjGetDataFromServer = DataForStocks.GetDataForStocks.GetInstance
            InitializeEMS()
        End If
        Try
            ' Tags are assigned here, so packing and unpacking the flags only give meaningful
            ' numbers after Load.
            SetPermissionsTagValues()
            ' Right after the reset no exchange is selected, so market and product start on their
            ' first entry and are locked. With a specific exchange selected they start enabled.
            If Me.cboURPExchange.SelectedIndex <= 0 Then
                Me.cboURPMarket.SelectedIndex = 0
                Me.cboURPProduct.SelectedIndex = 0
                Me.cboURPMarket.Enabled = False
                Me.cboURPProduct.Enabled = False
            Else
                Me.cboURPMarket.SelectedIndex = 0
                Me.cboURPProduct.SelectedIndex = 0
                Me.cboURPMarket.Enabled = True
                Me.cboURPProduct.Enabled = True
            End If
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' The flags' box lies over the labels' panel. Under Mono the panel's window, made again
    ''' whenever its host changes its border, is stacked over the box whatever the order of the
    ''' controls, and hides the check boxes: once it is made, the box is stacked on top again, through
    ''' a change of its place among the controls, which alone makes Mono stack them anew.
    ''' </summary>
    Private Sub pnlRiskPreferences_HandleCreated(ByVal sender As Object, ByVal e As System.EventArgs) Handles pnlRiskPreferences.HandleCreated
        ' BeginInvoke queues the restack on the control's message loop, so it runs after
        ' HandleCreated returns rather than during it.
        BeginInvoke(New MethodInvoker(AddressOf StackFlagsOnTop))
    End Sub

    Private Sub StackFlagsOnTop()
        ' Sending the box back first makes sure that bringing it to the front changes its place,
        ' even when it was already in front.
        grpRPFlags.SendToBack()
        grpRPFlags.BringToFront()
    End Sub
    ''' <summary>
    ''' Claims the new host form's Enter and Escape buttons for this control's submit and cancel
    ''' buttons when the form has none and the matching Use flag is True. When the form already uses
    ''' this control's button and the flag is False, the button is released. A button set by other
    ''' code is left untouched.
    ''' </summary>
    Protected Overrides Sub OnParentChanged(ByVal e As System.EventArgs)
        If Not Me.ParentForm Is Nothing Then

            If Me.ParentForm.AcceptButton Is Nothing Then
                If mblnUseAcceptButton Then
                    Me.ParentForm.AcceptButton = Me.btnSubmit
                End If
            ElseIf CType(Me.ParentForm.AcceptButton, System.Windows.Forms.Button).Handle.ToInt32() = Me.btnSubmit.Handle.ToInt32() Then
                If Not mblnUseAcceptButton Then
                    Me.ParentForm.AcceptButton = Nothing
                End If
            End If

            If Me.ParentForm.CancelButton Is Nothing Then
                If mblnUseCancelButton Then
                    Me.ParentForm.CancelButton = Me.cmdCancel
                End If
            ElseIf CType(Me.ParentForm.CancelButton, System.Windows.Forms.Button).Handle.ToInt32() = Me.cmdCancel.Handle.ToInt32() Then
                If Not mblnUseCancelButton Then
                    Me.ParentForm.CancelButton = Nothing
                End If
            End If
        End If

        ' The base call raises ParentChanged after the buttons are settled.
        MyBase.OnParentChanged(e)
    End Sub
#End Region

    Private Sub cboRPExchange_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles cboURPExchange.SelectedIndexChanged
        ' A new exchange passes both combos to the EMS utility's OnExchangesChanged, then clears
        ' the product. With an exchange selected, the first market is chosen, which runs the
        ' market handler when the index changes and sets the product again.
        mobjUtilityEMS.OnExchangesChanged(Me.cboURPExchange, Me.cboURPMarket, Nothing, True, Nothing, True)

        Me.cboURPProduct.Text = ""
        Me.cboURPProduct.SelectedIndex = -1
        Me.cboURPProduct.Enabled = True
        If Me.cboURPExchange.SelectedIndex >= 0 Then
            Me.cboURPMarket.SelectedIndex = 0
            Me.cboURPMarket.Enabled = True
        End If
    End Sub


    Private Sub cboRPMarket_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboURPMarket.SelectedIndexChanged
        ' No market or the first entry sets the product to its first entry and locks it; a
        ' specific market unlocks it. The later checks can override this choice.
        If Me.cboURPMarket.SelectedIndex <= 0 Then
            Me.cboURPProduct.SelectedIndex = 0
            Me.cboURPProduct.Enabled = False

        Else
            Me.cboURPProduct.SelectedIndex = 0
            Me.cboURPProduct.Enabled = True

        End If

        ' Markets with an id above the currency id and up to the ITP id have a fixed, locked
        ' product: IntraDay for the EGR market and ALL for the rest. Any other market clears the
        ' product text and enables the box.
        If Convert.ToInt32(mobjUtilityEMS.GetMarketId(Me.cboURPMarket.Text)) > Convert.ToInt32(Constants.General.MKT_CURRENCY_VALUE) And Convert.ToInt32(mobjUtilityEMS.GetMarketId(Me.cboURPMarket.Text)) <= Convert.ToInt32(Constants.General.MKT_ITP_VALUE) Then
            If Convert.ToInt32(mobjUtilityEMS.GetMarketId(Me.cboURPMarket.Text)) = Convert.ToInt32(Constants.General.MKT_EGR_VALUE) Then
                Me.cboURPProduct.Text = "IntraDay"
                Me.cboURPProduct.Enabled = False
            Else
                Me.cboURPProduct.Text = "ALL"
                Me.cboURPProduct.Enabled = False
            End If

        Else
            Me.cboURPProduct.Text = ""
            Me.cboURPProduct.Enabled = True

        End If


        ' The equity market disables flag boxes 5 to 7 of both kinds. Disabling does not uncheck
        ' them, so bits already checked are still counted when the flags are packed.
        If Convert.ToInt32(mobjUtilityEMS.GetMarketId(Me.cboURPMarket.Text)) = Convert.ToInt32(Constants.General.MKT_EQUITY_VALUE) Then
            Me.chkMargin5.Enabled = False
            Me.chkMTM5.Enabled = False
            Me.chkMargin6.Enabled = False
            Me.chkMTM6.Enabled = False
            Me.chkMargin7.Enabled = False
            Me.chkMTM7.Enabled = False
        Else
            Me.chkMargin5.Enabled = True
            Me.chkMTM5.Enabled = True
            Me.chkMargin6.Enabled = True
            Me.chkMTM6.Enabled = True
            Me.chkMargin7.Enabled = True
            Me.chkMTM7.Enabled = True
        End If


    End Sub

  

    Private Sub chkMargin9_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkMargin9.CheckedChanged

        ' Margin9 implies Margin3 and Margin4: checking it checks and locks them, so the packed
        ' value includes 65536 + 16 + 64 = 65616. Unchecking only unlocks them and leaves them
        ' checked.
        If chkMargin9.Checked = True Then
            Me.chkMargin3.Checked = True
            Me.chkMargin4.Checked = True
            Me.chkMargin3.Enabled = False
            Me.chkMargin4.Enabled = False
        Else
            Me.chkMargin3.Enabled = True
            Me.chkMargin4.Enabled = True
        End If

    End Sub

    Private Sub chkMTM9_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkMTM9.CheckedChanged
        ' The same rule for MTM9 over MTM3 and MTM4 gives 131072 + 32 + 128 = 131232; unchecking
        ' unlocks them without unchecking them.
        If Me.chkMTM9.Checked = True Then
            Me.chkMTM3.Checked = True
            Me.chkMTM4.Checked = True
            Me.chkMTM3.Enabled = False
            Me.chkMTM4.Enabled = False
        Else
            Me.chkMTM3.Enabled = True
            Me.chkMTM4.Enabled = True
        End If
    End Sub

    Private Sub chkMargin8_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkMargin8.CheckedChanged
        ' Margin8 implies Margin1 and Margin2, giving 16384 + 1 + 4 = 16389; unchecking unlocks
        ' them without unchecking them.
        If Me.chkMargin8.Checked = True Then
            Me.chkMargin1.Checked = True
            Me.chkMargin2.Checked = True
            Me.chkMargin1.Enabled = False
            Me.chkMargin2.Enabled = False
        Else
            Me.chkMargin1.Enabled = True
            Me.chkMargin2.Enabled = True
        End If
    End Sub

    Private Sub chkMTM8_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkMTM8.CheckedChanged
        ' MTM8 implies MTM1 and MTM2, giving 32768 + 2 + 8 = 32778; unchecking leaves them
        ' checked.
        If Me.chkMTM8.Checked = True Then
            Me.chkMTM1.Checked = True
            Me.chkMTM2.Checked = True
            Me.chkMTM1.Enabled = False
            Me.chkMTM2.Enabled = False
        Else
            Me.chkMTM1.Enabled = True
            Me.chkMTM2.Enabled = True
        End If
    End Sub


    Private Sub chkMargin6_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkMargin6.CheckedChanged
        ' Margin6 implies only Margin7, giving 1024 + 4096 = 5120; unchecking unlocks Margin7 and
        ' leaves it checked.
        If Me.chkMargin6.Checked = True Then
            Me.chkMargin7.Checked = True
            Me.chkMargin7.Enabled = False
        Else
            Me.chkMargin7.Enabled = True
        End If
    End Sub

    Private Sub chkMTM6_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkMTM6.CheckedChanged
        ' MTM6 implies only MTM7, giving 2048 + 8192 = 10240; unchecking unlocks MTM7 and leaves
        ' it checked.
        If Me.chkMTM6.Checked = True Then
            Me.chkMTM7.Checked = True
            Me.chkMTM7.Enabled = False
        Else
            Me.chkMTM7.Enabled = True
        End If
    End Sub
End Class
#End Region
