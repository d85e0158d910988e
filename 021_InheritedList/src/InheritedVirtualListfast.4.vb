' Fills and edits the row objects behind a fast virtual object list view and adjusts which of its
' items are selected. insertItem builds a new row object through reflection, copies one record's
' values into its public fields by position, adds it to the list and, when it passes the list's
' filter, puts its list item at the front of myListViewItemHash. The SetModifiedValueToRecord and
' SetModifiedValueToRecordNew overloads rewrite either a whole row from a record or a single field
' from a string, fetching the row through GetModelObject or GetModelObjectNew. All of these hold
' mobjLockObject and share the class-level field array, which the update methods reload from the
' row they edit. The selection helpers touch only items inside the cached range and do nothing
' while the list is scrolling or showing groups.
Imports GetDataForStocks
Imports FasTradeListview
Imports RecordSplitter
Imports Utilities
Imports System.Reflection
Imports System.IO.IsolatedStorage
Imports MyColorConfiguration
Imports Infrastructure
Imports CommonDialog
Imports System.Threading

Partial Public Class InheritedVirtualListfast
    Inherits FasTradeListview.FastObjectListView
#Region "Variables"
#End Region
    ''' <summary>
    ''' Returns True only when the new row passes the list's filter; a filtered-out row is still
    ''' added through AddObject, but the function returns False. pintRecordIndex picks which record
    ''' of the helper is read, and pstrColumnNames, when given, replaces the column header texts as
    ''' the type hints passed to GetTypedObject. Values, fields and columns are matched by position,
    ''' so the lint-th value goes into the lint-th field.
    ''' </summary>
    Public Function insertItem(ByVal lobjRecordHelper As RecordHelper, Optional ByVal pintRecordIndex As Integer = 5, Optional ByVal pstrColumnNames() As String = Nothing) As Boolean

        ' The whole build-and-add runs under mobjLockObject, with myListViewItemHash locked inside
        ' it, so code that takes both locks should take them in this same order.
        SyncLock mobjLockObject

            ' A fresh row object comes from invoking the first entry of mobjConstructor with no
            ' arguments. field must already hold the public fields of that object's type, because
            ' this method reads it without reloading it.
            mobjInstance = mobjConstructor(0).Invoke(Nothing)

            If pstrColumnNames Is Nothing Then
                'Implementing MaxID and MaxID column index
                'Normal insert 
                For lint As Integer = 0 To field.Length - 1
                    ' Each column has its own Try, so one bad value is logged and the remaining
                    ' fields are still filled.
                    Try
                        'If pinIndex is passed we are checking for maximum id column value and and setting the property for max id value in the object. 
                        ' NOTE: because of the condition I did not use nested if, which is not a good code.
                        If MaxIdColumnIndex > -1 AndAlso MaxIdColumnIndex = lint Then
                            ' Tracks the largest value seen in the MaxIdColumnIndex column. With
                            ' MaxID at 100 and a value of "250.6", 100 <= 250.6, so MaxID becomes
                            ' 251 after CLng rounds it. A value CDbl cannot read throws into the
                            ' general catch, and that field is then left unset for this row.
                            If MaxID <= CDbl(lobjRecordHelper.records(pintRecordIndex)(lint)) Then
                                MaxID = CLng(lobjRecordHelper.records(pintRecordIndex)(lint))
                            End If
                        End If

                        ' Compares full type names. The value is trimmed below, so it is a string,
                        ' and the direct set happens only for String fields; a System.Double field
                        ' given "12.5" takes the else path.
                        If field(lint).FieldType.ToString = lobjRecordHelper.records(pintRecordIndex)(lint).GetType.ToString Then
                            field(lint).SetValue(mobjInstance, lobjRecordHelper.records(pintRecordIndex)(lint))
                        Else
                            ' Blank or whitespace-only values are skipped, leaving the field as
                            ' the new object's constructor left it. An empty value for a String
                            ' field is still set directly by the branch above.
                            If lobjRecordHelper.records(pintRecordIndex)(lint).Trim.Length > 0 Then
                                ' The header text of the column at the same position is the type
                                ' hint GetTypedObject uses to convert the string.
                                field(lint).SetValue(mobjInstance, GetTypedObject(Columns(lint).Text, lobjRecordHelper.records(pintRecordIndex)(lint)))
                            End If
                        End If

                    Catch objArgEx As ArgumentException
                        ' SetValue throws ArgumentException when the value does not fit the field
                        ' type. The failure is logged with the field name, its type and the raw
                        ' value, and the set is then retried through GetTypedObject.
                        Logger.WriteLog("1 Exception took place while inserting data into Dynamic Class but we still moved forward." & _
                                        "Field Name " & _
                                        field(lint).Name.ToString & _
                                        "  Field Type " & _
                                        field(lint).FieldType.ToString & _
                                        "  Actual Value " & _
                                        lobjRecordHelper.records(pintRecordIndex)(lint))
                        ' A second failure of the retry is logged too, so the row is still added.
                        Try
                            ' For a value that took the direct path, this retry is a real
                            ' conversion; for one that was already converted, it repeats the same
                            ' call.
                            field(lint).SetValue(mobjInstance, GetTypedObject(Columns(lint).Text, lobjRecordHelper.records(pintRecordIndex)(lint)))
                        Catch retryEx As Exception
                            Logger.WriteLog("1 Error while casting  in InheritedVirtualListFast." & retryEx.Message)
                        End Try
                    Catch objEx As Exception
                        ' Any other failure, such as a MaxID value CDbl cannot read, is logged
                        ' with the message and stack trace, and the loop goes on to the next
                        ' field.
                        Logger.WriteLog("1 Error while casting  in InheritedVirtualListFast. Field Name " & field(lint).Name.ToString & "  Field Type " & field(lint).FieldType.ToString & "  Actual Value " & lobjRecordHelper.records(pintRecordIndex)(lint))
                        Logger.WriteLog("1 Error while casting  in InheritedVirtualListFast." & objEx.Message)
                        Logger.WriteLog("1 Error while casting  in InheritedVirtualListFast." & objEx.StackTrace)
                    End Try
                Next
            Else
                'InsertItem with the Column name so that data can be set into the object accordingly
                For lint As Integer = 0 To field.Length - 1
                    Try
                        ' This is the same field-by-field copy as above, but without MaxID
                        ' tracking and with pstrColumnNames(lint) as the type hint instead of the
                        ' header text. pstrColumnNames needs at least as many entries as there are
                        ' fields.
                        If field(lint).FieldType.ToString = lobjRecordHelper.records(pintRecordIndex)(lint).GetType.ToString Then
                            field(lint).SetValue(mobjInstance, lobjRecordHelper.records(pintRecordIndex)(lint))
                        Else
                            If lobjRecordHelper.records(pintRecordIndex)(lint).Trim.Length > 0 Then
                                field(lint).SetValue(mobjInstance, GetTypedObject(pstrColumnNames(lint), lobjRecordHelper.records(pintRecordIndex)(lint)))
                            End If
                        End If

                    Catch objArgEx As ArgumentException
                        Logger.WriteLog("2 Exception took place while inserting data into Dynamic Class but we still moved forward." & _
                                         "Field Name " & _
                                         field(lint).Name.ToString & _
                                         "  Field Type " & _
                                         field(lint).FieldType.ToString & _
                                         "  Actual Value " & _
                                         lobjRecordHelper.records(pintRecordIndex)(lint))
                        Try
                            ' This retries with the caller's column name as the hint, mirroring
                            ' the retry in the first branch.
                            field(lint).SetValue(mobjInstance, GetTypedObject(pstrColumnNames(lint), lobjRecordHelper.records(pintRecordIndex)(lint)))
                        Catch retryEx As Exception
                            Logger.WriteLog("2 Error while casting  in InheritedVirtualListFast." & retryEx.Message)
                        End Try
                    Catch objEx As Exception
                        Logger.WriteLog("2 Error while casting  in InheritedVirtualListFast. Field Name " & field(lint).Name.ToString & "  Field Type " & field(lint).FieldType.ToString & "  Actual Value " & lobjRecordHelper.records(pintRecordIndex)(lint))
                        Logger.WriteLog("2 Error while casting  in InheritedVirtualListFast." & objEx.Message)
                        Logger.WriteLog("2 Error while casting  in InheritedVirtualListFast." & objEx.StackTrace)
                    End Try
                Next
            End If
            ' The object is added to the list whether or not it passes the filter below.
            Me.AddObject(mobjInstance)
            ' CheckFilter on the list's FastObjectListDataSource decides whether the row is
            ' visible. Only then is a list item made for it and True returned.
            If DirectCast(Me.VirtualListDataSource, FastObjectListDataSource).CheckFilter(mobjInstance) Then
                SyncLock myListViewItemHash
                    ''''''''Here i am adding the list in an ArrayList
                    insertItem = True
                    ' The new item goes to position 0, so myListViewItemHash keeps the newest
                    ' visible rows first.
                    myListViewItemHash.Insert(0, MakeListViewItem(mobjInstance))

                    ' With groups shown, the whole list is rebuilt and repainted on every insert,
                    ' and the time taken and item count are logged.
                    If Me.ShowGroups Then
                        Dim lobjStopWatch As Stopwatch = New Stopwatch
                        lobjStopWatch.Start()
                        Me.BuildList(False)
                        Me.Invalidate()
                        lobjStopWatch.Stop()
                        Logger.WriteLog("insertItem Time Taken in Build Group----> " & lobjStopWatch.ElapsedMilliseconds.ToString + "Count ---->" + Me.GetItemCount.ToString)
                    End If

                End SyncLock
            End If
            ' insertItem is still False, its default, when the filter rejected the row.
            Return insertItem

        End SyncLock
    End Function
    ''' <summary>
    ''' Overwrites every field of an existing row, found by its list index through GetModelObject,
    ''' with one record's values, converting by column header text as insertItem does. Nothing
    ''' happens when no row object is found for that index.
    ''' </summary>
    Public Sub SetModifiedValueToRecord(ByVal lobjRecordHelper As RecordHelper, ByVal pintIndexOfRecord As Integer, Optional ByVal pintRecordIndex As Integer = 5)
        Dim lobjInstance As Object
        SyncLock mobjLockObject

            ' Every value is read from the answer's record pintRecordIndex, the first data
            ' record unless the caller names another.
            lobjInstance = Me.GetModelObject(pintIndexOfRecord)

            If Not (lobjInstance Is Nothing) Then
                ' Reloads the shared field array from this row's type, so later code that reads
                ' field without reloading it sees these fields.
                field = lobjInstance.GetType.GetFields()
                For lint As Integer = 0 To field.Length - 1
                    Try
                        ' The rules are the same as in insertItem: String fields are set directly,
                        ' blank values are skipped, and other values are converted by
                        ' GetTypedObject using the header text.
                        If field(lint).FieldType.ToString = lobjRecordHelper.records(pintRecordIndex)(lint).GetType.ToString Then
                            field(lint).SetValue(lobjInstance, lobjRecordHelper.records(pintRecordIndex)(lint))
                        Else
                            If lobjRecordHelper.records(pintRecordIndex)(lint).Trim.Length > 0 Then
                                field(lint).SetValue(lobjInstance, GetTypedObject(Me.Columns(lint).Text, lobjRecordHelper.records(pintRecordIndex)(lint)))
                            End If
                        End If
                    Catch argEx As ArgumentException
                        ' As in insertItem, a second failure here is logged and the loop moves on.
                        Try
                            field(lint).SetValue(lobjInstance, GetTypedObject(Me.Columns(lint).Text, lobjRecordHelper.records(pintRecordIndex)(lint)))
                        Catch retryEx As Exception
                            Logger.WriteLog("3 Error while casting  in InheritedVirtualListFast." & retryEx.Message)
                        End Try
                    Catch ex As Exception
                        ' Any other failure is logged with the field name, type and raw value, and
                        ' the next field is still processed.
                        Logger.WriteLog("3 Error while casting  in InheritedVirtualListFast." & ex.Message)
                        Logger.WriteLog("3 Error while casting  in InheritedVirtualListFast. Field Name " & field(lint).Name.ToString & "  Field Type " & field(lint).FieldType.ToString & "  Actual Value " & lobjRecordHelper.records(pintRecordIndex)(lint))
                    End Try
                Next
            End If
        End SyncLock

    End Sub
    ''' <summary>
    ''' Same as the record overload above, except that the row comes from GetModelObjectNew and the
    ''' values always come from record 5 of the helper.
    ''' </summary>
    Public Sub SetModifiedValueToRecordNew(ByVal lobjRecordHelper As RecordHelper, ByVal pintIndexOfRecord As Integer)
        Dim lobjInstance As Object
        SyncLock mobjLockObject

            lobjInstance = Me.GetModelObjectNew(pintIndexOfRecord)

            If Not (lobjInstance Is Nothing) Then
                field = lobjInstance.GetType.GetFields()
                For lint As Integer = 0 To field.Length - 1
                    Try
                        If field(lint).FieldType.ToString = lobjRecordHelper.records(5)(lint).GetType.ToString Then
                            field(lint).SetValue(lobjInstance, lobjRecordHelper.records(5)(lint))
                        Else
                            If lobjRecordHelper.records(5)(lint).Trim.Length > 0 Then
                                field(lint).SetValue(lobjInstance, GetTypedObject(Me.Columns(lint).Text, lobjRecordHelper.records(5)(lint)))
                            End If
                        End If
                    Catch argEx As ArgumentException
                        Try
                            field(lint).SetValue(lobjInstance, GetTypedObject(Me.Columns(lint).Text, lobjRecordHelper.records(5)(lint)))
                        Catch retryEx As Exception
                            Logger.WriteLog("3 Error while casting  in InheritedVirtualListFast." & retryEx.Message)
                        End Try
                    Catch ex As Exception
                        Logger.WriteLog("3 Error while casting  in InheritedVirtualListFast." & ex.Message)
                        Logger.WriteLog("3 Error while casting  in InheritedVirtualListFast. Field Name " & field(lint).Name.ToString & "  Field Type " & field(lint).FieldType.ToString & "  Actual Value " & lobjRecordHelper.records(5)(lint))
                    End Try
                Next
            End If
        End SyncLock

    End Sub
    ''' <summary>
    ''' Sets updated value to given record and index of column
    ''' </summary>
    ''' <param name="lstrValue">Value to be set for given record</param>
    ''' <param name="pintIndexOfRecord">Index of Record to be modified</param>
    ''' <param name="pintSubItemIndex">SubItemIndex where value is set</param>
    ''' <param name="pblnIsLastRow">Is this row last</param>
    ''' <param name="pblnIsRoundOff">Should value to roundoff</param>
    ''' <remarks>Thread safe and used to set values in Record/Object on Modify</remarks>
    Public Sub SetModifiedValueToRecord(ByVal lstrValue As String, ByVal pintIndexOfRecord As Integer, ByVal pintSubItemIndex As Integer, Optional ByVal pblnIsLastRow As Boolean = False, Optional ByVal pblnIsRoundOff As Boolean = True)
        Dim lobjInstance As Object
        Dim lstrValueType As String
        SyncLock mobjLockObject
            ' Blank values are ignored entirely; the Return inside SyncLock still releases the
            ' lock.
            If lstrValue.Trim.Length = 0 Then Return

            ' pintIndexOfRecord selects the row, and pintSubItemIndex selects the field by its
            ' position among the type's public fields.
            lobjInstance = Me.GetModelObject(pintIndexOfRecord)
            If Not (lobjInstance Is Nothing) Then
                If Not pblnIsLastRow Then
                    field = lobjInstance.GetType.GetFields()
                    Try
                        ' FieldType.ToString gives the full name, such as System.Double, and it is
                        ' uppercased so the comparison ignores case; the short names are accepted
                        ' too. "12.50" into a System.Double field stores 12.5, and "42" into a
                        ' System.Int64 field stores 42. CLng, CDate and CDbl parse using the
                        ' current culture.
                        lstrValueType = field(pintSubItemIndex).FieldType.ToString.ToUpper
                        If lstrValueType = "INT64" OrElse _
                            lstrValueType = "SYSTEM.INT64" Then
                            field(pintSubItemIndex).SetValue(lobjInstance, CLng(lstrValue))
                        ElseIf lstrValueType = "DATETIME" OrElse _
                            lstrValueType = "SYSTEM.DATETIME" Then
                            field(pintSubItemIndex).SetValue(lobjInstance, CDate(lstrValue))
                        ElseIf lstrValueType = "SYSTEM.DOUBLE" OrElse _
                                 lstrValueType = "DOUBLE" Then
                            If pblnIsRoundOff Then
                                field(pintSubItemIndex).SetValue(lobjInstance, CDbl(lstrValue))
                            Else
                                field(pintSubItemIndex).SetValue(lobjInstance, CDbl(lstrValue))
                            End If
                        Else
                            ' Any other field type gets the string unchanged. If the field cannot
                            ' hold a string, SetValue throws, the catch below only logs it, and
                            ' the old value stays.
                            field(pintSubItemIndex).SetValue(lobjInstance, lstrValue)
                        End If
                    Catch objEx As Exception
                        Logger.WriteLog("4 Error while casting  in InheritedVirtualListFast." & objEx.Message)
                        Logger.WriteLog("4 Error while casting  in InheritedVirtualListFast. Field Name " & field(pintSubItemIndex).Name.ToString & "  Field Type " & field(pintSubItemIndex).FieldType.ToString & "  Actual Value " & lstrValue)
                    End Try
                Else
                    ' For the last row, the fields are read into fieldLast instead of field, and
                    ' the string is stored without any conversion. A non-string field there
                    ' rejects it, and the error is logged.
                    fieldLast = lobjInstance.GetType.GetFields()
                    Try
                        fieldLast(pintSubItemIndex).SetValue(lobjInstance, lstrValue)
                    Catch objEx As Exception
                        Logger.WriteLog("5 Error while casting  in InheritedVirtualListFast." & objEx.Message)
                        Logger.WriteLog("5 Error while casting  in InheritedVirtualListFast. Field Name " & fieldLast(pintSubItemIndex).Name.ToString & "  Field Type " & fieldLast(pintSubItemIndex).FieldType.ToString & "  Actual Value " & lstrValue)
                    End Try
                End If
            End If
        End SyncLock


    End Sub
    ''' <summary>
    ''' Sets updated value to given record and index of column
    ''' </summary>
    ''' <param name="lstrValue">Value to be set for given record</param>
    ''' <param name="pintIndexOfRecord">Index of Record to be modified</param>
    ''' <param name="pintSubItemIndex">SubItemIndex where value is set</param>
    ''' <param name="pblnIsLastRow">Is this row last</param>
    ''' <param name="pblnIsRoundOff">Should value to roundoff</param>
    ''' <remarks>Thread safe and used to set values in Record/Object on Modify</remarks>
    Public Sub SetModifiedValueToRecordNew(ByVal lstrValue As String, ByVal pintIndexOfRecord As Integer, ByVal pintSubItemIndex As Integer, Optional ByVal pblnIsLastRow As Boolean = False, Optional ByVal pblnIsRoundOff As Boolean = True)
        Dim lobjInstance As Object
        Dim lstrValueType As String
        SyncLock mobjLockObject
            If lstrValue.Trim.Length = 0 Then Return

            ' This is the same single-field update as the overload above, except that the row
            ' object comes from GetModelObjectNew.
            lobjInstance = Me.GetModelObjectNew(pintIndexOfRecord)
            If Not (lobjInstance Is Nothing) Then
                If Not pblnIsLastRow Then
                    field = lobjInstance.GetType.GetFields()
                    Try
                        lstrValueType = field(pintSubItemIndex).FieldType.ToString.ToUpper
                        If lstrValueType = "INT64" OrElse _
                            lstrValueType = "SYSTEM.INT64" Then
                            field(pintSubItemIndex).SetValue(lobjInstance, CLng(lstrValue))
                        ElseIf lstrValueType = "DATETIME" OrElse _
                            lstrValueType = "SYSTEM.DATETIME" Then
                            field(pintSubItemIndex).SetValue(lobjInstance, CDate(lstrValue))
                        ElseIf lstrValueType = "SYSTEM.DOUBLE" OrElse _
                                 lstrValueType = "DOUBLE" Then
                            If pblnIsRoundOff Then
                                field(pintSubItemIndex).SetValue(lobjInstance, CDbl(lstrValue))
                            Else
                                field(pintSubItemIndex).SetValue(lobjInstance, CDbl(lstrValue))
                            End If
                        Else
                            field(pintSubItemIndex).SetValue(lobjInstance, lstrValue)
                        End If
                    Catch objEx As Exception
                        Logger.WriteLog("4 Error while casting  in InheritedVirtualListFast." & objEx.Message)
                        Logger.WriteLog("4 Error while casting  in InheritedVirtualListFast. Field Name " & field(pintSubItemIndex).Name.ToString & "  Field Type " & field(pintSubItemIndex).FieldType.ToString & "  Actual Value " & lstrValue)
                    End Try
                Else
                    fieldLast = lobjInstance.GetType.GetFields()
                    Try
                        fieldLast(pintSubItemIndex).SetValue(lobjInstance, lstrValue)
                    Catch objEx As Exception
                        Logger.WriteLog("5 Error while casting  in InheritedVirtualListFast." & objEx.Message)
                        Logger.WriteLog("5 Error while casting  in InheritedVirtualListFast. Field Name " & fieldLast(pintSubItemIndex).Name.ToString & "  Field Type " & fieldLast(pintSubItemIndex).FieldType.ToString & "  Actual Value " & lstrValue)
                    End Try
                End If
            End If
        End SyncLock

    End Sub
    ''' <summary>
    ''' Check to see if the other items are deselected or not
    ''' </summary>
    Public Sub CheckSetNRemoveFocusNSelection(ByVal pintIndexToSet As Integer, ByVal pintIndexsToUnSet As SelectedIndexCollection)
        Dim lobjItemToSet As OLVListItem
        Dim lobjArrayListofIndexesToUnSet As ArrayList
        ' Nothing is changed while the list is scrolling or showing groups.
        If Me.ISScrolling = False AndAlso ShowGroups = False Then
            lobjArrayListofIndexesToUnSet = New ArrayList
            Dim lint, lintIndex, lintPos2 As Integer
            Dim lobjItem As OLVListItem
            lintPos2 = pintIndexToSet - IndexOfFirstCachedItem
            ' Works only when the target lies in the cached window, from IndexOfFirstCachedItem to
            ' IndexOfFirstCachedItem + CacheLength inclusive. With a first cached item of 100 and
            ' a CacheLength of 50, a target of 120 qualifies, and of the indexes 90 and 110 to
            ' clear, only 110 is touched.
            If pintIndexToSet >= IndexOfFirstCachedItem AndAlso pintIndexToSet <= IndexOfFirstCachedItem + CacheLength Then
                For lintIndex = 0 To pintIndexsToUnSet.Count - 1
                    lint = pintIndexsToUnSet(lintIndex)
                    If lint >= IndexOfFirstCachedItem AndAlso lint <= IndexOfFirstCachedItem + CacheLength Then
                        lobjArrayListofIndexesToUnSet.Add(lint)
                    End If
                Next
                For lintIndex = 0 To lobjArrayListofIndexesToUnSet.Count - 1
                    lobjItem = Me.Items.Item(lobjArrayListofIndexesToUnSet(lintIndex))
                    ' Focus is removed only from items whose Position.Y is not negative, while
                    ' selection is cleared on all collected items.
                    If lobjItem.Position.Y > -1 Then
                        lobjItem.Focused = False
                    End If
                    lobjItem.Selected = False
                Next
                ' Selects the target and gives it focus under the same Position.Y rule.
                lobjItemToSet = Me.Items(pintIndexToSet)
                If Me.ShowGroups = False Then
                    If lobjItemToSet.Position.Y > -1 Then
                        lobjItemToSet.Focused = True
                    End If

                    lobjItemToSet.Selected = True
                End If
                lobjItemToSet.Selected = True

            Else

                ' When the target is outside the cached window, no item is touched and only a
                ' layout pass is requested.
                Me.PerformLayout()
            End If

        End If
    End Sub


    ''' <summary>
    ''' Like CheckSetNRemoveFocusNSelection, except that the target need not be in the cached window
    ''' and focus is never changed. Cached indexes in the set are deselected, and the target is then
    ''' selected wherever it is.
    ''' </summary>
    Public Sub CheckSetNRemoveFocusNSelectionAnyWhere(ByVal pintIndexToSet As Integer, ByVal pintIndexsToUnSet As SelectedIndexCollection)
        If Me.ISScrolling = False AndAlso ShowGroups = False Then
            Dim lint, lintIndex As Integer
            Dim lobjItem As OLVListItem
            Dim lobjArrayListofIndexesToUnSet = New ArrayList

            For lintIndex = 0 To pintIndexsToUnSet.Count - 1
                lint = pintIndexsToUnSet(lintIndex)
                ' Indexes outside the cached window are skipped, so their selection is left as it
                ' was.
                If lint >= IndexOfFirstCachedItem AndAlso lint <= IndexOfFirstCachedItem + CacheLength Then
                    lobjArrayListofIndexesToUnSet.Add(lint)
                End If

            Next
            For lintIndex = 0 To lobjArrayListofIndexesToUnSet.Count - 1
                lobjItem = Me.Items.Item(lobjArrayListofIndexesToUnSet(lintIndex))
                lobjItem.Selected = False
            Next

            Dim lobjItemToSet As OLVListItem = Me.Items(pintIndexToSet)
            lobjItemToSet.Selected = True
        End If


    End Sub
End Class
