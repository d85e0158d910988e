' Lets an operator add or edit a user's deposit amounts, either as one user-wide row or split by
' category, exchange, market and segment. The Load handler reads config flags and builds the list
' of valid exchange/market/segment combinations. It then fills the two level combos and, in edit
' mode, fetches the stored records and decodes their combined level. ConstructForm turns the
' chosen securities and commodity levels into rows of one label and eight textboxes, creating them
' on demand, reusing them later and tagging each row with its key. PopulateForm matches stored
' records to rows by that tag. btnSave flattens the rows into key/value arrays for the add or edit
' servlet, raises ConsurnedUser and closes, and closing brings the list form back.
Imports System.Configuration
Imports System.ComponentModel
Imports Utilities
Imports CommonDialog
Imports Infrastructure

Public Class frmNewUserDeposit
    Inherits GUI.cmpForm

#Region " Enum "

    ''' <summary>
    ''' Names the four parts of a deposit key, in the same order as the four slots of each level
    ''' array built by PopulateDepositLevelDetails and GetDepositLevelDetails: category, exchange,
    ''' market, segment.
    ''' </summary>
    Public Enum DEPOSIT_KEY
        CATEGORY
        EXCHANGE
        MARKET
        SEGMENT
    End Enum

    ''' <summary>
    ''' Values 1 to 6 match both the combo box indexes filled in the Load handler and the level
    ''' numbers that GetDepositLevelDetails turns into masks. 0 is the single user-wide deposit row
    ''' and -1 stands for no level chosen.
    ''' </summary>
    Public Enum DEPOSIT_LEVEL
        NONE = -1
        USER = 0
        CATEGORY = 1
        EXCHANGE = 2
        EXCHANGE_MARKET = 3
        EXCHANGE_SEGMENT = 4
        MARKET = 5
        SEGMENT = 6
    End Enum

#End Region

#Region "Member Level Variables"

    ''' <summary>
    ''' Category codes stored in slot 0 of each level array. They also index Categories, so 1 gives
    ''' "Securities" and 2 gives "Commodities".
    ''' </summary>
    Private CATEGORY_SECURITIES As Integer = 1
    Private CATEGORY_COMMODITIES As Integer = 2
    ''' <summary>
    ''' Slot 0 is not read by ConstructForm, which labels a zero-category row "User Deposit" and
    ''' indexes this array only when the category is above zero.
    ''' </summary>
    Private Categories As String() = {"", "Securities", "Commodities"}
    ''' <summary>
    ''' Holds Constants.General.ADD_MODE for a new deposit. Any other value is the record id loaded
    ''' through the pre-edit servlet, and it makes btnSave call the edit servlet.
    ''' </summary>
    Private mlngId As Long = Constants.General.ADD_MODE
    Private mstrBackOfficeId As String

    ''' <summary>
    ''' Parsed pre-edit response, with one stored deposit record per row from
    ''' Constants.General.ROW_DATA_START onward. PopulateForm reads amounts from it and btnSave
    ''' copies ids and untouched fields back from it; it is set only in edit mode.
    ''' </summary>
    Private mobjPreviousRH As RecordSplitter.RecordHelper

    ''' <summary>
    ''' Levels currently built by ConstructForm. They start at -1, so any first request other than
    ''' -1/-1 passes its unchanged-levels check.
    ''' </summary>
    Private mintSecurityDepositLevel As Integer = -1
    Private mintCommodityDepositLevel As Integer = -1

    ''' <summary>
    ''' Parallel control arrays in which index i of every array belongs to the same deposit row.
    ''' They start with one empty slot and only grow. ConstructForm creates a control the first time
    ''' its slot is used and hides surplus ones on smaller rebuilds.
    ''' </summary>
    Private mlblDepositType() As GUI.cmpLabel = New GUI.cmpLabel(0) {}
    Private mtxtDepositAmount() As GUI.cmpTextbox = New GUI.cmpTextbox(0) {}
    Private mtxtActualDepositAmount() As GUI.cmpTextbox = New GUI.cmpTextbox(0) {}
    Private mtxtMultiplicationFactor() As GUI.cmpTextbox = New GUI.cmpTextbox(0) {}
    Private mtxtAdhocDeposit() As GUI.cmpTextbox = New GUI.cmpTextbox(0) {}
    Private mtxtCASHDeposit() As GUI.cmpTextbox = New GUI.cmpTextbox(0) {}
    Private mtxtDERDeposit() As GUI.cmpTextbox = New GUI.cmpTextbox(0) {}
    Private mtxtCOMMDeposit() As GUI.cmpTextbox = New GUI.cmpTextbox(0) {}
    Private mtxtCURRDeposit() As GUI.cmpTextbox = New GUI.cmpTextbox(0) {}

    ''' <summary>
    ''' Number of rows the current levels produced. Slots at or beyond it may still hold hidden
    ''' controls; PopulateForm skips them, and so does the value part of btnSave.
    ''' </summary>
    Private mintDepositCount As Integer

    ''' <summary>
    ''' Every valid category/exchange/market/segment combination found by
    ''' PopulateDepositLevelDetails, each stored as a four-slot Integer array.
    ''' GetDepositLevelDetails groups these by the requested level.
    ''' </summary>
    Private mobjDepositLevelDetails As ArrayList

    ''' <summary>
    ''' List form to bring back when this form closes. While it is Nothing, the Closing handler does
    ''' nothing.
    ''' </summary>
    Private mobjFrmListUserDeposit As frmNewListUserDeposit
    ''' <summary>
    ''' PopulateForm clears this while it sets the radio buttons and combos, so the change handlers
    ''' those settings fire do not rebuild the rows.
    ''' </summary>
    Private mblnConstructForm As Boolean = True
    ''' <summary>
    ''' PopulateDepositLevelDetails sets this when any valid combination falls under the category.
    ''' It decides whether that category's combo and label are shown and whether btnSave demands a
    ''' level for it. For securities, it also decides how the stored level is encoded.
    ''' </summary>
    Private mblnShowSecurities As Boolean
    Private mblnShowCommodities As Boolean
    ''' <summary>
    ''' The Load handler turns this off only when the admin-menu setting is on, AllowUserDeposits is
    ''' non-blank and the login is not an administrator. ConstructForm then locks every row whose
    ''' label contains one of the mblockDeposits tokens.
    ''' </summary>
    Private mblnAllowUserDeposits As Boolean = True
    ''' <summary>
    ''' Read from the AllowAmtChangeInEditMode setting. When False, ConstructForm disables the
    ''' actual-amount box of every row in edit mode.
    ''' </summary>
    Private mblnAllowToChangeAmt As Boolean = True
    ''' <summary>
    ''' Tokens from AllowUserDeposits split on "~". Each is matched case-insensitively as a
    ''' substring of the row labels.
    ''' </summary>
    Private mblockDeposits As String()
#End Region

#Region "Constructor"

    ''' <summary>
    ''' The designer setup must run first because IntializeComponent_Custom fills lbxOrderType,
    ''' which InitializeComponent creates.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        IntializeComponent_Custom()
    End Sub

#End Region

#Region "Events"

    ''' <summary>
    ''' Raised after a successful add or edit with the trimmed SubUserDetail of the back-office
    ''' control, just before the form closes.
    ''' </summary>
    Public Event ConsurnedUser(ByVal pstrLoginId As String)

#End Region

#Region "Properties"
    ''' <summary>
    ''' The caller sets this before showing the form. Leaving it at ADD_MODE opens the form for a
    ''' new deposit; any other value makes the Load handler fetch that record.
    ''' </summary>
    Public Property Id() As Long
        Get
            Return mlngId
        End Get
        Set(ByVal Value As Long)
            mlngId = Value
        End Set
    End Property

    ''' <summary>
    ''' In add mode the Load handler copies this into the back-office control. Edit mode takes the
    ''' id from the fetched record instead.
    ''' </summary>
    Public Property BackOfficeId() As String
        Get
            Return mstrBackOfficeId
        End Get
        Set(ByVal Value As String)
            mstrBackOfficeId = Value
        End Set
    End Property
#End Region

#Region "Controls Intialization and Events"

    ''' <summary>
    ''' Fills the order-type list, which btnSave turns into the order type of every row through
    ''' modGeneralUtility.GetOrderTypes.
    ''' </summary>
    Private Sub IntializeComponent_Custom()
        Me.lbxOrderType.Items.Add("Intraday")
        Me.lbxOrderType.Items.Add("Delivery")
        Utilities.UtilityKeyEvents.MapSpecialKeyPressEvent(Me.Controls)
    End Sub

    ''' <summary>
    ''' The opener supplies this so the Closing handler can re-show and refresh the list after this
    ''' form closes.
    ''' </summary>
    Public Property ListUserDepositForm() As frmNewListUserDeposit
        Get
            Return mobjFrmListUserDeposit
        End Get
        Set(ByVal Value As frmNewListUserDeposit)
            mobjFrmListUserDeposit = Value
        End Set
    End Property

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Passes the entered back-office id to the list form when it is non-blank, then shows,
    ''' activates, refreshes and pins that form on top. This runs whether the form closed after a
    ''' save or through Cancel.
    ''' </summary>
    Private Sub frmNewUserDeposit_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        If (Not mobjFrmListUserDeposit Is Nothing) Then
            'Integration of LOgin Id Logic
            If ctlUSBackOfficeId.SubUserBackOfficeId.Trim().Length > 0 Then
                mobjFrmListUserDeposit.BackOfficeId = ctlUSBackOfficeId.SubUserBackOfficeId
            End If
            mobjFrmListUserDeposit.Visible = True
            mobjFrmListUserDeposit.Show()
            mobjFrmListUserDeposit.Activate()
            mobjFrmListUserDeposit.RefreshMe()
            mobjFrmListUserDeposit.TopMost = True
        End If
    End Sub

    ''' <summary>
    ''' Checking other-level deposits enables the two combos and rebuilds for whatever they already
    ''' show. Checking user level disables them and requests 0/0, which GetDepositLevelDetails turns
    ''' into one user-wide row.
    ''' </summary>
    Private Sub DepositLevel_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optUserLevelDeposits.CheckedChanged, optOtherLevelDeposits.CheckedChanged
        If Me.optOtherLevelDeposits.Checked Then
            Me.cboDepositLevel.Enabled = True
            Me.cboCommodityDepositLevel.Enabled = True
            ' Both indexes are passed even when only one is above zero. ConstructForm adds rows
            ' only for a level above zero, so a blank combo (index 0) or one with no selection
            ' (index -1) adds nothing for its category. Example: indexes 2 and -1 give only the
            ' securities rows grouped by exchange.
            If Me.cboDepositLevel.SelectedIndex > 0 Or Me.cboCommodityDepositLevel.SelectedIndex > 0 Then
                ConstructForm(Me.cboDepositLevel.SelectedIndex, Me.cboCommodityDepositLevel.SelectedIndex)
            Else
                ' With neither combo chosen the request is -1/-1, which produces no rows and hides
                ' existing ones.
                ConstructForm(-1, -1)
            End If
        Else
            Me.cboDepositLevel.Enabled = False
            Me.cboCommodityDepositLevel.Enabled = False
            ' Level 0/0 is the one pair that yields the user-wide row.
            ConstructForm(0, 0)
        End If
    End Sub

    ''' <summary>
    ''' Follows the same rule as the radio handler for either combo. When PopulateForm sets the
    ''' combos, mblnConstructForm makes ConstructForm return at once.
    ''' </summary>
    Private Sub DepositLevel_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboDepositLevel.SelectedIndexChanged, cboCommodityDepositLevel.SelectedIndexChanged
        If Me.cboDepositLevel.SelectedIndex > 0 Or Me.cboCommodityDepositLevel.SelectedIndex > 0 Then
            ConstructForm(Me.cboDepositLevel.SelectedIndex, Me.cboCommodityDepositLevel.SelectedIndex)
        Else
            ConstructForm(-1, -1)
        End If
    End Sub

    ''' <summary>
    ''' Config flags are read first so ConstructForm can use them. The valid combinations are then
    ''' built before the combos are shown, because PopulateDepositLevelDetails sets the flags that
    ''' decide which combo is visible.
    ''' </summary>
    Private Sub frmNewUserDeposit_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim lintDepositLevel As Integer
        Dim lintSecurityDepositLevel As Integer
        Dim lintCommodityDepositLevel As Integer
        Dim registrysystemsettings As New AppSettingsReader
        Dim allowUserDeposits As String = ""
        Dim configAdmin As Boolean
        Try
            'Integration of LOgin Id Logic
            mblnAllowToChangeAmt = CType(registrysystemsettings.GetValue("AllowAmtChangeInEditMode", GetType(Boolean)), Boolean)
            allowUserDeposits = CType(registrysystemsettings.GetValue("AllowUserDeposits", GetType(String)), String)
            configAdmin = CBool(registrysystemsettings.GetValue("AdminMenuForUserWithSubUser", GetType(Boolean)))
            ' Locking applies only when all three conditions hold: the admin-menu flag is on,
            ' AllowUserDeposits is non-blank, and the login is not an administrator.
            If (configAdmin = True) AndAlso (Not allowUserDeposits.Trim() = "") AndAlso (Not gobjUtilityLoginDetails.UserType = Constants.UserBean.USER_TYPE_ADMINISTRATOR) Then
                configAdmin = True
            Else
                configAdmin = False
            End If
            If configAdmin = True Then
                mblnAllowUserDeposits = False
                ' The same string is split into tokens that ConstructForm matches against row
                ' labels.
                mblockDeposits = (allowUserDeposits).Split("~"c)
            End If
            ' This only relabels the adhoc column heading; btnSave writes the box into the same
            ' field either way.
            Dim isBOB As Boolean = CBool(registrysystemsettings.GetValue("Is_BOB", GetType(Boolean)))
            If isBOB Then
                lblAdhocAmount.Text = "BackOffice Amt"
            End If
        Catch ex As Exception
            Logger.WriteLog("Error while Reading AdminMenuForUserWithSubUser and AllowUserDeposits  in frmNewUserDeposits  from config file." + ex.Message)
        Finally
            If (Not registrysystemsettings Is Nothing) Then
                registrysystemsettings = Nothing
            End If
        End Try

        Try
            ctlUSBackOfficeId.LoginDetails = gobjUtilityLoginDetails
            ' The combination list must exist before any ConstructForm call, because
            ' GetDepositLevelDetails reads it.
            PopulateDepositLevelDetails()
            ' Item order must match DEPOSIT_LEVEL: 1 is the category itself, 2 exchange, 3
            ' exchange-market, 4 exchange-segment, 5 market, 6 segment. The index goes straight to
            ' ConstructForm and into the saved level; index 0 is the blank no-level entry.
            Me.cboDepositLevel.Items.Clear()
            Me.cboDepositLevel.Items.Add("")
            Me.cboDepositLevel.Items.Add("Securities")
            Me.cboDepositLevel.Items.Add("Exchange")
            Me.cboDepositLevel.Items.Add("Exchange - Market")
            Me.cboDepositLevel.Items.Add("Exchange - Segment")
            Me.cboDepositLevel.Items.Add("Market")
            Me.cboDepositLevel.Items.Add("Segment")
            ' The combos stay disabled until the other-level radio button is checked.
            Me.cboDepositLevel.Enabled = False
            If (mblnShowSecurities) Then
                Me.cboDepositLevel.Visible = True
                lblDepositLevelSecurities.Visible = True
            Else
                Me.cboDepositLevel.Visible = False
                lblDepositLevelSecurities.Visible = False
            End If

            Me.cboCommodityDepositLevel.Items.Clear()
            Me.cboCommodityDepositLevel.Items.Add("")
            Me.cboCommodityDepositLevel.Items.Add("Commodities")
            Me.cboCommodityDepositLevel.Items.Add("Exchange")
            Me.cboCommodityDepositLevel.Items.Add("Exchange - Market")
            Me.cboCommodityDepositLevel.Items.Add("Exchange - Segment")
            Me.cboCommodityDepositLevel.Items.Add("Market")
            Me.cboCommodityDepositLevel.Items.Add("Segment")
            Me.cboCommodityDepositLevel.Enabled = False
            If (mblnShowCommodities) Then
                Me.cboCommodityDepositLevel.Visible = True
                lblDepositLevelCommodities.Visible = True
            Else
                Me.cboCommodityDepositLevel.Visible = False
                lblDepositLevelCommodities.Visible = False
            End If

            ' In edit mode the user id and back-office controls are locked, and the stored record
            ' is fetched by its id before any row is built.
            If mlngId <> Constants.General.ADD_MODE Then
                Dim lstrResponse As String = ""

                Dim lstrKey(3) As String
                Dim lstrValue(3) As String

                txtUDUSID.Enabled = False
                ctlUSBackOfficeId.Enabled = False
                lstrKey(0) = "UDID"
                lstrValue(0) = CStr(mlngId)
                Try
                    ' The record id is sent under the key "UDID".
                    lstrResponse = modMDI.GetDataFromServer(Constants.UserDepositBean.SERVLET_NAME_USERDEPOSIT_PREEDIT, lstrKey, lstrValue, False, Nothing, False, "")
                Catch ex As Exception
                    MyMessage.Show(ex.Message, modMDI.gstrMyTitle, Me.Text, CustomDialogIcons.Error)
                End Try

                ' A response whose first character is "1" carries an error message in the rest of
                ' the string. The form then stays open with no rows and no values filled.
                If lstrResponse.Substring(0, 1) = "1" Then
                    Me.Cursor = Cursors.Default
                    MyMessage.Show(lstrResponse.Substring(1), modMDI.gstrMyTitle, Me.Text, CustomDialogIcons.Error)
                    Exit Sub
                End If

                ' Later steps read fields by name from this parsed response, starting at row
                ' Constants.General.ROW_DATA_START.
                mobjPreviousRH = New RecordSplitter.RecordHelper(lstrResponse)

                ' The combined level is read from the first data row only.
                lintDepositLevel = CInt(mobjPreviousRH.getFieldByName(Constants.General.ROW_DATA_START, Constants.UserDepositBean.f_DepositLevel))
                ' The combined value keeps the securities level in the tens and the commodity
                ' level in the units. Example: 35 gives securities 3 and commodities 5, 4 gives
                ' securities 0 and commodities 4, and 0 gives 0/0, the user-level row.
                If lintDepositLevel < 10 Then
                    lintSecurityDepositLevel = 0
                    lintCommodityDepositLevel = lintDepositLevel
                Else
                    lintSecurityDepositLevel = CInt(Math.Floor(lintDepositLevel / 10))
                    lintCommodityDepositLevel = lintDepositLevel Mod 10
                End If
                ' The rows must exist before PopulateForm runs, because it finds the row for each
                ' stored record by matching the Tag that ConstructForm sets.
                ConstructForm(lintSecurityDepositLevel, lintCommodityDepositLevel)

                PopulateForm()
            Else
                ' In add mode the back-office id comes from the BackOfficeId property instead of a
                ' fetched record.
                ctlUSBackOfficeId.SetTxtBackOfficeId = mstrBackOfficeId
            End If

            Me.Cursor = Cursors.Default
        Catch ex As Exception
            MyMessage.Show(ex.Message, modMDI.gstrMyTitle, Me.Text, CustomDialogIcons.Error)
        End Try

    End Sub

#End Region

#Region "Methods related to selection of deposit level"

    ''' <summary>
    ''' Turns a securities level and a commodity level into visible rows. It collects level arrays
    ''' from GetDepositLevelDetails (securities first, then commodities, or the single user row for
    ''' 0/0) and grows the control arrays if needed. It then lays out, labels, tags and locks each
    ''' row, and hides slots past the new count. Finally it records the levels so an identical
    ''' request is skipped.
    ''' </summary>
    Private Sub ConstructForm(ByVal pintSecurityDepositLevel As Integer, ByVal pintCommodityDepositLevel As Integer)
        Dim larrDepositLevel As Integer()
        Dim larrDepositLevelDetails As New ArrayList
        Dim lstrDepositType As String
        Dim larrTag As String
        Dim lintCount As Integer

        ' PopulateForm sets this to False while it moves the radio buttons and combos, whose
        ' handlers would otherwise call back in here.
        If mblnConstructForm = False Then
            Exit Sub
        End If

        ' Skipping a rebuild when both levels equal the ones already built keeps the text typed
        ' into the boxes.
        If pintSecurityDepositLevel = mintSecurityDepositLevel And pintCommodityDepositLevel = mintCommodityDepositLevel Then
            Exit Sub
        End If

        ' Securities rows are appended before commodity rows, so row order follows category first
        ' and then first-seen combination order.
        If pintSecurityDepositLevel > 0 Then
            GetDepositLevelDetails(CATEGORY_SECURITIES, pintSecurityDepositLevel, larrDepositLevelDetails)
        End If

        If pintCommodityDepositLevel > 0 Then
            GetDepositLevelDetails(CATEGORY_COMMODITIES, pintCommodityDepositLevel, larrDepositLevelDetails)
        End If

        ' Only the exact pair 0/0 asks for the user-wide row. A 0 paired with a positive level
        ' just contributes nothing for that category.
        If pintSecurityDepositLevel = 0 And pintCommodityDepositLevel = 0 Then
            GetDepositLevelDetails(0, 0, larrDepositLevelDetails)
        End If

        mintDepositCount = larrDepositLevelDetails.Count

        ' ReDim Preserve keeps the existing controls and adds empty slots. The arrays never
        ' shrink, so after a smaller rebuild the extra slots are hidden in the Else branch below.
        If mlblDepositType.Length < larrDepositLevelDetails.Count Then
            ReDim Preserve mlblDepositType(mintDepositCount - 1)
            ReDim Preserve mtxtDepositAmount(mintDepositCount - 1)
            ReDim Preserve mtxtActualDepositAmount(mintDepositCount - 1)
            ReDim Preserve mtxtMultiplicationFactor(mintDepositCount - 1)
            ReDim Preserve mtxtAdhocDeposit(mintDepositCount - 1)
            ReDim Preserve mtxtCASHDeposit(mintDepositCount - 1)
            ReDim Preserve mtxtDERDeposit(mintDepositCount - 1)
            ReDim Preserve mtxtCOMMDeposit(mintDepositCount - 1)
            ReDim Preserve mtxtCURRDeposit(mintDepositCount - 1)
        End If

        ' The loop walks every slot, not just the new count, so controls left from an earlier,
        ' larger rebuild get hidden.
        For i As Integer = 0 To mlblDepositType.Length - 1
            If i < mintDepositCount Then
                larrDepositLevel = larrDepositLevelDetails.Item(i)
                If mlblDepositType(i) Is Nothing Then
                    mlblDepositType(i) = New GUI.cmpLabel(components)
                    Me.Controls.Add(mlblDepositType(i))
                    mlblDepositType(i).Font = New System.Drawing.Font("Microsoft Sans Serif", 11, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
                    mlblDepositType(i).ForeColor = System.Drawing.Color.FromArgb(CType(0, Byte), CType(0, Byte), CType(0, Byte))
                    mlblDepositType(i).Size = New System.Drawing.Size(180, 28)
                End If
                ' Rows sit 30 pixels apart starting at y = 170, so row 2 is at y = 230. Location,
                ' name and text are reset on every rebuild because a reused control may now belong
                ' to a different key.
                mlblDepositType(i).Location = New System.Drawing.Point(10, 170 + i * 30)
                mlblDepositType(i).Name = "lblDepositType" & i
                mlblDepositType(i).TabIndex = 0

                ' The label is the names of the non-zero exchange, market and segment, each
                ' followed by a space. With none of them it falls back to the category name, or
                ' "User Deposit" for category 0. Example: a securities row keyed only on category
                ' shows "Securities".
                lstrDepositType = ""
                If larrDepositLevel(1) > 0 Then
                    lstrDepositType += gobjUtilityEMS.GetExchangeString(CStr(larrDepositLevel(1))) & " "
                End If
                If larrDepositLevel(2) > 0 Then
                    lstrDepositType += gobjUtilityEMS.GetMarketString(CStr(larrDepositLevel(2))) & " "
                End If
                If larrDepositLevel(3) > 0 Then
                    lstrDepositType += gobjUtilityEMS.GetSegmentString(CStr(larrDepositLevel(3))) & " "
                End If
                If lstrDepositType = "" Then
                    If larrDepositLevel(0) > 0 Then
                        lstrDepositType = Categories(larrDepositLevel(0))
                    Else
                        lstrDepositType = "User Deposit"
                    End If
                End If
                mlblDepositType(i).Text = lstrDepositType
                mlblDepositType(i).Visible = True

                ' Handlers are attached only when the control is created, so reusing it on later
                ' rebuilds does not attach them twice.
                If mtxtActualDepositAmount(i) Is Nothing Then
                    mtxtActualDepositAmount(i) = New GUI.cmpTextbox(components)
                    Me.Controls.Add(mtxtActualDepositAmount(i))
                    mtxtActualDepositAmount(i).BackColor = System.Drawing.Color.White
                    mtxtActualDepositAmount(i).BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
                    mtxtActualDepositAmount(i).Font = New System.Drawing.Font("Microsoft Sans Serif", 11, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
                    mtxtActualDepositAmount(i).ForeColor = System.Drawing.Color.FromArgb(CType(0, Byte), CType(0, Byte), CType(0, Byte))
                    mtxtActualDepositAmount(i).Size = New System.Drawing.Size(80, 20)
                    mtxtActualDepositAmount(i).TextAlign = HorizontalAlignment.Right
                    mtxtActualDepositAmount(i).MaxLength = 10
                    ' Leaving this box or the factor box recomputes the row's deposit amount in
                    ' ComputeDepositAmount. That method finds the row from the number after "_" in
                    ' the control name set below.
                    AddHandler mtxtActualDepositAmount(i).Leave, AddressOf Me.ComputeDepositAmount
                    AddHandler mtxtActualDepositAmount(i).KeyPress, AddressOf UtilityKeyEvents.TextBox_Numeric_KeyPress_withMinusPlusSign
                End If
                mtxtActualDepositAmount(i).Location = New System.Drawing.Point(200, 170 + i * 30)
                ' The suffix after "_" is the row index that ComputeDepositAmount parses. Of the
                ' row's boxes, only this one and the factor box are wired to it.
                mtxtActualDepositAmount(i).Name = "txtAmount1_" & i
                mtxtActualDepositAmount(i).TabIndex = i + 10
                mtxtActualDepositAmount(i).Visible = True

                If mtxtMultiplicationFactor(i) Is Nothing Then
                    mtxtMultiplicationFactor(i) = New GUI.cmpTextbox(components)
                    Me.Controls.Add(mtxtMultiplicationFactor(i))
                    mtxtMultiplicationFactor(i).BackColor = System.Drawing.Color.White
                    mtxtMultiplicationFactor(i).BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
                    mtxtMultiplicationFactor(i).Font = New System.Drawing.Font("Microsoft Sans Serif", 11, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
                    mtxtMultiplicationFactor(i).ForeColor = System.Drawing.Color.FromArgb(CType(0, Byte), CType(0, Byte), CType(0, Byte))
                    mtxtMultiplicationFactor(i).Size = New System.Drawing.Size(40, 20)
                    mtxtMultiplicationFactor(i).TextAlign = HorizontalAlignment.Right
                    mtxtMultiplicationFactor(i).MaxLength = 5
                    AddHandler mtxtMultiplicationFactor(i).Leave, AddressOf Me.ComputeDepositAmount
                    AddHandler mtxtMultiplicationFactor(i).KeyPress, AddressOf UtilityKeyEvents.TextBox_Numeric_KeyPress
                End If
                mtxtMultiplicationFactor(i).Location = New System.Drawing.Point(300, 170 + i * 30)
                mtxtMultiplicationFactor(i).Name = "txtAmount2_" & i
                mtxtMultiplicationFactor(i).TabIndex = i + 10
                mtxtMultiplicationFactor(i).Visible = True

                ' This box is read-only. It shows factor times actual amount from
                ' ComputeDepositAmount, or the stored value from PopulateForm.
                If mtxtDepositAmount(i) Is Nothing Then
                    mtxtDepositAmount(i) = New GUI.cmpTextbox(components)
                    Me.Controls.Add(mtxtDepositAmount(i))
                    mtxtDepositAmount(i).BackColor = System.Drawing.Color.White
                    mtxtDepositAmount(i).BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
                    mtxtDepositAmount(i).Font = New System.Drawing.Font("Microsoft Sans Serif", 11, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
                    mtxtDepositAmount(i).ForeColor = System.Drawing.Color.FromArgb(CType(0, Byte), CType(0, Byte), CType(0, Byte))
                    mtxtDepositAmount(i).Size = New System.Drawing.Size(80, 20)
                    mtxtDepositAmount(i).TextAlign = HorizontalAlignment.Right
                    mtxtDepositAmount(i).ReadOnly = True
                End If
                mtxtDepositAmount(i).Location = New System.Drawing.Point(360, 170 + i * 30)
                mtxtDepositAmount(i).Name = "txtDepositAmount" & i
                mtxtDepositAmount(i).TabIndex = i + 10
                mtxtDepositAmount(i).Visible = True

                If mtxtAdhocDeposit(i) Is Nothing Then
                    mtxtAdhocDeposit(i) = New GUI.cmpTextbox(components)
                    Me.Controls.Add(mtxtAdhocDeposit(i))
                    mtxtAdhocDeposit(i).BackColor = System.Drawing.Color.White
                    mtxtAdhocDeposit(i).BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
                    mtxtAdhocDeposit(i).Font = New System.Drawing.Font("Microsoft Sans Serif", 11, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
                    mtxtAdhocDeposit(i).ForeColor = System.Drawing.Color.FromArgb(CType(0, Byte), CType(0, Byte), CType(0, Byte))
                    mtxtAdhocDeposit(i).Size = New System.Drawing.Size(80, 20)
                    mtxtAdhocDeposit(i).TextAlign = HorizontalAlignment.Right
                    mtxtAdhocDeposit(i).ReadOnly = False
                End If
                mtxtAdhocDeposit(i).Location = New System.Drawing.Point(480, 170 + i * 30)
                mtxtAdhocDeposit(i).Name = "txtAdhocAmount" & i
                mtxtAdhocDeposit(i).TabIndex = i + 10
                mtxtAdhocDeposit(i).Visible = True

                If mtxtCASHDeposit(i) Is Nothing Then
                    mtxtCASHDeposit(i) = New GUI.cmpTextbox(components)
                    Me.Controls.Add(mtxtCASHDeposit(i))
                    mtxtCASHDeposit(i).BackColor = System.Drawing.Color.White
                    mtxtCASHDeposit(i).BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
                    mtxtCASHDeposit(i).Font = New System.Drawing.Font("Microsoft Sans Serif", 11, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
                    mtxtCASHDeposit(i).ForeColor = System.Drawing.Color.FromArgb(CType(0, Byte), CType(0, Byte), CType(0, Byte))
                    mtxtCASHDeposit(i).Size = New System.Drawing.Size(60, 20)
                    mtxtCASHDeposit(i).TextAlign = HorizontalAlignment.Right
                    mtxtCASHDeposit(i).ReadOnly = False
                End If
                mtxtCASHDeposit(i).Location = New System.Drawing.Point(570, 170 + i * 30)
                mtxtCASHDeposit(i).Name = "txtCASHAmount" & i
                mtxtCASHDeposit(i).TabIndex = i + 10
                mtxtCASHDeposit(i).Visible = True

                If mtxtDERDeposit(i) Is Nothing Then
                    mtxtDERDeposit(i) = New GUI.cmpTextbox(components)
                    Me.Controls.Add(mtxtDERDeposit(i))
                    mtxtDERDeposit(i).BackColor = System.Drawing.Color.White
                    mtxtDERDeposit(i).BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
                    mtxtDERDeposit(i).Font = New System.Drawing.Font("Microsoft Sans Serif", 11, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
                    mtxtDERDeposit(i).ForeColor = System.Drawing.Color.FromArgb(CType(0, Byte), CType(0, Byte), CType(0, Byte))
                    mtxtDERDeposit(i).Size = New System.Drawing.Size(60, 20)
                    mtxtDERDeposit(i).TextAlign = HorizontalAlignment.Right
                    mtxtDERDeposit(i).ReadOnly = False
                End If
                mtxtDERDeposit(i).Location = New System.Drawing.Point(640, 170 + i * 30)
                mtxtDERDeposit(i).Name = "txtDERAmount" & i
                mtxtDERDeposit(i).TabIndex = i + 10
                mtxtDERDeposit(i).Visible = True

                If mtxtCOMMDeposit(i) Is Nothing Then
                    mtxtCOMMDeposit(i) = New GUI.cmpTextbox(components)
                    Me.Controls.Add(mtxtCOMMDeposit(i))
                    mtxtCOMMDeposit(i).BackColor = System.Drawing.Color.White
                    mtxtCOMMDeposit(i).BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
                    mtxtCOMMDeposit(i).Font = New System.Drawing.Font("Microsoft Sans Serif", 11, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
                    mtxtCOMMDeposit(i).ForeColor = System.Drawing.Color.FromArgb(CType(0, Byte), CType(0, Byte), CType(0, Byte))
                    mtxtCOMMDeposit(i).Size = New System.Drawing.Size(60, 20)
                    mtxtCOMMDeposit(i).TextAlign = HorizontalAlignment.Right
                    mtxtCOMMDeposit(i).ReadOnly = False
                End If
                mtxtCOMMDeposit(i).Location = New System.Drawing.Point(710, 170 + i * 30)
                mtxtCOMMDeposit(i).Name = "txtCOMMAmount" & i
                mtxtCOMMDeposit(i).TabIndex = i + 10
                mtxtCOMMDeposit(i).Visible = True

                If mtxtCURRDeposit(i) Is Nothing Then
                    mtxtCURRDeposit(i) = New GUI.cmpTextbox(components)
                    Me.Controls.Add(mtxtCURRDeposit(i))
                    mtxtCURRDeposit(i).BackColor = System.Drawing.Color.White
                    mtxtCURRDeposit(i).BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
                    mtxtCURRDeposit(i).Font = New System.Drawing.Font("Microsoft Sans Serif", 11, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
                    mtxtCURRDeposit(i).ForeColor = System.Drawing.Color.FromArgb(CType(0, Byte), CType(0, Byte), CType(0, Byte))
                    mtxtCURRDeposit(i).Size = New System.Drawing.Size(60, 20)
                    mtxtCURRDeposit(i).TextAlign = HorizontalAlignment.Right
                    mtxtCURRDeposit(i).ReadOnly = False
                End If
                mtxtCURRDeposit(i).Location = New System.Drawing.Point(790, 170 + i * 30)
                mtxtCURRDeposit(i).Name = "txtCURRAmount" & i
                mtxtCURRDeposit(i).TabIndex = i + 10
                mtxtCURRDeposit(i).Visible = True

                ' The Tag is the four key slots, each followed by "|", with zero slots written as
                ' empty. Example: category 2, exchange 5, market 0, segment 3 gives "2|5||3|".
                ' PopulateForm matches stored records against this string, and btnSave splits it
                ' back into category, exchange, market and segment values.
                larrTag = ""
                For Each lintCount In larrDepositLevel
                    If lintCount > 0 Then
                        larrTag = larrTag & lintCount & "|"
                    Else
                        larrTag = larrTag & "|"
                    End If
                Next
                mtxtDepositAmount(i).Tag = larrTag

                ' Everything is re-enabled first because a reused row may have been locked under a
                ' different label in an earlier rebuild.
                mtxtDepositAmount(i).Enabled = True
                mtxtMultiplicationFactor(i).Enabled = True
                mtxtActualDepositAmount(i).Enabled = True
                mtxtAdhocDeposit(i).Enabled = True
                mtxtCASHDeposit(i).Enabled = True
                mtxtDERDeposit(i).Enabled = True
                mtxtCOMMDeposit(i).Enabled = True
                mtxtCURRDeposit(i).Enabled = True

                ' The label is uppercased and trimmed so the substring test below ignores case and
                ' the trailing space added after each name.
                lstrDepositType = UCase(lstrDepositType).Trim()
                If Not mblnAllowUserDeposits Then
                    If mblockDeposits.Length > 0 Then
                        For Each lstrBlockDeposit As String In mblockDeposits
                            If lstrBlockDeposit.Trim() <> "" AndAlso lstrDepositType.IndexOf(UCase(lstrBlockDeposit)) <> -1 Then
                                ' The computation runs before the boxes are disabled, so a locked
                                ' row still shows a deposit amount derived from its current factor
                                ' and actual amount. A blank factor becomes 1.0, and a blank
                                ' actual amount takes the deposit or 0.0.
                                ComputeDepositAmount(mtxtActualDepositAmount(i), Nothing)
                                ComputeDepositAmount(mtxtMultiplicationFactor(i), Nothing)
                                mtxtDepositAmount(i).Enabled = False
                                mtxtMultiplicationFactor(i).Enabled = False
                                mtxtActualDepositAmount(i).Enabled = False
                                mtxtAdhocDeposit(i).Enabled = False
                                mtxtCASHDeposit(i).Enabled = False
                                mtxtDERDeposit(i).Enabled = False
                                mtxtCOMMDeposit(i).Enabled = False
                                mtxtCURRDeposit(i).Enabled = False
                                ' One matching token is enough to lock the row, so the remaining
                                ' tokens are not checked.
                                Exit For
                            End If
                        Next
                    End If
                End If

                ' This check runs after the lock loop and touches only the actual-amount box, so
                ' the factor box stays editable unless the row is also locked.
                If Not mblnAllowToChangeAmt Then
                    If mlngId <> Constants.General.ADD_MODE Then
                        mtxtActualDepositAmount(i).Enabled = False
                    End If
                End If
            Else
                ' Surplus rows are hidden, not removed, and keep their text. A later larger
                ' rebuild resets their label and position, but not the amounts already in their
                ' boxes.
                mtxtDepositAmount(i).Visible = False
                mlblDepositType(i).Visible = False
                mtxtMultiplicationFactor(i).Visible = False
                mtxtActualDepositAmount(i).Visible = False
                mtxtAdhocDeposit(i).Visible = False
                mtxtCASHDeposit(i).Visible = False
                mtxtDERDeposit(i).Visible = False
                mtxtCOMMDeposit(i).Visible = False
                mtxtCURRDeposit(i).Visible = False
            End If
        Next i

        ' The buttons move ten pixels below the row area: with 3 rows they go to y = 270.
        Me.btnSave.Location = New System.Drawing.Point(Me.btnSave.Location.X, 180 + mintDepositCount * 30)
        Me.btnCancel.Location = New System.Drawing.Point(Me.btnCancel.Location.X, 180 + mintDepositCount * 30)


        ' The levels are stored last, after the rows are built, so the unchanged-levels check
        ' compares against what is on screen.
        mintCommodityDepositLevel = pintCommodityDepositLevel
        mintSecurityDepositLevel = pintSecurityDepositLevel
    End Sub

    ''' <summary>
    ''' Fills the built rows from the pre-edit response. It first syncs the radio buttons and combos
    ''' to the decoded levels with rebuilding suspended. For each row it then scans the stored
    ''' records for one whose category, exchange, market and segment, joined with "|", equal the
    ''' row's Tag. It copies that record's amounts divided by Constants.General.AMOUNT_FACTOR; rows
    ''' with no match keep their current text.
    ''' </summary>
    Private Sub PopulateForm()
        'Integration of LOgin Id Logic
        txtUDUSID.Text = mobjPreviousRH.getFieldByName(Constants.General.ROW_DATA_START, Constants.UserDepositBean.f_UsId)
        ctlUSBackOfficeId.SetTxtBackOfficeId = mobjPreviousRH.getField(0, 3)

        Dim lstrTag As String
        Dim lstrFieldTag As String
        Dim lstrAmount As String


        ' Rebuilding is suspended because the Load handler already built rows for these levels
        ' before calling here.
        mblnConstructForm = False
        ' Only the securities level decides the radio button: 0 checks user level even when the
        ' commodity level is above zero.
        If mintSecurityDepositLevel = 0 Then
            optUserLevelDeposits.Checked = True
        Else
            optOtherLevelDeposits.Checked = True
            cboDepositLevel.SelectedIndex = mintSecurityDepositLevel
            cboCommodityDepositLevel.SelectedIndex = mintCommodityDepositLevel
        End If
        mblnConstructForm = True

        For i As Integer = 0 To mintDepositCount - 1
            lstrTag = CStr(mtxtDepositAmount(i).Tag)
            For j As Integer = Constants.General.ROW_DATA_START To mobjPreviousRH.numberOfRecords() - 1
                ' The fields are joined exactly as ConstructForm builds the Tag, so a record
                ' matches only when each stored part has the same text as the Tag's part, with
                ' zero parts as empty text.
                lstrFieldTag = mobjPreviousRH.getFieldByName(j, Constants.UserDepositBean.f_Category) & "|" & mobjPreviousRH.getFieldByName(j, Constants.UserDepositBean.f_Exchange) & "|" & mobjPreviousRH.getFieldByName(j, Constants.UserDepositBean.f_Market) & "|" & mobjPreviousRH.getFieldByName(j, Constants.UserDepositBean.f_Segment) & "|"
                If lstrTag = lstrFieldTag Then

                    ' Stored amounts are scaled by Constants.General.AMOUNT_FACTOR; dividing gives
                    ' the shown value, and btnSave multiplies by the same factor.
                    mtxtDepositAmount(i).Text = CStr(CDbl(mobjPreviousRH.getFieldByName(j, Constants.UserDepositBean.f_Deposit)) / Constants.General.AMOUNT_FACTOR)
                    '------------------------------------------
                    lstrAmount = mobjPreviousRH.getFieldByName(j, Constants.UserDepositBean.f_Amount1)
                    ' An empty actual amount falls back to the deposit itself, the same result
                    ' ComputeDepositAmount would give with factor 1.0.
                    If lstrAmount = "" Then
                        mtxtActualDepositAmount(i).Text = mtxtDepositAmount(i).Text
                    Else
                        mtxtActualDepositAmount(i).Text = CStr(System.Convert.ToDouble(lstrAmount) / Constants.General.AMOUNT_FACTOR)
                    End If

                    lstrAmount = mobjPreviousRH.getFieldByName(j, Constants.UserDepositBean.f_Amount2)
                    ' An empty factor shows 1.0, so the deposit equals the actual amount. The
                    ' adhoc, CASH, DER, COMM and CURR boxes below show 0 when their stored value
                    ' is empty.
                    If lstrAmount = "" Then
                        mtxtMultiplicationFactor(i).Text = "1.0"
                    Else
                        mtxtMultiplicationFactor(i).Text = CStr(System.Convert.ToDouble(lstrAmount) / Constants.General.AMOUNT_FACTOR)
                    End If

                    lstrAmount = mobjPreviousRH.getFieldByName(j, Constants.UserDepositBean.f_AdhocDeposit)
                    If lstrAmount = "" Then
                        mtxtAdhocDeposit(i).Text = "0"
                    Else
                        mtxtAdhocDeposit(i).Text = CStr(System.Convert.ToDouble(lstrAmount) / Constants.General.AMOUNT_FACTOR)
                    End If


                    lstrAmount = mobjPreviousRH.getFieldByName(j, Constants.UserDepositBean.f_CASHDeposit)
                    If lstrAmount = "" Then
                        mtxtCASHDeposit(i).Text = "0"
                    Else
                        mtxtCASHDeposit(i).Text = CStr(System.Convert.ToDouble(lstrAmount) / Constants.General.AMOUNT_FACTOR)
                    End If

                    lstrAmount = mobjPreviousRH.getFieldByName(j, Constants.UserDepositBean.f_DERDeposit)
                    If lstrAmount = "" Then
                        mtxtDERDeposit(i).Text = "0"
                    Else
                        mtxtDERDeposit(i).Text = CStr(System.Convert.ToDouble(lstrAmount) / Constants.General.AMOUNT_FACTOR)
                    End If

                    lstrAmount = mobjPreviousRH.getFieldByName(j, Constants.UserDepositBean.f_COMMDeposit)
                    If lstrAmount = "" Then
                        mtxtCOMMDeposit(i).Text = "0"
                    Else
                        mtxtCOMMDeposit(i).Text = CStr(System.Convert.ToDouble(lstrAmount) / Constants.General.AMOUNT_FACTOR)
                    End If


                    lstrAmount = mobjPreviousRH.getFieldByName(j, Constants.UserDepositBean.f_CURRDeposit)
                    If lstrAmount = "" Then
                        mtxtCURRDeposit(i).Text = "0"
                    Else
                        mtxtCURRDeposit(i).Text = CStr(System.Convert.ToDouble(lstrAmount) / Constants.General.AMOUNT_FACTOR)
                    End If

                    ' The first matching record wins; later records with the same key are ignored
                    ' for this row.
                    Exit For
                End If
            Next j
        Next i
    End Sub

    ''' <summary>
    ''' Enumerates every (exchange, market, segment) index triple from gobjUtilityEMS that has a
    ''' positive ValidSegmentIDs entry. Each one is stored as a four-slot array with its category in
    ''' slot 0. The list is rebuilt from scratch, but the two show flags are only ever set here,
    ''' never cleared. The Load handler calls it before setting up the combos.
    ''' </summary>
    Public Sub PopulateDepositLevelDetails()
        mobjDepositLevelDetails = New ArrayList
        Dim larrDepositLevel As Integer()
        ' Exchange indexes run over the length of ValidExhangeIDs, while markets and segments run
        ' from 0 up to and including their maximum ids.
        Dim lintExchangeCount As Integer = modMDI.gobjUtilityEMS.ValidExhangeIDs.Length - 1
        Dim lintMarketCount As Integer = modMDI.gobjUtilityEMS.MAXMarketID
        Dim lintSegmentCount As Integer = modMDI.gobjUtilityEMS.MAXSegmentID
        For i As Integer = 0 To lintExchangeCount
            For j As Integer = 0 To lintMarketCount
                For k As Integer = 0 To lintSegmentCount
                    If modMDI.gobjUtilityEMS.ValidSegmentIDs(i, j, k) > 0 Then
                        ' A new array is allocated for each valid combination, so every list entry
                        ' is its own object.
                        ReDim larrDepositLevel(3)
                        ' Exchanges equal to the ZALVITRO, NSE or USE constants fall under securities;
                        ' every other valid exchange falls under commodities. Finding any of
                        ' either sets the flag that shows that category's level combo.
                        If i = Constants.General.EX_ZALVITRO_VALUE OrElse i = Constants.General.EX_NSE_VALUE OrElse (i = modMDI.gobjUtilityEMS.GetExchangeId(Constants.General.EX_USE)) Then
                            larrDepositLevel(0) = CATEGORY_SECURITIES
                            mblnShowSecurities = True
                        Else
                            larrDepositLevel(0) = CATEGORY_COMMODITIES
                            mblnShowCommodities = True
                        End If
                        ' Slots 1 to 3 hold the loop indexes themselves, which later serve as the
                        ' ids passed to the exchange, market and segment name lookups.
                        larrDepositLevel(1) = i
                        larrDepositLevel(2) = j
                        larrDepositLevel(3) = k
                        mobjDepositLevelDetails.Add(larrDepositLevel)
                    End If
                Next k
            Next j
        Next i
    End Sub

    ''' <summary>
    ''' Appends to the caller's list the distinct keys for one category at one level. Level 0
    ''' appends one array whose four slots are 0 (the user-wide row) and ignores the category; a
    ''' negative level appends nothing. For a positive level, a mask keeps some slots of each
    ''' matching combination and zeroes the rest. A Hashtable of "c|e|m|s|" strings then drops
    ''' repeats, so each key appears once, in first-seen order.
    ''' </summary>
    Public Sub GetDepositLevelDetails(ByVal pintCategory As Integer, ByVal pintDepositLevel As Integer, ByRef pobjDepositLevelDetails As ArrayList)
        Dim larrDepositLevelDetails As Integer()
        Dim larrDepositLevelMask As Integer()
        Dim larrDepositLevelKey As Integer()
        Dim lstrKey As String
        Dim lobjhsLocalList As New Hashtable

        ReDim larrDepositLevelKey(3)
        ReDim larrDepositLevelMask(3)
        If pintDepositLevel = 0 Then
            ReDim larrDepositLevelDetails(3)
            pobjDepositLevelDetails.Add(larrDepositLevelDetails)
        ElseIf pintDepositLevel > 0 Then
            ' Masks by level: 1 keeps the category; 2 category and exchange; 3 category, exchange
            ' and market; 4 all four slots; 5 category and market; 6 category, market and segment.
            ' Example: level 2 over the combinations (1,3,1,2) and (1,3,2,0) yields the single key
            ' "1|3|0|0|".
            larrDepositLevelMask(0) = 1

            If pintDepositLevel = 2 Or pintDepositLevel = 3 Or pintDepositLevel = 4 Then
                larrDepositLevelMask(1) = 1
            End If

            If pintDepositLevel = 3 Or pintDepositLevel = 4 Or pintDepositLevel = 5 Or pintDepositLevel = 6 Then
                larrDepositLevelMask(2) = 1
            End If

            If pintDepositLevel = 4 Or pintDepositLevel = 6 Then
                larrDepositLevelMask(3) = 1
            End If

            ' Only combinations of the requested category are considered, so each call adds keys
            ' for one category alone.
            For Each larrDepositLevelDetails In mobjDepositLevelDetails
                If larrDepositLevelDetails(0) = pintCategory Then
                    lstrKey = ""
                    For i As Integer = 0 To larrDepositLevelDetails.Length - 1
                        If larrDepositLevelMask(i) = 1 Then
                            larrDepositLevelKey(i) = larrDepositLevelDetails(i)
                        Else
                            larrDepositLevelKey(i) = 0
                        End If
                        lstrKey += larrDepositLevelKey(i) & "|"
                    Next i

                    ' An unseen key string adds the masked array to the caller's list. A repeat is
                    ' skipped, and its values are overwritten on the next pass.
                    If lobjhsLocalList(lstrKey) Is Nothing Then
                        lobjhsLocalList.Add(lstrKey, lstrKey)
                        pobjDepositLevelDetails.Add(larrDepositLevelKey)

                        ' The added array is now held by the list, so a fresh one is allocated
                        ' before the next key is filled. Without it, later keys would overwrite
                        ' the one already stored.
                        ReDim larrDepositLevelKey(3)
                    End If
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Validates the selection, then flattens every row into parallel key and value arrays of 31
    ''' fields per row, with the row index appended to each field name. A three-entry trailer
    ''' follows with the row count, login id and back-office id. The arrays go to the add or edit
    ''' servlet; on success the method raises ConsurnedUser and closes, which brings back the list
    ''' form.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim lstrResponses As String()
        Dim lstrResponse As String = ""
        Dim lintPreviousDepositCount As Integer = 0, lintDepositCount As Integer

        'Integration of LOgin Id Logic
        If ctlUSBackOfficeId.SubUserBackOfficeId.Trim().Length = 0 Then
            MyMessage.Show("Please enter LoginId or BackOfficeId for the User ", modMDI.gstrMyTitle, Me.Text, CustomDialogIcons.Information)
            Return
        End If
        If Not optOtherLevelDeposits.Checked And Not optUserLevelDeposits.Checked Then
            MyMessage.Show("Please select deposit level for the user", modMDI.gstrMyTitle, Me.Text, CustomDialogIcons.Information)
            Return
        End If

        If optOtherLevelDeposits.Checked Then
            ' A category's level is required only when its combo is shown; a category with no
            ' valid combination is not checked.
            If (mblnShowSecurities And mintSecurityDepositLevel <= 0) Or (mblnShowCommodities And mintCommodityDepositLevel <= 0) Then
                MyMessage.Show("Please select  both the deposit levels for the user", modMDI.gstrMyTitle, Me.Text, CustomDialogIcons.Information)
                Return
            End If
        End If

        Dim lstrKeys As String()
        Dim lstrValues As String()
        Dim j As Integer
        Dim lintExPM As Integer
        Dim lintDepositLevel As Integer
        Dim lstrDepositLevel As String
        Dim larrTagValues As String()
        Dim lstrUdid As String = ""
        ' Fields per row: the keys below fill offsets 0 to 30 of each row's block.
        Dim lintExistingRecords As Integer = 31

        If mlngId <> Constants.General.ADD_MODE Then
            ' The stored row count is taken from the response as numberOfRecords minus
            ' ROW_DATA_START minus one. lstrUdid is filled only here, so it stays empty in add
            ' mode.
            lintPreviousDepositCount = mobjPreviousRH.numberOfRecords() - Constants.General.ROW_DATA_START - 1
            lstrUdid = mobjPreviousRH.getFieldByName(Constants.General.ROW_DATA_START, Constants.UserDepositBean.f_UsId)
        End If
        ' The rows sent are the larger of the on-screen count and the stored count. Stored records
        ' beyond the current rows are still sent with their id and untouched fields, but without
        ' key or amount values.
        If mintDepositCount > lintPreviousDepositCount Then
            lintDepositCount = mintDepositCount
        Else
            lintDepositCount = lintPreviousDepositCount
        End If

        ' The encoding mirrors the decode in the Load handler: securities level times ten plus
        ' commodity level. Example: securities 2 and commodities 4 give 24, and user level with
        ' securities shown gives 0. Without a securities combo, a commodity level gets 10 added,
        ' so commodities 3 give 13.
        If mblnShowSecurities Then
            lintDepositLevel = mintSecurityDepositLevel * 10
        ElseIf mintCommodityDepositLevel > 0 Then
            lintDepositLevel = 10
        End If

        If mintCommodityDepositLevel > 0 Then
            lintDepositLevel += mintCommodityDepositLevel
        End If
        ' One order-type value from the list is written into every row.
        Dim lstrOrderType As String = modGeneralUtility.GetOrderTypes(Me.lbxOrderType)

        ' The arrays are sized for every row block plus room for the trailer. With 3 rows the row
        ' keys fill slots 0 to 92, the trailer 93 to 95, and each array has 104 slots.
        ReDim lstrKeys(lintExistingRecords * lintDepositCount + 10)
        ReDim lstrValues(lintExistingRecords * lintDepositCount + 10)

        For j = 0 To lintDepositCount - 1
            lintExPM = j * lintExistingRecords
            lstrDepositLevel = CStr(j)
            ' Each key is the bean field name with the row index appended, so row 2 sends its
            ' deposit under f_Deposit followed by "2".
            lstrKeys(lintExPM + 0) = Constants.UserDepositBean.f_Id + lstrDepositLevel
            lstrKeys(lintExPM + 1) = Constants.UserDepositBean.f_UsId + lstrDepositLevel
            lstrKeys(lintExPM + 2) = Constants.UserDepositBean.f_DepositLevel + lstrDepositLevel
            lstrKeys(lintExPM + 3) = Constants.UserDepositBean.f_OrderType + lstrDepositLevel
            lstrKeys(lintExPM + 4) = Constants.UserDepositBean.f_Category + lstrDepositLevel
            lstrKeys(lintExPM + 5) = Constants.UserDepositBean.f_Exchange + lstrDepositLevel
            lstrKeys(lintExPM + 6) = Constants.UserDepositBean.f_Market + lstrDepositLevel
            lstrKeys(lintExPM + 7) = Constants.UserDepositBean.f_Segment + lstrDepositLevel

            lstrKeys(lintExPM + 8) = Constants.UserDepositBean.f_Deposit + lstrDepositLevel
            lstrKeys(lintExPM + 9) = Constants.UserDepositBean.f_Field1 + lstrDepositLevel
            lstrKeys(lintExPM + 10) = Constants.UserDepositBean.f_Field2 + lstrDepositLevel
            lstrKeys(lintExPM + 11) = Constants.UserDepositBean.f_Field3 + lstrDepositLevel
            lstrKeys(lintExPM + 12) = Constants.UserDepositBean.f_Field4 + lstrDepositLevel
            lstrKeys(lintExPM + 13) = Constants.UserDepositBean.f_CreatedBy + lstrDepositLevel
            lstrKeys(lintExPM + 14) = Constants.UserDepositBean.f_CreatedAt + lstrDepositLevel
            lstrKeys(lintExPM + 15) = Constants.UserDepositBean.f_LastUpdatedBy + lstrDepositLevel
            lstrKeys(lintExPM + 16) = Constants.UserDepositBean.f_LastUpdatedAt + lstrDepositLevel
            lstrKeys(lintExPM + 17) = Constants.UserDepositBean.f_RowState + lstrDepositLevel

            lstrKeys(lintExPM + 18) = Constants.UserDepositBean.f_Amount1 + lstrDepositLevel
            lstrKeys(lintExPM + 19) = Constants.UserDepositBean.f_Amount2 + lstrDepositLevel
            lstrKeys(lintExPM + 20) = Constants.UserDepositBean.f_AdhocDeposit + lstrDepositLevel

            lstrKeys(lintExPM + 21) = Constants.UserDepositBean.f_BankTransferAmount + lstrDepositLevel
            lstrKeys(lintExPM + 22) = Constants.UserDepositBean.f_LedgerAmount + lstrDepositLevel
            lstrKeys(lintExPM + 23) = Constants.UserDepositBean.f_NonCashComponent + lstrDepositLevel
            lstrKeys(lintExPM + 24) = Constants.UserDepositBean.f_Amount3 + lstrDepositLevel
            lstrKeys(lintExPM + 25) = Constants.UserDepositBean.f_MarkToMarketFactor + lstrDepositLevel
            lstrKeys(lintExPM + 26) = Constants.UserDepositBean.f_ValidTill + lstrDepositLevel

            lstrKeys(lintExPM + 27) = Constants.UserDepositBean.f_CASHDeposit + lstrDepositLevel
            lstrKeys(lintExPM + 28) = Constants.UserDepositBean.f_DERDeposit + lstrDepositLevel
            lstrKeys(lintExPM + 29) = Constants.UserDepositBean.f_COMMDeposit + lstrDepositLevel
            lstrKeys(lintExPM + 30) = Constants.UserDepositBean.f_CURRDeposit + lstrDepositLevel

            ' A row that has a stored record at the same position keeps that record's id. It also
            ' resends the fields this form does not edit, from Field1 to ValidTill, as they were
            ' read. Rows are paired with stored records by position j, not by Tag.
            If j < lintPreviousDepositCount Then
                lstrValues(lintExPM + 0) = mobjPreviousRH.getFieldByName(Constants.General.ROW_DATA_START + j, Constants.UserDepositBean.f_Id)
                'Integration of LOgin Id Logic
                lstrValues(lintExPM + 1) = lstrUdid
                lstrValues(lintExPM + 2) = CStr(lintDepositLevel)
                lstrValues(lintExPM + 3) = lstrOrderType
                If j < mintDepositCount Then
                    larrTagValues = CStr(mtxtDepositAmount(j).Tag).Split("|"c)
                    lstrValues(lintExPM + 4) = larrTagValues(0)
                    lstrValues(lintExPM + 5) = larrTagValues(1)
                    lstrValues(lintExPM + 6) = larrTagValues(2)
                    lstrValues(lintExPM + 7) = larrTagValues(3)
                    ' Amounts go through Val, so text that is not a number becomes 0, and are
                    ' multiplied by AMOUNT_FACTOR, the inverse of PopulateForm's division. On
                    ' stored rows the deposit and the actual amount also pass through CDec before
                    ' becoming text.
                    lstrValues(lintExPM + 8) = CStr(CDec(Val(mtxtDepositAmount(j).Text) * Constants.General.AMOUNT_FACTOR))
                    lstrValues(lintExPM + 18) = CStr(CDec(Val(mtxtActualDepositAmount(j).Text) * Constants.General.AMOUNT_FACTOR))
                    lstrValues(lintExPM + 19) = CStr(Val(mtxtMultiplicationFactor(j).Text) * Constants.General.AMOUNT_FACTOR)
                    lstrValues(lintExPM + 20) = CStr(Val(mtxtAdhocDeposit(j).Text) * Constants.General.AMOUNT_FACTOR)
                    lstrValues(lintExPM + 27) = CStr(Val(mtxtCASHDeposit(j).Text) * Constants.General.AMOUNT_FACTOR)
                    lstrValues(lintExPM + 28) = CStr(Val(mtxtDERDeposit(j).Text) * Constants.General.AMOUNT_FACTOR)
                    lstrValues(lintExPM + 29) = CStr(Val(mtxtCOMMDeposit(j).Text) * Constants.General.AMOUNT_FACTOR)
                    lstrValues(lintExPM + 30) = CStr(Val(mtxtCURRDeposit(j).Text) * Constants.General.AMOUNT_FACTOR)
                End If
                lstrValues(lintExPM + 9) = mobjPreviousRH.getFieldByName(Constants.General.ROW_DATA_START + j, Constants.UserDepositBean.f_Field1)
                lstrValues(lintExPM + 10) = mobjPreviousRH.getFieldByName(Constants.General.ROW_DATA_START + j, Constants.UserDepositBean.f_Field2)
                lstrValues(lintExPM + 11) = mobjPreviousRH.getFieldByName(Constants.General.ROW_DATA_START + j, Constants.UserDepositBean.f_Field3)
                lstrValues(lintExPM + 12) = mobjPreviousRH.getFieldByName(Constants.General.ROW_DATA_START + j, Constants.UserDepositBean.f_Field4)
                lstrValues(lintExPM + 13) = mobjPreviousRH.getFieldByName(Constants.General.ROW_DATA_START + j, Constants.UserDepositBean.f_CreatedBy)
                lstrValues(lintExPM + 14) = mobjPreviousRH.getFieldByName(Constants.General.ROW_DATA_START + j, Constants.UserDepositBean.f_CreatedAt)
                lstrValues(lintExPM + 15) = mobjPreviousRH.getFieldByName(Constants.General.ROW_DATA_START + j, Constants.UserDepositBean.f_LastUpdatedBy)
                lstrValues(lintExPM + 16) = mobjPreviousRH.getFieldByName(Constants.General.ROW_DATA_START + j, Constants.UserDepositBean.f_LastUpdatedAt)
                lstrValues(lintExPM + 17) = mobjPreviousRH.getFieldByName(Constants.General.ROW_DATA_START + j, Constants.UserDepositBean.f_RowState)

                lstrValues(lintExPM + 21) = mobjPreviousRH.getFieldByName(Constants.General.ROW_DATA_START + j, Constants.UserDepositBean.f_BankTransferAmount)
                lstrValues(lintExPM + 22) = mobjPreviousRH.getFieldByName(Constants.General.ROW_DATA_START + j, Constants.UserDepositBean.f_LedgerAmount)
                lstrValues(lintExPM + 23) = mobjPreviousRH.getFieldByName(Constants.General.ROW_DATA_START + j, Constants.UserDepositBean.f_NonCashComponent)
                lstrValues(lintExPM + 24) = mobjPreviousRH.getFieldByName(Constants.General.ROW_DATA_START + j, Constants.UserDepositBean.f_Amount3)
                lstrValues(lintExPM + 25) = mobjPreviousRH.getFieldByName(Constants.General.ROW_DATA_START + j, Constants.UserDepositBean.f_MarkToMarketFactor)
                lstrValues(lintExPM + 26) = mobjPreviousRH.getFieldByName(Constants.General.ROW_DATA_START + j, Constants.UserDepositBean.f_ValidTill)
            Else
                ' New rows beyond the stored ones carry no id and leave the untouched fields
                ' empty. Their user id is lstrUdid, which is empty in add mode.
                If j < mintDepositCount Then
                    'Integration of LOgin Id Logic
                    lstrValues(lintExPM + 1) = lstrUdid
                    lstrValues(lintExPM + 2) = CStr(lintDepositLevel)
                    lstrValues(lintExPM + 3) = lstrOrderType
                    ' The Tag ends with "|", so splitting it gives four key values plus an empty
                    ' fifth piece that is not used.
                    larrTagValues = CStr(mtxtDepositAmount(j).Tag).Split("|"c)
                    lstrValues(lintExPM + 4) = larrTagValues(0)
                    lstrValues(lintExPM + 5) = larrTagValues(1)
                    lstrValues(lintExPM + 6) = larrTagValues(2)
                    lstrValues(lintExPM + 7) = larrTagValues(3)
                    lstrValues(lintExPM + 8) = CStr(Val(mtxtDepositAmount(j).Text) * Constants.General.AMOUNT_FACTOR)
                    lstrValues(lintExPM + 18) = CStr(Val(mtxtActualDepositAmount(j).Text) * Constants.General.AMOUNT_FACTOR)
                    lstrValues(lintExPM + 19) = CStr(Val(mtxtMultiplicationFactor(j).Text) * Constants.General.AMOUNT_FACTOR)
                    lstrValues(lintExPM + 20) = CStr(Val(mtxtAdhocDeposit(j).Text) * Constants.General.AMOUNT_FACTOR)
                    lstrValues(lintExPM + 27) = CStr(Val(mtxtCASHDeposit(j).Text) * Constants.General.AMOUNT_FACTOR)
                    lstrValues(lintExPM + 28) = CStr(Val(mtxtDERDeposit(j).Text) * Constants.General.AMOUNT_FACTOR)
                    lstrValues(lintExPM + 29) = CStr(Val(mtxtCOMMDeposit(j).Text) * Constants.General.AMOUNT_FACTOR)
                    lstrValues(lintExPM + 30) = CStr(Val(mtxtCURRDeposit(j).Text) * Constants.General.AMOUNT_FACTOR)
                End If
            End If
        Next j

        ' The trailer starts right after the last row block.
        lintExPM = lintDepositCount * lintExistingRecords

        lstrKeys(lintExPM + 0) = Constants.UserConstants.PARAMROWCOUNT

        lstrKeys(lintExPM + 1) = Constants.UserBean.f_LoginId
        lstrKeys(lintExPM + 2) = Constants.UserBean.f_BackOfficeId

        ' The row count tells the servlet how many suffixed blocks to read.
        lstrValues(lintExPM + 0) = CStr(lintDepositCount)

        lstrValues(lintExPM + 1) = ctlUSBackOfficeId.SubUserLoginId
        lstrValues(lintExPM + 2) = ctlUSBackOfficeId.SubUserBackOfficeId

        ' In add mode the record goes to the add servlet; otherwise it goes to the edit servlet. A
        ' thrown error is shown, and the form stays open with its values.
        Try
            If (mlngId = Constants.General.ADD_MODE) Then
                lstrResponse = modMDI.GetDataFromServer(Constants.UserDepositBean.SERVLET_NAME_USERDEPOSIT_ADD, lstrKeys, lstrValues, False, Nothing, False, "")
            Else
                lstrResponse = modMDI.GetDataFromServer(Constants.UserDepositBean.SERVLET_NAME_USERDEPOSIT_EDIT, lstrKeys, lstrValues, False, Nothing, False, "")
            End If
        Catch ex As Exception
            MyMessage.Show(ex.Message, modMDI.gstrMyTitle, Me.Text, CustomDialogIcons.Error)
            Exit Sub
        End Try

        ' The response is "|"-separated, with the status flag first and, on failure, the message
        ' second.
        lstrResponses = lstrResponse.Split("|"c)

        If lstrResponses(0) <> Constants.General.SUCCESS_FLAG Then
            MyMessage.Show(lstrResponses(1).ToString(), modMDI.gstrMyTitle, Me.Text, CustomDialogIcons.Information)
        Else
            If mlngId = Constants.General.ADD_MODE Then
                MyMessage.Show("Successfully Added", modMDI.gstrMyTitle, Me.Text, CustomDialogIcons.Information)
            Else
                ' Success raises ConsurnedUser before closing, so subscribers see the user while
                ' this form still exists.
                MyMessage.Show("Successfully Updated", modMDI.gstrMyTitle, Me.Text, CustomDialogIcons.Information)
            End If
            'Integration of LOgin Id Logic
            RaiseEvent ConsurnedUser(ctlUSBackOfficeId.SubUserDetail.Trim())
            ' Closing triggers the Closing handler, which refreshes the list form.
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Recomputes one row's deposit amount as multiplication factor times actual amount. It finds
    ''' the row from the text after "_" in the sender's name, so only the actual-amount and factor
    ''' boxes can drive it. A blank factor becomes "1.0", and a blank actual amount takes the
    ''' deposit amount, or "0.0" if that is blank too. Example: actual 5000 and factor 1.5 give
    ''' 7500.
    ''' </summary>
    Private Sub ComputeDepositAmount(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim lstrControlName As String
        Dim lintIndex As Integer
        Dim ldblUserDeposit As Double

        lstrControlName = CType(sender, GUI.cmpTextbox).Name
        ' The index is parsed from the control name: "txtAmount1_3" gives row 3.
        lintIndex = Convert.ToInt16(lstrControlName.Substring(lstrControlName.IndexOf("_") + 1))
        If mtxtMultiplicationFactor(lintIndex).Text = "" Then
            mtxtMultiplicationFactor(lintIndex).Text = "1.0"
        End If

        ' Filling the actual amount from the deposit amount keeps a row loaded with only a deposit
        ' from dropping to zero when the user leaves the box.
        If mtxtActualDepositAmount(lintIndex).Text = "" Then
            If mtxtDepositAmount(lintIndex).Text <> "" Then
                mtxtActualDepositAmount(lintIndex).Text = mtxtDepositAmount(lintIndex).Text
            Else
                mtxtActualDepositAmount(lintIndex).Text = "0.0"
            End If
        End If

        ' The product replaces the read-only deposit box, which btnSave later scales and sends as
        ' the row's deposit.
        ldblUserDeposit = CDbl(mtxtMultiplicationFactor(lintIndex).Text) * CDbl(mtxtActualDepositAmount(lintIndex).Text)
        mtxtDepositAmount(lintIndex).Text = CStr(ldblUserDeposit)
    End Sub

#End Region

End Class
