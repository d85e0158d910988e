' Turns string records into objects of classes compiled at run time and shows them in a fast
' virtual list view. EvaluateExpression compiles, on first use or after mblnColumnResizedHandled
' is cleared, a typed class with one field per column and an all-string class, then fills one
' object per record. insertItem reuses the typed class's field array and constructor, so
' EvaluateExpression must have run before it. MaxID, mobjInstance and the cached item list
' myListViewItemHash are shared; RemoveObjectAt and insertItem change the cache while holding
' mobjLockObject and then the cache's own lock. The search helpers hand off either to the
' visible-item searches or to the ...New searches over the whole Objects collection, and the
' getters read field values back by position through reflection.
Imports BrightIdeasSoftware
Imports Infrastructure.Logger
Imports System.Reflection.Emit
Imports System.CodeDom.Compiler
Imports System.Text
Imports System.Reflection
Imports MyColorConfiguration.ColorChangeCriteria
Imports System.Runtime.InteropServices

Partial Public Class InheritedVirtualListfast
    Inherits FasTradeListview.FastObjectListView

    Private Function GetScreenFields() As ArrayList
        If Not mblnFetchNSaveToZALRORO Then
            ' The field list comes from the SQLite local database unless mblnFetchNSaveToZALRORO is
            ' set, and from SQL Server if it is. The loader is created once, so later changes to
            ' the user or screen id are not picked up. A non-numeric mstrScreenId makes CInt
            ' throw.
            If mobjScreens Is Nothing Then mobjScreens = New LocalDb.Screen(mlngUserId, CInt(mstrScreenId), mobjSQLLiteScreensCon, mobjSQLLiteUserScreenFieldsCon)
            Return mobjScreens.ScreenFieldsArray
        Else
            ' The SQL Server loader is also created only once, with its own pair of connections,
            ' and is kept apart from the SQLite loader. Toggling mblnFetchNSaveToZALRORO therefore
            ' switches between two cached loaders.
            If mobjScreensSQL Is Nothing Then mobjScreensSQL = New LocalDb.ScreenSQL(mlngUserId, CInt(mstrScreenId), mobjScreensCon, mobjUserScreenFieldsCon)
            Return mobjScreensSQL.ScreenFieldsArray
        End If
    End Function

    ''' <summary>
    ''' Turns one record of strings into an object of a class compiled at run time, where field i
    ''' holds column i. pstrColumnNames sets the field types through GetDataType, and pblnIsLast
    ''' selects the all-string class. isFirst allows one rebuild and retry after a field error.
    ''' pintNoOfFieldToDeducted is only passed on to that retry.
    ''' </summary>
    Public Function EvaluateExpression(ByVal pstrRecord() As String, ByVal pstrColumnNames() As String, ByVal pintNoOfFieldToDeducted As Integer, ByVal pblnIsLast As Boolean, ByVal isFirst As Boolean) As Object
        Dim lintLoopCounter As Integer
        Dim lblnFieldFound As Boolean
        ' DeclaredOnly limits the lookup to the fields declared on the compiled class itself. Both
        ' compiled classes are read with these same flags.
        Dim flag As BindingFlags = BindingFlags.DeclaredOnly Or BindingFlags.Instance Or BindingFlags.Static Or BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.InvokeMethod
        ' Compiling happens only when no instance exists yet or mblnColumnResizedHandled is False.
        ' Otherwise the types, field arrays and constructors from the previous compile are reused,
        ' so a change of columns needs that flag cleared first.
        If mobjInstance Is Nothing OrElse Not mblnColumnResizedHandled Then
            lobjStringBuilder.Clear()
            lobjStringBuilder.AppendLine("using System;  public class DynamicClass {")

            ' The reset means a column list without MaxIdColumnName turns MaxID tracking off. If
            ' the name occurs twice, the last matching index wins.
            MaxIdColumnIndex = -1

            For lintLoopCounter = 0 To pstrColumnNames.Length - 1
                If pstrColumnNames(lintLoopCounter) = MaxIdColumnName Then
                    MaxIdColumnIndex = lintLoopCounter
                End If
                ' Each column becomes a public field named Field_ plus its position, typed by
                ' GetDataType. If GetDataType gives long for column 0, the line is "public long
                ' Field_0;".
                lobjStringBuilder.AppendLine("public " & GetDataType(pstrColumnNames(lintLoopCounter)) & " Field_" & lintLoopCounter.ToString & ";")
            Next

            lobjStringBuilder.AppendLine("}")

            ' A compile error becomes an InvalidOperationException, which is not caught here.
            ' Because mblnColumnResizedHandled is still unchanged at that point, the next call
            ' compiles again.
            compilerResults = CompileScript(lobjStringBuilder.ToString)
            If compilerResults.Errors.HasErrors Then
                Throw New InvalidOperationException("Expression has a syntax error.")
            End If

            assembly = compilerResults.CompiledAssembly

            MyType = assembly.GetType("DynamicClass")

            ' Get all the fields.
            field = MyType.GetFields(flag)

            ' Only the first constructor is used later, invoked with no arguments, which fits the
            ' implicit default constructor of the generated class.
            mobjConstructor = MyType.GetConstructors

            lobjStringBuilder.Clear()
            ' The second class has the same field names, but every field is a string, so values
            ' are stored without conversion. It is used only when pblnIsLast is set.
            lobjStringBuilder.AppendLine("public class DynamicClass {")
            For lintLoopCounter = 0 To pstrColumnNames.Length - 1
                lobjStringBuilder.AppendLine("public string  Field_" & lintLoopCounter.ToString & ";")
            Next

            lobjStringBuilder.AppendLine("}")

            compilerResults = CompileScript(lobjStringBuilder.ToString)
            If compilerResults.Errors.HasErrors Then
                Throw New InvalidOperationException("Expression has a syntax error.")
            End If

            assemblyLast = compilerResults.CompiledAssembly

            MyTypeLast = assemblyLast.GetType("DynamicClass")
            fieldLast = MyTypeLast.GetFields(flag)
            mobjConstructorLast = MyTypeLast.GetConstructors
            mblnColumnResizedHandled = True

        End If
        ' ColumnIndexCollection is cleared on every call but filled only in the pblnIsLast branch,
        ' so after a normal record it stays empty.
        Me.ColumnIndexCollection.Clear()
        If pblnIsLast Then
            mobjInstanceLast = mobjConstructorLast(0).Invoke(Nothing)

            Try
                For lintLoopCounter = 0 To fieldLast.Length - 1

                    Try
                        ' Fields past the end of a short record stay Nothing, and only non-blank
                        ' numeric values are stored, each index mapped to its trimmed column
                        ' header. For example, the record "Total","","12.5" stores only Field_2
                        ' and maps 2 to the third column's header.
                        If pstrRecord.Length > lintLoopCounter Then
                            If pstrRecord(lintLoopCounter).Trim.Length > 0 AndAlso IsNumeric(pstrRecord(lintLoopCounter).Trim) Then
                                Me.ColumnIndexCollection.Add(lintLoopCounter, Me.Columns(lintLoopCounter).Text.Trim)
                                fieldLast(lintLoopCounter).SetValue(mobjInstanceLast, pstrRecord(lintLoopCounter), BindingFlags.SetField, Nothing, Nothing)
                            End If

                        End If
                    Catch ex As Exception
                        ' The logged name and type come from the typed field array at the same
                        ' index, not from fieldLast.
                        WriteLog("1 Error in evaluateexpression. Field Name " & field(lintLoopCounter).Name.ToString & "  Field Type " & field(lintLoopCounter).FieldType.ToString & "  Actual Value [" & pstrRecord(lintLoopCounter) & "]")
                        WriteLog("1 Error in evaluateexpression." & ex.Message)
                        WriteLog("1 Error in evaluateexpression." & ex.StackTrace)
                        If isFirst Then
                            'to avoid infinite loop
                            mobjInstance = Nothing
                            mblnColumnResizedHandled = False
                            ' The retry recompiles both classes, since mobjInstance is Nothing and
                            ' the flag is False. It passes isFirst as False, so a second failure
                            ' is only logged. Its result replaces mobjInstanceLast, which this
                            ' branch then returns.
                            mobjInstanceLast = EvaluateExpression(pstrRecord, pstrColumnNames, pintNoOfFieldToDeducted, pblnIsLast, False)
                            Exit For
                        End If
                    End Try
                Next
            Catch ex As Exception
                ' A failure outside the per-field handler makes the last record come back as
                ' Nothing rather than as a partly filled object.
                WriteLog("Error in EvaluateExpression for the last record. " & ex.Message)
                WriteLog("Error in EvaluateExpression for the last record. " & ex.StackTrace)
                Return Nothing
            End Try

            Return mobjInstanceLast
        End If

        ' From here the record is handled as a normal row and filled into the typed class.
        mobjInstance = mobjConstructor(0).Invoke(Nothing)

        For lintLoopCounter = 0 To field.Length - 1
            Try
                If MaxIdColumnIndex > -1 AndAlso MaxIdColumnIndex = lintLoopCounter Then
                    ' MaxID is raised to this column's value whenever that value is not smaller,
                    ' so it keeps the largest value seen across all calls and insertItem. It is
                    ' never reset here.
                    If MaxID <= pstrRecord(lintLoopCounter) Then
                        MaxID = pstrRecord(lintLoopCounter)
                    End If
                End If
                ' Type names are compared as text. A string field takes the raw value, any other
                ' field gets it through GetTypedObject, and a blank value leaves the field at its
                ' default, so an empty long stays 0.
                If field(lintLoopCounter).FieldType.ToString = pstrRecord(lintLoopCounter).GetType.ToString Then
                    field(lintLoopCounter).SetValue(mobjInstance, pstrRecord(lintLoopCounter), BindingFlags.SetField, Nothing, Nothing)
                Else
                    If pstrRecord(lintLoopCounter).Trim.Length > 0 Then
                        field(lintLoopCounter).SetValue(mobjInstance, GetTypedObject(pstrColumnNames(lintLoopCounter), pstrRecord(lintLoopCounter)), BindingFlags.SetField, Nothing, Nothing)
                    End If

                End If
            Catch ex As Exception
                ' A value that the field does not take as it is (ArgumentException) is set once more
                ' through GetTypedObject; a failure of that retry is logged and handled like any other.
                If TypeOf ex Is ArgumentException Then
                    Try
                        field(lintLoopCounter).SetValue(mobjInstance, GetTypedObject(pstrColumnNames(lintLoopCounter), pstrRecord(lintLoopCounter)), BindingFlags.SetField, Nothing, Nothing)
                        Continue For
                    Catch retryEx As Exception
                        ex = retryEx
                    End Try
                End If
                WriteLog("2 Error in evaluateexpression. Field Name " & field(lintLoopCounter).Name.ToString & "  Field Type " & field(lintLoopCounter).FieldType.ToString & "  Actual Value " & pstrRecord(lintLoopCounter))
                WriteLog("2 Error in evaluateexpression." & ex.Message)
                WriteLog("2 Error in evaluateexpression." & ex.StackTrace)
                ' As in the last-record branch, a field error with isFirst set discards the
                ' compiled classes and rebuilds them once. The recursive call assigns a fresh
                ' mobjInstance, and that object is what the Return below gives back. The recursive
                ' result itself is stored in mobjInstanceLast.
                If isFirst Then
                    'to avoid infinite loop
                    mobjInstance = Nothing
                    mblnColumnResizedHandled = False
                    mobjInstanceLast = EvaluateExpression(pstrRecord, pstrColumnNames, pintNoOfFieldToDeducted, pblnIsLast, False)
                    Exit For
                End If
            End Try
        Next
        Return mobjInstance
    End Function

    ''' <summary>
    ''' Converts the value to the type GetDataType reports for the column: long through CLng,
    ''' DateTime through CDate, double through CDbl, and any other type returns the string
    ''' unchanged. For a long column, "42" gives 42L. A value that cannot be converted throws to the
    ''' caller, which logs the error or retries.
    ''' </summary>
    Private Function GetTypedObject(ByVal pstrColumnName As String, ByVal pstrValue As String) As Object
        Dim lstrDataType As String
        lstrDataType = GetDataType(pstrColumnName)
        ' Type names are trimmed before the comparison, so padded text from GetDataType still
        ' matches.
        If lstrDataType.Trim = "long" Then
            Return CLng(pstrValue)
        ElseIf lstrDataType.Trim = "DateTime" Then
            Return CDate(pstrValue)
        ElseIf lstrDataType.Trim = "double" Then
            Return CDbl(pstrValue)
        Else
            Return pstrValue
        End If


    End Function

    ''' <summary>
    ''' Returns the indices of every matching row in the given column, from pintStartIndex to the
    ''' end. With TotalIncluded the last row is left out, so 10 rows and a start of 0 search rows 0
    ''' to 8. With checkAll the search covers the full Objects collection. An empty list gives an
    ''' empty Integer array, not Nothing.
    ''' </summary>
    Public Function FindTextMatchsInRange(ByVal pstrText As String, ByVal pintStartIndex As Integer, ByVal pintColumnIndex As Integer, Optional ByVal checkAll As Boolean = False) As Integer()
        If GetItemCount() > 0 Then
            If TotalIncluded Then
                Return FindMatchsInRange(pstrText, pintStartIndex, GetItemCount() - 2, Columns(pintColumnIndex))
            Else
                'To enable search in the whole line hight added on 15 Jan
                If checkAll Then
                    Return FindMatchsInRangeNew(pstrText, pintStartIndex, GetItemCountNew() - 1, Columns(pintColumnIndex))
                Else
                    Return FindMatchsInRange(pstrText, pintStartIndex, GetItemCount() - 1, Columns(pintColumnIndex))
                End If

            End If


        Else
            Return (New System.Collections.ArrayList).ToArray(GetType(Integer))
        End If
    End Function

    ''' <summary>
    ''' Searches an explicit range and returns the index of a match, or -1 when the list shows no
    ''' items. Range checks are left to FindMatchInRange.
    ''' </summary>
    Public Function FindTextMatchInRange(ByVal pstrText As String, ByVal pintStartIndex As Integer, ByVal pintEndIndex As Integer, ByVal pintColumnIndex As Integer) As Integer
        If GetItemCount() > 0 Then
            Return FindMatchInRange(pstrText, pintStartIndex, pintEndIndex, Columns(pintColumnIndex))
        Else
            Return -1
        End If
    End Function

    ''' <summary>
    ''' Single-match version of FindTextMatchsInRange, with the same end-of-range rules. When no
    ''' item is visible it still checks the Objects count: with checkAll it searches the whole
    ''' collection, otherwise it calls FindMatchInRange with the visible count. With no objects at
    ''' all it returns -1.
    ''' </summary>
    <System.ComponentModel.DefaultValue(GetType(Integer), "-1"), _
 System.ComponentModel.Description("Searches the entire range, total row included of not taken into consideration."), _
 System.ComponentModel.Category("InheritedVirtualListFast")> _
    Public Function FindTextMatchInRange(ByVal pstrText As String, ByVal pintStartIndex As Integer, ByVal pintColumnIndex As Integer, Optional ByVal checkAll As Boolean = False) As Integer
        If GetItemCount() > 0 Then
            ' Searching in the visible range.
            If TotalIncluded Then
                Return FindMatchInRange(pstrText, pintStartIndex, GetItemCount() - 2, Columns(pintColumnIndex))
            Else
                If checkAll Then
                    'This will not work with lazy load.-to achieve this we have added a new list in the master listview
                    Return FindMatchInRangeNew(pstrText, pintStartIndex, GetItemCountNew() - 1, Columns(pintColumnIndex))
                Else
                    Return FindMatchInRange(pstrText, pintStartIndex, GetItemCount() - 1, Columns(pintColumnIndex))
                End If

            End If
        Else
            If GetItemCountNew() > 0 Then
                If checkAll Then
                    Return FindMatchInRangeNew(pstrText, pintStartIndex, GetItemCountNew() - 1, Columns(pintColumnIndex))
                Else
                    Return FindMatchInRange(pstrText, pintStartIndex, GetItemCount() - 1, Columns(pintColumnIndex))
                End If
            Else
                Return -1
            End If

        End If
    End Function

    ''' <summary>
    ''' Counts model objects by walking the Objects enumerator once, so the cost grows with list
    ''' size. It counts Objects rather than the visible items, which is why the ...New searches use
    ''' it as their end.
    ''' </summary>
    Public Function GetItemCountNew() As Integer

        Dim lelnEnumerator As System.Collections.IEnumerator
        lelnEnumerator = Objects.GetEnumerator
        Dim lintCount As Integer
        lintCount = 0
        While lelnEnumerator.MoveNext
            lintCount = lintCount + 1
        End While
        Return lintCount

    End Function


    ''' <summary>
    ''' Reads a cell by position: first the model at the row index, then the field at
    ''' pintSubItemIndex in the order GetFields returns. A negative row, or a row with no model,
    ''' gives Nothing, and a sub-item index past the field count throws. The value is converted to
    ''' String on return.
    ''' </summary>
    Public Function GetItemAt(ByVal pintItemIndex As Integer, ByVal pintSubItemIndex As Integer) As String
        If pintItemIndex > -1 Then
            Dim lobjModelObject As Object
            lobjModelObject = GetModelObject(pintItemIndex)
            If Not lobjModelObject Is Nothing Then
                Dim fields() As FieldInfo = lobjModelObject.GetType.GetFields()
                Return fields(pintSubItemIndex).GetValue(lobjModelObject)
            End If
        End If
        Return Nothing
    End Function
    ''' <summary>
    ''' Same positional read, except the row is resolved through GetModelObjectNew, the counterpart
    ''' of the ...New searches.
    ''' </summary>
    Public Function GetItemAtNew(ByVal pintItemIndex As Integer, ByVal pintSubItemIndex As Integer) As String
        If pintItemIndex > -1 Then
            Dim lobjModelObject As Object
            lobjModelObject = GetModelObjectNew(pintItemIndex)
            If Not lobjModelObject Is Nothing Then
                Dim fields() As FieldInfo = lobjModelObject.GetType.GetFields()
                Return fields(pintSubItemIndex).GetValue(lobjModelObject)
            End If
        End If
        Return Nothing
    End Function

    ''' <summary>
    ''' Same positional field read, on an object the caller already holds. The ByRef parameter is
    ''' never reassigned here.
    ''' </summary>
    Public Function GetValueOfObjectAt(ByRef pobjDynamicObject As Object, ByVal pintSubItemIndex As Integer) As String
        If Not pobjDynamicObject Is Nothing Then
            If pintSubItemIndex > -1 Then
                Dim fields() As FieldInfo = pobjDynamicObject.GetType.GetFields()
                Return fields(pintSubItemIndex).GetValue(pobjDynamicObject)
            End If
        End If
        Return Nothing
    End Function

    ''' <summary>
    ''' Removes a row from the list and from the cached ListViewItems while holding mobjLockObject,
    ''' so it cannot interleave with insertItem.
    ''' </summary>
    Public Sub RemoveObjectAt(ByVal pintIndex As Integer)
        'Added lock on myListViewItemHash.
        ' Repaired on 16th Jan 
        SyncLock Me.mobjLockObject


            Dim lintPagedCollectionIndex As Integer
            ' The cache holds a window of items starting at IndexOfFirstCachedItem, so the list
            ' index is shifted into the cache. With the first cached item at 100 and 50 items
            ' cached, removing row 120 drops cache entry 20, while removing row 160 leaves the
            ' cache alone.
            lintPagedCollectionIndex = pintIndex - Me.IndexOfFirstCachedItem()
            If pintIndex >= IndexOfFirstCachedItem AndAlso pintIndex < IndexOfFirstCachedItem + myListViewItemHash.Count Then

                SyncLock Me.myListViewItemHash
                    myListViewItemHash.RemoveAt(lintPagedCollectionIndex)
                End SyncLock

            End If
            MyBase.RemoveObjectAt(pintIndex)

            ' After the removal, the index last fetched would point at a different row, so it is
            ' set back to -1.
            If pintIndex = lastRetrieveVirtualItemIndex Then
                lastRetrieveVirtualItemIndex = -1
            End If

            ' Grouped views are rebuilt and repainted so that the groups reflect the removal.
            If Me.ShowGroups Then
                Me.BuildList(False)
                Me.Invalidate(True)
            End If
        End SyncLock
    End Sub

    ''' <summary>
    ''' Builds a typed object from one result row, adds it to the list, and, if it passes the data
    ''' source filter, puts its ListViewItem at the top of the cache. It relies on mobjConstructor,
    ''' field and MaxIdColumnIndex from EvaluateExpression and overwrites the shared mobjInstance.
    ''' It returns True only when the filter accepts the object.
    ''' </summary>
    Public Function insertItem(ByVal lstrResult() As String) As Boolean
        'Added lock on myListViewItemHash.
        ' Repaired on 16th Jan 
        SyncLock Me.mobjLockObject

            mobjInstance = mobjConstructor(0).Invoke(Nothing)

            For lintLoopCounter As Integer = 0 To field.Length - 1
                Try
                    If MaxIdColumnIndex > -1 AndAlso MaxIdColumnIndex = lintLoopCounter Then
                        If MaxID <= lstrResult(lintLoopCounter) Then
                            MaxID = lstrResult(lintLoopCounter)
                        End If
                    End If
                    If field(lintLoopCounter).FieldType.ToString = lstrResult(lintLoopCounter).GetType.ToString Then
                        field(lintLoopCounter).SetValue(mobjInstance, lstrResult(lintLoopCounter))
                    Else
                        'TO avoid set the whole record in that case the corresponding column.
                        If lstrResult(lintLoopCounter).Trim.Length > 0 Then
                            ' Unlike EvaluateExpression, this passes the header text of the list
                            ' column at that position to GetTypedObject. The column order must
                            ' therefore match the field order.
                            field(lintLoopCounter).SetValue(mobjInstance, GetTypedObject(Me.Columns(lintLoopCounter).Text, lstrResult(lintLoopCounter)))
                        End If
                    End If
                Catch argex As ArgumentException
                    Try
                        field(lintLoopCounter).SetValue(mobjInstance, GetTypedObject(Me.Columns(lintLoopCounter).Text, lstrResult(lintLoopCounter)))
                    Catch retryEx As Exception
                        WriteLog("Error while casting  in InheritedVirtualListFast1." & retryEx.Message)
                        WriteLog("Error while casting  in InheritedVirtualListFast1." & retryEx.StackTrace)
                    End Try
                Catch ex As Exception
                    WriteLog("Error while casting  in InheritedVirtualListFast1." & ex.Message)
                    WriteLog("Error while casting  in InheritedVirtualListFast1." & ex.StackTrace)
                End Try

            Next
            ' The object is added before the filter check, so a row that fails the filter is still
            ' stored even though no cached item is made for it.
            Me.AddObject(mobjInstance)
            If CType(Me.VirtualListDataSource, FasTradeListview.FastObjectListDataSource).CheckFilter(mobjInstance) Then


                SyncLock Me.myListViewItemHash
                    'When inserting new item on lazy load listview, the filter condition not applied, and the item is added with the ListControl.insertItem() method.
                    insertItem = True
                    ' Inserting at index 0 shifts every cached item down by one and puts the new
                    ' row first in the cache.
                    myListViewItemHash.Insert(0, MakeListViewItem(mobjInstance))
                End SyncLock


                If Me.ShowGroups Then

                    Dim lobjDbgStopWatch1 As New Stopwatch
                    lobjDbgStopWatch1.Start()
                    Me.BuildList(False)
                    Me.Invalidate(True)
                    lobjDbgStopWatch1.Stop()


                End If
            End If
        End SyncLock
    End Function

End Class
