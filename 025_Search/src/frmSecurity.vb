' Declares the state and controls of a form derived from GUI.cmpForm that finds a security by
' symbol, series or company name and shows its details on tab pages. The controls cover
' corporate-action dates, trading permissions, eligibility checkboxes and buttons to add, edit,
' save, cancel or clear a security. Helper objects and plain fields hold an id, an exchange code,
' a selected column and add/edit flags. No logic is declared here.
#Region "Option & Import Statements"
#End Region

#Region "Namespace"
Partial Public Class frmSecurity
    Inherits GUI.cmpForm

#Region "Declaration"
    ''' <summary>
    ''' Two separate RecordHelper references are kept, so the object read from and the object saved
    ''' through can differ without one overwriting the other.
    ''' </summary>
    Private mobjRecordHelper As RecordSplitter.RecordHelper
    Private mobjSaveRecordHelper As RecordSplitter.RecordHelper
    ''' <summary>
    ''' The security id is a Long while the exchange id is an Integer, so values copied between them
    ''' must fit the narrower type.
    ''' </summary>
    Private mlngSecurityId As Long
    Private mintExchangeID As Integer
    Private mintselectedcol As Integer
    Private mobjGetDataForStock As DataForStocks.GetDataForStocks
    Private mobjUtilityScrip As Utilities.UtilitiesHelper.UtilityScript
    Private mobjUitlityEMS As Utilities.UtilitiesHelper.UtilityEMS
    ''' <summary>
    ''' flgAdd and flgEdit are independent Booleans, so nothing here stops both from being True at
    ''' once.
    ''' </summary>
    Private flgAdd As Boolean
    Private flgEdit As Boolean
    ''' <summary>
    ''' Declaring controls WithEvents lets handler methods bind with Handles clauses, and assigning
    ''' a new control to the field moves those handlers to it.
    ''' </summary>
    Friend WithEvents txtNSCStage As GUI.cmpTextbox
    Friend WithEvents lblNSCStage As GUI.cmpLabel
    Friend WithEvents txtSCStage As GUI.cmpTextbox
    Friend WithEvents CmpLabel1 As GUI.cmpLabel
    Friend WithEvents txtNSCSpecificationMargin As GUI.cmpTextbox
    Friend WithEvents lblVarELM As GUI.cmpLabel
    ''' <summary>
    ''' Typed as Object, so any member used on the calling form is resolved late, at run time.
    ''' </summary>
    Private mobjCallingForm As Object
#End Region

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents pnlFindSecurity As GUI.cmpPanel
    Friend WithEvents tabSecurity As GUI.cmpTabControl
    Friend WithEvents pnlFind As GUI.cmpPanel
    Friend WithEvents txtCompanyName As GUI.cmpTextbox
    ''' <summary>
    ''' txtSymbol is an AutoCompleteTextBox, unlike the plain cmpTextbox used for company name and
    ''' series.
    ''' </summary>
    Friend WithEvents txtSymbol As GUI.AutoCompleteTextBox
    Friend WithEvents btnFind As GUI.cmpButton
    Friend WithEvents tapSecurity As GUI.cmpTabPage
    Friend WithEvents tapNSESecurity As GUI.cmpTabPage
    Friend WithEvents tapZALVITROSecurity As GUI.cmpTabPage
    Friend WithEvents btnFindSymbol As GUI.cmpButton
    ''' <summary>
    ''' The second SC field is a date picker, while fields 1, 3 and 4 are text boxes.
    ''' </summary>
    Friend WithEvents dtpSCField2 As System.Windows.Forms.DateTimePicker
    Friend WithEvents txtSCField1 As GUI.cmpTextbox
    Friend WithEvents txtSCField4 As GUI.cmpTextbox
    Friend WithEvents txtSCField3 As GUI.cmpTextbox
    Friend WithEvents txtSCSeries As GUI.cmpTextbox
    Friend WithEvents txtSCBuyBack As GUI.cmpTextbox
    Friend WithEvents txtSCCompanyName As GUI.cmpTextbox
    Friend WithEvents txtSCCorporateAction As GUI.cmpTextbox
    Friend WithEvents txtSCSymbol As GUI.cmpTextbox
    Friend WithEvents lblSCField4 As GUI.cmpLabel
    Friend WithEvents lblSCField3 As GUI.cmpLabel
    Friend WithEvents lblSCField2 As GUI.cmpLabel
    Friend WithEvents lblSCField1 As GUI.cmpLabel
    Friend WithEvents lblEndDate As GUI.cmpLabel
    Friend WithEvents lblStartDate As GUI.cmpLabel
    Friend WithEvents grpSCPermissions As GUI.cmpGroupBox
    Friend WithEvents chkModificationAllowed As GUI.cmpCheckbox
    Friend WithEvents chkSquareOffAllowed As GUI.cmpCheckbox
    Friend WithEvents chkSellAllowed As GUI.cmpCheckbox
    Friend WithEvents chkBuyAllowed As GUI.cmpCheckbox
    Friend WithEvents chkCancellationAllowed As GUI.cmpCheckbox
    Friend WithEvents lblBuyBack As GUI.cmpLabel
    Friend WithEvents lblCorporateAction As GUI.cmpLabel
    Friend WithEvents lblSCSeries As GUI.cmpLabel
    Friend WithEvents lblSCSymbol As GUI.cmpLabel
    Friend WithEvents dtpSCCAEndDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpSCCAStartDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblSecCompanyName As GUI.cmpLabel
    Friend WithEvents btnEditSecurity As GUI.cmpButton
    Friend WithEvents btnAddSecurity As GUI.cmpButton
    Friend WithEvents txtSeries As GUI.cmpTextbox
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents btnGetSelectedSecurity As GUI.cmpButton
    Friend WithEvents btnClearAll As GUI.cmpButton
    Friend WithEvents btnSaveSecurity As GUI.cmpButton
    Friend WithEvents btnCancelSecurity As GUI.cmpButton

    ''' <summary>
    ''' In the NSC group the second field is a text box, not a date picker as in the SC group.
    ''' </summary>
    Friend WithEvents txtNSCFIELD2 As GUI.cmpTextbox
    Friend WithEvents chkNSCFaceValue As GUI.cmpCheckbox
    Friend WithEvents chkNSCEGM As GUI.cmpCheckbox
    Friend WithEvents chkNSCAGM As GUI.cmpCheckbox
    Friend WithEvents chkNSCInterest As GUI.cmpCheckbox
    Friend WithEvents chkNSCBonus As GUI.cmpCheckbox
    Friend WithEvents chkNSCRights As GUI.cmpCheckbox
    Friend WithEvents chkNSCDividend As GUI.cmpCheckbox
    Friend WithEvents chkNSCParticipateInIndex As GUI.cmpCheckbox
    Friend WithEvents chkNSCAuctionEligibility As GUI.cmpCheckbox
    Friend WithEvents chkNSCSpotEligibility As GUI.cmpCheckbox
    Friend WithEvents chkNSCOddlotEligibility As GUI.cmpCheckbox
    Friend WithEvents chkNSCNormalEligibility As GUI.cmpCheckbox


    ''' <summary>
    ''' pnlAllControls is declared last, after the NSC checkboxes.
    ''' </summary>
    Friend WithEvents pnlAllControls As GUI.cmpPanel

End Class
#End Region
