' Lets a user convert an instrument's open position between intraday and CNC by sending requests
' through modMDI.GetDataFromServer. On Load the form fills the four target combos and then asks
' the server ("PreEditChangeMarginForDelivery") for the available quantities.
' PreEditChangeMarginResponse receives that reply, loads the script object, and fills the upper
' section from record 1. When the reply has a record 2, it also fills the lower pnlbf section.
' Each submit button posts a conversion request whose reply goes to ChangeMarginForDelivery, which
' closes the form on success, and both server callbacks move themselves onto the UI thread before
' touching controls.
Imports System.Windows.Forms
Imports System.Threading
Imports Utilities
Imports TradeModification
Imports RecordSplitter
Public Class frmPositionConversion

#Region "Enum"
    ''' <summary>
    ''' Values 0–3 line up with the four fields PreEditChangeMarginResponse reads from record 1 by
    ''' literal index; in this file the enum is only used once, in btnBFSubmit_Click, where
    ''' DSellQuantity serves as index 3 of the split unique id.
    ''' </summary>
    Enum Position
        IBuyQuantity = 0
        ISellQuantity = 1
        DBuyQuantity = 2
        DSellQuantity = 3
    End Enum
    ''' <summary>
    ''' Only Market (6) is used in this file, as the minimum field count record 2 must have before
    ''' its fields 0–2 are read.
    ''' </summary>
    Enum BFPosition
        SDId = 0
        SDBUYQTY = 1
        SDSellQty = 2
        SDSegmentId = 3
        TOken = 4
        Exchnage = 5
        Market = 6
    End Enum


    ''' <summary>
    ''' Not referenced in this file; the caret-split unique id is read by literal index instead: 3
    ''' for the value tested by IS_DeliverySegment and sent as SDSegmentId, 5 for MarginToDelivery
    ''' and the delivery test, 6 for ADMINUSID.
    ''' </summary>
    Public Enum UniqueIdentifire
        Token = 0
        Exchange = 1
        Market = 2
        Segment = 3
        UserID = 4
        IntraDel = 5
        DealerID = 6
    End Enum

#End Region
    ''' <summary>
    ''' These ids are kept as strings but are converted with CInt/CLng when the script is looked up,
    ''' so they must be numeric for a successful pre-edit reply to be handled.
    ''' </summary>
    Private mstrToken As String
    Private mstrExchangeID As String
    Private mstrMarketID As String
    Private mstrUSID As String
    ''' <summary>
    ''' Board lot size, zero until a submit copies it from mobjIScrip.BoardLotQuantity; the
    ''' derivative lot check in btnSubmit_Click takes the quantity modulo this value.
    ''' </summary>
    Private mintMarketLot As Integer
    ''' <summary>
    ''' Caret-delimited identifier, split on "^" each time it is needed; requests fall back to an
    ''' empty string when position 5 or 6 is absent, but the response handler reads positions 3 and
    ''' 5 directly, so it needs at least six parts there.
    ''' </summary>
    Private mstrUniqueID As String
    Private mblnIsDetailedView As Boolean

    Private mobjTradeModification As TradeModification
    ''' <summary>
    ''' Set only by a successful pre-edit reply; while Nothing, btnSubmit_Click refuses and the
    ''' arrow-key step is zero.
    ''' </summary>
    Private mobjIScrip As Utilities.IScript

    ''' <summary>
    ''' Holds field 0 of record 2 from the pre-edit reply; btnBFSubmit_Click sends it as SDID, and a
    ''' successful conversion clears it.
    ''' </summary>
    Private Property SDID As String
    ''' <summary>
    ''' The caller supplies the instrument and user identifiers; nothing is fetched until the Load
    ''' event runs.
    ''' </summary>
    Public Sub New(ByVal pstrToken As String, ByVal pstrExchangeID As String, ByVal pstrMarketID As String, ByVal pstrUSID As String, ByVal pstrUniqueID As String, ByVal pblnIsDetailedView As Boolean)

        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
        Me.mstrToken = pstrToken
        Me.mstrExchangeID = pstrExchangeID
        Me.mstrMarketID = pstrMarketID
        Me.mstrUSID = pstrUSID
        Me.mstrUniqueID = pstrUniqueID
        Me.mblnIsDetailedView = pblnIsDetailedView
    End Sub


    ''' <summary>
    ''' KeyPreview is turned on so the form's KeyDown sees Escape even when a child control has
    ''' focus. The four target combos are disabled and nothing in this form re-enables them, so the
    ''' target shown is the one the response handler picks.
    ''' </summary>
    Private Sub frmPositionConversion_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        btnSubmit.Enabled = True
        btnBFSubmit.Enabled = True
        Me.KeyPreview = True
        cboBuyVal.Enabled = False
        cboSellVal.Enabled = False
        cbobuyval1.Enabled = False
        cbosellval1.Enabled = False
        FillIntradayDelivery()
        GetDataFromServerForPosition()
    End Sub
    ''' <summary>
    ''' Responsible to fetch the data from server
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub GetDataFromServerForPosition()
        ' Nine slots (0–8) are allocated but only the first seven are filled; the rest stay
        ' Nothing.
        Dim lstrMarketFields() As String = New String(8) {}
        Dim lstrMarketValues() As String = New String(8) {}
        Dim str() As String
        ' Positions 5 and 6 of the split id are optional here; with fewer parts, empty strings are
        ' sent instead.
        str = Me.mstrUniqueID.Split("^")
        Try
            ' With a blank token no request is made, so mobjIScrip stays Nothing and
            ' btnSubmit_Click will refuse.
            If Not String.IsNullOrWhiteSpace(Me.mstrToken) Then
                lstrMarketFields(0) = "OEToken"
                lstrMarketValues(0) = Me.mstrToken
                lstrMarketFields(1) = "OEDestination"
                lstrMarketValues(1) = Me.mstrExchangeID
                lstrMarketFields(2) = "OEMarket"
                lstrMarketValues(2) = Me.mstrMarketID
                lstrMarketFields(3) = "USID"
                lstrMarketValues(3) = Me.mstrUSID
                lstrMarketFields(4) = "ADMINUSID"
                lstrMarketValues(4) = If(str.Length > 6, str(6), "")
                lstrMarketFields(5) = "MarginToDelivery"
                lstrMarketValues(5) = If(str.Length > 5, str(5), "")
                lstrMarketFields(6) = "ConsolidatedNetposition"
                If Me.mblnIsDetailedView Then
                    lstrMarketValues(6) = "N"
                Else
                    lstrMarketValues(6) = "Y"
                End If

                ' The reply is handed to PreEditChangeMarginResponse, which checks InvokeRequired
                ' and moves itself onto the UI thread when needed.
                Dim hrr As New HTTPRequestHelper.HTTPHelper.ResponseReturned(AddressOf PreEditChangeMarginResponse)
                modMDI.GetDataFromServer("PreEditChangeMarginForDelivery", lstrMarketFields, lstrMarketValues, False, hrr, False, "")
            End If


        Catch lexcess As Exception
            Infrastructure.Logger.WriteLog("Error while find Position Data From server : " & lexcess.Message)
        End Try
    End Sub
    ''' <summary>
    ''' It is a combobox which gives the user to acces for the different order type as intraday and delivery
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub FillIntradayDelivery()
        ' Both sections get the same two choices, intraday and CNC; clearing first keeps a
        ' repeated call from duplicating them.
        cboBuyVal.Items.Clear()
        cboSellVal.Items.Clear()
        cboBuyVal.Items.Add(Constants.General.ORDER_TYPE_INTRADAY)
        cboBuyVal.Items.Add(Constants.General.ORDER_TYPE_CNC)
        cboSellVal.Items.Add(Constants.General.ORDER_TYPE_INTRADAY)
        cboSellVal.Items.Add(Constants.General.ORDER_TYPE_CNC)
        cbobuyval1.Items.Clear()
        cbosellval1.Items.Clear()
        cbobuyval1.Items.Add(Constants.General.ORDER_TYPE_INTRADAY)
        cbobuyval1.Items.Add(Constants.General.ORDER_TYPE_CNC)
        cbosellval1.Items.Add(Constants.General.ORDER_TYPE_INTRADAY)
        cbosellval1.Items.Add(Constants.General.ORDER_TYPE_CNC)
    End Sub
    Private Sub frmPositionConversion_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub
    Private Sub frmPositionConversion_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

    End Sub
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' it takes the neccessary field and gives the request in http form to server
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnSubmit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSubmit.Click
        Dim str() As String

        Dim lstrMessageToDisplay As String = ""
        ' mobjIScrip is only set by a successful pre-edit reply, so this blocks a submit before
        ' quantities have been loaded.
        If Me.mobjIScrip Is Nothing Then
            modMDI.MessageBox_Show(Me, "There is no available qty for conversion", Me.Text, MessageBoxIcon.Information)
            Exit Sub
        End If
        ' The lot size is read once and then reused from the field.
        If Me.mintMarketLot <= 0 Then
            Me.mintMarketLot = Me.mobjIScrip.BoardLotQuantity
        End If
        ' The checks run in order and the first failing one sets the message; a side with zero
        ' available needs no entry. The labels must hold integers or Integer.Parse throws.
        ' Example: available buy 100, sell 0 and an empty buy box give "Please enter Buy
        ' Quantity".
        If Integer.Parse(Me.lblBuyQtyVal.Text) <= 0 AndAlso Integer.Parse(Me.lblSellQtyVal.Text) <= 0 Then
            lstrMessageToDisplay = "There is no available qty for conversion"
        ElseIf Integer.Parse(Me.lblBuyQtyVal.Text) > 0 AndAlso Me.txtBuyQty.Text = "" Then
            lstrMessageToDisplay = "Please enter Buy Quantity for position conversion"
        ElseIf Integer.Parse(Me.lblSellQtyVal.Text) > 0 AndAlso Me.txtSellQty.Text = "" Then
            lstrMessageToDisplay = "Please enter Sell Quantity for position conversion"
        ElseIf Integer.Parse(Me.lblBuyQtyVal.Text) > 0 AndAlso Me.txtBuyQty.Text <> "" AndAlso Not IsPositiveQty(Me.txtBuyQty.Text) Then
            lstrMessageToDisplay = "Please enter Buy Quantity for position conversion"
        ElseIf Integer.Parse(Me.lblSellQtyVal.Text) > 0 AndAlso Me.txtSellQty.Text <> "" AndAlso Not IsPositiveQty(Me.txtSellQty.Text) Then
            lstrMessageToDisplay = "Please enter Sell Quantity for position conversion"
        End If
        ' A fresh TradeModification is built on each click; the buy block and then the sell block
        ' write the same three fields, so when both boxes hold valid quantities the sell values
        ' are the ones sent.
        Me.mobjTradeModification = New TradeModification()
        If IsNumeric(Me.txtBuyQty.Text) AndAlso IsPositiveQty(Me.txtBuyQty.Text) Then
            Dim lintQty As Integer = CInt(Me.txtBuyQty.Text)
            ' Exceeding the available quantity sets a message that the lot check below may
            ' overwrite with its own; either way a non-empty message stops the request.
            If CDbl(Me.lblBuyQtyVal.Text) < lintQty Then
                lstrMessageToDisplay = "Buy Quantity should be lessthan or equal to available qty"
                Me.txtBuyQty.Focus()
            End If
            ' For ZALVITRO or NSE derivatives, the quantity must be a whole number of market lots. With
            ' a lot of 50, a quantity of 125 leaves 25 and is rejected, while 150 passes.
            If (Me.mstrExchangeID = Constants.General.EX_ZALVITRO_VALUE OrElse Me.mstrExchangeID = Constants.General.EX_NSE_VALUE) AndAlso Me.mstrMarketID = Constants.General.MKT_DERIVATIVE_VALUE AndAlso lintQty Mod Me.mintMarketLot <> 0 Then
                lstrMessageToDisplay = "Buy Quantity should be multiple of MarketLot"
                Me.txtBuyQty.Focus()


            Else
                Me.mobjTradeModification.ModifiedQty = Integer.Parse(Me.txtBuyQty.Text)
                Me.mobjTradeModification.BuySellIndicator = Constants.General.BUY_VALUE
                ' The combo text maps to the value sent: ORDER_TYPE_INTRADAY in the combo sends
                ' ORDER_TYPE_DELIVERY_VALUE, and anything else, CNC or an empty text, sends
                ' ORDER_TYPE_INTRADAY_VALUE.
                If Me.cboBuyVal.Text = Constants.General.ORDER_TYPE_INTRADAY Then
                    Me.mobjTradeModification.IntrdayDeliver = Constants.General.ORDER_TYPE_DELIVERY_VALUE
                Else
                    Me.mobjTradeModification.IntrdayDeliver = Constants.General.ORDER_TYPE_INTRADAY_VALUE
                End If
            End If
        End If
        If IsNumeric(Me.txtSellQty.Text) AndAlso IsPositiveQty(Me.txtSellQty.Text) Then
            Dim lintQty As Integer = CInt(Me.txtSellQty.Text)
            If CDbl(Me.lblSellQtyVal.Text) < lintQty Then
                lstrMessageToDisplay = "Sell Quantity should be lessthan or equal to available qty"
                Me.txtSellQty.Focus()
            End If

            If (Me.mstrExchangeID = Constants.General.EX_ZALVITRO_VALUE OrElse Me.mstrExchangeID = Constants.General.EX_NSE_VALUE) AndAlso Me.mstrMarketID = Constants.General.MKT_DERIVATIVE_VALUE AndAlso lintQty Mod Me.mintMarketLot <> 0 Then
                lstrMessageToDisplay = "Sell Quantity should be multiple of MarketLot"
                Me.txtSellQty.Focus()


            Else
                Me.mobjTradeModification.ModifiedQty = Integer.Parse(Me.txtSellQty.Text)
                Me.mobjTradeModification.BuySellIndicator = Constants.General.SELL_VALUE
                If Me.cboBuyVal.Text = Constants.General.ORDER_TYPE_INTRADAY Then
                    Me.mobjTradeModification.IntrdayDeliver = Constants.General.ORDER_TYPE_DELIVERY_VALUE
                Else
                    Me.mobjTradeModification.IntrdayDeliver = Constants.General.ORDER_TYPE_INTRADAY_VALUE
                End If
            End If
        End If
        ' Split again to get the ADMINUSID value at position 6.
        str = Me.mstrUniqueID.Split("^")
        ' Eleven slots are allocated and eight (0–7) are filled.
        Dim lstrMarketFields() As String = New String(10) {}
        Dim lstrMarketValues() As String = New String(10) {}
        ' Any validation message stops the request and is shown instead.
        If String.IsNullOrEmpty(lstrMessageToDisplay) Then
            lstrMarketFields(0) = "OEToken"
            lstrMarketValues(0) = Me.mstrToken
            lstrMarketFields(1) = "OEDestination"
            lstrMarketValues(1) = Me.mstrExchangeID
            lstrMarketFields(2) = "OEMarket"
            lstrMarketValues(2) = Me.mstrMarketID
            lstrMarketFields(3) = "MarginToDelivery"
            lstrMarketValues(3) = Me.mobjTradeModification.IntrdayDeliver
            lstrMarketFields(4) = "BuySellIndicator"
            lstrMarketValues(4) = Me.mobjTradeModification.BuySellIndicator
            lstrMarketFields(5) = "Qty"
            lstrMarketValues(5) = Me.mobjTradeModification.ModifiedQty
            lstrMarketFields(6) = "USID"
            lstrMarketValues(6) = Me.mstrUSID

            lstrMarketFields(7) = "ADMINUSID"
            lstrMarketValues(7) = If(str.Length > 6, str(6), "")
            Dim hrr As New HTTPRequestHelper.HTTPHelper.ResponseReturned(AddressOf ChangeMarginForDelivery)
            ' The button stays disabled until ChangeMarginForDelivery re-enables it.
            btnSubmit.Enabled = False
            ' Besides the callback, the returned string is parsed too: a first field of "0" or
            ' empty shows nothing, any other first field shows field 1 of record 0 as a message.
            Dim lstrResponse As String = modMDI.GetDataFromServer("ChangeMarginForDelivery", lstrMarketFields, lstrMarketValues, False, hrr, False, "")
            Dim objnRecordHelper As New RecordHelper(lstrResponse)
            If objnRecordHelper.getField(0, 0) = "0" Or objnRecordHelper.getField(0, 0) = "" Then
            Else
                modMDI.MessageBox_Show(Me, objnRecordHelper.getField(0, 1), Me.Text, MessageBoxIcon.Information)

            End If
        Else
            modMDI.MessageBox_Show(Me, lstrMessageToDisplay, Me.Text, MessageBoxIcon.Information)
        End If

    End Sub

    Private Sub txtBuyQty_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtBuyQty.KeyDown
        HandleQtyChange(sender, e)
    End Sub
    Private Sub txtSellQty_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSellQty.KeyDown
        HandleQtyChange(sender, e)
    End Sub

    ''' <summary>
    ''' Arrow keys step the quantity by the board lot: Up adds one lot, Down subtracts one unless
    ''' the box already equals exactly one lot, and a negative result is reset to one lot. With a
    ''' lot of 50: 120 Up gives 170, 100 Down gives 50, 50 Down stays 50, 30 Down gives -20 and is
    ''' reset to 50.
    ''' </summary>
    Private Sub HandleQtyChange(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        ' Non-numeric text makes CInt throw; the empty Catch swallows it, so the keystroke just
        ' has no effect.
        Try
            'Increment or Decrement value while pressing up or down arrow vey
            Dim llngLotSize As Long = 0
            Dim ltxtQty As TextBox = CType(sender, TextBox)
            ' Before the pre-edit reply the lot is 0, so the arrows leave the value unchanged.
            If Not (Me.mobjIScrip Is Nothing) Then
                llngLotSize = mobjIScrip.BoardLotQuantity
            End If
            If e.KeyCode = Keys.Down Then  ' arrowkey down
                If CInt(ltxtQty.Text) <> llngLotSize Then
                    ltxtQty.Text = CInt(ltxtQty.Text) - llngLotSize
                End If
                If CInt(ltxtQty.Text) < 0 Then
                    ltxtQty.Text = llngLotSize
                End If

            ElseIf e.KeyCode = Keys.Up Then  ' arrowkey up
                ltxtQty.Text = CInt(ltxtQty.Text) + llngLotSize
            End If
        Catch Ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Accepts only text that parses as an Int32 greater than zero: "150" passes; "0", "-5", "1.5",
    ''' "abc" and values beyond Int32 range fail.
    ''' </summary>
    Private Function IsPositiveQty(ByVal pstrQty As String) As Boolean
        Dim lintQty As Integer
        Return Integer.TryParse(pstrQty, lintQty) AndAlso lintQty > 0
    End Function

#Region "HTTP Response Methods"
    ''' <summary>
    ''' Matches the one-string signature of both response handlers so each can re-post itself to the
    ''' UI thread through BeginInvoke.
    ''' </summary>
    Public Delegate Sub del_OpenMessageBoxInMainThread(ByVal pstrMessage As String)

    ''' <summary>
    ''' Called off the UI thread, it re-posts itself with BeginInvoke and blocks the calling thread,
    ''' polling every 5 ms, until the UI thread has run it; only the UI-thread branch touches
    ''' controls.
    ''' </summary>
    Private Sub PreEditChangeMarginResponse(ByVal lstrResults As String)
        If Me.InvokeRequired = True Then
            Dim objWait As IAsyncResult
            Dim d As New del_OpenMessageBoxInMainThread(AddressOf PreEditChangeMarginResponse)
            objWait = Me.BeginInvoke(d, New Object() {lstrResults})
            Do While objWait.IsCompleted = False
                Thread.Sleep(5)
            Loop
            Me.EndInvoke(objWait)
        Else
            Dim str() As String
            str = Me.mstrUniqueID.Split("^")
            Dim objRecordHelper As New RecordHelper(lstrResults)
            ' Record 0 is a status record: field 0 is the success flag and, on failure, field 1 is
            ' the message shown at the end.
            If objRecordHelper.getField(0, 0) = Constants.General.SUCCESS_FLAG Then
                ' The script supplies the board lot used by the submit checks and the arrow keys.
                Me.mobjIScrip = modMDI.gobjUtilityScript.GetScript(CInt(Me.mstrExchangeID), CLng(Me.mstrToken), CInt(Me.mstrMarketID))
                Dim RecordBf() As String
                ' Record 1 needs at least four fields: 0 and 1 are the buy/sell quantities shown
                ' as Intraday, 2 and 3 those shown as CNC. With fewer fields this section is left
                ' untouched.
                RecordBf = objRecordHelper.getRecord(1)
                If RecordBf.Length >= 4 Then
                    ' The pair shown depends on IS_DeliverySegment for positions 3 and 5 of the
                    ' id. A non-delivery segment with a positive field 0 or 1 shows fields 0/1 as
                    ' Intraday with CNC as target. A delivery segment with a positive field 2 or 3
                    ' shows fields 2/3 as CNC with Intraday as target. Example: fields
                    ' "100","0","0","0" in a non-delivery segment show buy 100, sell 0 and disable
                    ' the sell box.
                    If ((Not String.IsNullOrEmpty(RecordBf(0)) AndAlso IsNumeric(RecordBf(0)) AndAlso Integer.Parse(RecordBf(0)) > 0) OrElse (Not String.IsNullOrEmpty(RecordBf(1)) AndAlso IsNumeric(RecordBf(1)) AndAlso Integer.Parse(RecordBf(1)) > 0)) AndAlso Not (UtilitiesHelper.UtilityEMS.IS_DeliverySegment(CInt(str(3)), str(5))) Then
                        Me.lblBuyQtyVal.Text = RecordBf(0)
                        Me.lblSellQtyVal.Text = RecordBf(1)
                        Me.txtBuyQty.Text = RecordBf(0)
                        Me.txtSellQty.Text = RecordBf(1)
                        ' A side with nothing available has its box disabled so no quantity can be
                        ' typed there.
                        If Integer.Parse(Me.lblBuyQtyVal.Text) <= 0 Then
                            Me.txtBuyQty.Enabled = False
                        End If
                        If Integer.Parse(Me.lblSellQtyVal.Text) <= 0 Then
                            Me.txtSellQty.Enabled = False
                        End If
                        Me.lblBuyPositionValue.Text = "Intraday"
                        Me.lblSellPositionValue.Text = "Intraday"
                        Me.cboBuyVal.SelectedText = Constants.General.ORDER_TYPE_CNC
                        Me.cboSellVal.SelectedText = Constants.General.ORDER_TYPE_CNC

                    ElseIf ((Not String.IsNullOrEmpty(RecordBf(2)) AndAlso IsNumeric(RecordBf(2)) AndAlso Integer.Parse(RecordBf(2)) > 0) OrElse (Not String.IsNullOrEmpty(RecordBf(3)) AndAlso IsNumeric(RecordBf(3)) AndAlso Integer.Parse(RecordBf(3)) > 0)) AndAlso UtilitiesHelper.UtilityEMS.IS_DeliverySegment(CInt(str(3)), str(5)) Then
                        Me.lblBuyQtyVal.Text = RecordBf(2)
                        Me.lblSellQtyVal.Text = RecordBf(3)
                        Me.txtBuyQty.Text = RecordBf(2)
                        Me.txtSellQty.Text = RecordBf(3)
                        If Integer.Parse(Me.lblBuyQtyVal.Text) <= 0 Then
                            Me.txtBuyQty.Enabled = False
                        End If
                        If Integer.Parse(Me.lblSellQtyVal.Text) <= 0 Then
                            Me.txtSellQty.Enabled = False
                        End If
                        Me.lblBuyPositionValue.Text = "CNC"
                        Me.lblSellPositionValue.Text = "CNC"
                        Me.cboBuyVal.SelectedText = Constants.General.ORDER_TYPE_INTRADAY
                        Me.cboSellVal.SelectedText = Constants.General.ORDER_TYPE_INTRADAY
                    Else
                        Me.lblBuyQtyVal.Text = "0"
                        Me.lblSellQtyVal.Text = "0"
                        If Integer.Parse(Me.lblBuyQtyVal.Text) <= 0 Then
                            Me.txtBuyQty.Enabled = False
                        End If
                        If Integer.Parse(Me.lblSellQtyVal.Text) <= 0 Then
                            Me.txtSellQty.Enabled = False
                        End If
                        Me.lblBuyPositionValue.Text = ""
                        Me.lblSellPositionValue.Text = ""
                        Me.cboBuyVal.SelectedText = ""
                        Me.cboSellVal.SelectedText = ""
                    End If

                End If
                ' With no record 2 the lower panel is hidden and the form shrunk, e.g. a height of
                ' 400 becomes 400/2+15 = 215, and the rest is skipped.
                If objRecordHelper.records.Length = 2 Then
                    Me.pnlbf.Visible = False
                    Me.Height = Me.Height / 2 + 15
                    Exit Sub
                End If
                Dim Recordsod() As String
                Recordsod = objRecordHelper.getRecord(2)
                ' Record 2 must have at least BFPosition.Market (6) fields. Field 0 is stored as
                ' SDID, and fields 1 and 2 are the buy/sell quantities, labelled Intraday or CNC
                ' by the same segment test as record 1. This section has no quantity boxes; its
                ' whole quantity is submitted.
                If Recordsod.Length >= BFPosition.Market Then
                    Me.SDID = Recordsod(0)
                    If ((Not String.IsNullOrEmpty(Recordsod(1)) AndAlso IsNumeric(Recordsod(1)) AndAlso Integer.Parse(Recordsod(1)) > 0) OrElse (Not String.IsNullOrEmpty(Recordsod(2)) AndAlso IsNumeric(Recordsod(2)) AndAlso Integer.Parse(Recordsod(2)) > 0)) AndAlso Not (UtilitiesHelper.UtilityEMS.IS_DeliverySegment(CInt(str(3)), str(5))) Then
                        Me.lblbuyqtyVal1.Text = Recordsod(1)
                        Me.lblsellQtyval1.Text = Recordsod(2)
                        Me.lblbuypositionvalue1.Text = "Intraday"
                        Me.lblsellpositionvalue1.Text = "Intraday"
                        Me.cbobuyval1.SelectedText = Constants.General.ORDER_TYPE_CNC
                        Me.cbosellval1.SelectedText = Constants.General.ORDER_TYPE_CNC

                    ElseIf ((Not String.IsNullOrEmpty(Recordsod(1)) AndAlso IsNumeric(Recordsod(1)) AndAlso Integer.Parse(Recordsod(1)) > 0) OrElse (Not String.IsNullOrEmpty(Recordsod(2)) AndAlso IsNumeric(Recordsod(2)) AndAlso Integer.Parse(Recordsod(2)) > 0)) AndAlso UtilitiesHelper.UtilityEMS.IS_DeliverySegment(CInt(str(3)), str(5)) Then
                        Me.lblbuyqtyVal1.Text = Recordsod(1)
                        Me.lblsellQtyval1.Text = Recordsod(2)
                        Me.lblbuypositionvalue1.Text = "CNC"
                        Me.lblsellpositionvalue1.Text = "CNC"
                        Me.cbobuyval1.SelectedText = Constants.General.ORDER_TYPE_INTRADAY
                        Me.cbosellval1.SelectedText = Constants.General.ORDER_TYPE_INTRADAY
                    Else
                        Me.lblbuyqtyVal1.Text = "0"
                        Me.lblsellQtyval1.Text = "0"
                        Me.lblbuypositionvalue1.Text = ""
                        Me.lblsellpositionvalue1.Text = ""
                        Me.cbobuyval1.SelectedText = ""
                        Me.cbosellval1.SelectedText = ""
                    End If

                End If


            Else
                ' A non-success reply leaves mobjIScrip unset, so btnSubmit_Click will refuse.
                modMDI.MessageBox_Show(Me, objRecordHelper.getField(0, 1), modMDI.gstrMyTitle, Me.Text, MessageBoxIcon.Information)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Shared reply handler for both submit buttons; it reaches the UI thread the same way as
    ''' PreEditChangeMarginResponse.
    ''' </summary>
    Private Sub ChangeMarginForDelivery(ByVal lstrResults As String)
        If Me.InvokeRequired = True Then
            Dim objWait As IAsyncResult
            Dim d As New del_OpenMessageBoxInMainThread(AddressOf ChangeMarginForDelivery)
            objWait = Me.BeginInvoke(d, New Object() {lstrResults})
            Do While objWait.IsCompleted = False
                Thread.Sleep(5)
            Loop
            Me.EndInvoke(objWait)
        Else
            ' Both buttons are re-enabled whatever the outcome, so a rejected request can be sent
            ' again.
            btnSubmit.Enabled = True
            btnBFSubmit.Enabled = True
            Dim objRecordHelper As New RecordHelper(lstrResults)
            If objRecordHelper.getField(0, 0) <> Constants.General.SUCCESS_FLAG Then
                ' On failure the raw reply string is shown, not a parsed field.
                modMDI.MessageBox_Show(Me, lstrResults, modMDI.gstrMyTitle, Me.Text, MessageBoxIcon.Information)
            Else
                Me.SDID = ""
                Me.Close()
            End If
        End If
    End Sub
#End Region
    ''' <summary>
    ''' it takes the neccessary field and gives the request in http form to server
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnBFSubmit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBFSubmit.Click
        Dim str() As String
        Dim lstrMessageToDisplay As String = ""
        ' Unlike btnSubmit_Click, this does not require mobjIScrip; the lot is read only if the
        ' script exists.
        If Me.mintMarketLot <= 0 AndAlso Me.mobjIScrip IsNot Nothing Then
            Me.mintMarketLot = Me.mobjIScrip.BoardLotQuantity
        End If
        ' The only validation here, and the labels must hold integers for Integer.Parse; no typed
        ' quantity is involved, as the full available quantity is sent.
        If Integer.Parse(Me.lblbuyqtyVal1.Text) <= 0 AndAlso Integer.Parse(Me.lblsellQtyval1.Text) <= 0 Then
            lstrMessageToDisplay = "There is no available qty for conversion"
        End If
        Me.mobjTradeModification = New TradeModification()
        ' Buy takes precedence: if the buy label is positive, the whole buy quantity is converted
        ' and the sell side is ignored; otherwise the sell label's quantity is sent. Example: buy
        ' 200 and sell 50 give one buy request for 200.
        If IsNumeric(Me.lblbuyqtyVal1.Text) AndAlso Integer.Parse(Me.lblbuyqtyVal1.Text) > 0 Then
            Me.mobjTradeModification.BuySellIndicator = Constants.General.BUY_VALUE
            If Me.cbobuyval1.Text = Constants.General.ORDER_TYPE_INTRADAY Then
                Me.mobjTradeModification.IntrdayDeliver = Constants.General.ORDER_TYPE_DELIVERY_VALUE
            Else
                Me.mobjTradeModification.IntrdayDeliver = Constants.General.ORDER_TYPE_INTRADAY_VALUE
            End If
            Me.mobjTradeModification.ModifiedQty = Integer.Parse(Me.lblbuyqtyVal1.Text)
        Else
            If IsNumeric(Me.lblsellQtyval1.Text) Then
                Me.mobjTradeModification.BuySellIndicator = Constants.General.SELL_VALUE
                If Me.cbosellval1.Text = Constants.General.ORDER_TYPE_INTRADAY Then
                    Me.mobjTradeModification.IntrdayDeliver = Constants.General.ORDER_TYPE_DELIVERY_VALUE
                Else
                    Me.mobjTradeModification.IntrdayDeliver = Constants.General.ORDER_TYPE_INTRADAY_VALUE
                End If
                Me.mobjTradeModification.ModifiedQty = Integer.Parse(Me.lblsellQtyval1.Text)
            End If


        End If

        str = Me.mstrUniqueID.Split("^")
        ' Fourteen slots are allocated and ten (0–9) are filled.
        Dim lstrMarketFields() As String = New String(13) {}
        Dim lstrMarketValues() As String = New String(13) {}
        If String.IsNullOrEmpty(lstrMessageToDisplay) Then
            lstrMarketFields(0) = "OEToken"
            lstrMarketValues(0) = Me.mstrToken
            lstrMarketFields(1) = "OEDestination"
            lstrMarketValues(1) = Me.mstrExchangeID
            lstrMarketFields(2) = "OEMarket"
            lstrMarketValues(2) = Me.mstrMarketID
            lstrMarketFields(3) = "MarginToDelivery"
            lstrMarketValues(3) = Me.mobjTradeModification.IntrdayDeliver
            lstrMarketFields(4) = "BuySellIndicator"
            lstrMarketValues(4) = Me.mobjTradeModification.BuySellIndicator
            lstrMarketFields(5) = "Qty"
            lstrMarketValues(5) = Me.mobjTradeModification.ModifiedQty
            lstrMarketFields(6) = "USID"
            lstrMarketValues(6) = Me.mstrUSID
            lstrMarketFields(7) = "SDSegmentId"
            ' Position.DSellQuantity is 3, so this sends position 3 of the split id, the same
            ' value tested by IS_DeliverySegment.
            lstrMarketValues(7) = Me.mstrUniqueID.Split("^")(Position.DSellQuantity)
            lstrMarketFields(8) = "SDID"
            lstrMarketValues(8) = Me.SDID
            lstrMarketFields(9) = "ADMINUSID"
            lstrMarketValues(9) = If(str.Length > 6, str(6), "")
            ' The SDID is kept until a conversion succeeds, so a submit after a rejection
            ' sends it again.
            Dim hrr As New HTTPRequestHelper.HTTPHelper.ResponseReturned(AddressOf ChangeMarginForDelivery)
            ' Re-enabled by ChangeMarginForDelivery, which also handles this reply.
            btnBFSubmit.Enabled = False

            ' Unlike btnSubmit_Click, the returned string is not inspected here; only the callback
            ' reacts.
            modMDI.GetDataFromServer("ChangeMarginForSODDelivery", lstrMarketFields, lstrMarketValues, False, hrr, False, "")
        Else
            modMDI.MessageBox_Show(Me, lstrMessageToDisplay, Me.Text, MessageBoxIcon.Information)
        End If
    End Sub


End Class
