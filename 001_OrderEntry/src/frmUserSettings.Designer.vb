Partial Public Class frmUserSettings
    Inherits GUI.cmpForm

    Private ALL_VALUE As String = "-9"
    Private ALL_STR As String = "ALL"
    Private DoModifyFlag As Boolean = True
    Private mblstrOrdSettings As String() = New String(-1) {}
    Private mlngUserId As Long = modMDI.gobjUtilityLoginDetails.UserId
    Private mstrKeydata As String = ""

    Public Sub New()
        InitializeComponent()
        InitializeComponent_Custom()
        chkRetainClient.BackColor = System.Drawing.Color.FromArgb(CByte(modMDI.gintMinorR), CByte(modMDI.gintMinorG), CByte(modMDI.gintMinorB))
        chkBeepOnTrade.BackColor = System.Drawing.Color.FromArgb(CByte(modMDI.gintMinorR), CByte(modMDI.gintMinorG), CByte(modMDI.gintMinorB))
        chkShowSymbolColor.BackColor = System.Drawing.Color.FromArgb(CByte(modMDI.gintMinorR), CByte(modMDI.gintMinorG), CByte(modMDI.gintMinorB))
        chkRowSelectionChangeOnAR.BackColor = System.Drawing.Color.FromArgb(CByte(modMDI.gintMinorR), CByte(modMDI.gintMinorG), CByte(modMDI.gintMinorB))
        chkFastOrderEntry.BackColor = System.Drawing.Color.FromArgb(CByte(modMDI.gintMinorR), CByte(modMDI.gintMinorG), CByte(modMDI.gintMinorB))
        chkBeepOnTrigger.BackColor = System.Drawing.Color.FromArgb(CByte(modMDI.gintMinorR), CByte(modMDI.gintMinorG), CByte(modMDI.gintMinorB))
        chkBbeepOnOrder.BackColor = System.Drawing.Color.FromArgb(CByte(modMDI.gintMinorR), CByte(modMDI.gintMinorG), CByte(modMDI.gintMinorB))
        chkDownloadAllTradesOnQuery.BackColor = System.Drawing.Color.FromArgb(CByte(modMDI.gintMinorR), CByte(modMDI.gintMinorG), CByte(modMDI.gintMinorB))
        chkAlwaysUseDefaultEx.BackColor = System.Drawing.Color.FromArgb(CByte(modMDI.gintMinorR), CByte(modMDI.gintMinorG), CByte(modMDI.gintMinorB))
        chkCloseOnSubmit.BackColor = System.Drawing.Color.FromArgb(CByte(modMDI.gintMinorR), CByte(modMDI.gintMinorG), CByte(modMDI.gintMinorB))
        chkAlwaysOpenAllInOrdEntry.BackColor = System.Drawing.Color.FromArgb(CByte(modMDI.gintMinorR), CByte(modMDI.gintMinorG), CByte(modMDI.gintMinorB))
        chkAlwaysOpenAllInNetPos.BackColor = System.Drawing.Color.FromArgb(CByte(modMDI.gintMinorR), CByte(modMDI.gintMinorG), CByte(modMDI.gintMinorB))
        chk6LakhSeriesAlert.BackColor = System.Drawing.Color.FromArgb(CByte(modMDI.gintMinorR), CByte(modMDI.gintMinorG), CByte(modMDI.gintMinorB))
        chkScripCode5LakhPrefix.BackColor = System.Drawing.Color.FromArgb(CByte(modMDI.gintMinorR), CByte(modMDI.gintMinorG), CByte(modMDI.gintMinorB))
        chkEnableDPRCheck.BackColor = System.Drawing.Color.FromArgb(CByte(modMDI.gintMinorR), CByte(modMDI.gintMinorG), CByte(modMDI.gintMinorB))
        chkIsOrdbkOwnOnF3.BackColor = System.Drawing.Color.FromArgb(CByte(modMDI.gintMinorR), CByte(modMDI.gintMinorG), CByte(modMDI.gintMinorB))
        chkIsTrdbkOwnOnF8.BackColor = System.Drawing.Color.FromArgb(CByte(modMDI.gintMinorR), CByte(modMDI.gintMinorG), CByte(modMDI.gintMinorB))
        chkOrderQtyBlnkOnOpen.BackColor = System.Drawing.Color.FromArgb(CByte(modMDI.gintMinorR), CByte(modMDI.gintMinorG), CByte(modMDI.gintMinorB))
        chkDisableSymInOrderEntry.BackColor = System.Drawing.Color.FromArgb(CByte(modMDI.gintMinorR), CByte(modMDI.gintMinorG), CByte(modMDI.gintMinorB))
        chkDefaultProAuction.BackColor = System.Drawing.Color.FromArgb(CByte(modMDI.gintMinorR), CByte(modMDI.gintMinorG), CByte(modMDI.gintMinorB))
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not components Is Nothing Then components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents btnSave As GUI.cmpButton
    Friend WithEvents btnCancel As GUI.cmpButton
    Friend WithEvents lblSETInteractiveFont As System.Windows.Forms.Label
    Friend WithEvents btnSETInteractiveFont As GUI.cmpButton
    Friend WithEvents lblInteractiveFont As GUI.cmpLabel
    Friend WithEvents lblArbitrageOrderFixedOrder As System.Windows.Forms.Label
    Friend WithEvents cboArbitrageOrderPrice As GUI.cmpCombobox
    Friend WithEvents cboArbitrageOrderVolume As GUI.cmpCombobox
    Friend WithEvents lblArbitrageOrderPrice As GUI.cmpLabel
    Friend WithEvents lblArbitrageOrderValue As System.Windows.Forms.Label
    Friend WithEvents txtArbitrageOrderFixedVolumeValue As GUI.cmpTextbox
    Friend WithEvents cboDefaultExchnage As GUI.cmpCombobox
    Friend WithEvents chkShowAdminPopUp As GUI.cmpCheckbox
    Friend WithEvents txtMaxOrderValue As GUI.cmpTextbox
    Friend WithEvents lblMaxOrderValue As GUI.cmpLabel
    Friend WithEvents chkDoNotCloseMWonLock As GUI.cmpCheckbox
    Friend WithEvents chkSaveWindowsLocationAndState As GUI.cmpCheckbox
    Friend WithEvents txtMaxOrderQuantity As GUI.cmpTextbox
    Friend WithEvents chkShowDownloadScriptsWarningOnLogin As GUI.cmpCheckbox
    Friend WithEvents tabUserSettings As GUI.cmpTabControl
    Friend WithEvents tapOrderSettings As GUI.cmpTabPage
    Friend WithEvents tapGeneral As GUI.cmpTabPage
    Friend WithEvents tapArbitrage As GUI.cmpTabPage
    Friend WithEvents tapMessageColor As GUI.cmpTabPage
    Friend WithEvents chkControlOnOrderEntry As GUI.cmpCheckbox
    Friend WithEvents lblOrdRetentionStatus As GUI.cmpLabel
    Friend WithEvents cboOrdRetentionStatus As GUI.cmpCombobox
    Friend WithEvents chkDisplaySelectedContractInAdd As GUI.cmpCheckbox
    Friend WithEvents lblSellForeColor As GUI.cmpLabel
    Friend WithEvents lblBuyForeColor As GUI.cmpLabel
    Friend WithEvents lblBuyBackColor As GUI.cmpLabel
    Friend WithEvents lblSellColor As GUI.cmpLabel
    Friend WithEvents lblMBPBuy As System.Windows.Forms.Label
    Friend WithEvents lblMBPSellBack As System.Windows.Forms.Label
    Friend WithEvents lblMBPBuyBack As System.Windows.Forms.Label
    Friend WithEvents lblTimeForeColorLabel As GUI.cmpLabel
    Friend WithEvents lblTimeForeColor As System.Windows.Forms.Label
    Friend WithEvents lblTimeBackColor As System.Windows.Forms.Label
    Friend WithEvents lblTimeBackColorLabel As GUI.cmpLabel
    Friend WithEvents chkDefaultColorForTime As GUI.cmpCheckbox
    Friend WithEvents lblMBPSell As System.Windows.Forms.Label
    Friend WithEvents cdlgColorDialog As System.Windows.Forms.ColorDialog
    Friend WithEvents chkDownloadClientMaster As GUI.cmpCheckbox
    Friend WithEvents chkRetainClient As GUI.cmpCheckbox
    Friend WithEvents chkRefreshBooksOnBroadcast As GUI.cmpCheckbox
    Friend WithEvents lblSellConfirmMsgColor As System.Windows.Forms.Label
    Friend WithEvents lblBuyConfirmMsgColor As System.Windows.Forms.Label
    Friend WithEvents lblBuyTradeMsgColor As System.Windows.Forms.Label
    Friend WithEvents lblSELLTradeMsgColorLabel As GUI.cmpLabel
End Class
