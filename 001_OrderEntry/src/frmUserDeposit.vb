' Declares the fields, construction and disposal of a user deposit form built on cmpForm. It keeps
' two matching sets of control arrays, one for user-level deposits and one for other-level
' deposits, alongside the chosen securities and commodities deposit levels. The constructor runs
' designer setup before custom setup, and Dispose frees the designer component container before
' the base form cleans up. HTTP responses come back to RefreshBook through a delegate that each
' form instance creates for itself.
Imports GUI
Imports HTTPRequestHelper
Imports RecordSplitter
Imports Constants
Imports ExportData

Partial Public Class frmUserDeposit
    Inherits GUI.cmpForm

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents btnCancel As cmpButton
    Friend WithEvents btnSave As cmpButton
    Friend WithEvents txtUDUSID As cmpTextbox
    Friend WithEvents lblUDUSID As cmpLabel
    Friend WithEvents lblUserLevelDeposits As cmpLabel
    Friend WithEvents lblOtherLevelDeposits As cmpLabel
    Friend WithEvents cboCommodityDepositLevel As cmpCombobox
    Friend WithEvents lblDepositLevelCommodities As cmpLabel
    Friend WithEvents lbxOrderType As System.Windows.Forms.ListBox
    Friend WithEvents lblDepositLevelSecurities As cmpLabel
    Friend WithEvents cboDepositLevel As cmpCombobox
    Friend WithEvents lblDepType As cmpLabel
    Friend WithEvents lblActAmount As cmpLabel
    Friend WithEvents ctlUSBackOfficeId As LoginBackOfficeIdControl.BackOffice
    Friend WithEvents CmpLabel1 As GUI.cmpLabel
    Friend WithEvents CmpLabel2 As GUI.cmpLabel
    Friend WithEvents CmpLabel3 As GUI.cmpLabel
    Friend WithEvents CmpLabel4 As GUI.cmpLabel
    Friend WithEvents CmpLabel5 As GUI.cmpLabel
    Friend WithEvents CmpLabel7 As GUI.cmpLabel
    Friend WithEvents CmpLabel8 As GUI.cmpLabel
    Friend WithEvents CmpLabel9 As GUI.cmpLabel
    Friend WithEvents CmpLabel10 As GUI.cmpLabel
    Friend WithEvents CmpLabel11 As GUI.cmpLabel
    Friend WithEvents CmpLabel15 As GUI.cmpLabel
    Friend WithEvents CmpLabel14 As GUI.cmpLabel
    Friend WithEvents CmpLabel17 As GUI.cmpLabel
    Friend WithEvents CmpLabel20 As GUI.cmpLabel
    Friend WithEvents CmpLabel21 As GUI.cmpLabel
    Friend WithEvents CmpLabel6 As GUI.cmpLabel
    Friend WithEvents CmpLabel12 As GUI.cmpLabel
    Friend WithEvents CmpLabel13 As GUI.cmpLabel
    Friend WithEvents CmpLabel16 As GUI.cmpLabel
    Friend WithEvents CmpLabel18 As GUI.cmpLabel
    Friend WithEvents CmpLabel19 As GUI.cmpLabel
    Friend WithEvents CmpLabel22 As GUI.cmpLabel
    Friend WithEvents CmpLabel23 As GUI.cmpLabel
    Friend WithEvents CmpLabel24 As GUI.cmpLabel
    Friend WithEvents CmpLabel25 As GUI.cmpLabel
    Friend WithEvents CmpLabel26 As GUI.cmpLabel

#Region "Variable Declarations"
    Private CATEGORY_SECURITIES As Integer = 1
    Private CATEGORY_COMMODITIES As Integer = 2
    ''' <summary>
    ''' CATEGORY_SECURITIES (1) and CATEGORY_COMMODITIES (2) index this array, so Categories(2)
    ''' gives "Commodities" and slot 0 is never reached through either constant.
    ''' </summary>
    Private Categories() As String = {"", "Securities", "Commodities"}
    ''' <summary>
    ''' Laid out the same way as Categories: index 1 gives "IntraDay" and index 2 gives "Delivery".
    ''' </summary>
    Private Product() As String = {"", "IntraDay", "Delivery"}
    ''' <summary>
    ''' The id starts at General.ADD_MODE, so a newly built form is in add mode until some other id
    ''' is stored here.
    ''' </summary>
    Private mlngId As Long = General.ADD_MODE
    Private mstrBackOfficeId As String
    Private mobjPreviousRH As RecordHelper

    ''' <summary>
    ''' Both levels start at -1, which no zero-based index can equal, so an unset level can be told
    ''' apart from level 0.
    ''' </summary>
    Private mintSecurityDepositLevel As Integer = -1
    Private mintCommodityDepositLevel As Integer = -1

#Region "Decalaring Global Depost Arrays"
    ''' <summary>
    ''' Each of these arrays is declared with upper bound 0, so it holds a single element until it
    ''' is redimensioned.
    ''' </summary>
    Private mlblUserDepositType(0) As GUI.cmpLabel
    Private mtxtUserDepositAmount(0) As GUI.cmpTextbox
    Private mtxtUserActualDepositAmount(0) As GUI.cmpTextbox
    Private mtxtUserMultiplicationFactor(0) As GUI.cmpTextbox
    Private mtxtUserAdhocDeposit(0) As GUI.cmpTextbox
    Private mchkUserDelete(0) As GUI.cmpCheckbox
    Private mchkUserAddAdhoc(0) As GUI.cmpCheckbox
    Private mtxtUserMTMFactor(0) As GUI.cmpTextbox
    Private mtxtUserMTMEffAmt(0) As GUI.cmpTextbox
    Private mchkUserAddAdhocToMTM(0) As GUI.cmpCheckbox

    ''' <summary>
    ''' This set mirrors the user-level arrays above member for member, with the same element types
    ''' and the same starting size of one element.
    ''' </summary>
    Private mlblDepositType(0) As GUI.cmpLabel
    Private mtxtDepositAmount(0) As GUI.cmpTextbox
    Private mtxtActualDepositAmount(0) As GUI.cmpTextbox
    Private mtxtMultiplicationFactor(0) As GUI.cmpTextbox
    Private mtxtAdhocDeposit(0) As GUI.cmpTextbox
    Private mchkDelete(0) As GUI.cmpCheckbox
    Private mchkAddAdhoc(0) As GUI.cmpCheckbox
    Private mtxtMTMFactor(0) As GUI.cmpTextbox
    Private mtxtMTMEffAmt(0) As GUI.cmpTextbox
    Private mchkAddAdhocToMTM(0) As GUI.cmpCheckbox

#End Region

    Private mintDepositCount As Integer
    Private pstrGlobal As String 'Why are we using this global variable?
    Private mobjDepositLevelDetails As ArrayList
    Private mobjFrmListUserDeposit As frmListUserDeposit
    Private mblnConstructForm As Boolean = True
    Private mblnShowSecurities As Boolean
    Private mblnShowCommodities As Boolean
    Private mblnAllowUserDeposits As Boolean = True
    Private mblnAllowToChangeAmt As Boolean = True

    Private mblockDeposits() As String
    Private mblnChangedDrpDown As Boolean = True

    Public Event ConsurnedUser As ConsurnedUserEventHandler

    Private mblnComputeDeposits As Boolean = True


    ''' <summary>
    ''' These user-level arrays also start with one element each, like the deposit arrays declared
    ''' earlier.
    ''' </summary>
    Private mtxtUserManualCollateral(0) As GUI.cmpTextbox
    Private mtxtUserOtherDeposits(0) As GUI.cmpTextbox
    Private mchkUserManualCollateral(0) As GUI.cmpCheckbox
    Private mchkUserOtherDeposits(0) As GUI.cmpCheckbox
    Private mchkUserAddManualCollToMTM(0) As GUI.cmpCheckbox
    Private mchkUserAddOtherDepToMTM(0) As GUI.cmpCheckbox

    'User Deposits

    Private mchkManualCollateral(0) As GUI.cmpCheckbox
    Private mtxtManualCollateral(0) As GUI.cmpTextbox
    Private mchkOtherDeposits(0) As GUI.cmpCheckbox
    Private mtxtOtherDeposits(0) As GUI.cmpTextbox
    Private mchkAddManualCollToMTM(0) As GUI.cmpCheckbox
    Private mchkAddOtherDepToMTM(0) As GUI.cmpCheckbox

    ''' <summary>
    ''' Starts as an empty string rather than Nothing, so string operations on it do not fail before
    ''' a value is assigned.
    ''' </summary>
    Public BackOfficeIdVal As String = ""

#End Region

#Region "Multi Request"
    ''' <summary>
    ''' In Visual Basic, field initializers run right after MyBase.New, so this delegate is bound to
    ''' this instance's RefreshBook before InitializeComponent runs.
    ''' </summary>
    Private mobjDelegate As New HTTPHelper.ResponseReturned(AddressOf RefreshBook)
#End Region

#Region " Form Declarations "

    Public Sub New()
        MyBase.New()
        ' Designer setup runs first, so the controls it creates already exist when
        ' IntializeComponent_Custom runs.
        Call InitializeComponent()
        IntializeComponent_Custom()
    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Managed components are released only on an explicit Dispose call; when disposing is
        ' False, the container is left alone.
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' The base call runs on both paths, so the inherited form's cleanup happens whether or not
        ' the components were released here.
        MyBase.Dispose(disposing)
    End Sub

#End Region

End Class
