Imports Infrastructure

''' <summary>
''' Market depth of one scrip: the five best buy and sell levels and the trade summary, filled
''' from the broadcast's depth message (code 60). The scrip comes as an MBP key
''' "market||token||exchange"; the window asks the server for its depth through GetMBPMessageString.
''' </summary>
Public Class frmMarketByPrice

    Public Shared ShowConciseMBP As Boolean
    Public Shared HideGridLines As Boolean

    Private Const MAX_DEPTH_LEVELS As Integer = 5
    ' Five buy levels from 15, five sell levels from 30, each quantity, price, orders.
    Private Const FIRST_BUY_POSITION As Integer = 15
    Private Const FIRST_SELL_POSITION As Integer = 30
    Private Const FIELDS_PER_LEVEL As Integer = 3

    ''' <summary>Positions of the depth message (code 60) that the summary shows.</summary>
    Public Enum MBPField
        Volume = 7
        LastTradePrice = 8
        LastTradeQuantity = 12
        LastTradeTime = 13
        AverageTradePrice = 14
        TotalBuyQuantity = 45
        TotalSellQuantity = 46
        OpenPrice = 47
        HighPrice = 48
        LowPrice = 49
        ClosePrice = 50
    End Enum

    Private mstrTokenString As String = ""
    Private mstrKey As String = ""
    ' Read through its Hashtable: the collection's own Values casts that table's values to its type.
    Private mobjFields As New MBPFieldDataCollection(0, 0)

    Public Sub New()
        InitializeComponent()
        Dim lintPosition As Integer = 0
        For Each lenmField As MBPField In [Enum].GetValues(GetType(MBPField))
            Dim lobjField As New MBPFieldData(lenmField, lenmField.ToString, "", "", 0, 0, lintPosition, Size.Empty, Size.Empty, True)
            Dim lobjValue As New Label With {.AutoSize = True, .Name = "lbl" & lenmField.ToString}
            AddHandler lobjField.ValueChanged, Sub() lobjValue.Text = lobjField.DisplayText & ": " & lobjField.DisplayValue
            mobjFields.Add(lenmField, lobjField)
            pnlSummary.Controls.Add(lobjValue)
            lintPosition += 1
        Next
        For lintLevel As Integer = 1 To MAX_DEPTH_LEVELS
            lvwDepth.Items.Add(New ListViewItem(New String() {"", "", "", "", "", ""}))
        Next
    End Sub

    ''' <summary>The scrips shown, MBP keys joined by "~".</summary>
    Public ReadOnly Property TokenString() As String
        Get
            Return mstrTokenString
        End Get
    End Property

    ''' <summary>The summary fields by their position in the depth message.</summary>
    Public ReadOnly Property Fields() As MBPFieldDataCollection
        Get
            Return mobjFields
        End Get
    End Property

    ''' <summary>
    ''' Shows another scrip: the old one's depth is released, the fields are cleared and the new
    ''' one's depth is requested.
    ''' </summary>
    Public Sub UpdateMBPUsingTokenString(ByVal pstrTokenString As String, ByVal pblnFromNetPosition As Boolean, ByVal pblnFromQuote As Boolean, ByVal pblnFromOrderEntry As Boolean)
        If pstrTokenString Is Nothing OrElse pstrTokenString.Trim.Length = 0 Then Exit Sub
        If mstrTokenString.Length > 0 AndAlso mstrTokenString <> pstrTokenString Then
            SendMessagesOverSocket(GetMessageString(False, ""))
        End If
        mstrTokenString = pstrTokenString
        mstrKey = GetTEMKeyFormatKeyFrom_MBP_Key(pstrTokenString.Split(CChar("~"))(0))
        For Each lobjField As MBPFieldData In CType(mobjFields, Hashtable).Values
            lobjField.ResetValueToDefault()
        Next
        For Each lobjRow As ListViewItem In lvwDepth.Items
            For Each lobjCell As ListViewItem.ListViewSubItem In lobjRow.SubItems
                lobjCell.Text = ""
            Next
        Next
        SetFormDetails()
        SendMessagesOverSocket(GetMessageString(True, ""))
    End Sub

    Public Function GetMessageString(ByVal pblnOpen As Boolean, ByVal pstrTokenString As String) As String
        If pstrTokenString Is Nothing OrElse pstrTokenString.Length = 0 Then pstrTokenString = mstrTokenString
        Return GetMBPMessageString(MBPMessageCalledFrom.MBP, pblnOpen, pstrTokenString)
    End Function

    Public Function Is_ScripPresent(ByVal pintExchangeID As Integer, ByVal pintMarketID As Integer, ByVal pintToken As Integer) As Boolean
        Return mstrKey = pintToken & "^" & pintExchangeID & "^" & pintMarketID
    End Function

    ''' <summary>Shows the scrip in the title and the user's grid line setting.</summary>
    Public Sub SetFormDetails()
        Dim lstrParts() As String = mstrTokenString.Split(CChar("~"))(0).Split(CChar("|"))
        If lstrParts.Length > 4 Then
            Me.Text = "Market By Price - " & lstrParts(4) & " " & lstrParts(2)
        End If
        lvwDepth.GridLines = Not HideGridLines
        pnlSummary.Visible = Not ShowConciseMBP
    End Sub

    ''' <summary>
    ''' Applies a depth message (code 60) of the shown scrip: the summary fields, then up to five
    ''' levels of buy orders, quantity and price and sell price, quantity and orders.
    ''' </summary>
    Public Sub MessageArrived(ByVal pstrMessage As String)
        Try
            Dim lstrFields() As String = pstrMessage.Split(CChar(Constants.StockConstants.COLUMNSEPARATOR))
            If lstrFields.Length <= MBPField.ClosePrice OrElse lstrFields(0) <> "60" Then Exit Sub
            If lstrFields(4) & "^" & lstrFields(2) & "^" & lstrFields(3) <> mstrKey Then Exit Sub
            For Each lobjField As MBPFieldData In CType(mobjFields, Hashtable).Values
                lobjField.DisplayValue = lstrFields(lobjField.BroadcastPosition)
            Next
            For lintLevel As Integer = 0 To MAX_DEPTH_LEVELS - 1
                Dim lintBuy As Integer = FIRST_BUY_POSITION + lintLevel * FIELDS_PER_LEVEL
                Dim lintSell As Integer = FIRST_SELL_POSITION + lintLevel * FIELDS_PER_LEVEL
                ' Columns: buy orders, quantity, price; sell price, quantity, orders.
                Dim lintPositions() As Integer = {lintBuy + 2, lintBuy, lintBuy + 1, lintSell + 1, lintSell, lintSell + 2}
                For lintColumn As Integer = 0 To lintPositions.Length - 1
                    lvwDepth.Items(lintLevel).SubItems(lintColumn).Text = lstrFields(lintPositions(lintColumn))
                Next
            Next
        Catch ex As Exception
            Logger.WriteLog("frmMarketByPrice MessageArrived " & ex.Message)
        End Try
    End Sub

    Private Sub frmMarketByPrice_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        If mstrTokenString.Length > 0 Then SendMessagesOverSocket(GetMessageString(False, ""))
        If gfrmMarketByPrice Is Me Then gfrmMarketByPrice = Nothing
    End Sub

End Class
