' Shows a market watch of NSE auctions. On load it fetches the auction list from the server,
' builds the grid's columns and rows from the reply, applies the user's saved colours, and then
' sends an open-auction message so that updates get pushed. Pushed messages come in through
' MessageArrived, which rebuilds the grid, or, for messages starting "80", rewrites the matching
' row once loading has finished. Closing the form sends the matching close-auction message over
' the same channel, and double-click or F2 opens a new modify form for the selected auction.
Imports Constant
Imports Constants
Imports Infrastructure
Imports System.IO

Public Class frmNSEAuctionMarketWatch
    Inherits GUI.cmpForm

    ''' <summary>
    ''' Set only when the load path gets past the first request without an exception. Until then
    ''' MessageArrived drops "80" updates, because the grid rows they would match may not exist yet.
    ''' </summary>
    Private mblnLoaded As Boolean

    ''' <summary>
    ''' The explicit values make HAWALARATE equal Exchange (both 1). Numbering then restarts at
    ''' CLOSINGRATE = 11, so no member has the value 10.
    ''' </summary>
    Private Enum NSEAuctionMarketWatch
        MessageIdentifier
        Exchange
        Market
        Token
        NSEToken
        ZALVITROToken
        AuctionNumber
        SETTLEMENTNUMBER
        NOTICENUMBER
        CUTOFFRATE
        HAWALARATE = 1
        CLOSINGRATE = 11
        CLOSEOUTRATE
        FLOORPRICE
        SETTLEMENTPERIOD
        BOARDLOT
        TICK
        BROKER
        CLIENT
        BUYSELLINDICATOR
        AUCTIONDATE
        PRICE
        TOTALBUYQUANTITY
        BESTBUYPRICE
        TOTALSELLQUANTITY
        BESTSELLPRICE
        QUANTITY
        AUCTIONSTATUS
        ACTIONCODE
    End Enum


    Private Sub frmNSEAuctionMarketWatch_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The bounds of 4 give five slots each. Only slot 0, and slot 1 in HTTP mode, are filled
        ' before the request.
        Dim arrNames(4) As String
        Dim arrValues(4) As String
        Dim strResponse As String
        Dim objRecord As RecordSplitter.RecordHelper
        arrNames(0) = SearchConstants.PARAMEXCHANGE
        arrValues(0) = General.EX_NSE_VALUE

        ' In HTTP mode a MODE=PROXY pair is added to the exchange parameter.
        If gblnConnectOnHTTP Then
            arrNames(1) = "MODE"
            arrValues(1) = "PROXY"
        End If

        Try
            ' The auctions are rows without scrip keys, drawn as the indices' rows are.
            ctlNSEAuctionMarketWatch.IsActive = True
            ctlNSEAuctionMarketWatch.UsedForIndices = True
            Cursor = Cursors.WaitCursor
            ' Synchronous request, so the wait cursor stays up until the reply comes back or an
            ' exception is caught.
            strResponse = GetDataFromServer(OrderConstants.URL_LIST_AUCTION, arrNames, arrValues, False, Nothing, False, "")
            objRecord = New RecordSplitter.RecordHelper(strResponse)
            ' A positive first field marks a server-side error whose text is in the second field.
            ' A non-numeric or out-of-range value there makes ToInt16 throw, and the catch below
            ' only logs it.
            If Convert.ToInt16(objRecord.getField(0, 0)) > 0 Then
                Cursor = Cursors.Default
                CommonDialog.MyMessage.Show(objRecord.getField(0, 1), gstrMyTitle, Text, CommonDialog.CustomDialogIcons.Information)
            Else
                ' FillCustomControl reads its layout from record 1, so the reply is prefixed with
                ' "~". Pushed messages reach it through MessageArrived without that prefix.
                FillCustomControl("~" & strResponse)
            End If
            ' Reached after an error reply as well, so the open-auction subscription is still
            ' sent.
            mblnLoaded = True
            Call OpenAuction()

        Catch ex As Exception
            Logger.WriteLog("frmListAuction GetDataByCallingServlet Exception" & ex.Message)
        End Try
        Cursor = Cursors.Default

    End Sub

    Public Function FillCustomControl(ByVal pstrMsg As String) As Boolean
        Dim intNoOfColumns As Integer
        Dim intNumOfRows As Integer
        Dim objData()() As MultiLegMW.MWData
        Dim objColumns() As MultiLegMW.MWColumn
        Dim objRow() As MultiLegMW.MWRow
        Try
            Dim objMsg As New RecordSplitter.RecordHelper(pstrMsg)
            ' Both counts are used as upper bounds, not lengths. A count of 4 gives five columns,
            ' at indices 0 to 4 and positions 1 to 5.
            intNoOfColumns = Convert.ToInt16(objMsg.getField(1, 3))
            intNumOfRows = Convert.ToInt16(objMsg.getField(1, 2))

            ReDim objData(intNumOfRows)
            ReDim objColumns(intNoOfColumns)
            ReDim objRow(intNumOfRows)

            ' Record 2 holds the column names, record 3 the type codes and record 4 the widths,
            ' each indexed by column.
            For intColCounter As Integer = 0 To intNoOfColumns
                objColumns(intColCounter) = New MultiLegMW.MWColumn()
                objColumns(intColCounter).Name = objMsg.getField(2, intColCounter)
                objColumns(intColCounter).Position = intColCounter + 1
                objColumns(intColCounter).SetType(objMsg.getField(3, intColCounter))
                objColumns(intColCounter).Width = Convert.ToInt16(objMsg.getField(4, intColCounter))
            Next

            ' Row n comes from record n + 6, so row 0 is record 6. Record 5 is never read here.
            For intCounter As Integer = 0 To intNumOfRows
                objRow(intCounter) = New MultiLegMW.MWRow()
                Dim data(intNoOfColumns) As MultiLegMW.MWData
                objData(intCounter) = data

                For intNewCounter As Integer = 0 To intNoOfColumns
                    ' Only type codes 2 and 3 keep their own type. Every other column is stored as
                    ' a string.
                    If (objColumns(intNewCounter).Type = 2 OrElse objColumns(intNewCounter).Type = 3) Then
                        objData(intCounter)(intNewCounter) = _
                            New MultiLegMW.MWData(objMsg.getField(intCounter + 6, intNewCounter), objColumns(intNewCounter).Type)
                    Else
                        objData(intCounter)(intNewCounter) = _
                            New MultiLegMW.MWData(objMsg.getField(intCounter + 6, intNewCounter), MultiLegMW.Constant.GridConstants.DataType.String)
                    End If
                Next
            Next

            ' Columns, data and rows are assigned before colours and ShowMW, so the grid draws the
            ' new layout with the user's colours.
            ctlNSEAuctionMarketWatch.MW_Columns_Array = objColumns
            ctlNSEAuctionMarketWatch.MWData_2D_Array = objData
            ctlNSEAuctionMarketWatch.MW_Rows_Array = objRow

            LoadUserSelectedColors()
            ctlNSEAuctionMarketWatch.ShowMW()

            Return True

        Catch ex As Exception
            ' Reports the error and returns False, leaving the grid with whatever arrays it had
            ' before.
            ExceptionHandler(Text, "FillCustomControl", ex)
            Return False
        End Try

    End Function

    Public Sub LoadUserSelectedColors()
        Dim objreader As StreamReader = Nothing
        Try
            ' With no colour file, or with a blank first line, the grid keeps its current colours.
            If Not File.Exists(gstruserMWColorFile) Then Exit Sub

            objreader = New StreamReader(gstruserMWColorFile)
            ' Only the first line of the file is read, and it carries the whole colour scheme.
            Dim strLine As String = objreader.ReadLine
            If Not strLine Is Nothing Then
                If (strLine.Trim() <> "") Then
                    ' 5.0.1.2 start
                    Try
                        Dim objcls As New MultiLegMW.clsReadColors(strLine)
                        ' 5.0.1.2 End
                        ctlNSEAuctionMarketWatch.RowSelectBGColor = objcls.RowSelectBGColor
                        ctlNSEAuctionMarketWatch.GridBGColor = objcls.GridBGColor
                        ctlNSEAuctionMarketWatch.GridFGColor = objcls.GridFGColor
                        ctlNSEAuctionMarketWatch.CellUpFillBGColor = objcls.CellUpFillBGColor
                        ctlNSEAuctionMarketWatch.CellUpBorderBGColor = objcls.CellUpBorderBGColor
                        ctlNSEAuctionMarketWatch.CellUpFillFGColor = objcls.CellUpFillFGColor
                        ctlNSEAuctionMarketWatch.CellUpBorderFGColor = objcls.CellUpBorderFGColor
                        ctlNSEAuctionMarketWatch.CellUpFontColor = objcls.CellUpFontColor
                        ctlNSEAuctionMarketWatch.CellDownFillFGColor = objcls.CellDownFillFGColor
                        ctlNSEAuctionMarketWatch.CellDownBorderFGColor = objcls.CellDownBorderFGColor
                        ctlNSEAuctionMarketWatch.CellDownFillBGColor = objcls.CellDownFillBGColor
                        ctlNSEAuctionMarketWatch.CellDownBorderBGColor = objcls.CellDownBorderBGColor
                        ctlNSEAuctionMarketWatch.CellDownFontColor = objcls.CellDownFontColor
                        ctlNSEAuctionMarketWatch.CellNochangeFillBGColor = objcls.CellNochangeFillBGColor
                        ctlNSEAuctionMarketWatch.CellNochangeBorderBGColor = objcls.CellNochangeBorderBGColor
                        ctlNSEAuctionMarketWatch.CellNochangeFillFGColor = objcls.CellNochangeFillFGColor
                        ctlNSEAuctionMarketWatch.CellNochangeBorderFGColor = objcls.CellNochangeBorderFGColor
                        ctlNSEAuctionMarketWatch.CellNoChangeFontColor = objcls.CellNoChangeFontColor
                        ctlNSEAuctionMarketWatch.GridFont = objcls.GridFont
                        ctlNSEAuctionMarketWatch.GridLinesColor = objcls.GridLinesColor
                        ' 5.0.1.2 start
                    Catch ex As Exception
                        ExceptionHandler(Me.Text, "LoadUserSelectedColors", ex)
                    End Try
                    Me.Cursor = Cursors.Default
                    ' 5.0.1.2 end
                End If
            End If
        Catch ex As Exception

        Finally
            ' Closes the reader on every path, including the early exit when the file does not
            ' exist (reader still Nothing).
            If Not objreader Is Nothing Then
                objreader.Close()
            End If

        End Try

    End Sub

    Public Sub MessageArrived(ByVal pstrMsg As String)
        ' A message shorter than two characters makes Substring throw, and nothing here catches
        ' it. Every prefix other than "80" rebuilds the whole grid.
        If pstrMsg.Substring(0, 2) = "80" Then
            If mblnLoaded Then UpdateCustomControl(pstrMsg)
        Else
            FillCustomControl(pstrMsg)
        End If
    End Sub

    Private Sub UpdateCustomControl(ByVal pstrMsg As String)
        Dim objRecord As RecordSplitter.RecordHelper
        Try
            objRecord = New RecordSplitter.RecordHelper(pstrMsg)

            ' Scans rows 0 to MaxRow - 2 and matches column 2 against field 3 of the message,
            ' ignoring case. Only the first matching row is updated.
            For intCounter As Integer = 0 To ctlNSEAuctionMarketWatch.MaxRow - 2
                If ctlNSEAuctionMarketWatch.GetCellData(intCounter, 2).ToUpper() = objRecord.getField(0, 3).ToUpper() Then
                    'Data Records start from Position 16.
                    For intColCounter As Integer = 5 To ctlNSEAuctionMarketWatch.MaxCol - 1
                        ' Grid column c is taken from message field c + 16, so column 5 gets field
                        ' 21 and column 6 gets field 22. Columns 0 to 4 are left as loaded.
                        ctlNSEAuctionMarketWatch.SetCellData(intCounter, intColCounter, objRecord.getField(0, intColCounter + 16), "", True)
                    Next
                    Exit For
                End If
            Next
        Catch ex As Exception
            Logger.WriteLog("Error in frmZalvitroIndices.UpdateCustomControl : " & ex.Message)
        Finally
            objRecord = Nothing
        End Try
        Me.Cursor = Cursors.Default
    End Sub
    Private Sub frmNSEAuctionMarketWatch_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        ' Sends the close message that pairs with the OpenAuction call made at load.
        Call CloseAuction()
    End Sub

    Public Sub OpenAuction()
        Dim strMsg As String = GetMessageString(True)
        ' HTTP mode posts the message. Otherwise UDP or MULTICAST broadcast uses the heartbeat
        ' socket, and any other mode uses the receive socket. If the chosen socket is Nothing,
        ' nothing is sent.
        If Not gblnConnectOnHTTP Then
            If gstrBroadcastMode = "UDP" Or gstrBroadcastMode = "MULTICAST" Then
                If Not gobjHBSocket Is Nothing Then
                    gobjHBSocket.send(strMsg, False)
                End If
            Else
                If Not gobjReceiveSocket Is Nothing Then
                    gobjReceiveSocket.send(strMsg, False)
                End If
            End If
        Else
            SendMSGOverHTTP(strMsg)
        End If
    End Sub

    Public Sub CloseAuction()
        Dim strMsg As String = ""
        Dim arrName As New ArrayList
        Dim arrValue As New ArrayList
        strMsg = GetMessageString(False)
        ' Routes exactly as OpenAuction does, so the close message goes out on the same channel as
        ' the open message.
        If Not gblnConnectOnHTTP Then
            If gstrBroadcastMode = "UDP" Or gstrBroadcastMode = "MULTICAST" Then
                If Not gobjHBSocket Is Nothing Then
                    gobjHBSocket.send(strMsg, False)
                End If
            Else
                If Not gobjReceiveSocket Is Nothing Then
                    gobjReceiveSocket.send(strMsg, False)
                End If
            End If
        Else
            SendMSGOverHTTP(strMsg)
        End If
    End Sub
    ''' <summary>
    ''' 5.0.2.3 
    ''' </summary>
    Public Shared Function GetMessageString(Optional ByVal pblnOpen As Boolean = True) As String
        ' Builds "OPENAUCTION|" or "CLOSEAUCTION|" followed by the user id, a "|", and the login
        ' key value. For a user id U1 this begins "OPENAUCTION|U1|". Being Shared, it can build
        ' the message without a form instance.
        Dim strMsg As String = ""
        If pblnOpen Then
            strMsg = "OPENAUCTION" & "|"
        Else
            strMsg = "CLOSEAUCTION" & "|"
        End If
        Return strMsg & gobjUtilityLoginDetails.UserId & "|" & gobjUtilityConnParameters.LoginKeyValue
    End Function

    ''' <summary>
    ''' Key of the grid row that was current at the last double-click or F2, passed to EditAuction.
    ''' </summary>
    Private mintAuctionId As Integer

    Private Sub ctlNSEAuctionMarketWatch_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctlNSEAuctionMarketWatch.DoubleClick
        mintAuctionId = ctlNSEAuctionMarketWatch.GetCurrentKey()
        ' Any modify form already open is closed first, so at most one is tied to this workflow. A
        ' new one is then created under the same MDI parent.
        Dim objfrmModifyAuction As frmModifyAuction = GetHandleFormAlreadyOpen(GetType(frmModifyAuction))
        If Not objfrmModifyAuction Is Nothing AndAlso Not objfrmModifyAuction.IsDisposed Then objfrmModifyAuction.Close()
        objfrmModifyAuction = Nothing
        objfrmModifyAuction = New frmModifyAuction()
        objfrmModifyAuction.MdiParent = MdiParent
        ' The form is shown only when EditAuction reports success for the selected key. Otherwise
        ' it is never shown.
        If objfrmModifyAuction.EditAuction(mintAuctionId) Then
            objfrmModifyAuction.Show()
        End If
    End Sub

    Private Sub frmNSEAuctionMarketWatch_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' F2 repeats the double-click path: take the current key, replace any open modify form,
        ' and show the new one only if EditAuction succeeds.
        If e.KeyCode = Keys.F2 Then
            mintAuctionId = ctlNSEAuctionMarketWatch.GetCurrentKey()
            Dim objfrmModifyAuction As frmModifyAuction = GetHandleFormAlreadyOpen(GetType(frmModifyAuction))
            If Not objfrmModifyAuction Is Nothing AndAlso Not objfrmModifyAuction.IsDisposed Then objfrmModifyAuction.Close()
            objfrmModifyAuction = Nothing
            objfrmModifyAuction = New frmModifyAuction()
            objfrmModifyAuction.MdiParent = MdiParent
            If objfrmModifyAuction.EditAuction(mintAuctionId) Then
                objfrmModifyAuction.Show()
            End If
        End If
    End Sub

End Class
