' A partial form class that sets up the lists a user picks market watch views from. The
' constructor fills the exchange and market combo boxes through the shared utility object and adds
' fixed entries to the index and industry lists. It then selects the default exchange in both
' exchange lists. Dispose releases the component container before handing off to the base form.
Imports ZALRORO.LocalMarketWatch

Partial Public Class frmListMarketWatch
    Inherits GUI.cmpForm

#Region " Private Variable Chunk "

    Private mobjMWController As MarketWatchController
    ''' <summary>
    ''' Container released in Dispose; it can stay Nothing, which Dispose checks before using it.
    ''' </summary>
    Private components As System.ComponentModel.IContainer
    Private mintExchangeId As Integer
    Private mintMarketId As Integer
    Private mobjTempMW As TemporaryMW
    Private mobjSearchEventArg As Search.SearchEventArgs
    Private mobjScripColl As Utilities.ScriptCollection
    Private mobjRecordHelper As RecordSplitter.RecordHelper

#End Region

    Friend WithEvents btnSaveDefaultMW As GUI.cmpButton
    Friend WithEvents chkSetDefault As GUI.cmpCheckbox
    Friend WithEvents tbUserDefined As GUI.cmpTabPage
    Friend WithEvents cmdOpen As GUI.cmpButton
    Friend WithEvents cmdDelete As GUI.cmpButton
    Friend WithEvents cmdEdit As GUI.cmpButton
    Friend WithEvents cmdNew As GUI.cmpButton
    Friend WithEvents cmbMarketWatch As GUI.cmpCombobox
    Friend WithEvents tbMarketwatch As GUI.cmpTabControl
    Friend WithEvents tapPredefine As GUI.cmpTabPage
    Friend WithEvents tapIndex As GUI.cmpTabPage
    Friend WithEvents tapIndustries As GUI.cmpTabPage
    Friend WithEvents lblIndices As GUI.cmpLabel
    Friend WithEvents cboIndicesExchange As GUI.cmpCombobox
    Friend WithEvents cboIndices As GUI.cmpCombobox
    Friend WithEvents lblIndicesExchange As GUI.cmpLabel
    Friend WithEvents lblIndicesMarket As GUI.cmpLabel
    Friend WithEvents cboIndicesMarket As GUI.cmpCombobox
    Friend WithEvents btnIndustries As GUI.cmpButton
    Friend WithEvents cboIndustries As GUI.cmpCombobox
    Friend WithEvents lblIndustries As GUI.cmpLabel
    Friend WithEvents cboIndustriesMarket As GUI.cmpCombobox
    Friend WithEvents lblIndustriesMarket As GUI.cmpLabel
    Friend WithEvents cboIndustriesExchange As GUI.cmpCombobox
    Friend WithEvents lblIndustriesExchange As GUI.cmpLabel
    Friend WithEvents btnReaturesFeed As GUI.cmpButton
    Friend WithEvents btnMyStocks As GUI.cmpButton
    Friend WithEvents btnTopLosers As GUI.cmpButton
    Friend WithEvents btnTopGainers As GUI.cmpButton
    Friend WithEvents btnActiveByVal As GUI.cmpButton
    Friend WithEvents btnActiveByVol As GUI.cmpButton
    Friend WithEvents cboMarket As GUI.cmpCombobox

#Region " Constructor "

    Public Sub New()


        InitializeComponent()
        ' Must follow InitializeComponent, because the combo boxes filled here are created there
        ' and would still be Nothing before it runs.
        gobjUtilityEMS.FillExchangeCombo(cboExchange, False)
        gobjUtilityEMS.FillExchangeCombo(cboOExchange, False)

        cboIndicesExchange.Items.Add("ZALVITRO")
        ' NSE index lists are offered only when that exchange is valid here. ZALVITRO is always listed.
        If gobjUtilityEMS.IsValidExchange(Constants.General.EX_NSE_VALUE) Then
            cboIndicesExchange.Items.Add("NSE")
        End If

        ' The industries list follows the same rule as the indices list, so ZALVITRO is always
        ' item 0 and NSE, when present, is item 1.
        cboIndustriesExchange.Items.Add("ZALVITRO")

        If gobjUtilityEMS.IsValidExchange(Constants.General.EX_NSE_VALUE) Then
            cboIndustriesExchange.Items.Add("NSE")
        End If

        gobjUtilityEMS.FillMarketCombo(cboMarket, False)
        gobjUtilityEMS.FillMarketCombo(cboOMarket, False)

        ' Unlike cboMarket, which the utility fills, the index market list holds the single fixed
        ' entry Equity.
        cboIndicesMarket.Items.Add("Equity")

        ' Turns the default exchange name into its id and selects it. This runs after the fill
        ' calls so the matching item already exists in each combo.
        gobjUtilityEMS.SetExchangeId(cboExchange, gobjUtilityEMS.GetExchangeId(gstrDefaultExchange))
        gobjUtilityEMS.SetExchangeId(cboOExchange, gobjUtilityEMS.GetExchangeId(gstrDefaultExchange))
    End Sub


#End Region

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Contained components are released only on explicit disposal, where disposing is True.
        ' The base Dispose runs in every case.
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

End Class
