' Hosts a scrip-entry bar that shows either a single-leg or a multi-leg entry control, chosen by
' the leg count, and relays their events to the active multi-leg market watch or to the main
' window. Enter and the buy/sell keys are caught in ProcessCmdKey, which asks the visible control
' to validate. That control then calls back into the handlers here, which add a row, report an
' error or place an order. Two flags shared by the key handler and these callbacks decide whether
' the next key press validates again or only resets. setActiveMW must be assigned before any
' callback arrives, because every market-watch relay uses it directly.
Imports GUI.modMDI
Imports Infrastructure
Imports Infrastructure.Utilities
Imports CommonDialog
Imports Constants.General

Public Class frmScripAdd

#Region "GLOBAL VARIABLES"

    ''' <summary>
    ''' The market watch that receives validated rows, the maximum-scrip check and row-add info; it
    ''' is set only through setActiveMW.
    ''' </summary>
    Private mfrmActiveMW As frmMultiLegMW
    Public mintNumberOfLegs As Integer
    Private mCurrFormLocation As Point
    ''' <summary>
    ''' True after an Enter validation or an error, false after a row is added or the form is
    ''' refreshed; ProcessCmdKey validates on Enter only while it is false.
    ''' </summary>
    Dim mblnIsEvntRaised As Boolean = False
    ''' <summary>
    ''' The same gate as mblnIsEvntRaised, but for the F1/F2/+/- order-entry keys.
    ''' </summary>
    Dim mblnIsEvntRaisedForF1 As Boolean = False

#End Region

#Region "INITIALISATION"
    Public Sub New()
        MyBase.New()
        InitializeComponent()
        InitializeComponentCustomComponents()

        ' Each RemoveHandler before its AddHandler keeps a handler from being attached twice, so
        ' an event does not fire it twice.
        RemoveHandler ctlScriptAdd.ValidationFinished, AddressOf OnValidationFinished
        AddHandler ctlScriptAdd.ValidationFinished, AddressOf OnValidationFinished
        RemoveHandler ctlScriptAdd.ValidationFinishedForOrderEntry, AddressOf OnValidationFinishedForOrderEntry
        AddHandler ctlScriptAdd.ValidationFinishedForOrderEntry, AddressOf OnValidationFinishedForOrderEntry
        RemoveHandler ctlScriptAdd.AddRow, AddressOf AddRowToMW
        AddHandler ctlScriptAdd.AddRow, AddressOf AddRowToMW
        RemoveHandler ctlScriptAdd.ErrorOccured, AddressOf OnErrorOccured
        AddHandler ctlScriptAdd.ErrorOccured, AddressOf OnErrorOccured
        RemoveHandler ctlScriptAdd.InvalidSelection, AddressOf OnErrorOccured
        AddHandler ctlScriptAdd.InvalidSelection, AddressOf OnErrorOccured
        RemoveHandler ctlScriptAdd.GetInfoOnRowAdd, AddressOf OnSendInfoOnRowAdd
        AddHandler ctlScriptAdd.GetInfoOnRowAdd, AddressOf OnSendInfoOnRowAdd

        ' The multi-leg control is not wired to ValidationFinishedForOrderEntry, so only the
        ' single-leg control can start an order.
        RemoveHandler ctlScriptAddMulti.ValidationFinished, AddressOf OnValidationFinished
        AddHandler ctlScriptAddMulti.ValidationFinished, AddressOf OnValidationFinished
        RemoveHandler ctlScriptAddMulti.AddRow, AddressOf AddRowToMW
        AddHandler ctlScriptAddMulti.AddRow, AddressOf AddRowToMW
        RemoveHandler ctlScriptAddMulti.ErrorOccured, AddressOf OnErrorOccured
        AddHandler ctlScriptAddMulti.ErrorOccured, AddressOf OnErrorOccured
        RemoveHandler ctlScriptAddMulti.InvalidSelection, AddressOf OnErrorOccured
        AddHandler ctlScriptAddMulti.InvalidSelection, AddressOf OnErrorOccured
        RemoveHandler ctlScriptAddMulti.GetInfoOnRowAdd, AddressOf OnSendInfoOnRowAdd
        AddHandler ctlScriptAddMulti.GetInfoOnRowAdd, AddressOf OnSendInfoOnRowAdd

        ' Shows the control that matches the current leg count and lets it build its legs before
        ' the form is first displayed.
        RefreshForm()

    End Sub
    Private Sub frmScripAdd_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        Me.DoubleBuffered = True
    End Sub

    Private Sub InitializeComponentCustomComponents()
    End Sub

    Public Delegate Sub ValidationFinishedEventHandler()
    Public Event ValidationFinished As ValidationFinishedEventHandler
    Public Delegate Sub AddRowEventHandler(ByVal pstrMessage As String)
    Public Event AddRow As AddRowEventHandler
    Public Delegate Sub InvalidSelectionEventHandler(ByVal pStrError As String)
    Public Event InvalidSelection As InvalidSelectionEventHandler
    Public Delegate Sub GetInfoOnRowAddEventHandler(ByRef pstrReturnInfo As String)
    Public Event GetInfoOnRowAdd As GetInfoOnRowAddEventHandler
    Private Declare Function Putfocus Lib "user32" Alias "SetFocus" (ByVal hwnd As IntPtr) As IntPtr
#End Region

#Region "PROPOERTIES"
    Public Property setActiveMW() As frmMultiLegMW
        Get
            Return mfrmActiveMW
        End Get
        Set(ByVal value As frmMultiLegMW)
            mfrmActiveMW = value
        End Set
    End Property
    ''' <summary>
    ''' Both hosted controls are returned as the same type, so callers can read leg 0 without
    ''' knowing which control is visible.
    ''' </summary>
    Public ReadOnly Property getctlScript() As ScripAddMultiLeggedDummy
        Get
            If intNoOfLegs = 1 Then
                Return ctlScriptAdd
            Else
                Return ctlScriptAddMulti
            End If
        End Get
    End Property
#End Region

#Region "Private Sub"
    ''' <summary>
    ''' Fills pstrReturnInfo only when gblnMarketWatchLocal is set; otherwise the ByRef string comes
    ''' back unchanged.
    ''' </summary>
    Public Sub OnSendInfoOnRowAdd(ByRef pstrReturnInfo As String)
        If gblnMarketWatchLocal Then
            mfrmActiveMW.SendInfoOnRowAdd(pstrReturnInfo)
        End If
    End Sub

    Private Sub frmScripAdd_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Top = 77
        Me.Left = 0
        Me.Height = 23
    End Sub
    Sub OnValidationFinished()
        mblnIsEvntRaised = True
        mfrmActiveMW.OnValidationFinished()
    End Sub
    Sub OnValidationFinishedForOrderEntry(ByVal pstrF1F2 As String)
        mblnIsEvntRaisedForF1 = True
        ' Builds "token^exchangeId^marketId" from leg 0; CInt needs pstrF1F2 and the market id to
        ' be numeric text or it throws.
        Dim strVal As String = getctlScript.GetToken(0) & "^" & gobjUtilityEMS.GetExchangeId(getctlScript.GetExchange(0)) & "^" & gobjUtilityEMS.GetMarketId(getctlScript.GetMarket(0))
        gfrmMDIMain.PlaceOrderFromView(CInt(pstrF1F2), CInt(gobjUtilityEMS.GetMarketId(getctlScript.GetMarket(0))), strVal, False)
    End Sub

    Function checkForMaxScrips() As Boolean
        Return mfrmActiveMW.checkForMaxScrips()
    End Function
    ''' <summary>
    ''' Clearing the flag lets the next Enter start a new validation.
    ''' </summary>
    Sub AddRowToMW(ByVal pstrMessage As String)
        mfrmActiveMW.AddRowToMW(pstrMessage)
        mblnIsEvntRaised = False
    End Sub
    ''' <summary>
    ''' Invalid selections are routed here too; setting the flag makes the next Enter only reset it,
    ''' so dismissing the message with Enter does not validate again.
    ''' </summary>
    Sub OnErrorOccured(ByVal pStrError As String)
        mblnIsEvntRaised = True
        MyMessage.Show(pStrError, gstrMyTitle, Me.Text, CustomDialogIcons.Exclamation)
    End Sub

#End Region

#Region "Public Function"
    ''' <summary>
    ''' Configures only the control for the given leg count (1 means single-leg) and leaves the
    ''' other control as it was.
    ''' </summary>
    Public Sub setInitialInfo(ByVal pintNoOfLegs As Short, ByVal pobjExchList As System.Collections.ArrayList, ByVal pobjMktList As System.Collections.ArrayList, ByVal pobjLegNames As System.Collections.ArrayList, ByVal plngMWID As Long)
        If pintNoOfLegs = 1 Then
            ctlScriptAdd.NumberOfLegs = pintNoOfLegs
            ctlScriptAdd.Exchanges = pobjExchList
            ctlScriptAdd.Markets = pobjMktList
            ctlScriptAdd.LegNames = pobjLegNames
            ctlScriptAdd.MarketWatchId = plngMWID
            ctlScriptAdd.BussinessLogic = gobjBusinessLogic
        Else
            ctlScriptAddMulti.NumberOfLegs = pintNoOfLegs
            ctlScriptAddMulti.Exchanges = pobjExchList
            ctlScriptAddMulti.Markets = pobjMktList
            ctlScriptAddMulti.LegNames = pobjLegNames
            ctlScriptAddMulti.MarketWatchId = plngMWID
            ctlScriptAddMulti.BussinessLogic = gobjBusinessLogic
        End If
    End Sub

    ''' <summary>
    ''' Blank or Nothing symbols are dropped; a non-blank symbol is passed on untrimmed.
    ''' </summary>
    Private Sub ReceiveEquitySymbolChangedEvent(ByVal pstrSymbol As String)
        If Not pstrSymbol Is Nothing AndAlso pstrSymbol.Trim.Length > 0 Then
            RaiseEvent EquitySymbolChanged(pstrSymbol)
        End If
    End Sub

    Public Event EquitySymbolChanged(ByVal pstrSymbol As String)

    Public Event ScripSearchControlVisible()

    Private Sub frmScripAdd_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Try
            ' Plain F6 (Ctrl allowed, Alt not) uses the combined-MBP setting from the connection
            ' settings, while Shift+F6 always forces combined.
            If e.KeyCode = Keys.F6 And Not (e.Alt) And Not e.Shift Then
                If gblnConnSettCombinedMBP = True Then
                    gblnCombinedMBP = True
                Else
                    gblnCombinedMBP = False
                End If
                gfrmMDIMain.ShowMarketByPrice(Nothing)
            ElseIf e.KeyCode = Keys.F6 And e.Shift Then
                gblnCombinedMBP = True
                gfrmMDIMain.ShowMarketByPrice(Nothing)
            End If
        Catch ex As Exception
            Logger.WriteLog("Error In frmScripAdd_KeyDown Form: " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' pstrMarket is not read; the call only resets the Enter gate and rebuilds the legs.
    ''' </summary>
    Public Sub AddScript(ByVal pstrMarket As String)
        Try
            mblnIsEvntRaised = False
            RefreshForm()
        Catch ex As Exception
            Logger.WriteLog("Error In Refress Form: " & ex.Message)
        End Try
    End Sub
    Public Sub RefreshForm()
        Try

            mblnIsEvntRaised = False
            ' Any leg count above 1 shows the multi-leg control; layout is suspended while
            ' visibility is swapped so the bar does not redraw twice.
            If intNoOfLegs > 1 Then
                Me.SuspendLayout()
                ctlScriptAddMulti.Visible = True
                ctlScriptAdd.Visible = False
                Me.ResumeLayout()
                ctlScriptAddMulti.AddLegs()
            Else
                Me.SuspendLayout()
                ctlScriptAddMulti.SuspendLayout()
                ctlScriptAdd.Visible = True
                ctlScriptAddMulti.Visible = False
                ctlScriptAddMulti.ResumeLayout()
                Me.ResumeLayout()
                ctlScriptAdd.AddLegs()
            End If
        Catch ex As Exception
            Logger.WriteLog("Error In Refress Form: " & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Cancelling the close and hiding instead keeps this instance and its wiring alive for reuse,
    ''' and the last position is kept in mCurrFormLocation.
    ''' </summary>
    Private Sub frmScripAdd_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        mCurrFormLocation = Me.Location
        Me.Hide()
        e.Cancel = True
    End Sub
    ''' <summary>
    ''' Hiding clears both controls, whichever is visible, so stale input does not reappear; showing
    ''' announces that the search control is visible.
    ''' </summary>
    Protected Overrides Sub OnVisibleChanged(ByVal e As System.EventArgs)
        MyBase.OnVisibleChanged(e)
        If Me.Visible = False Then
            ctlScriptAdd.ClearControls(False)
            ctlScriptAddMulti.ClearControls(False)
        Else
            RaiseEvent ScripSearchControlVisible()
        End If
    End Sub
    ''' <summary>
    ''' Runs before the child controls see the key. The base call at the end still passes every key
    ''' on, so this method only adds validation and never swallows keys.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean

        If keyData = Keys.Enter Then
            If mblnIsEvntRaised = False Then
                If intNoOfLegs > 1 Then
                    ctlScriptAddMulti.validateNReturn()
                Else
                    ctlScriptAdd.validateNReturn()
                End If
                ' Set after validateNReturn returns, whatever callback ran, so the next Enter only
                ' clears the gate. For example, Enter, Enter, Enter validates on the first and
                ' third presses.
                mblnIsEvntRaised = True
            Else
                mblnIsEvntRaised = False
            End If
        ElseIf keyData = Keys.F1 Or keyData = Keys.F2 Or keyData = Keys.Add Or keyData = Keys.Subtract Then
            If mblnIsEvntRaisedForF1 = False Then
                ' Multi-leg mode has no order-entry path, so the buy/sell keys only keep the gate
                ' cleared.
                If intNoOfLegs > 1 Then

                    mblnIsEvntRaisedForF1 = False
                Else


                    Dim strTransType As String = ""
                    ' F1 and numpad + map to BUY_VALUE, and F2 and numpad − map to SELL_VALUE. The
                    ' chosen value is handed to the single-leg control's order-entry validation.
                    Select Case keyData
                        Case Keys.F1, Keys.Add
                            strTransType = BUY_VALUE
                        Case Keys.F2, Keys.Subtract
                            strTransType = SELL_VALUE
                    End Select
                    ctlScriptAdd.validateForOrdEntryNReturn(strTransType)
                    mblnIsEvntRaisedForF1 = True

                End If
            Else
                ' A second buy/sell press after a validation only re-arms the gate, mirroring the
                ' Enter handling.
                mblnIsEvntRaisedForF1 = False
            End If

        ElseIf keyData = Keys.Escape Then
        End If

        Return MyBase.ProcessCmdKey(msg, keyData)
    End Function
#End Region

End Class
