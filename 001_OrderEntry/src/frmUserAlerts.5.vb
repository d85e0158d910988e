' Edits a saved user alert in the local alert database: its header row in UserAlerts and one
' UserAlertDetail row per price type, filled from the form's check boxes, combos and text boxes.
' EditAlert holds a lock on the shared alert connection and runs everything in one transaction. It
' first applies GetAlertUpdateQuery, then for price types 1 to 14 asks
' GetMiddlePartForSelectedTypes for an UPDATE, falling back to an insert when no row changes and
' to a delete when the type is unchecked. GetAlertDetailsInsertQuery_1 and
' GetAlertDetailsInsertQuery_3 return the opening and closing fragments of one INSERT, and the
' comma-separated form of GetMiddlePartForSelectedTypes fits the four columns between them.
' GetSelectedPriceItems records the checked check boxes of a container, and
' FillPriceTypeDetailsFromControls then reads that record to copy matching controls into
' mobjRecordHelper.
Imports Constants
Imports System.Text
Imports Infrastructure

Partial Public Class frmUserAlerts
    Inherits GUI.cmpForm

#Region "Controls"
#End Region

#Region "Variable"
#End Region

#Region "Private Methods"

    ''' <summary>
    ''' Returns "" when the check box for the price type is unchecked, and EditAlert reads that
    ''' empty result as a request to delete the detail row. Otherwise it reads the type from the
    ''' section's combo through GetTypeId, takes the value from its text box, and formats the result
    ''' as an insert fragment or as a full UPDATE, depending on pblnCalledFromEdit.
    ''' </summary>
    Private Function GetMiddlePartForSelectedTypes(ByVal pintPriceType As Integer, ByVal pblnCalledFromEdit As Boolean) As String

        Dim lstrValues As New StringBuilder
        ' These "-1" defaults survive for a price type not listed in the Select Case, and for an
        ' LTP-change case whose radio button is not selected. Those cases still produce a
        ' non-empty result.
        Dim lstrType As String = "-1"
        Dim lstrValue As String = "-1"
        Dim lstrValueType As String = "-1"

        Select Case pintPriceType

            Case UserAlertDetailBean.PRICETYPE_ARBITRAG_PERCENTAGE_VALUE

                If Not chkArbitrage.Checked Then Return ""
                lstrType = GetTypeId(cboArbitrage.Text)
                lstrValueType = UserAlertDetailBean.VALUE_TYPE_PERCENTAGE
                lstrValue = txtArbitrage.Text

            Case UserAlertDetailBean.PRICETYPE_ARBITRAG_VALUE

                If Not chkArbitrage.Checked Then Return ""
                lstrType = GetTypeId(cboArbitrage.Text)
                lstrValueType = UserAlertDetailBean.VALUE_TYPE_AMOUNT
                lstrValue = txtArbitrage.Text

            Case UserAlertDetailBean.PRICETYPE_INDEX_VALUE

                If Not chkIndex.Checked Then Return ""
                lstrType = GetTypeId(cboIndex.Text)
                lstrValueType = UserAlertDetailBean.VALUE_TYPE_AMOUNT
                lstrValue = txtIndex.Text

            Case UserAlertDetailBean.PRICETYPE_INDEXCHANGE_VALUE

                If Not chkUAIndexChange.Checked Then Return ""
                lstrType = GetTypeId(cboUAIndexChange.Text)
                lstrValueType = UserAlertDetailBean.VALUE_TYPE_AMOUNT
                lstrValue = txtUAIndexChange.Text

            Case UserAlertDetailBean.PRICETYPE_INDEXCHANGE_PERCENTAGE_VALUE

                If Not chkUAIndexChange.Checked Then Return ""
                lstrType = GetTypeId(cboUAIndexChange.Text)
                lstrValueType = UserAlertDetailBean.VALUE_TYPE_PERCENTAGE
                lstrValue = txtUAIndexChange.Text

            Case UserAlertDetailBean.PRICETYPE_UPPERCIRCUIT_VALUE

                If Not chkUpperCircuit.Checked Then Return ""
                ' The circuit types have no combo, so their comparison is fixed: greater-or-equal
                ' for the upper circuit and less-or-equal for the lower circuit.
                lstrType = UserAlertDetailBean.TYPE_GREATER_EQUAL_VALUE
                lstrValueType = UserAlertDetailBean.VALUE_TYPE_AMOUNT
                lstrValue = txtUpperCircuit.Text

            Case UserAlertDetailBean.PRICETYPE_LOWERCIRCUIT_VALUE

                If Not chkLowerCircuit.Checked Then Return ""
                lstrType = UserAlertDetailBean.TYPE_LESS_EQUAL_VALUE
                lstrValueType = UserAlertDetailBean.VALUE_TYPE_AMOUNT
                lstrValue = txtLowerCircuit.Text

            Case UserAlertDetailBean.PRICETYPE_LTP_VALUE

                If Not chkLTP.Checked Then Return ""
                lstrType = GetTypeId(cboLTP.Text)
                lstrValueType = UserAlertDetailBean.VALUE_TYPE_AMOUNT
                lstrValue = txtLTP.Text

            Case UserAlertDetailBean.PRICETYPE_LTPCHANGE_PERCENTAGE_VALUE

                If Not chkUALTPChange.Checked Then Return ""
                ' Both LTP-change price types share one check box, combo and text box, and the
                ' radio buttons decide which of the two receives the entered value.
                If rbnUALTPChangePercent.Checked Then
                    lstrType = GetTypeId(cboUALTPChange.Text)
                    lstrValueType = UserAlertDetailBean.VALUE_TYPE_PERCENTAGE
                    lstrValue = txtUALTPChange.Text
                End If


            Case UserAlertDetailBean.PRICETYPE_LTPCHANGE_VALUE

                If Not chkUALTPChange.Checked Then Return ""
                If rbnUALTPChangeAmount.Checked Then
                    lstrType = GetTypeId(cboUALTPChange.Text)
                    lstrValueType = UserAlertDetailBean.VALUE_TYPE_AMOUNT
                    lstrValue = txtUALTPChange.Text
                End If

            Case UserAlertDetailBean.PRICETYPE_MBPBUY_VALUE

                If Not chkMBPBuy.Checked Then Return ""
                lstrType = GetTypeId(cboMBPBuy.Text)
                lstrValueType = UserAlertDetailBean.VALUE_TYPE_AMOUNT
                lstrValue = txtMBPBuy.Text

            Case UserAlertDetailBean.PRICETYPE_MBPSELL_VALUE

                If Not chkMBPSell.Checked Then Return ""
                lstrType = GetTypeId(cboMBPSell.Text)
                lstrValueType = UserAlertDetailBean.VALUE_TYPE_AMOUNT
                lstrValue = txtMBPSell.Text

            Case UserAlertDetailBean.PRICETYPE_TRADEVOLUME_VALUE

                If Not chkTradeVolume.Checked Then Return ""
                lstrType = GetTypeId(cboTradeVolume.Text)
                lstrValueType = UserAlertDetailBean.VALUE_TYPE_AMOUNT
                lstrValue = txtTradeVolume.Text

            Case UserAlertDetailBean.PRICETYPE_TRADEVOLUMEVALUE_VALUE

                If Not chkTradeValue.Checked Then Return ""
                lstrType = GetTypeId(cboTradeValue.Text)
                lstrValueType = UserAlertDetailBean.VALUE_TYPE_AMOUNT
                lstrValue = txtTradeValue.Text

        End Select

        ' Insert form is "priceType,type,valueType,value". It lands in UADPriceType, UADType,
        ' UADValueType and UADValue, between the fragments from GetAlertDetailsInsertQuery_1 and
        ' GetAlertDetailsInsertQuery_3.
        If Not pblnCalledFromEdit Then
            lstrValues.Append(pintPriceType)
            lstrValues.Append(",")
            lstrValues.Append(lstrType)
            lstrValues.Append(",")
            lstrValues.Append(lstrValueType)
            lstrValues.Append(",")
            ' Every value type, percentage included, is scaled by General.AMOUNT_FACTOR here, so a
            ' text of 10.5 is stored as 10.5 times that factor.
            lstrValues.Append(CDbl(lstrValue) * General.AMOUNT_FACTOR)
        Else

            ' Edit form targets the single detail row keyed by the current alert mlngId and this
            ' price type. It also stamps the current user and time, and raises UADROWSTATE by one.
            lstrValues.Append("UPDATE  UserAlertDetail ")
            lstrValues.Append(" SET  UADType  = " & lstrType)
            lstrValues.Append(", UADValueType  = " & lstrValueType)
            lstrValues.Append(", UADValue  = " & CDbl(lstrValue) * General.AMOUNT_FACTOR)
            lstrValues.Append(", UADLastUpdatedBy  =  " & gobjUtilityLoginDetails.UserId)
            lstrValues.Append(", UADLastUpdatedAt  = '" & DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss") & "'")
            lstrValues.Append(", UADROWSTATE  = UADROWSTATE + 1")
            lstrValues.Append(" WHERE  UADUAID  = " & mlngId & " and  UADPriceType  = " & pintPriceType)

        End If

        Return lstrValues.ToString()
    End Function

    ''' <summary>
    ''' Returns the INSERT text up to and including the comma after the alert id, so the caller must
    ''' append the price-type values and then the GetAlertDetailsInsertQuery_3 fragment.
    ''' </summary>
    Private Function GetAlertDetailsInsertQuery_1(ByVal plngUAID As Long) As String

        Dim lstrQuery As New Text.StringBuilder

        ' The new id is the current maximum UADID plus one, read at call time. Two fragments built
        ' before either insert runs would carry the same id.
        Dim llngUADID As Long = GetAlertDetailsMaxId() + 1

        lstrQuery.Append("INSERT INTO UserAlertDetail" & _
                                "(UADID" & _
                                ",UADUAID" & _
                                ",UADPriceType" & _
                                ",UADType" & _
                                ",UADValueType" & _
                                ",UADValue" & _
                                ",UADCount" & _
                                ",UADCreatedBy" & _
                                ",UADCreatedAt" & _
                                ",UADROWSTATE) " & _
                                "VALUES( ")

        lstrQuery.Append(llngUADID)
        lstrQuery.Append(",")
        lstrQuery.Append(plngUAID)
        lstrQuery.Append(",")

        Return lstrQuery.ToString()
    End Function

    ''' <summary>
    ''' Closing fragment starts with a comma so it can follow the value column. It sets UADCount to
    ''' 0, the creator to the logged-in user, the creation time to now and UADROWSTATE to 1, then
    ''' closes the VALUES list.
    ''' </summary>
    Private Function GetAlertDetailsInsertQuery_3() As String

        Dim lstrQuery As New Text.StringBuilder

        lstrQuery.Append(",")
        lstrQuery.Append("0")
        lstrQuery.Append(",")
        lstrQuery.Append(gobjUtilityLoginDetails.UserId)
        lstrQuery.Append(",")
        lstrQuery.Append("'" & DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss") & "'")
        lstrQuery.Append(",")
        lstrQuery.Append("1)")

        Return lstrQuery.ToString()
    End Function

    ''' <summary>
    ''' Maximum UAID in UserAlerts, read through LocalDbUtility on the shared alert connection.
    ''' </summary>
    Private Function GetAlertsMaxId() As Long

        Return LocalDbUtility.GetMaxId(gobjUserAlertConnection, "UserAlerts", "UAID")
    End Function

    ''' <summary>
    ''' Maximum UADID in UserAlertDetail, used by GetAlertDetailsInsertQuery_1 to number new detail
    ''' rows.
    ''' </summary>
    Private Function GetAlertDetailsMaxId() As Long

        Return LocalDbUtility.GetMaxId(gobjUserAlertConnection, "UserAlertDetail", "UADID")
    End Function

    Private Sub EditAlert()

        Dim lobjCommand As Finisar.SQLite.SQLiteCommand
        Dim lobjTransaction As System.Data.Common.DbTransaction = Nothing
        Dim lstrUserDetailInsertQuery As String
        Dim lintPriceType As Integer
        Dim lstr As StringBuilder

        ' Locking the shared connection object serializes this edit with any other code that locks
        ' it. The command and transaction are created and finished entirely inside the lock.
        SyncLock gobjUserAlertConnection
            lobjCommand = gobjUserAlertConnection.CreateCommand()
            Try

                lobjTransaction = gobjUserAlertConnection.BeginTransaction()
                lobjCommand.Transaction = lobjTransaction
                lobjCommand.CommandType = CommandType.Text
                ' The header row is updated first, so a later detail failure rolls it back
                ' together with the detail changes.
                lobjCommand.CommandText = GetAlertUpdateQuery()
                lobjCommand.ExecuteNonQuery()

                ' Every price type number from 1 to 14 is visited, so each one ends up updated,
                ' inserted or deleted for this alert.
                For lintPriceType = 1 To 14

                    ' An exception thrown here, such as CDbl on an empty or non-numeric text box,
                    ' escapes to the outer Catch and ends the loop, and the header update and
                    ' earlier detail changes are rolled back.
                    lstrUserDetailInsertQuery = GetMiddlePartForSelectedTypes(lintPriceType, True)

                    If Not String.IsNullOrWhiteSpace(lstrUserDetailInsertQuery) Then

                        ' A failing detail statement is logged and thrown on, so the edit is
                        ' rolled back as a whole.
                        Try

                            lobjCommand.CommandText = lstrUserDetailInsertQuery

                            ' ExecuteNonQuery returns the affected row count. Zero means this
                            ' alert has no detail row yet for the price type, so an insert is
                            ' built instead.
                            If lobjCommand.ExecuteNonQuery() <= 0 Then
                                lstrUserDetailInsertQuery = GetInsertQueryForSelectedTypes(mlngId, lintPriceType)

                                If Not String.IsNullOrWhiteSpace(lstrUserDetailInsertQuery) Then

                                    Try

                                        lobjCommand.CommandText = lstrUserDetailInsertQuery
                                        lobjCommand.ExecuteNonQuery()

                                    Catch ex As Exception
                                        Logger.WriteLog("Query " & lstrUserDetailInsertQuery)
                                        Logger.WriteLog("Error while inserting UserDetail." & ex.Message)
                                        Throw
                                    End Try

                                End If
                            End If

                        Catch ex As Exception
                            Logger.WriteLog("Query " & lstrUserDetailInsertQuery)
                            Logger.WriteLog("Error while inserting UserDetail." & ex.Message)
                            Throw
                        End Try
                    Else
                        ' An unchecked price type has its detail row removed. A failed delete is
                        ' only logged and not rethrown, so the loop goes on and the transaction
                        ' can still commit.
                        lstr = New StringBuilder
                        Try
                            lstr.Append("Delete from useralertdetail ")
                            lstr.Append(" WHERE UADPriceType = " & lintPriceType)
                            lstr.Append(" and UADUAID = " & mlngId)

                            lobjCommand.CommandText = lstr.ToString
                            lobjCommand.ExecuteNonQuery()

                        Catch ex As Exception
                            Logger.WriteLog("Query " & lstr.ToString)
                            Logger.WriteLog("Error while deleting UserDetail." & ex.Message)
                        End Try

                    End If

                Next

                ' Commit happens only after all fourteen price types have been processed without a
                ' rethrown error.
                lobjTransaction.Commit()

            Catch ex As Exception
                Logger.WriteLog("Error in AddNewAlert." & ex.Message)
                ' The transaction is still Nothing if BeginTransaction itself threw, and then
                ' there is nothing to roll back.
                If Not lobjTransaction Is Nothing Then
                    Try
                        ' A failed rollback is logged and swallowed so that the original exception
                        ' is the one rethrown.
                        lobjTransaction.Rollback()
                    Catch exRollback As Exception
                        Logger.WriteLog("Error in AddNewAlert rollback." & exRollback.Message)
                    End Try
                End If
                Throw
            Finally
                ' The command is disposed on success and on failure alike, still inside the lock.
                If Not lobjCommand Is Nothing Then
                    lobjCommand.Dispose()
                    lobjCommand = Nothing
                End If
            End Try
        End SyncLock

    End Sub


    ''' <summary>
    ''' Builds the UPDATE for the alert header row mlngId. It always sets UAActive to 1 and raises
    ''' UAROWSTATE by one.
    ''' </summary>
    Private Function GetAlertUpdateQuery() As String

        Dim lstrQuery As New Text.StringBuilder
        lstrQuery.Append("Update UserAlerts ")

        lstrQuery.Append("SET UAActive = 1")
        ' Val reads leading digits and yields 0 for non-numeric text, so "12ab" becomes 12 and a
        ' blank box becomes 0.
        lstrQuery.Append(",UACount = " & Val(txtUACount.Text))
        ' The valid-until time is passed already quoted to the alert controller's ConvertDateTime,
        ' and its result is placed in the statement as returned.
        lstrQuery.Append(",UAValidUpto = " & gobjUserAlertController.ConvertDateTime("'" & dtpUAValidUpto.Value.ToString("yyyy-MM-dd HH:mm:ss") & "'"))
        lstrQuery.Append(",UAInterval = " & IntervalItems.GetTime(cboUAInterval.Text))
        ' Single quotes are doubled to keep the SQL literal intact, so O'Neil is written as
        ' 'O''Neil'.
        lstrQuery.Append(",UAREMARKS = '" & txtUAREMARKS.Text.Replace("'", "''") & "'")
        lstrQuery.Append(",UALastUpdatedBy = " & gobjUtilityLoginDetails.UserId)
        lstrQuery.Append(",UALastUpdatedAt = '" & DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss") & "'")
        lstrQuery.Append(",UAROWSTATE = UAROWSTATE +1")
        lstrQuery.Append(" WHERE UAID = " & mlngId)

        Return lstrQuery.ToString()
    End Function

    ''' <summary>
    ''' For each child control, the name after its first three characters is prefix-matched against
    ''' each name recorded by GetSelectedPriceItems. A match at index i writes into the fields
    ''' suffixed with i on row General.ROW_DATA_START. GetSelectedPriceItems must run first, and a
    ''' control name shorter than three characters makes Substring throw.
    ''' </summary>
    Private Sub FillPriceTypeDetailsFromControls(ByVal pobjControl As Control)

        For Each lobjControl As Control In pobjControl.Controls
            Dim lintControlCount As Integer = 0
            Dim lstrText As String
            For lintControlCount = 0 To mobjControlNames.Count - 1
                ' StartsWith is a prefix test, so one control can match more than one recorded
                ' name and write under each of their indexes.
                If lobjControl.Name.Substring(3).StartsWith(mobjControlNames(lintControlCount).ToString()) Then
                    If lobjControl.GetType().ToString() = General.TYPE_TEXT_BOX Then
                        lstrText = CType(lobjControl, TextBox).Text
                        ' Blank text is stored as typed, without scaling. Amount-tagged text is
                        ' multiplied by AMOUNT_FACTOR, percentage-tagged text by
                        ' PERCENTAGE_FACTOR, and any other tag leaves the text unscaled.
                        If CType(lobjControl, TextBox).Text.Trim() <> "" Then
                            If CType(lobjControl, TextBox).Tag = General.AMOUNT_TAG Then
                                lstrText = CDbl(CType(lobjControl, TextBox).Text) * General.AMOUNT_FACTOR
                            ElseIf CType(lobjControl, TextBox).Tag = General.PERCENTAGE_TAG Then
                                lstrText = CDbl(CType(lobjControl, TextBox).Text) * General.PERCENTAGE_FACTOR
                            End If
                        End If
                        mobjRecordHelper.setFieldByName(General.ROW_DATA_START, UserAlertDetailBean.f_Value & lintControlCount, lstrText)
                        ' The value type comes from the text box's Tag through GetValueTypeId, not
                        ' from the entered value.
                        mobjRecordHelper.setFieldByName(General.ROW_DATA_START, UserAlertDetailBean.f_ValueType & lintControlCount, GetValueTypeId(CType(lobjControl, TextBox).Tag))
                    End If
                    If lobjControl.GetType().ToString() = General.TYPE_COMBO_BOX Then
                        mobjRecordHelper.setFieldByName(General.ROW_DATA_START, UserAlertDetailBean.f_Type & lintControlCount, GetTypeId(CType(lobjControl, ComboBox).Text))
                    End If
                    If lobjControl.GetType().ToString() = General.TYPE_CHECK_BOX Then
                        mobjRecordHelper.setFieldByName(General.ROW_DATA_START, UserAlertDetailBean.f_PriceType & lintControlCount, GetPriceTypeId(CType(lobjControl, CheckBox).Tag))
                        ' Circuit price types have no comparison combo, so their type field is
                        ' forced to "-1".
                        If lobjControl.Tag = UserAlertDetailBean.PRICETYPE_LOWERCIRCUIT OrElse lobjControl.Tag = UserAlertDetailBean.PRICETYPE_UPPERCIRCUIT Then
                            mobjRecordHelper.setFieldByName(General.ROW_DATA_START, UserAlertDetailBean.f_Type & lintControlCount, "-1")
                        End If
                    End If
                End If
            Next
        Next
    End Sub

    ''' <summary>
    ''' Circuit boxes start at -1, and the valid-until picker starts at the current time.
    ''' </summary>
    Private Sub SetDefaultValues()
        txtLowerCircuit.Text = -1
        txtUpperCircuit.Text = -1
        dtpUAValidUpto.Value = Now
    End Sub

#End Region

    ''' <summary>
    ''' Rebuilds both hashtables from scratch on each call. Only checked check boxes are added,
    ''' under keys 0, 1, 2 and so on in control order. The name is stored without its first three
    ''' characters, so "chkLTP" becomes "LTP", and the value is the box's Tag. The return value is
    ''' the number of boxes added.
    ''' </summary>
    Public Function GetSelectedPriceItems(ByVal pobjControl As System.Windows.Forms.Control) As Integer
        Dim lintIndex As Integer
        mobjControlNames = New Hashtable
        mobjSelectedPriceTypes = New Hashtable

        For Each lobjControl As Control In pobjControl.Controls
            If lobjControl.GetType().ToString() = General.TYPE_CHECK_BOX Then

                If CType(lobjControl, CheckBox).Checked Then
                    mobjControlNames.Add(lintIndex, lobjControl.Name.Substring(3))
                    mobjSelectedPriceTypes.Add(lintIndex, lobjControl.Tag)
                    lintIndex += 1
                End If
            End If
        Next
        Return lintIndex
    End Function

End Class
