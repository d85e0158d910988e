Partial Class frmDeptOrderEntryPanel
    Inherits GUI.cmpForm

    Friend WithEvents pnlTop As GUI.cmpPanel
    Friend WithEvents pnlBottom As GUI.cmpPanel
    Friend WithEvents pnlSymbol As GUI.cmpPanel
    Friend WithEvents txtSymbol As GUI.AutoCompleteTextBox
    Friend WithEvents lblSymbol As GUI.cmpLabel
    Friend WithEvents pnlValue As GUI.cmpPanel
    Friend WithEvents txtValue As GUI.cmpTextbox
    Friend WithEvents lblValue As GUI.cmpLabel
    Friend WithEvents pnlPrice As GUI.cmpPanel
    Friend WithEvents txtPrice As System.Windows.Forms.TextBox
    Friend WithEvents lblPrice As GUI.cmpLabel
    Friend WithEvents pnlQuantity As GUI.cmpPanel
    Friend WithEvents txtVolume As GUI.cmpTextbox
    Friend WithEvents lblQuantity As GUI.cmpLabel
    Friend WithEvents pnlBackOfficeId As GUI.cmpPanel
    Friend WithEvents ctlBackOfficeId As LoginBackOfficeIdControl.BackOffice
    Friend WithEvents pnlTextBox As GUI.cmpPanel
    Friend WithEvents lblBackOfficeId As GUI.cmpLabel
    Friend WithEvents pnlAON As GUI.cmpPanel
    Friend WithEvents chkAON As GUI.cmpCheckbox
    Friend WithEvents pnlDisclosedQty As GUI.cmpPanel
    Friend WithEvents txtDisclosedVolume As System.Windows.Forms.TextBox
    Friend WithEvents lblDisclosedQty As GUI.cmpLabel
    Friend WithEvents pnlGoogTill As GUI.cmpPanel
    Friend WithEvents dtpGoodTillDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents txtGTD As System.Windows.Forms.TextBox
    Friend WithEvents pnlOrderRetention As GUI.cmpPanel
    Friend WithEvents cboGoodTillCancel As GUI.cmpCombobox
    Friend WithEvents lblOrderRetention As GUI.cmpLabel
    Friend WithEvents pnlSettlementType As GUI.cmpPanel
    Friend WithEvents cboSettlementType As GUI.cmpCombobox
    Friend WithEvents lblSettlementType As GUI.cmpLabel
    Friend WithEvents pnlISIN As GUI.cmpPanel
    Friend WithEvents txtISIN As GUI.AutoCompleteTextBox
    Friend WithEvents lblISIN As GUI.cmpLabel
    Friend WithEvents pnlEstAccuredInterest As GUI.cmpPanel
    Friend WithEvents txtAccruedInterest As System.Windows.Forms.TextBox
    Friend WithEvents lblAccruedInterest As GUI.cmpLabel
    Friend WithEvents pnlConsideration As GUI.cmpPanel
    Friend WithEvents txtConsideration As System.Windows.Forms.TextBox
    Friend WithEvents lblConsideration As GUI.cmpLabel
    Friend WithEvents pnlBuySellButton As GUI.cmpPanel
    Friend WithEvents btnBuySell As System.Windows.Forms.Button
    Friend WithEvents pnlClientType As GUI.cmpPanel
    Friend WithEvents cboClientType As GUI.cmpCombobox
    Friend WithEvents lblClientType As GUI.cmpLabel
    Friend WithEvents pnlYield As GUI.cmpPanel
    Friend WithEvents txtYield As System.Windows.Forms.TextBox
    Friend WithEvents lblYield As GUI.cmpLabel
    Friend WithEvents pnlDisclosedValue As GUI.cmpPanel
    Friend WithEvents txtDisclosedValue As System.Windows.Forms.TextBox
    Friend WithEvents lblDisclosedValue As GUI.cmpLabel
    Friend WithEvents pnlSegment As GUI.cmpPanel
    Friend WithEvents lblSegment As GUI.cmpLabel
    Friend WithEvents txtSegment As TextBox
    Friend WithEvents pnlFaceValue As GUI.cmpPanel
    Friend WithEvents txtFaceValue As TextBox
    Friend WithEvents lblFaceValue As GUI.cmpLabel
    Friend WithEvents pnlNegotiate As GUI.cmpPanel
    Friend WithEvents chkNegotiate As GUI.cmpCheckbox
    Friend WithEvents pnlNegotiatingClients As GUI.cmpPanel
    Friend WithEvents txtNegotiateClients As TextBox
    Friend WithEvents pnlMarket As GUI.cmpPanel
    Friend WithEvents cboMarket As GUI.cmpCombobox
    Friend WithEvents lblMarket As GUI.cmpLabel

    ''' <summary>
    ''' Builds the panel as one strip of two rows: the contract and order settings above, the
    ''' quantities, prices and the Buy/Sell button below. Each field is a panel docked left with
    ''' its caption above its input, so a hidden field closes up its row.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.pnlTop = New GUI.cmpPanel(Me.components) : Me.pnlBottom = New GUI.cmpPanel(Me.components)
        Me.pnlMarket = New GUI.cmpPanel(Me.components) : Me.cboMarket = New GUI.cmpCombobox(Me.components) : Me.lblMarket = New GUI.cmpLabel(Me.components)
        Me.pnlSymbol = New GUI.cmpPanel(Me.components) : Me.txtSymbol = New GUI.AutoCompleteTextBox() : Me.lblSymbol = New GUI.cmpLabel(Me.components)
        Me.pnlISIN = New GUI.cmpPanel(Me.components) : Me.txtISIN = New GUI.AutoCompleteTextBox() : Me.lblISIN = New GUI.cmpLabel(Me.components)
        Me.pnlSegment = New GUI.cmpPanel(Me.components) : Me.txtSegment = New TextBox() : Me.lblSegment = New GUI.cmpLabel(Me.components)
        Me.pnlFaceValue = New GUI.cmpPanel(Me.components) : Me.txtFaceValue = New TextBox() : Me.lblFaceValue = New GUI.cmpLabel(Me.components)
        Me.pnlClientType = New GUI.cmpPanel(Me.components) : Me.cboClientType = New GUI.cmpCombobox(Me.components) : Me.lblClientType = New GUI.cmpLabel(Me.components)
        Me.pnlBackOfficeId = New GUI.cmpPanel(Me.components) : Me.pnlTextBox = New GUI.cmpPanel(Me.components) : Me.ctlBackOfficeId = New LoginBackOfficeIdControl.BackOffice() : Me.lblBackOfficeId = New GUI.cmpLabel(Me.components)
        Me.pnlSettlementType = New GUI.cmpPanel(Me.components) : Me.cboSettlementType = New GUI.cmpCombobox(Me.components) : Me.lblSettlementType = New GUI.cmpLabel(Me.components)
        Me.pnlOrderRetention = New GUI.cmpPanel(Me.components) : Me.cboGoodTillCancel = New GUI.cmpCombobox(Me.components) : Me.lblOrderRetention = New GUI.cmpLabel(Me.components)
        Me.pnlGoogTill = New GUI.cmpPanel(Me.components) : Me.dtpGoodTillDate = New DateTimePicker() : Me.txtGTD = New TextBox()
        Me.pnlQuantity = New GUI.cmpPanel(Me.components) : Me.txtVolume = New GUI.cmpTextbox(Me.components) : Me.lblQuantity = New GUI.cmpLabel(Me.components)
        Me.pnlPrice = New GUI.cmpPanel(Me.components) : Me.txtPrice = New TextBox() : Me.lblPrice = New GUI.cmpLabel(Me.components)
        Me.pnlValue = New GUI.cmpPanel(Me.components) : Me.txtValue = New GUI.cmpTextbox(Me.components) : Me.lblValue = New GUI.cmpLabel(Me.components)
        Me.pnlDisclosedQty = New GUI.cmpPanel(Me.components) : Me.txtDisclosedVolume = New TextBox() : Me.lblDisclosedQty = New GUI.cmpLabel(Me.components)
        Me.pnlDisclosedValue = New GUI.cmpPanel(Me.components) : Me.txtDisclosedValue = New TextBox() : Me.lblDisclosedValue = New GUI.cmpLabel(Me.components)
        Me.pnlYield = New GUI.cmpPanel(Me.components) : Me.txtYield = New TextBox() : Me.lblYield = New GUI.cmpLabel(Me.components)
        Me.pnlEstAccuredInterest = New GUI.cmpPanel(Me.components) : Me.txtAccruedInterest = New TextBox() : Me.lblAccruedInterest = New GUI.cmpLabel(Me.components)
        Me.pnlConsideration = New GUI.cmpPanel(Me.components) : Me.txtConsideration = New TextBox() : Me.lblConsideration = New GUI.cmpLabel(Me.components)
        Me.pnlAON = New GUI.cmpPanel(Me.components) : Me.chkAON = New GUI.cmpCheckbox(Me.components)
        Me.pnlNegotiate = New GUI.cmpPanel(Me.components) : Me.chkNegotiate = New GUI.cmpCheckbox(Me.components)
        Me.pnlNegotiatingClients = New GUI.cmpPanel(Me.components) : Me.txtNegotiateClients = New TextBox()
        Me.pnlBuySellButton = New GUI.cmpPanel(Me.components) : Me.btnBuySell = New Button()
        Me.SuspendLayout()

        Dim lobjField = Sub(pobjRow As Control, pobjPanel As Control, pobjCaption As Label, pstrCaption As String, pobjInput As Control, pintWidth As Integer)
                            pobjPanel.Width = pintWidth
                            pobjPanel.Dock = DockStyle.Left
                            pobjInput.Dock = DockStyle.Top
                            pobjPanel.Controls.Add(pobjInput)
                            If pobjCaption IsNot Nothing Then
                                pobjCaption.Text = pstrCaption
                                pobjCaption.Dock = DockStyle.Top
                                pobjCaption.Height = 16
                                pobjPanel.Controls.Add(pobjCaption)
                            End If
                            pobjRow.Controls.Add(pobjPanel)
                            pobjPanel.BringToFront()
                        End Sub
        Me.pnlTop.Dock = DockStyle.Top
        Me.pnlTop.Height = 40
        Me.pnlBottom.Dock = DockStyle.Fill
        lobjField(pnlTop, pnlMarket, lblMarket, "Market", cboMarket, 70)
        lobjField(pnlTop, pnlSymbol, lblSymbol, "Symbol", txtSymbol, 110)
        lobjField(pnlTop, pnlISIN, lblISIN, "ISIN", txtISIN, 100)
        lobjField(pnlTop, pnlSegment, lblSegment, "Segment", txtSegment, 60)
        lobjField(pnlTop, pnlFaceValue, lblFaceValue, "Face Value", txtFaceValue, 70)
        lobjField(pnlTop, pnlClientType, lblClientType, "Client Type", cboClientType, 80)
        lobjField(pnlBackOfficeId, pnlTextBox, Nothing, "", ctlBackOfficeId, 110)
        lobjField(pnlTop, pnlBackOfficeId, lblBackOfficeId, "Client Id", pnlTextBox, 110)
        lobjField(pnlTop, pnlSettlementType, lblSettlementType, "Settlement", cboSettlementType, 70)
        lobjField(pnlTop, pnlOrderRetention, lblOrderRetention, "Retention", cboGoodTillCancel, 70)
        lobjField(pnlTop, pnlGoogTill, Nothing, "", dtpGoodTillDate, 100)
        Me.pnlGoogTill.Controls.Add(Me.txtGTD)
        lobjField(pnlBottom, pnlQuantity, lblQuantity, "Quantity", txtVolume, 70)
        lobjField(pnlBottom, pnlPrice, lblPrice, "Price", txtPrice, 70)
        lobjField(pnlBottom, pnlValue, lblValue, "Value", txtValue, 80)
        lobjField(pnlBottom, pnlDisclosedQty, lblDisclosedQty, "Disc. Qty", txtDisclosedVolume, 70)
        lobjField(pnlBottom, pnlDisclosedValue, lblDisclosedValue, "Disc. Value", txtDisclosedValue, 80)
        lobjField(pnlBottom, pnlYield, lblYield, "Yield", txtYield, 60)
        lobjField(pnlBottom, pnlEstAccuredInterest, lblAccruedInterest, "Accrued Int.", txtAccruedInterest, 80)
        lobjField(pnlBottom, pnlConsideration, lblConsideration, "Consideration", txtConsideration, 90)
        Me.chkAON.Text = "AON"
        lobjField(pnlBottom, pnlAON, Nothing, "", chkAON, 50)
        Me.chkNegotiate.Text = "Negotiate"
        lobjField(pnlBottom, pnlNegotiate, Nothing, "", chkNegotiate, 80)
        lobjField(pnlBottom, pnlNegotiatingClients, Nothing, "", txtNegotiateClients, 90)
        Me.btnBuySell.Text = "Buy"
        lobjField(pnlBottom, pnlBuySellButton, Nothing, "", btnBuySell, 70)
        Me.txtGTD.Visible = False
        Me.pnlGoogTill.Visible = False
        Me.txtNegotiateClients.Enabled = False

        Me.Controls.Add(Me.pnlBottom)
        Me.Controls.Add(Me.pnlTop)
        Me.ClientSize = New System.Drawing.Size(1010, 80)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frmDeptOrderEntryPanel"
        Me.ShowInTaskbar = False
        Me.StartPosition = FormStartPosition.Manual
        Me.Text = "Order Entry"
        Me.ResumeLayout(False)
    End Sub

    Public Event OrderSent As OrderSentEventHandler
    Public Event ForceFullOrderSent As ForceFullOrderSentEventHandler
End Class
