' Backs a net-position list form. It rebuilds column headers with remembered widths, hides the
' square-off buttons from a global flag, and reads a refresh setting from app config. It also maps
' the report-type combo to a view id and answers key-map value requests from the selected row.
' OpenMarketWatch relies on PopulateScripColl to fill mobjScripColl from the selected rows before
' wrapping it in search arguments for a temporary market watch. GetValue resolves each name
' through the base class's FormColumnMap and calls itself for composite names such as Key and
' Symbol. A refresh raised after a partial download is queued onto the form's UI thread through
' BeginInvoke.
Imports System.Configuration
Imports Utilities
Imports Infrastructure
Imports Infrastructure.Interfaces
Imports Infrastructure.Delegates
Imports KeyMaps
Imports Constants.KeyConstants
Imports Constants
Imports FastradeListview
Imports ReminderSettings

Partial Public Class frmListNetPosition
    Inherits GUI.cmpForm
    Implements IBaseForm

    ''' <summary>
    ''' Returns copies of the list's columns whose widths are reversed from the live ones. A column
    ''' shown at width 0 gets its stored width from mintOriginalColumnWidths when that is above 0,
    ''' and every other column gets 0. For example, a hidden column 3 with stored width 80 comes
    ''' back as 80, while a visible column 1 at 120 comes back as 0.
    ''' </summary>
    Public Sub GenerateColumnProperties(ByRef pobjColHeader As ListView.ColumnHeaderCollection)
        Dim objListView As New ListView

        Try


            ' Copies are added to a separate ListView because a WinForms ColumnHeader cannot
            ' belong to two lists, so the live list's headers stay where they are.
            For Each objColumnHeader As ColumnHeader In ctlInheritedList.Columns
                objListView.Columns.Add(New MyColumnHeader(objColumnHeader))
            Next

            For Each objColumnHeader As ColumnHeader In objListView.Columns
                ' Each column has its own Try, so a failed lookup in mintOriginalColumnWidths only
                ' sets that column to 0 and the loop goes on.
                Try
                    If mintOriginalColumnWidths IsNot Nothing AndAlso mintOriginalColumnWidths.Length >= objColumnHeader.Index AndAlso objColumnHeader.Width = 0 AndAlso mintOriginalColumnWidths(objColumnHeader.Index) > 0 Then
                        objColumnHeader.Width = mintOriginalColumnWidths(objColumnHeader.Index)
                    Else
                        objColumnHeader.Width = 0
                    End If
                Catch
                    objColumnHeader.Width = 0
                End Try
            Next
            ' The caller receives the new collection through ByRef. An exception anywhere in the
            ' method is swallowed and leaves pobjColHeader as it was passed in.
            pobjColHeader = objListView.Columns

            For Each lobjCol As ColumnHeader In objListView.Columns
                ' Logs each column name with the width just computed.
                Logger.WriteLog(lobjCol.Text & " : " & lobjCol.Width)
            Next

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' This method only ever hides the buttons. When the flag is False it leaves their visibility
    ''' as it already was.
    ''' </summary>
    Private Sub SetSquareOffButtonVisibility()
        Dim lobjSetting As New AppSettingsReader

        Try

            ' if set to true then the flag will not display the square off and Job and other buttons
            If gblnDisallowSquareOFFForClearingMember Then
                btnSquareOff.Visible = False
                btnSquareoffAll.Visible = False
                Logger.WriteLog("SetSquareOffButtonVisibility :  gblnDisallowSquareOFFForClearingMember = True ")
            End If

        Catch lexp As Exception

            Logger.WriteLog("ListNetPosition.SetSquareOffButtonVisibility : " & lexp.Message)

        Finally
            lobjSetting = Nothing
        End Try
    End Sub

    Private Sub SetRefreshOnCheckBoxClick()

        Dim lobjSetting As New AppSettingsReader

        Try
            ' AppSettingsReader throws when the key is missing or cannot be read as Boolean. The
            ' Catch below then treats that as False.
            If lobjSetting.GetValue("RefreshNetPosOnCheckBoxClick", GetType(Boolean)) Then
                mblnRefreshNetPosOnCheckBoxClick = True
            Else
                mblnRefreshNetPosOnCheckBoxClick = False
            End If
        Catch lexp As Exception
            mblnRefreshNetPosOnCheckBoxClick = False
            Logger.WriteLog("ListNetPosition. : " & lexp.Message)
        Finally
            lobjSetting = Nothing
        End Try

    End Sub

    ''' <summary>
    ''' Compares the text without regard to case. Any unmatched or empty text falls back to the
    ''' detailed view id, so "client summary" gives the client-wise id and "" gives the detailed
    ''' one.
    ''' </summary>
    Private Function GetRecordTypeFilter() As String
        Dim lstrTempKey As String = cboReportType.Text.ToUpper

        If lstrTempKey = "Detailed".ToUpper Then
            Return General.VIEW_VVNETPOSITON_ID
        ElseIf lstrTempKey = "Client Summary".ToUpper Then
            Return General.VIEW_VVCLIENTWISENETPOSITION_ID
        ElseIf lstrTempKey = "Script Summary".ToUpper Then
            Return General.VIEW_VVSCRIPTWISENETPOSITION_ID
        Else
            Return General.VIEW_VVNETPOSITON_ID
        End If
    End Function


    ''' <summary>
    ''' Returns Nothing unless the name is non-blank, the key-map controller exists and the base
    ''' GetValue yields a FormColumnMap. Its ActualColumnName is the list column that is then read
    ''' from the selected row.
    ''' </summary>
    Public Overloads Function GetValue(ByVal pstrName As String) As Object Implements IBaseForm.GetValue

        Dim lobjKeyMap As FormColumnMap
        Dim lstrPrefferedName As String = ""
        Dim lblnGetPrefferedName As Boolean = False

        GetValue = Nothing

        Try

            If Not pstrName Is Nothing AndAlso pstrName.Trim.Length > 0 Then

                If Not modMDI.gobjKeyMapController Is Nothing Then
                    lobjKeyMap = DirectCast(MyBase.GetValue(pstrName, ""), FormColumnMap)

                    If Not lobjKeyMap Is Nothing Then
                        lstrPrefferedName = lobjKeyMap.ActualColumnName
                        lblnGetPrefferedName = True
                    End If
                End If

                If lblnGetPrefferedName Then
                    Select Case pstrName.Trim.ToUpper
                        ' Builds Token^Exchange^Market from three recursive lookups. For example,
                        ' token 1234, exchange 1 and market 2 give "1234^1^2", and a blank part
                        ' leaves the result Nothing.
                        Case KeyMapConstants.Key
                            Dim lstrTokenValue As String
                            Dim lstrExchangeValue As String
                            Dim lstrMarketValue As String
                            lstrTokenValue = GetValue(KeyMapConstants.Token)
                            lstrExchangeValue = GetValue(KeyMapConstants.Exchange)
                            lstrMarketValue = GetValue(KeyMapConstants.Market)
                            If Not lstrTokenValue Is Nothing AndAlso lstrTokenValue.Trim.Length > 0 AndAlso Not lstrExchangeValue Is Nothing AndAlso lstrExchangeValue.Trim.Length > 0 AndAlso Not lstrMarketValue Is Nothing AndAlso lstrMarketValue.Trim.Length > 0 Then
                                GetValue = lstrTokenValue & "^" & lstrExchangeValue & "^" & lstrMarketValue
                            End If

                        ' For a market above MKT_EQUITY_VALUE that is not MKT_EGR_VALUE, the
                        ' symbol comes from the script lookup and stays Nothing if no script is
                        ' found. Other markets, and any exception, fall back to the column's own
                        ' value.
                        Case "SYMBOL" ' Constants.KeyConstants.Symbol
                            Try
                                Dim lstrMarket As String = GetValue(KeyMapConstants.Market)
                                If lstrMarket > Constants.General.MKT_EQUITY_VALUE AndAlso lstrMarket <> Constants.General.MKT_EGR_VALUE Then
                                    Dim lobjUtilityScript As IScript
                                    lobjUtilityScript = modMDI.gobjUtilityScript.GetScript(GetValue(KeyMapConstants.Exchange), GetValue(KeyMapConstants.Token), GetValue(KeyMapConstants.Market))
                                    If Not lobjUtilityScript Is Nothing Then
                                        GetValue = lobjUtilityScript.Symbol
                                    End If
                                Else
                                    GetValue = ctlInheritedList.GetSelectedValue(lstrPrefferedName)

                                End If
                            Catch ex As Exception
                                GetValue = ctlInheritedList.GetSelectedValue(lstrPrefferedName)
                            End Try

                        ' Reads the mapped column first. When mintAggregateData is 3, the value is
                        ' then adjusted for the Exch and Select columns.
                        Case Else

                            GetValue = ctlInheritedList.GetSelectedValue(lstrPrefferedName)

                            Dim lstrMarket As String = ctlInheritedList.GetSelectedValue("Mkt")
                            ' In aggregate mode 3 an Exch value of 9 is replaced by "1" or "2" to
                            ' match the row's Mkt, and any other market defaults to "1".
                            If lstrPrefferedName = "Exch" AndAlso mintAggregateData = 3 AndAlso GetValue = 9 Then

                                If lstrMarket = "1" Then
                                    GetValue = "1"

                                ElseIf lstrMarket = "2" Then
                                    GetValue = "2"
                                Else
                                    GetValue = "1"
                                End If
                            End If

                            ' In aggregate mode 3 with market 2, the result is NSETOKEN, joined to
                            ' BSETOKEN by "|" when both are present, or BSETOKEN alone when
                            ' NSETOKEN is blank. For example, "101" and "202" give "101|202".
                            ' Markets 1 and 4 prefer BSETOKEN and fall back to NSETOKEN, and other
                            ' markets keep the column value.
                            If lstrPrefferedName = "Select" AndAlso mintAggregateData = 3 Then
                                If lstrMarket = 2 Then
                                    Dim lstrNSEToken As String = ctlInheritedList.GetSelectedValue("NSETOKEN")
                                    Dim lstrZALVITROToken As String = ctlInheritedList.GetSelectedValue("BSETOKEN")

                                    lstrNSEToken = lstrNSEToken.Trim()

                                    If lstrNSEToken = "" Then
                                        If lstrZALVITROToken <> "" Then
                                            lstrNSEToken = lstrZALVITROToken
                                        End If
                                    Else
                                        If lstrZALVITROToken <> "" Then
                                            lstrNSEToken &= "|"
                                            lstrNSEToken &= lstrZALVITROToken
                                        End If
                                    End If
                                    GetValue = lstrNSEToken


                                ElseIf lstrMarket = 1 OrElse lstrMarket = 4 Then

                                    Dim lstrZALVITROToken As String = ctlInheritedList.GetSelectedValue("BSETOKEN")
                                    lstrZALVITROToken = lstrZALVITROToken.Trim()
                                    If lstrZALVITROToken = "" Then
                                        lstrZALVITROToken = ctlInheritedList.GetSelectedValue("NSETOKEN")
                                    End If
                                    GetValue = lstrZALVITROToken
                                End If
                            End If
                    End Select
                End If
            End If
        Catch ex As Exception
            ' After an error the caller gets whatever GetValue held when it failed: Nothing, or a
            ' value already assigned.
            Logger.WriteLog("Error in frmListNetPosition.GetValue : " & ex.Message)

        End Try
    End Function

    Private Sub FetchStatusData()

        Try
        Catch ex As Exception

        End Try


        Exit Sub

    End Sub
    ''' <summary>
    ''' Runs only when the list has rows, and opens the temporary market watch only when at least
    ''' one script was resolved. The window is kept in mobjTempMW.
    ''' </summary>
    Private Sub OpenMarketWatch()

        If ctlInheritedList.GetItemCount > 0 Then


            PopulateScripColl()
            If Not mobjScripColl Is Nothing AndAlso mobjScripColl.Count > 0 Then
                mobjSearchEventArg = New Search.SearchEventArgs(mobjScripColl, Nothing, "")
                mobjTempMW = New TemporaryMW("Net Position", mobjSearchEventArg, "Default", False, False, True)
            End If

        End If

    End Sub

    ''' <summary>
    ''' Collects the distinct scripts of the selected rows into mobjScripColl.
    ''' </summary>
    Private Sub PopulateScripColl()

        Dim lobjArrayList As New ArrayList

        Dim lstrExchangeArray As String() = ctlInheritedList.GetAllTheSelectedValues(DirectCast(MyBase.GetValue(KeyMapConstants.Exchange, ""), FormColumnMap).ActualColumnName)
        Dim lstrMarketArray As String() = ctlInheritedList.GetAllTheSelectedValues(DirectCast(MyBase.GetValue(KeyMapConstants.Market, ""), FormColumnMap).ActualColumnName)
        Dim lstrTokenArray As String() = ctlInheritedList.GetAllTheSelectedValues(DirectCast(MyBase.GetValue(KeyMapConstants.Token, ""), FormColumnMap).ActualColumnName)

        ' The collection is reset before the checks below, so an early exit leaves it empty and
        ' OpenMarketWatch opens nothing.
        mobjScripColl = New ScriptCollection

        ' A Nothing first element is taken to mean the column is not shown in the list, so the
        ' user is asked to add Exchange, Market and Token.
        If lstrExchangeArray(0) Is Nothing OrElse lstrMarketArray(0) Is Nothing OrElse lstrTokenArray(0) Is Nothing Then
            modMDI.MessageBox_Show(Me, "Please select Exchange,Market and Token Columns from the SelectColumn option.", modMDI.gstrMyTitle, Text, MessageBoxIcon.Information)
            Exit Sub
        End If

        For lintCount = 0 To lstrExchangeArray.Length() - 2 'Excluding the last help row
            ' Rows where any of the three values is blank are skipped.
            If lstrExchangeArray(lintCount).Trim.Length > 0 AndAlso lstrMarketArray(lintCount).Trim.Length > 0 AndAlso lstrTokenArray(lintCount).Trim.Length > 0 Then
                Dim lstrExchangeValue As String = lstrExchangeArray(lintCount)
                Dim lstrMarketValue As String = lstrMarketArray(lintCount)
                Dim lstrTokenValue As String = lstrTokenArray(lintCount)
                Dim lstrKey As String = lstrTokenValue & "^" & lstrExchangeValue & "^" & lstrMarketValue
                'For mkt idx / idx opt / spread in Member netposition we need all entries avilable
                If Not lobjArrayList.Contains(lstrKey) Then
                    lobjArrayList.Add(lstrKey)
                    Dim lobjScript As IScript

                    ' The token string is compared numerically. Tokens above 50000000 up to
                    ' 70000000 are looked up with market 200, tokens above 70000000 with 400, and
                    ' all others with the row's own market. For example, token 60000000 uses 200
                    ' and 80000000 uses 400.
                    If lstrTokenValue > 50000000 AndAlso lstrTokenValue <= 70000000 Then

                        lobjScript = modMDI.gobjUtilityScript.GetScript(lstrExchangeValue, lstrTokenValue, 200)

                    ElseIf lstrTokenValue > 70000000 Then

                        lobjScript = modMDI.gobjUtilityScript.GetScript(lstrExchangeValue, lstrTokenValue, 400)

                    Else

                        lobjScript = modMDI.gobjUtilityScript.GetScript(lstrExchangeValue, lstrTokenValue, lstrMarketValue)

                    End If

                    ' Tokens whose script is not found are dropped without a message.
                    If Not lobjScript Is Nothing Then
                        mobjScripColl.Add(lobjScript)
                    End If

                End If
            End If
        Next




    End Sub

    ''' <summary>
    ''' BeginInvoke queues RefreshNetPosition on the form's UI thread and returns without waiting,
    ''' so this can be called from a download thread. A failure, such as the form having no window
    ''' handle yet, is only logged.
    ''' </summary>
    Private Sub HandleNetPositionRefreshAfterPartialDownload()
        Try
            Dim objDelegate As New RefreshBook(AddressOf RefreshNetPosition)
            Me.BeginInvoke(objDelegate)
        Catch ex As Exception
            Logger.WriteLog("Error in HandleNetPositionRefreshAfterPartialDownload " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' After a ZALRORO user's download the positions are listed again from the local store, as
    ''' Refresh lists them: the in-memory positions are kept for the other users only.
    ''' </summary>
    Private Sub RefreshNetPosition()
        ListNetPositions(True, True, False, "", "", "", Nothing, "")
    End Sub

End Class
