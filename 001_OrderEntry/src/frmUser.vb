' Holds the fields of a Windows Forms screen, built on GUI.cmpForm, for keeping user records, two
' address record sets and profile assignments. Most declarations are Friend WithEvents controls:
' user detail boxes, address boxes, status and type combo boxes and a group of flag check boxes.
' The private fields carry form state, such as separate add and edit flag pairs for the user
' record and each address set, record helpers, and arrays for profile labels, text boxes and
' buttons. Only declarations appear here, so they set no behaviour or call order of their own.
Partial Public Class frmUser
    Inherits GUI.cmpForm
    Private mlngUserId As Long ' user id of selected user. To check whether he is same user.
    Private mobjRecordHelper As RecordSplitter.RecordHelper 'To save in Table "TUserAddress1" 
    Private mobjRecordHelper1 As RecordSplitter.RecordHelper 'To save in Table "TUserAddress"
    ''' <summary>
    ''' Both Booleans start False, so the form begins in neither add nor edit mode until code sets
    ''' one.
    ''' </summary>
    Private flgAdd, flgEdit As Boolean
    ''' <summary>
    ''' A pair separate from flgAdd and flgEdit, so this address set's mode can change without
    ''' touching the user record's mode.
    ''' </summary>
    Private flgAddUserAddress, flgEditUserAddress As Boolean
    ''' <summary>
    ''' A third add and edit pair, kept independent of the other two.
    ''' </summary>
    Private flgAddUserAddress1, flgEditUserAddress1 As Boolean
    Private mstrButtonName As String
    ''' <summary>
    ''' Each String starts as Nothing, not an empty string, so code that compares them before they
    ''' are assigned must allow for Nothing.
    ''' </summary>
    Private mstrLoginId, mstrUSID As String
    Private mintselectedcol As Integer
    ''' <summary>
    ''' Being a Const, the value is fixed at compile time and shared by every instance of the form
    ''' rather than stored per instance.
    ''' </summary>
    Const ROW_COUNT As Integer = 17
    Private mstrUSBackofficeId, mstrUSLOGINID As String
    ''' <summary>
    ''' These seven Boolean flags, one per area named, start False and are independent of one
    ''' another.
    ''' </summary>
    Private mblnContractMargin As Boolean
    Private mblnTradingRights As Boolean
    Private mblnRightLimits As Boolean
    Private mblnMarkToMarket As Boolean
    Private mblnUserProfiles As Boolean
    Private mblnUserConfiguration As Boolean
    Private mblnDealerCertificate As Boolean
    'Used to save User Profiles
    Private mstrUserType_Old As String
    ''' <summary>
    ''' This helper is separate from the two address helpers, so profile records are held apart from
    ''' address rows.
    ''' </summary>
    Private mobjUserProfileRecords As RecordSplitter.RecordHelper

    'Arrays to store controls dynamically
    Private mlblProfileType() As GUI.cmpLabel
    ''' <summary>
    ''' Declared without bounds, these arrays are Nothing until they are sized with ReDim or
    ''' assigned, and indexing them before then raises a NullReferenceException.
    ''' </summary>
    Private mtxtProfileName() As GUI.cmpTextbox
    Private mbtnProfileSearch() As GUI.cmpButton
    ''' <summary>
    ''' Holds a single search form instance, which stays Nothing until it is created.
    ''' </summary>
    Private mobjFrmProfileSearch As Search.frmProfileSearch

    ''' <summary>
    ''' Defaults to 0, which is also the first valid array index, so zero alone cannot mean that no
    ''' profile row is selected.
    ''' </summary>
    Private mintSelectedProfileIndex As Integer
    ''' <summary>
    ''' Declared without WithEvents, so no Handles clause can bind to its events, and any handler
    ''' would need AddHandler.
    ''' </summary>
    Private lstUsersfrMTM As System.Windows.Forms.ListView
    Private MTMUSID As String
    ''' <summary>
    ''' Public Long fields let code outside the class read and set these values directly, and each
    ''' starts at 0.
    ''' </summary>
    Public USMarginProductPref As Long
    ''' <summary>
    ''' Friend gives code in the same assembly access to these controls, and WithEvents lets methods
    ''' of this class attach to their events through Handles clauses.
    ''' </summary>
    Friend WithEvents CmpLabel15 As GUI.cmpLabel
    Friend WithEvents CmpLabel16 As GUI.cmpLabel
    Friend WithEvents CmpLabel17 As GUI.cmpLabel
    Friend WithEvents CmpLabel18 As GUI.cmpLabel
    Friend WithEvents CmpLabel19 As GUI.cmpLabel
    Friend WithEvents CmpLabel20 As GUI.cmpLabel
    Friend WithEvents CmpLabel21 As GUI.cmpLabel
    Friend WithEvents CmpLabel22 As GUI.cmpLabel
    Friend WithEvents CmpLabel23 As GUI.cmpLabel
    Friend WithEvents txtDepositPrefValue As GUI.cmpTextbox
    Friend WithEvents CmpLabel24 As GUI.cmpLabel
    Friend WithEvents btnUncheckAll As GUI.cmpButton
    Friend WithEvents btnCheckAll As GUI.cmpButton
    Friend WithEvents lblRemarkGrp As GUI.cmpLabel
    Friend WithEvents lblSegment As GUI.cmpLabel
    Public USDeliveryProductPref As Long
    Public ValDepositPreference As Long

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents cboADEntityType As GUI.cmpCombobox

    Friend WithEvents pnlAllControls As GUI.cmpPanel
    Friend WithEvents pnlUserSearch As GUI.cmpPanel
    ''' <summary>
    ''' A standard Windows Forms Splitter, unlike the GUI wrapper controls around it.
    ''' </summary>
    Friend WithEvents splUserSearch As System.Windows.Forms.Splitter
    Friend WithEvents pnlFind As GUI.cmpPanel
    Friend WithEvents tabUserDetails As GUI.cmpTabControl
    Friend WithEvents tapUser As GUI.cmpTabPage
    Friend WithEvents tapAddress As GUI.cmpTabPage
    Friend WithEvents btnGetSelectedUser As GUI.cmpButton
    Friend WithEvents btnFind As GUI.cmpButton
    Friend WithEvents txtFirstName As GUI.cmpTextbox
    Friend WithEvents txtLoginId As GUI.cmpTextbox
    Friend WithEvents txtADEntityId As GUI.cmpTextbox
    Friend WithEvents lblADEntityId As GUI.cmpLabel
    Friend WithEvents lblADEntityType As GUI.cmpLabel
    Friend WithEvents lblADType As GUI.cmpLabel
    Friend WithEvents txtADLine3 As GUI.cmpTextbox
    Friend WithEvents txtADLine1 As GUI.cmpTextbox
    Friend WithEvents txtADLine2 As GUI.cmpTextbox
    Friend WithEvents lblADLine3 As GUI.cmpLabel
    Friend WithEvents lblADLine1 As GUI.cmpLabel
    Friend WithEvents lblADLine2 As GUI.cmpLabel
    Friend WithEvents txtADEmail As GUI.cmpTextbox
    Friend WithEvents txtADFaxNumber As GUI.cmpTextbox
    Friend WithEvents txtADPinCode As GUI.cmpTextbox
    Friend WithEvents txtADState As GUI.cmpTextbox
    Friend WithEvents txtADPhoneNumber As GUI.cmpTextbox
    Friend WithEvents txtADCountry As GUI.cmpTextbox
    Friend WithEvents txtADCity As GUI.cmpTextbox
    Friend WithEvents lblADEmail As GUI.cmpLabel
    Friend WithEvents lblADFaxNumber As GUI.cmpLabel
    Friend WithEvents lblADPinCode As GUI.cmpLabel
    Friend WithEvents lblADState As GUI.cmpLabel
    Friend WithEvents lblADPhoneNumber As GUI.cmpLabel
    Friend WithEvents lblADCountry As GUI.cmpLabel
    Friend WithEvents lblADCity As GUI.cmpLabel
    Friend WithEvents txtADFIELD4 As GUI.cmpTextbox
    Friend WithEvents txtADCreatedBy As GUI.cmpTextbox
    Friend WithEvents txtADCreatedAt As GUI.cmpTextbox
    Friend WithEvents txtADFIELD1 As GUI.cmpTextbox
    Friend WithEvents txtADLastUpdatedAt As GUI.cmpTextbox
    Friend WithEvents txtADID As GUI.cmpTextbox
    Friend WithEvents txtADFIELD3 As GUI.cmpTextbox
    Friend WithEvents txtADFIELD2 As GUI.cmpTextbox
    Friend WithEvents txtADLastUpdateBy As GUI.cmpTextbox
    ''' <summary>
    ''' Date fields use the standard DateTimePicker rather than a GUI wrapper, so they expose the
    ''' Windows Forms API directly.
    ''' </summary>
    Friend WithEvents dtpUSCreatedAt As System.Windows.Forms.DateTimePicker
    Friend WithEvents txtUSROWSTATE As GUI.cmpTextbox
    Friend WithEvents txtUSFIELD4 As GUI.cmpTextbox
    Friend WithEvents txtUSFIELD3 As GUI.cmpTextbox
    Friend WithEvents txtUSFIELD1 As GUI.cmpTextbox
    Friend WithEvents txtUSLastUpdatedBy As GUI.cmpTextbox
    Friend WithEvents txtUSCreatedBy As GUI.cmpTextbox
    Friend WithEvents txtUSBackOfficeId As GUI.cmpTextbox
    Friend WithEvents txtUSEmail As GUI.cmpTextbox
    Friend WithEvents txtUSLastName As GUI.cmpTextbox
    Friend WithEvents txtUSMiddleName As GUI.cmpTextbox
    Friend WithEvents txtUSFirstName As GUI.cmpTextbox
    Friend WithEvents txtUSSalutation As GUI.cmpTextbox
    ''' <summary>
    ''' Each password kind has its own box, in line with the separate expire check boxes for
    ''' password, transaction password and mobile password further down.
    ''' </summary>
    Friend WithEvents txtUSTransactionPassword As GUI.cmpTextbox
    Friend WithEvents txtUSMobilePassword As GUI.cmpTextbox
    Friend WithEvents txtUSPassword As GUI.cmpTextbox
    Friend WithEvents txtUSLOGINID As GUI.cmpTextbox
    Friend WithEvents txtUSOWNERID As GUI.cmpTextbox
    Friend WithEvents txtUSBrokerId As GUI.cmpTextbox
    Friend WithEvents txtUSID As GUI.cmpTextbox
    Friend WithEvents lblUSROWSTATE As GUI.cmpLabel
    Friend WithEvents lblUSFIELD3 As GUI.cmpLabel
    Friend WithEvents lblUSFIELD2 As GUI.cmpLabel
    Friend WithEvents lblUSFIELD1 As GUI.cmpLabel
    Friend WithEvents lblUSLastUpdatedAt As GUI.cmpLabel
    Friend WithEvents lblUSLastUpdatedBy As GUI.cmpLabel
    Friend WithEvents lblUSCreatedAt As GUI.cmpLabel
    Friend WithEvents lblUSCreatedBy As GUI.cmpLabel
    Friend WithEvents lblUSBackOfficeId As GUI.cmpLabel
    Friend WithEvents lblUSEmail As GUI.cmpLabel
    Friend WithEvents lblUSMobileNumber As GUI.cmpLabel
    Friend WithEvents lblUSLastName As GUI.cmpLabel
    Friend WithEvents lblUSSalutation As GUI.cmpLabel
    Friend WithEvents lblUSTransactionPassword As GUI.cmpLabel
    Friend WithEvents lblUSMobilePassword As GUI.cmpLabel
    Friend WithEvents lblUSPassword As GUI.cmpLabel
    Friend WithEvents lblUSType As GUI.cmpLabel
    Friend WithEvents lblUSStatus As GUI.cmpLabel
    Friend WithEvents lblUSLOGINID As GUI.cmpLabel
    Friend WithEvents lblUSOWNERID As GUI.cmpLabel
    Friend WithEvents lblUSBrokerId As GUI.cmpLabel
    Friend WithEvents lblUSID As GUI.cmpLabel
    Friend WithEvents lblUSMiddleName As GUI.cmpLabel
    Friend WithEvents btnAddUser As GUI.cmpButton
    Friend WithEvents btnSaveUser As GUI.cmpButton
    Friend WithEvents btnEditUser As GUI.cmpButton
    Friend WithEvents btnSaveAddress As GUI.cmpButton
    Friend WithEvents btnEditAddress As GUI.cmpButton
    Friend WithEvents btnAddAddress As GUI.cmpButton
    Friend WithEvents cboUSStatus As GUI.cmpCombobox
    Friend WithEvents cboUSType As GUI.cmpCombobox
    Friend WithEvents cboADType As GUI.cmpCombobox
    Friend WithEvents dtpUSFIELD2 As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpUSLastUpdatedAt As System.Windows.Forms.DateTimePicker
    Friend WithEvents txtADROWSTATE As GUI.cmpTextbox
    ''' <summary>
    ''' The check boxes that follow are separate cmpCheckbox controls, so each flag is read and set
    ''' on its own.
    ''' </summary>
    Friend WithEvents grpUSFlags As GUI.cmpGroupBox
    Friend WithEvents chkLoginThickClient As GUI.cmpCheckbox
    Friend WithEvents chkOrderApproval As GUI.cmpCheckbox
    Friend WithEvents chkLoginMobile As GUI.cmpCheckbox
    Friend WithEvents chkExceedLimits As GUI.cmpCheckbox
    Friend WithEvents chkChangePassword As GUI.cmpCheckbox
    Friend WithEvents chkSpeculativeUser As GUI.cmpCheckbox
    Friend WithEvents chkChangeTransactionalPassword As GUI.cmpCheckbox
    Friend WithEvents chkAllowCredit As GUI.cmpCheckbox
    Friend WithEvents chkMobileCredit As GUI.cmpCheckbox
    Friend WithEvents chkLoginWeb As GUI.cmpCheckbox
    Friend WithEvents chkExpirePassword As GUI.cmpCheckbox
    Friend WithEvents chkExpireTransactionPassword As GUI.cmpCheckbox
    Friend WithEvents chkExpireMobilePassword As GUI.cmpCheckbox
    ''' <summary>
    ''' A second address tab page alongside tapAddress.
    ''' </summary>
    Friend WithEvents tapAddress1 As GUI.cmpTabPage
    ''' <summary>
    ''' Nine generically numbered labels, Label1 to Label9, declared like the rest as Friend
    ''' WithEvents cmpLabel controls.
    ''' </summary>
    Friend WithEvents Label1 As GUI.cmpLabel
    Friend WithEvents Label2 As GUI.cmpLabel
    Friend WithEvents Label3 As GUI.cmpLabel
    Friend WithEvents Label4 As GUI.cmpLabel
    Friend WithEvents Label5 As GUI.cmpLabel
    Friend WithEvents Label6 As GUI.cmpLabel
    Friend WithEvents Label7 As GUI.cmpLabel
    Friend WithEvents Label8 As GUI.cmpLabel
    Friend WithEvents Label9 As GUI.cmpLabel
End Class
