' Declares, as fields of a partial WPF user control, the ribbon menu items, split menu items, tabs
' and groups that the control's menu is built from. Each field is Friend and WithEvents, so code
' in the assembly can reach it and Handles clauses in the class can bind to its events. No field
' is assigned here, so each stays Nothing until other code sets it.
#Region " Imports "

Imports System.Windows.Threading

#End Region

Partial Public Class UserControl1
    Inherits System.Windows.Controls.UserControl

#Region "Declarations"

#End Region

#Region "Ribbon Creation"
    ''' <summary>
    ''' Because these fields are WithEvents, assigning a new item to one moves every Handles-bound
    ''' handler from the old item to the new one, so handlers keep working if the items are
    ''' recreated.
    ''' </summary>
    Friend WithEvents mntToolsExport As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents mntToolsELRANIXFunds As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents mntToolsELRANIXStocks As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem

    ''' <summary>
    ''' A split menu item can raise its own click and also host sub-items; the plain items declared
    ''' after each split item share its name prefix.
    ''' </summary>
    Friend WithEvents mntMutualFund As Microsoft.Windows.Controls.Ribbon.RibbonApplicationSplitMenuItem
    Friend WithEvents mntMutualFundZALVITROStarMF As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem

    Friend WithEvents mntFundTrans As Microsoft.Windows.Controls.Ribbon.RibbonApplicationSplitMenuItem
    Friend WithEvents mntFundTransPaymentBook As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents mntFundTransTransferFunds As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem

    ''' <summary>
    ''' Handles clauses must match field names exactly, so the three child fields below are
    ''' referenced by their own spelling of the prefix, not this field's.
    ''' </summary>
    Friend WithEvents mntUsefulLinks As Microsoft.Windows.Controls.Ribbon.RibbonApplicationSplitMenuItem
    Friend WithEvents mntUsefullLinksCorporateInformation As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents mntUsefullLinksAddNewLink As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents mntUsefullLinksRemoveSelectedLink As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem

    ''' <summary>
    ''' Eight plain items follow; seven share the mntHelp prefix and mntNewReleaseChanges does not.
    ''' </summary>
    Friend WithEvents mntHelp As Microsoft.Windows.Controls.Ribbon.RibbonApplicationSplitMenuItem
    Friend WithEvents mntHelpAbout As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents mntHelpContactUs As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents mntHelpProductHelp As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents mntNewReleaseChanges As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents mntHelpHelpManual As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents mntHelpReleaseNote As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents mntHelpTellAFriend As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents mntHelpFeedback As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem

    ''' <summary>
    ''' Tabs and groups are declared in pairs, thirteen of each, with each group named by its tab's
    ''' suffix and an rg prefix; nothing in these declarations links a group to its tab beyond that
    ''' naming.
    ''' </summary>
    Friend WithEvents tabQuickAccess As Microsoft.Windows.Controls.Ribbon.RibbonTab
    Friend WithEvents rgQuickAccess As Microsoft.Windows.Controls.Ribbon.RibbonGroup
    Friend WithEvents tabFile As Microsoft.Windows.Controls.Ribbon.RibbonTab
    Friend WithEvents rgFile As Microsoft.Windows.Controls.Ribbon.RibbonGroup
    Friend WithEvents tabMarketEye As Microsoft.Windows.Controls.Ribbon.RibbonTab
    Friend WithEvents rgMarketEye As Microsoft.Windows.Controls.Ribbon.RibbonGroup
    Friend WithEvents tabMarketReport As Microsoft.Windows.Controls.Ribbon.RibbonTab
    Friend WithEvents rgMarketReport As Microsoft.Windows.Controls.Ribbon.RibbonGroup
    Friend WithEvents tabMarketAnalytics As Microsoft.Windows.Controls.Ribbon.RibbonTab
    Friend WithEvents rgMarketAnalytics As Microsoft.Windows.Controls.Ribbon.RibbonGroup
    Friend WithEvents tabOrderEntry As Microsoft.Windows.Controls.Ribbon.RibbonTab
    Friend WithEvents rgOrderEntry As Microsoft.Windows.Controls.Ribbon.RibbonGroup
    Friend WithEvents tabView As Microsoft.Windows.Controls.Ribbon.RibbonTab
    Friend WithEvents rgView As Microsoft.Windows.Controls.Ribbon.RibbonGroup
    Friend WithEvents tabAts As Microsoft.Windows.Controls.Ribbon.RibbonTab
    Friend WithEvents rgAts As Microsoft.Windows.Controls.Ribbon.RibbonGroup
    Friend WithEvents tabAdmin As Microsoft.Windows.Controls.Ribbon.RibbonTab
    Friend WithEvents rgAdmin As Microsoft.Windows.Controls.Ribbon.RibbonGroup
    Friend WithEvents tabEmployee As Microsoft.Windows.Controls.Ribbon.RibbonTab
    Friend WithEvents rgEmployee As Microsoft.Windows.Controls.Ribbon.RibbonGroup
    Friend WithEvents tabTools As Microsoft.Windows.Controls.Ribbon.RibbonTab
    Friend WithEvents rgTools As Microsoft.Windows.Controls.Ribbon.RibbonGroup
    ''' <summary>
    ''' The MutualFund and FundTrans names also appear on split menu items above, but a tab and a
    ''' split menu item are of different types, so they are always separate objects.
    ''' </summary>
    Friend WithEvents tabMutualFund As Microsoft.Windows.Controls.Ribbon.RibbonTab
    Friend WithEvents rgMutualFund As Microsoft.Windows.Controls.Ribbon.RibbonGroup
    Friend WithEvents tabFundTrans As Microsoft.Windows.Controls.Ribbon.RibbonTab
    Friend WithEvents rgFundTrans As Microsoft.Windows.Controls.Ribbon.RibbonGroup

#End Region

End Class
