' Loads every row of the current user's OrderSettings table and shows each one as a row of a
' ListView. On load the form opens the user's settings connection and fills a DataTable ordered by
' the settings key column. It then walks columns 1 through 30 of every row. Column 1 holds a
' composite key that DecodeKey splits into exchange, market and transaction display names, which
' become the first three cells. Seven flag columns are shown as YES or NO, and every other column
' as its raw text.
Imports Finisar.SQLite
Imports RecordSplitter
Imports Constants

Public Class ViewAllSettings
    Private UsrScrnFieldCon As SQLiteConnection
    ''' <summary>
    ''' In any of the three key parts this code means every exchange, market or transaction, and it
    ''' is displayed as ALL_STR.
    ''' </summary>
    Public ALL_VALUE As String = "-9"
    Public ALL_STR As String = "ALL"

    Private Sub ViewAllSettings_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The connection is prepared for the logged-in user here, before the adapter below reads
        ' through it.
        UserSettings.OpenTable(UsrScrnFieldCon, gobjUtilityLoginDetails.UserId)
        Dim OrderSettingsFillDr As New SQLiteDataAdapter("SELECT * FROM [OrderSettings] ORDER BY OSExchSegTransKey asc; ", UsrScrnFieldCon)
        Dim useFillDt As New DataTable()
        OrderSettingsFillDr.Fill(useFillDt)
        ' Clearing first keeps a repeated load from appending a second copy of every row.
        ListView1.Items.Clear()
        Try
            Dim lsvrow As New ListViewItem, strKey As String, intColumn As Integer
            Dim dr As DataRow, strExchange As String, strMkt As String, strTransCode As String
            For Each dr In useFillDt.Rows
                strKey = "" : strExchange = "" : strMkt = "" : strTransCode = ""
                ' Column 0 is skipped. A table with fewer than 31 columns makes the indexer throw,
                ' which the Catch below reports.
                For intColumn = 1 To 30
                    ' Column 1 is always the first pass of the loop, so a new list item exists
                    ' before any later column adds subitems to it.
                    If intColumn = 1 Then 'Decode the settings key to exchange and market to display them in listview
                        strKey = dr.ItemArray(intColumn).ToString()
                        DecodeKey(strKey, strExchange, strMkt, strTransCode)
                        lsvrow = ListView1.Items.Add(strExchange)
                        lsvrow.SubItems.Add(strMkt)
                        lsvrow.SubItems.Add(strTransCode)
                    Else
                        If intColumn = 10 Then 'PromptOnTradeGroup
                            ' The text is compared with the number 1 by converting it to a number,
                            ' so "1" shows YES and any other number NO. Non-numeric text throws
                            ' and is caught below; the same holds for the six flag checks that
                            ' follow.
                            If dr(10).ToString() = 1 Then : lsvrow.SubItems.Add("YES")
                            Else : lsvrow.SubItems.Add("NO") : End If
                        ElseIf intColumn = 9 Then 'ControlonOrderEntry
                            If dr(9).ToString() = 1 Then : lsvrow.SubItems.Add("YES")
                            Else : lsvrow.SubItems.Add("NO") : End If
                        ElseIf intColumn = 13 Then 'CustomizedOrderEntry
                            If dr(13).ToString() = 1 Then : lsvrow.SubItems.Add("YES")
                            Else : lsvrow.SubItems.Add("NO") : End If
                        ElseIf intColumn = 14 Then 'ShowOrderDetails
                            If dr(14).ToString() = 1 Then : lsvrow.SubItems.Add("YES")
                            Else : lsvrow.SubItems.Add("NO") : End If
                        ElseIf intColumn = 15 Then 'FreshOrderAlert
                            If dr(15).ToString() = 1 Then : lsvrow.SubItems.Add("YES")
                            Else : lsvrow.SubItems.Add("NO") : End If
                        ElseIf intColumn = 16 Then 'ModifiactionOrderAlert
                            If dr(16).ToString() = 1 Then : lsvrow.SubItems.Add("YES")
                            Else : lsvrow.SubItems.Add("NO") : End If
                        ElseIf intColumn = 23 Then 'Retain Last Selected Client
                            If dr(23).ToString() = 1 Then : lsvrow.SubItems.Add("YES")
                            Else : lsvrow.SubItems.Add("NO") : End If
                        Else : lsvrow.SubItems.Add(dr(intColumn).ToString())
                        End If
                    End If
                Next
            Next
        Catch ex As Exception
            ' An exception stops the loop, so rows added before it stay listed and later rows are
            ' not shown.
            MessageBox_Show(Me, ex.Message, gstrMyTitle, Me.Text, MessageBoxIcon.Exclamation)
        End Try
    End Sub
#Region "Decodekey"
    ''' <summary>
    ''' Reads fields 0, 1 and 2 of the key through RecordHelper and maps each code to its display
    ''' name. A code matching no case leaves that output as the caller set it, which is an empty
    ''' string. Always returns True.
    ''' </summary>
    Private Function DecodeKey(ByVal strKey As String, ByRef strExchange As String, ByRef strMkt As String, ByRef strTransCode As String) As Boolean
        Dim librsplit As New RecordHelper(strKey)
        Dim strExch As String = librsplit.getField(0, 0)
        Dim strMarket As String = librsplit.getField(0, 1)
        Dim strTrans As String = librsplit.getField(0, 2)
        ' For example, an exchange code of ALL_VALUE ("-9") becomes "ALL".
        Select Case strExch
            Case ALL_VALUE : strExchange = ALL_STR
            Case General.EX_ZALVITRO_VALUE : strExchange = General.EX_ZALVITRO
            Case General.EX_NSE_VALUE : strExchange = General.EX_NSE
            Case General.EX_NCDEX_VALUE : strExchange = General.EX_NCDEX
            Case General.EX_NMCE_VALUE : strExchange = General.EX_NMCE
            Case General.EX_MCX_VALUE : strExchange = General.EX_MCX
            Case General.EX_DGCX_VALUE : strExchange = General.EX_DGCX
            Case General.EX_USE_VALUE : strExchange = General.EX_USE
            Case General.EX_BSEINX_VALUE : strExchange = General.EX_BSEINX
        End Select
        Select Case strMarket
            Case General.MKT_EQUITY_VALUE : strMkt = General.MKT_EQUITY
            Case General.MKT_DERIVATIVE_VALUE : strMkt = General.MKT_DERIVATIVE
            Case General.MKT_COMMODITIES_VALUE : strMkt = General.MKT_COMMODITIES
            Case General.MKT_CURRENCY_VALUE : strMkt = General.MKT_CURRENCY
            Case General.MKT_EGR_VALUE : strMkt = General.MKT_EGR
            Case General.MKT_SLB_VALUE : strMkt = General.MKT_SLB
            Case General.MKT_OFS_VALUE : strMkt = General.MKT_OFS
            Case General.MKT_DEBT_VALUE : strMkt = General.MKT_DEBT
            Case General.MKT_REPO_VALUE : strMkt = General.MKT_REPO
            Case General.MKT_ITP_VALUE : strMkt = General.MKT_ITP
            Case ALL_VALUE : strMkt = ALL_STR
        End Select
        ' Only the buy, sell and all codes are recognised; any other code leaves the transaction
        ' cell empty.
        Select Case strTrans
            Case General.BUY_VALUE : strTransCode = General.BUY
            Case General.SELL_VALUE : strTransCode = General.SELL
            Case ALL_VALUE : strTransCode = ALL_STR
        End Select
        Return True

    End Function
#End Region
End Class
