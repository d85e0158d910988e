' Declares the controls and private state of a Windows Forms dialog derived from GUI.cmpForm, and
' handles building and tearing down that form. The controls fall into two groups. One is a find
' area with symbol, instrument, option type, expiry date and token inputs, Find and Clear All
' buttons, and a ListView of contracts. The other is a tab page of txtMC text boxes paired with
' lblMC labels, plus a deleted checkbox. The constructor runs the designer's InitializeComponent
' before InitializeComponentCustom, and Dispose releases the designer component container before
' handing off to the base form.
Imports GUI
Imports Constants.TableNames
Imports Constants.FormNames
Imports Constants.CommonMessages
Imports Utilities.UtilitiesHelper
Imports Utilities.DateHelper
Imports Utilities.StringHelper
Imports RecordSplitter
Imports ExpiryDateControl
Imports HTTPRequestHelper
Imports DataForStocks

Partial Public Class frmContractMCX
    Inherits GUI.cmpForm

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' These fields are declared WithEvents so that handlers bound with Handles clauses follow the
    ''' field: assigning a new control to the field detaches the old instance's handlers and
    ''' attaches them to the new one. Friend access lets other code in the same assembly reach these
    ''' controls directly.
    ''' </summary>
    Friend WithEvents pnlFind As GUI.cmpPanel
    Friend WithEvents btnClearAll As GUI.cmpButton
    Friend WithEvents btnFind As GUI.cmpButton
    Friend WithEvents txtSymbol As GUI.AutoCompleteTextBox
    Friend WithEvents splContract2 As System.Windows.Forms.Splitter
    Friend WithEvents btnGetSelectedContract As GUI.cmpButton
    Friend WithEvents lblExpiryDate As GUI.cmpLabel
    Friend WithEvents txtInstrumentName As GUI.cmpTextbox
    Friend WithEvents ctlExpiryDate As ExpiryDateControl.ExpiryDateControl
    Friend WithEvents tabContract As GUI.cmpTabControl
    Friend WithEvents pnlFindContract As GUI.cmpPanel
    ''' <summary>
    ''' Unlike the neighbouring GUI wrapper controls, the contract list is a plain
    ''' System.Windows.Forms.ListView, and ctlExpiryDate above comes from the separate
    ''' ExpiryDateControl library.
    ''' </summary>
    Friend WithEvents lstContract As System.Windows.Forms.ListView
    Friend WithEvents lblSymbol As GUI.cmpLabel
    Friend WithEvents lblInstrument As GUI.cmpLabel
    Friend WithEvents txtOptionType As GUI.cmpTextbox
    Friend WithEvents lblOptionType As GUI.cmpLabel
    Friend WithEvents txtToken As GUI.cmpTextbox
    Friend WithEvents pnlAllControls As GUI.cmpPanel
    Friend WithEvents txtMCInstrumentName As GUI.cmpTextbox
    Friend WithEvents txtMCExpiryDate As GUI.cmpTextbox
    Friend WithEvents txtMCStrikePrice As GUI.cmpTextbox
    Friend WithEvents txtMCOptionType As GUI.cmpTextbox
    ''' <summary>
    ''' From here the fields are mostly txtMC text boxes, each paired with an lblMC label of the
    ''' matching name. Some labels drop the MC prefix or differ in case or spelling, such as
    ''' lblInstrumentId, LBLMCStartDate and lnlMCToken, so search for both forms when renaming.
    ''' </summary>
    Friend WithEvents tapMCXContract As GUI.cmpTabPage
    Friend WithEvents txtMCToken As GUI.cmpTextbox
    Friend WithEvents txtMCContractCode As GUI.cmpTextbox
    Friend WithEvents lnlMCToken As GUI.cmpLabel
    Friend WithEvents lblMCInstrumentName As GUI.cmpLabel
    Friend WithEvents lblMCContractCode As GUI.cmpLabel
    Friend WithEvents lblMCExpiryDate As GUI.cmpLabel
    Friend WithEvents lblMCStrikePrice As GUI.cmpLabel
    Friend WithEvents lblMCOptionType As GUI.cmpLabel
    Friend WithEvents lblInstrumentId As GUI.cmpLabel
    Friend WithEvents txtMCInstrumentId As GUI.cmpTextbox
    Friend WithEvents lblUnderlyingAsset As GUI.cmpLabel
    Friend WithEvents txtMCUnderlyingAsset As GUI.cmpTextbox
    Friend WithEvents lblMCCommodityAsset As GUI.cmpLabel
    Friend WithEvents txtMCCommodityAsset As GUI.cmpTextbox
    Friend WithEvents lblMCCommodityGroup As GUI.cmpLabel
    Friend WithEvents lblMCBasePrice As GUI.cmpLabel
    Friend WithEvents txtMCCommodityGroup As GUI.cmpTextbox
    Friend WithEvents txtMCBasePrice As GUI.cmpTextbox
    Friend WithEvents txtMCContractDescription As GUI.cmpTextbox
    Friend WithEvents lblMCContractDescription As GUI.cmpLabel
    Friend WithEvents lblMCQuotationUnit As GUI.cmpLabel
    Friend WithEvents lblMCQuotationMetric As GUI.cmpLabel
    Friend WithEvents lblMCBoardLot As GUI.cmpLabel
    Friend WithEvents lblMCPriceTick As GUI.cmpLabel
    Friend WithEvents txtMCQuotationUnit As GUI.cmpTextbox
    Friend WithEvents txtMCQuotationMetric As GUI.cmpTextbox
    Friend WithEvents txtMCBoardLot As GUI.cmpTextbox
    Friend WithEvents txtMCPriceTick As GUI.cmpTextbox
    Friend WithEvents lblMCNearMonthContract As GUI.cmpLabel
    Friend WithEvents txtMCNearMonthContract As GUI.cmpTextbox
    Friend WithEvents txtMCFarMonthContract As GUI.cmpTextbox
    Friend WithEvents lblMCFarMonthContract As GUI.cmpLabel
    Friend WithEvents lblMCSpecialBuyMargin As GUI.cmpLabel
    Friend WithEvents lblMCRegularSellMargin As GUI.cmpLabel
    Friend WithEvents lblMCRegularBuyMargin As GUI.cmpLabel
    Friend WithEvents lblMCMarginIndicator As GUI.cmpLabel
    Friend WithEvents lblMCDeliveryEndDate As GUI.cmpLabel
    Friend WithEvents lblMCDeliveryStartDate As GUI.cmpLabel
    Friend WithEvents lblMCTenderEndDate As GUI.cmpLabel
    Friend WithEvents lblMCTenderStartDate As GUI.cmpLabel
    Friend WithEvents lblMCEndDate As GUI.cmpLabel
    Friend WithEvents LBLMCStartDate As GUI.cmpLabel
    Friend WithEvents txtMCDeliverySellMargin As GUI.cmpTextbox
    Friend WithEvents txtMCDeliveryBuyMargin As GUI.cmpTextbox
    Friend WithEvents txtMCTenderSellMargin As GUI.cmpTextbox
    Friend WithEvents txtMCTenderBuyMargin As GUI.cmpTextbox
    Friend WithEvents txtMCSpecialSellMargin As GUI.cmpTextbox
    Friend WithEvents txtMCSpecialBuyMargin As GUI.cmpTextbox
    Friend WithEvents txtMCRegularSellMargin As GUI.cmpTextbox
    Friend WithEvents txtMCRegularBuyMargin As GUI.cmpTextbox
    Friend WithEvents txtMCMarginIndicator As GUI.cmpTextbox
    Friend WithEvents txtMCStartDate As GUI.cmpTextbox
    Friend WithEvents txtMCEndDate As GUI.cmpTextbox
    Friend WithEvents txtMCTenderStartDate As GUI.cmpTextbox
    Friend WithEvents txtMCTenderEndDate As GUI.cmpTextbox
    Friend WithEvents txtMCDeliveryStartDate As GUI.cmpTextbox
    Friend WithEvents txtMCDeliveryEndDate As GUI.cmpTextbox
    Friend WithEvents lblMCSpecialSellMargin As GUI.cmpLabel
    Friend WithEvents lblMCTenderBuyMargin As GUI.cmpLabel
    Friend WithEvents lblMCTenderSellMargin As GUI.cmpLabel
    Friend WithEvents lblMCDeliveryBuyMargin As GUI.cmpLabel
    Friend WithEvents lblMCDeliverySellMargin As GUI.cmpLabel
    Friend WithEvents txtMCLimitOnlyAllOwn As GUI.cmpTextbox
    Friend WithEvents txtMCLimitOnlyAllClient As GUI.cmpTextbox
    Friend WithEvents txtMCLimitForAllClient As GUI.cmpTextbox
    Friend WithEvents lblMCLimitForAllClient As GUI.cmpLabel
    Friend WithEvents lblMCLimitOnlyAllClient As GUI.cmpLabel
    Friend WithEvents lblMCLimitOnlyAllOwn As GUI.cmpLabel
    Friend WithEvents lblMCLimitPerClient As GUI.cmpLabel
    Friend WithEvents lblMCLimitPerOwn As GUI.cmpLabel
    Friend WithEvents txtMCLimitPerClient As GUI.cmpTextbox
    Friend WithEvents txtMCLimitPerOwn As GUI.cmpTextbox
    ''' <summary>
    ''' chkMCDeleted is the only checkbox declared in this class; every other value holder here is a
    ''' cmpTextbox.
    ''' </summary>
    Friend WithEvents chkMCDeleted As GUI.cmpCheckbox
    Friend WithEvents lblMCRemarks As GUI.cmpLabel
    Friend WithEvents txtMCRemarks As GUI.cmpTextbox
    Friend WithEvents txtMCID As GUI.cmpTextbox
    Friend WithEvents txtMCSequenceId As GUI.cmpTextbox
    Friend WithEvents txtMCCreatedBy As GUI.cmpTextbox
    Friend WithEvents txtMCCreatedAt As GUI.cmpTextbox
    Friend WithEvents txtMCRowState As GUI.cmpTextbox
    Friend WithEvents txtMCField4 As GUI.cmpTextbox
    Friend WithEvents txtMCField3 As GUI.cmpTextbox
    Friend WithEvents txtMCField2 As GUI.cmpTextbox
    Friend WithEvents txtMCField1 As GUI.cmpTextbox
    Friend WithEvents txtMCLastUpdatedBy As GUI.cmpTextbox
    Friend WithEvents txtMCLastUpdatedAt As GUI.cmpTextbox
    Friend WithEvents lblMandatory As GUI.cmpLabel
    Friend WithEvents lblMaxOrderSize As GUI.cmpLabel
    Friend WithEvents lblMaxOrderValue As GUI.cmpLabel
    Friend WithEvents lblDPR As GUI.cmpLabel
    Friend WithEvents txtMCSpecification As GUI.cmpTextbox
    Friend WithEvents txtMCDailyPriceRange As GUI.cmpTextbox
    Friend WithEvents lblSpecification As GUI.cmpLabel
    Friend WithEvents txtMCMaxOrderQuantity As GUI.cmpTextbox
    Friend WithEvents txtMCMaxOrderValue As GUI.cmpTextbox
    Friend WithEvents lblGeneralNumerator As GUI.cmpLabel
    Friend WithEvents lblGeneralDenominator As GUI.cmpLabel
    Friend WithEvents lblPriceNumerator As GUI.cmpLabel
    Friend WithEvents lblPriceDenominator As GUI.cmpLabel
    Friend WithEvents txtMCGeneralNumerator As GUI.cmpTextbox
    Friend WithEvents txtMCGeneralDenominator As GUI.cmpTextbox
    Friend WithEvents txtMCPriceDenominator As GUI.cmpTextbox
    Friend WithEvents txtMCPriceNumerator As GUI.cmpTextbox
    Friend WithEvents lblMCBandhaniRange As GUI.cmpLabel
    Friend WithEvents txtMCBandhaniRange As GUI.cmpTextbox

    ''' <summary>
    ''' This is private per-instance state kept for the life of the form. By VB's default field
    ''' initialisation, the object fields start as Nothing and the Long and Integer fields start at
    ''' zero until something assigns them.
    ''' </summary>
    Private mobjRecordHelper As RecordHelper
    Private mlngMCXContractId As Long
    Private mintSelectedCol As Integer
    Private mobjGetDataForStock As GetDataForStocks
    Private mobjUtilityScrip As UtilityScript

    ''' <summary>
    ''' Calling InitializeComponentCustom before InitializeComponent would leave the WithEvents
    ''' control fields above as Nothing during the custom step, so the two calls must stay in this
    ''' order.
    ''' </summary>
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        InitializeComponentCustom()
    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' disposing is True only for an explicit Dispose call. On the finalizer path it is False,
        ' and managed members such as the component container must not be touched there, so they
        ' are skipped.
        If disposing Then
            ' components stays Nothing when the designer created no component that needs a
            ' container, so this check avoids a NullReferenceException.
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' The base Dispose is called on both paths, after the container is released, so the base
        ' cmpForm and its Windows Forms base can free their own resources.
        MyBase.Dispose(disposing)
    End Sub

End Class
