' Loads delimited record messages into a FastObjectListView-derived grid: SetMessage and
' SetMessageForOrderBook parse a RecordHelper, copy the first five header entries into
' mstrColumnHeader, rebuild columns and context menu, turn each data record from index 5 onward
' into a display object through EvaluateExpression, and hand the whole batch to SetObjects. Both
' loaders lock on mobjLockObject, which Initialize creates, so Initialize has to run before the
' first load. A shared font is pushed to every subscribed instance through the FontSettingsChanged
' event. Several shadowed selection properties pin their values regardless of what callers assign.
' GetDataType lazily builds a display-name-to-type-name map from the screen field definitions.
Imports RecordSplitter
Imports System.Data.SQLite
Imports InheritedList.ScreensConstants
Imports InheritedList.LocalDb
Imports InheritedList.LocalDb.ScreenSQL
Imports InheritedList.LocalDb.RecordAccess
Imports FasTradeListview
Imports Infrastructure

Partial Public Class InheritedVirtualListfast
    Inherits FastObjectListView

#Region "Declarations"

    ''' <summary>
    ''' Declared here but not read or written anywhere in this part of the class.
    ''' </summary>
    Private Property IsLoaded As Boolean

    ''' <summary>
    ''' Reset to 0 at the start of each SetMessage and SetMessageForOrderBook load, before any rows
    ''' are built.
    ''' </summary>
    Public Property MaxID As Long
    Public Property MaxIdColumnIndex As Integer
    Public Property MaxIdColumnName As String

#End Region

#Region "Sub Procedures"

    Private Sub Initialize()


        ' Takes the shared GetDataForStocks instance and caches its user id. It also creates the
        ' lock object that both loaders lock on, so a load before this runs would lock on Nothing
        ' and fail.
        mobjGetDataForStocks = DataForStocks.GetDataForStocks.GetInstance
        mlngUserId = mobjGetDataForStocks.UserId
        mobjLockObject = New Object
        ' Removing before adding keeps exactly one subscription if Initialize is called more than
        ' once on the same instance.
        RemoveHandler FontSettingsChanged, AddressOf HandleFontSettingsChanged
        AddHandler FontSettingsChanged, AddressOf HandleFontSettingsChanged

    End Sub

    ''' <summary>
    ''' Only stores the reference. The ByRef passing has no effect here because the parameter is
    ''' never reassigned.
    ''' </summary>
    Public Sub OwnerForm(ByRef pobjOwnerForm As Windows.Forms.Form)
        mobjOwnerForm = pobjOwnerForm
    End Sub

    Public Property stopFlicker() As Boolean
        Get
            Return mblnStopFlicker
        End Get
        Set(ByVal pValue As Boolean)
            mblnStopFlicker = pValue
        End Set
    End Property
    Public WriteOnly Property ItemToFreeze() As ListViewItem
        Set(ByVal value As ListViewItem)
            mobjItemToFreeze = value
        End Set
    End Property
    Public WriteOnly Property LastItemToFreeze() As ListViewItem
        Set(ByVal value As ListViewItem)
            mobjLastItem = value
        End Set
    End Property

    Public Property ShowContextMenu As Boolean

    ''' <summary>
    ''' Assigning any value runs the overridden Font setter, which applies the shared mobjFont
    ''' rather than the assigned value.
    ''' </summary>
    Private Sub HandleFontSettingsChanged()
        Me.Font = mobjFont

    End Sub


    ''' <summary>
    ''' Shared across all instances. A Nothing assignment is ignored, and the event is not raised in
    ''' that case. Any other value replaces the shared font and raises FontSettingsChanged, so each
    ''' subscribed list reapplies it through HandleFontSettingsChanged.
    ''' </summary>
    Public Shared Property ListViewFont() As Font
        Get
            Return mobjFont
        End Get
        Set(ByVal value As Font)
            If Not value Is Nothing Then
                mobjFont = value
                RaiseEvent FontSettingsChanged()
            End If

        End Set
    End Property

    ''' <summary>
    ''' The setter discards the incoming value and always applies the shared mobjFont. On first use
    ''' it creates the default font, Tahoma 11 pixels regular, so every instance ends up with the
    ''' same font.
    ''' </summary>
    Public Overrides Property Font() As System.Drawing.Font
        Get
            Return MyBase.Font
        End Get
        Set(ByVal value As System.Drawing.Font)
            If mobjFont Is Nothing Then
                mobjFont = New Font("Tahoma", 11, FontStyle.Regular, GraphicsUnit.Pixel)
            End If
            MyBase.Font = mobjFont
        End Set
    End Property

    ''' <summary>
    ''' The setter ignores its argument and always forces HideSelection to False, so the selection
    ''' stays visible when the list loses focus.
    ''' </summary>
    Public Shadows Property HideSelection() As Boolean
        Get
            Return MyBase.HideSelection
        End Get
        Set(ByVal value As Boolean)
            MyBase.HideSelection = False
        End Set
    End Property

    Public Property SaveCheckBoxColumn() As Boolean
        Get
            Return mblnSaveCheckBoxColumn
        End Get
        Set(ByVal pblnSaveCheckBoxColumn As Boolean)
            mblnSaveCheckBoxColumn = pblnSaveCheckBoxColumn
        End Set
    End Property


    ''' <summary>
    ''' The setter ignores its argument and always forces HoverSelection off.
    ''' </summary>
    Public Shadows Property HoverSelection() As Boolean
        Get
            Return MyBase.HoverSelection
        End Get
        Set(ByVal value As Boolean)
            MyBase.HoverSelection = False
        End Set
    End Property

    ''' <summary>
    ''' The setter ignores its argument and always forces whole-row selection on.
    ''' </summary>
    Public Shadows Property FullRowSelect() As Boolean
        Get
            Return MyBase.FullRowSelect
        End Get
        Set(ByVal value As Boolean)
            MyBase.FullRowSelect = True
        End Set

    End Property

    ''' <summary>
    ''' Only decrements the counter, with no lower bound, so calling it when the count is already 0
    ''' makes it negative.
    ''' </summary>
    Public Sub DecrementRecordCount()
        mintNumberOfRecords = mintNumberOfRecords - 1
    End Sub

    ''' <summary>
    ''' Builds a new ArrayList of plain ListViewItems from the checked model objects on every read.
    ''' Changing the returned items does not affect the list.
    ''' </summary>
    Public ReadOnly Property CheckedItems() As ArrayList
        Get
            Dim larrSelectedListItem As ArrayList
            larrSelectedListItem = New ArrayList()

            For Each objChecklsiteviewitemcheck As Object In Me.CheckedObjects
                larrSelectedListItem.Add(CreateLItemFromOLVItem(objChecklsiteviewitemcheck))

            Next
            Return larrSelectedListItem


        End Get

    End Property


    ''' <summary>
    ''' Like CheckedItems, but uses the selected model objects. It returns a fresh snapshot of
    ''' ListViewItem copies on each read.
    ''' </summary>
    Public ReadOnly Property SelectedItems() As ArrayList
        Get
            Dim larrSelectedItems As ArrayList
            larrSelectedItems = New ArrayList


            For Each objOLVItem As Object In Me.SelectedObjects
                larrSelectedItems.Add(CreateLItemFromOLVItem(objOLVItem))

            Next


            Return larrSelectedItems

        End Get
    End Property
    ''' <summary>
    ''' Converts a row object into a ListViewItem with image index 0. It expects every public field
    ''' of the object's type to be named Field_0 through Field_(n-1). For example, 3 public fields
    ''' give a 3-element array filled from Field_0, Field_1 and Field_2. If a field with that name
    ''' is missing, GetField returns Nothing and the GetValue call throws.
    ''' </summary>
    Private Function CreateLItemFromOLVItem(ByVal pobjObject As Object) As System.Windows.Forms.ListViewItem
        Dim lobjListViewItem As ListViewItem
        Dim larrStrings(pobjObject.GetType.GetFields.Length() - 1) As String
        Dim intCount As Int32

        For intCount = 0 To pobjObject.GetType.GetFields.Length - 1
            larrStrings(intCount) = pobjObject.GetType().GetField("Field_" & intCount).GetValue(pobjObject)

        Next

        lobjListViewItem = New System.Windows.Forms.ListViewItem(larrStrings, 0)

        Return lobjListViewItem

    End Function


    Public Property ScreenId As String
        Get
            Return mstrScreenId
        End Get
        Set(pstrScreenId As String)
            mstrScreenId = pstrScreenId
        End Set
    End Property


    Public Property FetchNSaveToZALRORO As Boolean
        Get
            Return mblnFetchNSaveToZALRORO
        End Get
        Set(pblnFetchNSaveToZALRORO As Boolean)
            mblnFetchNSaveToZALRORO = pblnFetchNSaveToZALRORO
        End Set
    End Property


    Public Property AutoAdjustSize As Boolean
        Get
            Return mblnAutoAdjustSize
        End Get
        Set(pblnAutoAdjustSize As Boolean)
            mblnAutoAdjustSize = pblnAutoAdjustSize
        End Set
    End Property

    Public Property AllowTextFileSaveOption As Boolean
        Get
            Return mblnAllowTextFileSaveOption
        End Get
        Set(pblnAllowTextFileSaveOption As Boolean)
            mblnAllowTextFileSaveOption = pblnAllowTextFileSaveOption
            ' Besides storing the flag, this shows or hides the save-to-text-file menu item right
            ' away.
            mntSaveToTextFile.Visible = pblnAllowTextFileSaveOption
        End Set
    End Property

    Public Property DisableRightClick() As Boolean
        Get
            Return mblnDisableRightClick
        End Get
        Set(ByVal pblnDisableRightClick As Boolean)
            mblnDisableRightClick = pblnDisableRightClick

        End Set

    End Property


    Public Property Title() As String
        Get
            Return mstrDescription
        End Get
        Set(ByVal pstrDescription As String)
            mstrDescription = pstrDescription
        End Set
    End Property


    Public Property ControlIndex() As Short
        Get
            Return mintIndex
        End Get
        Set(ByVal pintIndex As Short)
            mintIndex = pintIndex
        End Set
    End Property

    Public Property ShowSaveSettings() As Boolean
        Get
            Return mblnSaveSettings
        End Get
        Set(ByVal pblnSaveSettings As Boolean)
            mblnSaveSettings = pblnSaveSettings
        End Set
    End Property

    Public Property ShowSelectColumns() As Boolean
        Get
            Return mblnSelectColumns
        End Get
        Set(ByVal pblnSelectColumns As Boolean)
            mblnSelectColumns = pblnSelectColumns
        End Set
    End Property

    Public Property ShowGetColumnsWidth() As Boolean
        Get
            Return mblnGetColumnsWidth
        End Get
        Set(ByVal pblnGetColumnsWidth As Boolean)
            mblnGetColumnsWidth = pblnGetColumnsWidth
        End Set
    End Property

    Public Property ShowSaveToTextFile() As Boolean
        Get
            Return mblnSaveToTextFile
        End Get
        Set(ByVal pblnSaveToTextFile As Boolean)
            mblnSaveToTextFile = pblnSaveToTextFile
        End Set
    End Property


    Public Property TotalIncluded() As Boolean
        Get
            Return mblnTotalIncluded
        End Get
        Set(ByVal pblnTotalIncluded As Boolean)
            mblnTotalIncluded = pblnTotalIncluded
            ' Mirrors the flag into IsTotalIncluded, so the two properties stay equal when set
            ' through this one.
            Me.IsTotalIncluded = pblnTotalIncluded
        End Set
    End Property

    Public Property RowIndexOfTotals() As Integer
        Get
            Return mintRowIndexOfTotals
        End Get
        Set(pintRowIndexOfTotals As Integer)
            mintRowIndexOfTotals = pintRowIndexOfTotals
        End Set
    End Property


    ''' <summary>
    ''' Convenience overload: wraps the raw message string in a RecordHelper and delegates the whole
    ''' load to the RecordHelper overload.
    ''' </summary>
    Public Overloads Sub SetMessage(ByVal pData As String)
        Dim lobjData As RecordHelper = New RecordHelper(pData)
        SetMessage(lobjData)
    End Sub

    Public Overloads Sub SetMessage(ByVal pData As RecordHelper)

        ' The whole load runs under the lock, including the forced garbage collection and the
        ' event rewiring, so concurrent calls run one after another.
        SyncLock mobjLockObject

            Dim otimer As New Stopwatch
            otimer.Start()


            Try
                ' Layout and painting stay suspended until the Finally block, which resumes them
                ' even when parsing throws.
                Me.SuspendLayout()
                Me.BeginUpdate()
                ' Copies exactly five header entries and throws if the source has fewer than five.
                ' The Catch below then logs the error and skips the rest of the load.
                Array.Copy(pData.getColumnHeader, mstrColumnHeader, 5)
                SetColumnMessage(pData)
                MaxID = 0
                SetContextMenu()
                ClearObjects()
                ' Rows are built only when there is at least one record at index 5 and that first
                ' data record has at least as many fields as record 1, which is passed to
                ' EvaluateExpression with every row. Otherwise the list stays cleared and empty.
                If (pData.records.Length > 5) AndAlso pData.records(5).Length >= pData.records(1).Length Then
                    Dim larrList As ArrayList = New ArrayList
                    Dim lintCount As Integer
                    InitializeCache()
                    ' Which records are loaded depends on the control's Name.
                    If Me.Name = "ctlInheritedList_NetPosition" Then
                        Dim lDisplayData As Object = Nothing
                        ' For this named list the loop stops one record short, so the final record
                        ' is never loaded. For example, with 10 records only indexes 5 to 8 are
                        ' evaluated.
                        For lintCount = 5 To pData.records.Length - 2

                            lDisplayData = Nothing

                            If Me.TotalIncluded AndAlso lintCount = pData.records.Length - 1 Then
                                lDisplayData = EvaluateExpression(pData.records(lintCount), pData.getRecord(1), 2, True, True)
                            Else
                                lDisplayData = EvaluateExpression(pData.records(lintCount), pData.getRecord(1), 1, False, True)
                            End If

                            If Not lDisplayData Is Nothing Then
                                larrList.Add(lDisplayData)
                            End If

                        Next
                    ElseIf Me.Name = "ctlInheritedList_TradeWise" Then
                        Dim lintRecordEndCount As Integer = pData.records.Length
                        ' If the first field of the last record is empty, the last two records are
                        ' left out. For example, with 10 records an empty last record gives rows 5
                        ' to 7, and otherwise rows 5 to 8.
                        If pData.getRecord(pData.records.Length - 1)(0).ToString = "" Then
                            lintRecordEndCount = lintRecordEndCount - 2
                        Else
                            lintRecordEndCount = lintRecordEndCount - 1
                        End If
                        Dim lDisplayData As Object = Nothing
                        For lintCount = 5 To lintRecordEndCount

                            lDisplayData = Nothing

                            If Me.TotalIncluded AndAlso lintCount = pData.records.Length - 1 Then
                                lDisplayData = EvaluateExpression(pData.records(lintCount), pData.getRecord(1), 2, True, True)
                            Else
                                lDisplayData = EvaluateExpression(pData.records(lintCount), pData.getRecord(1), 1, False, True)
                            End If

                            If Not lDisplayData Is Nothing Then
                                larrList.Add(lDisplayData)
                            End If

                        Next
                    Else
                        For lintCount = 5 To pData.records.Length - 1

                            Dim lDisplayData As Object = Nothing

                            ' When totals are included, the last record is evaluated with the
                            ' total-row arguments instead of the normal-row ones.
                            If Me.TotalIncluded AndAlso lintCount = pData.records.Length - 1 Then
                                lDisplayData = EvaluateExpression(pData.records(lintCount), pData.getRecord(1), 2, True, True)
                            Else
                                lDisplayData = EvaluateExpression(pData.records(lintCount), pData.getRecord(1), 1, False, True)
                            End If

                            ' Records for which EvaluateExpression returns Nothing are dropped and
                            ' do not appear as rows.
                            If Not lDisplayData Is Nothing Then
                                larrList.Add(lDisplayData)
                            End If

                        Next
                    End If

                    Me.SetObjects(larrList)
                    larrList.Clear()
                    larrList = Nothing
                    ClearCache()

                    ' With grouping turned on, the groups are rebuilt after the new objects are
                    ' set, and the control is repainted along with its children.
                    If Me.ShowGroups Then
                        BuildList(False)
                        Me.Invalidate(True)


                    End If

                Else

                End If
            Catch ex As Exception
                ' Errors are only logged and not rethrown, so callers cannot tell whether the load
                ' failed. The list may be left cleared or partly set.
                Logger.WriteLog("Error in SetMessage of FastListView " + ex.Message.ToString)
                Logger.WriteLog("Error in SetMessage of FastListView " + ex.StackTrace.ToString)
                If ex.InnerException IsNot Nothing Then
                    Logger.WriteLog("Error in SetMessage of FastListView " + ex.InnerException.Message.ToString)
                    Logger.WriteLog("Error in SetMessage of FastListView " + ex.InnerException.StackTrace.ToString)
                End If
            Finally
                Me.EndUpdate()
                Me.ResumeLayout(True)
            End Try

            otimer.Stop()

            ' Forces a full collection and waits for finalizers after every load while still
            ' holding the lock, so each load also pays for that blocking pause.
            System.GC.Collect()
            System.GC.WaitForPendingFinalizers()

            Try
                ' The cast assumes the top-level control is a Form. If it is not, the cast throws
                ' and the Catch below only logs it. Removing each handler before adding it keeps
                ' one subscription per form, even though this runs on every load.
                If TopLevelControl IsNot Nothing AndAlso DirectCast(TopLevelControl, Form).IsDisposed = False Then
                    RemoveHandler DirectCast(TopLevelControl, Form).FormClosing, AddressOf ParentFormClosing
                    AddHandler DirectCast(TopLevelControl, Form).FormClosing, AddressOf ParentFormClosing
                    RemoveHandler DirectCast(TopLevelControl, Form).Move, AddressOf ParentFormMove
                    AddHandler DirectCast(TopLevelControl, Form).Move, AddressOf ParentFormMove
                End If
            Catch ex As Exception
                Logger.WriteLog("Error while attaching to the ParentFormClosing event in the listview." + ex.Message)
            End Try

        End SyncLock

    End Sub

    ''' <summary>
    ''' Wraps the raw string in a RecordHelper and delegates. The remarks list is passed on by
    ''' reference and may be trimmed by the callee.
    ''' </summary>
    Public Overloads Sub SetMessageForOrderBook(ByVal pData As String, ByRef plstRemarksCollection As List(Of String), pstrNameOfColum As String)
        Dim lobjData As RecordHelper = New RecordHelper(pData)
        SetMessageForOrderBook(lobjData, plstRemarksCollection, pstrNameOfColum)
    End Sub


    Public Overloads Sub SetMessageForOrderBook(ByVal pData As RecordHelper, ByRef plstRemarksCollection As List(Of String), pstrNameOfColum As String)

        SyncLock mobjLockObject

            Dim otimer As New Stopwatch
            otimer.Start()

            Dim lintOrderColIndex As Integer
            Try
                Me.SuspendLayout()
                Me.BeginUpdate()
                ' Unlike SetMessage, the header entries come from splitting the raw message on "~"
                ' instead of from getColumnHeader.
                Array.Copy(pData.GetActualData.Split("~"c), mstrColumnHeader, 5)
                SetColumnMessage(pData)
                MaxID = 0
                SetContextMenu()
                ClearObjects()

                ' If the column lookup throws, the error is swallowed and the index stays at its
                ' default of 0, so the first field is used as the order number.
                Try
                    lintOrderColIndex = Me.GetColumnIndex(pstrNameOfColum)
                Catch ex As Exception

                End Try


                If (pData.records.Length > 5) AndAlso pData.records(5).Length >= pData.records(1).Length Then
                    Dim larrList As ArrayList = New ArrayList
                    Dim lintCount As Integer
                    InitializeCache()

                    For lintCount = 5 To pData.records.Length - 1

                        Dim lDisplayData As Object = Nothing
                        Dim lstrOrderNoInRemarks As String
                        lstrOrderNoInRemarks = ""
                        ' Records too short for the column index leave the order number empty
                        ' instead of aborting the load.
                        Try
                            lstrOrderNoInRemarks = pData.records(lintCount)(lintOrderColIndex)
                        Catch ex As Exception

                        End Try

                        ' A record is shown only when there is no remarks list or the list does
                        ' not contain its order number. Matching records are dropped and only
                        ' logged.
                        If IsNothing(plstRemarksCollection) OrElse plstRemarksCollection.Contains(lstrOrderNoInRemarks) = False Then
                            If Me.TotalIncluded AndAlso lintCount = pData.records.Length - 1 Then
                                lDisplayData = EvaluateExpression(pData.records(lintCount), pData.getRecord(1), 2, True, True)
                            Else
                                lDisplayData = EvaluateExpression(pData.records(lintCount), pData.getRecord(1), 1, False, True)
                            End If
                        Else
                            If Not String.IsNullOrEmpty(lstrOrderNoInRemarks) Then
                                ' Trims the caller's list in place so only the most recent 200
                                ' entries remain. For example, 250 entries lead to RemoveRange(0,
                                ' 50), which drops the oldest 50.
                                If plstRemarksCollection.Count > 200 Then
                                    plstRemarksCollection.RemoveRange(0, plstRemarksCollection.Count - 200)
                                    Logger.WriteLog("In Inherited List : Order Found And Remove from coll : " & lstrOrderNoInRemarks)
                                End If
                            End If

                            Logger.WriteLog("In Inherited List : Order Found And Remove from List : " & lstrOrderNoInRemarks)

                        End If

                        If Not lDisplayData Is Nothing Then
                            larrList.Add(lDisplayData)
                        End If

                    Next
                    Me.SetObjects(larrList)
                    ClearCache()

                    If Me.ShowGroups Then
                        BuildList(False)
                        Me.Invalidate(True)
                    End If

                End If
            Catch ex As Exception
                Logger.WriteLog("Error in SetMessage of FastListView " + ex.Message.ToString)
                Logger.WriteLog("Error in SetMessage of FastListView " + ex.StackTrace.ToString)
                If ex.InnerException IsNot Nothing Then
                    Logger.WriteLog("Error in SetMessage of FastListView " + ex.InnerException.Message.ToString)
                    Logger.WriteLog("Error in SetMessage of FastListView " + ex.InnerException.StackTrace.ToString)
                End If
            Finally
                Me.EndUpdate()
                Me.ResumeLayout(True)
            End Try

            otimer.Stop()

            Try
                If TopLevelControl IsNot Nothing AndAlso Not DirectCast(TopLevelControl, Form).IsDisposed Then

                    RemoveHandler DirectCast(TopLevelControl, Form).FormClosing, AddressOf ParentFormClosing
                    AddHandler DirectCast(TopLevelControl, Form).FormClosing, AddressOf ParentFormClosing
                    RemoveHandler DirectCast(TopLevelControl, Form).Move, AddressOf ParentFormMove
                    AddHandler DirectCast(TopLevelControl, Form).Move, AddressOf ParentFormMove
                End If
            Catch ex As Exception
                Logger.WriteLog("Error while attaching to the ParentFormClosing event in the listview." + ex.Message)
            End Try

        End SyncLock

    End Sub

    ''' <summary>
    ''' Reads and writes the inverse of mblnColumnResizedHandled. Setting True marks a column resize
    ''' as not yet handled.
    ''' </summary>
    Public Property ColumnsChanged() As Boolean
        Get
            Return Not mblnColumnResizedHandled
        End Get
        Set(ByVal value As Boolean)
            mblnColumnResizedHandled = Not (value)
        End Set
    End Property

    ''' <summary>
    ''' Looks up a column's type name by display name, trimmed and upper-cased. On first use it
    ''' loads the screen fields and builds the map. For duplicate display names the first field
    ''' wins. Unknown or blank entries fall back to " string ".
    ''' </summary>
    Private Function GetDataType(ByVal pstrColumnName As String) As String
        If mobjScreenFields Is Nothing Then
            mobjScreenFields = GetScreenFields()
        End If

        If mobjDisplayName_DataTypeMAP Is Nothing Then
            mobjDisplayName_DataTypeMAP = New Hashtable
            Dim lScreenField As Object

            For lintIndex As Int32 = 0 To mobjScreenFields.Count - 1
                ' The field type to cast to depends on FetchNSaveToZALRORO when the map is first
                ' built. Changing it later does not rebuild the map.
                If FetchNSaveToZALRORO Then
                    lScreenField = DirectCast(mobjScreenFields.Item(lintIndex), LocalDb.ScreenSQL.ScreenField)
                Else
                    lScreenField = DirectCast(mobjScreenFields.Item(lintIndex), LocalDb.Screen.ScreenField)
                End If
                ' The keys are normalized the same way as the lookup below. For example, a display
                ' name of " Price " is stored and found as "PRICE".
                If Not mobjDisplayName_DataTypeMAP.Contains(lScreenField.DisplayName.Trim.ToUpper) Then
                    mobjDisplayName_DataTypeMAP.Add(lScreenField.DisplayName.Trim.ToUpper, GetCSharpDataTypeInStringValue(lScreenField.DataType))
                End If
            Next
        End If

        Dim lstrDataType As String = CStr(mobjDisplayName_DataTypeMAP.Item(pstrColumnName.Trim.ToUpper))

        If Not String.IsNullOrWhiteSpace(lstrDataType) Then
            Return lstrDataType
        Else
            Return " string "
        End If
    End Function

    ''' <summary>
    ''' Maps a field data type code to a type name padded with a space on each side. Time-only codes
    ''' map to string, not DateTime, and any code not listed also falls back to string.
    ''' </summary>
    Private Function GetCSharpDataTypeInStringValue(ByVal pintDataType As Int32) As String

        Select Case pintDataType
            Case DataType.DATA_TYPE_DATE, DataType.DATA_TYPE_DATE_TIME, DataType.DATA_TYPE_PURE_DATE_TIME, DataType.DATA_TYPE_PURE_DATE
                Return " DateTime "
            Case DataType.DATA_TYPE_TIME, DataType.DATA_TYPE_PURE_TIME
                Return " string "
            Case DataType.DATA_TYPE_INTEGER
                Return " long "
            Case DataType.DATA_TYPE_DOUBLE
                Return " double "
            Case Else
                Return " string "
        End Select

    End Function

#End Region

End Class
