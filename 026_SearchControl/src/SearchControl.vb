' Holds the state of a search user control built on GUI.cmpUserControl: panels, labels, combo
' boxes and text boxes for exchange, market, segment, symbol, expiry, strike price, back-office id
' and repo entries, plus Boolean flags, string and token arrays and a background worker. Every
' child control is declared WithEvents, so a method with a Handles clause on one of them is wired
' up as soon as the field is assigned, and unwired when the field is replaced. All Boolean fields
' start as False and all arrays start as Nothing until code assigns them.
Partial Public Class SearchControl
    Inherits GUI.cmpUserControl
    Private mobjUtilityLoginDetails As Utilities.UtilitiesHelper.UtilityLoginDetails
    ''' <summary>
    ''' Shared, so one helper object is seen by every instance of this control in the process;
    ''' assigning it from one instance changes it for all others, unlike the per-instance login
    ''' details above.
    ''' </summary>
    Private Shared mobjUtilityEMS As Utilities.UtilitiesHelper.UtilityEMS
    Private Shared mobjUtilityScript As Utilities.UtilitiesHelper.UtilityScript

    '' Global flags, used to show or hide respective labels as per UI requirement.
    Private mblnBuySell As Boolean
    Private mblnExchange As Boolean
    Private mblnMarket As Boolean
    Private mblnInstrumentType As Boolean
    Private mblnOptionType As Boolean
    Private mblnIntraDay As Boolean
    Private mblnSegment As Boolean
    Private mblnSymbol As Boolean
    Private mblnSeries As Boolean
    Private mblnDisableFields As Boolean
    Private mblnDisableBuyIntra As Boolean
    Private mblnShowAccount As Boolean
    ''' <summary>
    ''' Declared with no bounds, so it holds Nothing rather than an empty array until assigned; code
    ''' reading it has to check for Nothing before taking its Length or indexing it.
    ''' </summary>
    Private mstrArrBuySell() As String
    Private mblnShowProfile As Boolean
    Private mblnShowId As Boolean
    Private mblnShowIntradayBuySell As Boolean
    Private mblnShowAggregate As Boolean
    Private mblnShowExpiryDate As Boolean
    Private mblnShowStrikePrice As Boolean
    Private mblnShowBackOfficeNProfile As Boolean ' this flag(mblnShowBackOfficeNProfile) is used for ScripWise

    ''' <summary>
    ''' Like mstrArrBuySell, these are dynamic arrays that get their size from ReDim or a direct
    ''' assignment; a ReDim without Preserve discards any earlier contents.
    ''' </summary>
    Private mstrArrOptionType() As String
    Private mstrArrIntraday() As String
    ''' <summary>
    ''' Token lists are held as 64-bit Long arrays and, like the string arrays, stay Nothing until
    ''' assigned; nothing in the declarations ties the lengths of the security and contract arrays
    ''' together.
    ''' </summary>
    Private mlngSecurityTokens() As Long
    Private mlngContractTokens() As Long
    ''' <summary>
    ''' These three lack the m prefix but are still Private instance fields, so each control
    ''' instance keeps its own lists, and each is Nothing until assigned.
    ''' </summary>
    Private ValidExchanges() As String
    Private ValidMarkets() As String
    Private ValidSegments() As String

    Private mblnFillingExMkSegCombos As Boolean

#Region " Designer Code"
    Friend WithEvents pnlOptionType As System.Windows.Forms.Panel
    Friend WithEvents cmbOptionType As GUI.cmpCombobox
    Friend WithEvents lblOptionType As GUI.cmpLabel
    Friend WithEvents txtId As GUI.cmpTextbox
    Friend WithEvents pnlSeach As GUI.cmpPanel
    Friend WithEvents pnlIdGroup As GUI.cmpPanel
    Friend WithEvents pnlId As GUI.cmpPanel
    Friend WithEvents lblId As GUI.cmpLabel
    Friend WithEvents pnlUserTypes As GUI.cmpPanel
    Friend WithEvents optIndividual As GUI.cmpRadioButton
    Friend WithEvents tlpTip As System.Windows.Forms.ToolTip
    Friend WithEvents optGroup As GUI.cmpRadioButton
    Friend WithEvents chkGroupAggregate As GUI.cmpCheckbox
    Friend WithEvents pnlBuySellIntraDay As GUI.cmpPanel
    Friend WithEvents pnlIntraDay As GUI.cmpPanel
    Friend WithEvents cmbIntraday As GUI.cmpCombobox
    Friend WithEvents lblIntraday As GUI.cmpLabel
    Friend WithEvents pnlBuySell As GUI.cmpPanel
    Friend WithEvents lblBuySell As GUI.cmpLabel
    Friend WithEvents cmbBuySell As GUI.cmpCombobox
    Friend WithEvents pnlSecurityContract As GUI.cmpPanel
    Friend WithEvents pnlContract As GUI.cmpPanel
    Friend WithEvents pnlExpiryDate As System.Windows.Forms.Panel
    Friend WithEvents lblExpiryDate As GUI.cmpLabel
    Friend WithEvents ctlExpiryDateControl As ExpiryDateControl.ExpiryDateControl
    Friend WithEvents cmbExpiryDate As GUI.cmpCombobox
    Friend WithEvents pnlInstrumentName As System.Windows.Forms.Panel
    Friend WithEvents txtInstrumentName As GUI.cmpTextbox
    Friend WithEvents lblInstrumentName As GUI.cmpLabel
    Friend WithEvents pnlSecurity As GUI.cmpPanel
    Friend WithEvents txtSeries As GUI.cmpTextbox
    Friend WithEvents lblSeries As GUI.cmpLabel
    Friend WithEvents txtSymbol As GUI.AutoCompleteTextBox
    Friend WithEvents lblSymbol As GUI.cmpLabel
    Friend WithEvents pnlUserExchange As GUI.cmpPanel
    Friend WithEvents pnlExchangeMktSegment As GUI.cmpPanel
    Friend WithEvents lblLoginId As GUI.cmpLabel
    Friend WithEvents ctlBackOffice As LoginBackOfficeIdControl.BackOffice
    Friend WithEvents pnlBackOfficeId As GUI.cmpPanel
    Friend WithEvents cmbExchanges As GUI.cmpCombobox
    Friend WithEvents lblSegment As GUI.cmpLabel
    Friend WithEvents lblMarket As GUI.cmpLabel
    Friend WithEvents lblExchange As GUI.cmpLabel
    Friend WithEvents cmbMarket As GUI.cmpCombobox
    Friend WithEvents cmbSegments As GUI.cmpCombobox
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel4 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel5 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel6 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel7 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel9 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel10 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel8 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel11 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents pnlStrikePrice As System.Windows.Forms.Panel
    Friend WithEvents TableLayoutPanel12 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lblStrikePrice As GUI.cmpLabel
    Friend WithEvents cboStrikePrice As GUI.cmpCombobox
#End Region

    Private mblnHeightAlreadyAdjusted As Boolean

    'Repo Tab
    Friend WithEvents pnlRepoContract As GUI.cmpPanel
    Friend WithEvents pnlRepoTenure As System.Windows.Forms.Panel
    Friend WithEvents tblpRepoTenure As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lblRepoTenure As GUI.cmpLabel
    Friend WithEvents cboRepoTenure As GUI.cmpCombobox
    Friend WithEvents pnlRepoType As System.Windows.Forms.Panel
    Friend WithEvents tblpRepoType As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lblRepoType As GUI.cmpLabel
    Friend WithEvents cboRepoType As GUI.cmpCombobox
    Friend WithEvents pnlSecurityType As System.Windows.Forms.Panel
    Friend WithEvents tblpSecurityType As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents cboSecurityType As GUI.cmpCombobox
    Friend WithEvents lblSecurityType As GUI.cmpLabel
    Friend WithEvents pnlSettlementType As System.Windows.Forms.Panel
    Friend WithEvents tblpSettlementType As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lblSettlementType As GUI.cmpLabel
    Friend WithEvents cboSettlementType As GUI.cmpCombobox
    Friend WithEvents pnlRepoSymbol As GUI.cmpPanel
    Friend WithEvents tblpRepoSymbol As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents txtRepoSymbol As GUI.AutoCompleteTextBox
    Friend WithEvents lblRepoSymbol As GUI.cmpLabel
    Friend WithEvents pnlMaturityDate As System.Windows.Forms.Panel
    Friend WithEvents tblpMaturityDate As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lblMaturityDate As GUI.cmpLabel
    Friend WithEvents ctlMaturityDate As ExpiryDateControl.ExpiryDateControl
    'End Repo Tab

    Friend WithEvents pnlSymbol As GUI.cmpPanel
    Friend WithEvents txtSymbolZALVITRO As GUI.AutoCompleteTextBox

    'ZALVITRO Bulk Symbol
    Private mblnShowProduct As Boolean


    ''' <summary>
    ''' Declared WithEvents, so its DoWork, ProgressChanged and RunWorkerCompleted events can be
    ''' handled through Handles clauses; DoWork runs on a thread-pool thread and must not touch the
    ''' child controls directly, while ProgressChanged and RunWorkerCompleted are raised on the UI
    ''' thread when the worker is started from it.
    ''' </summary>
    Friend WithEvents BkgrdWrk_PopulateSYM As System.ComponentModel.BackgroundWorker
    ''' <summary>
    ''' An IContainer disposes every component added to it when the container itself is disposed.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    Friend WithEvents cboStartDate1 As GUI.cmpCombobox
    ''' <summary>
    ''' Typed as Object and not created in its declaration, so it is Nothing until assigned;
    ''' SyncLock throws ArgumentNullException on a Nothing expression, and a lock only serializes
    ''' code that locks this same object instance.
    ''' </summary>
    Private mobjSymbolsLock As Object

End Class
