' Builds a ListView's columns and rows from a delimited server message held in a
' RecordSplitter.RecordHelper, then sizes, colors and sorts them. SetMessage reads the header
' record, FillListViewColumns creates one column per described field, ShowListViewColumns adds the
' data rows and ApplyColorToListView colors rows using rules from a shared ColorController. The
' right-click menu is rebuilt each time it opens and offers copy, CSV or text export, column
' fitting, screen-field persistence through frmScreenFields and check-all options. The font and
' the color switch are Shared, so a change made through ListViewFont reaches every instance
' through the FontSettingsChanged event. Clicking a column header installs a SortClass comparer
' that keeps an optional totals row out of the ordering.
Imports GUI.Constants
Imports System.Windows.Forms
Imports System.Configuration
Imports CommonDialog
Imports DataForStocks
Imports Utilities.UtilitiesHelper
Imports System.Threading
Imports Infrastructure
Imports System.Runtime.InteropServices

''' <summary>
''' Shadows HideSelection, HoverSelection and FullRowSelect with setters that ignore the assigned
''' value, and overrides Font so every instance shows the one shared font.
''' </summary>
Public Class InheritedList
    Inherits ListView

#Region "Events"
    ' When any screen changes fonts through the Options screen, raise a FontSettingsChanged()
    ' event. Any screen that overrides a Font property will then alter itself accordingly.
    Public Shared Event FontSettingsChanged()
#End Region

#Region "Member Variables and Constants"
    Private mstrScreenId As String
    Private mlngUserId As Long
    Private mblnFetchNSaveToZALRORO As Boolean
    Private mobjGetDataForStocks As GetDataForStocks
    Private mobjRecordHelper As RecordSplitter.RecordHelper
    Private mintNumberOfColumns As Int32
    ''' <summary>
    ''' Row count read from field 2 of the header record. DecrementRecordCount lowers it, and
    ''' ApplyColorToListView uses it as its loop bound over Items, so when it exceeds the rows
    ''' actually shown, that loop throws and the remaining coloring stops.
    ''' </summary>
    Private mintNumberOfRecords As Int32
    ''' <summary>
    ''' Holds one entry per column of the last message, in the same order as Columns, because
    ''' FillListViewColumns adds a header for every entry, hidden ones included. AutoAdjustColumns
    ''' and the column-click handler index it by column position.
    ''' </summary>
    Private mobjColumnDetails() As ColumnDetail
    Private mblnAutoAdjustSize As Boolean
    Private mobjMySortClass As New SortClass
    ''' <summary>
    ''' Column of the previous header click. Clicking the same column again selects the alternate
    ''' order and resets this to -1, so a third click sorts in the normal order again.
    ''' </summary>
    Private mintPrevSelectedCol As Integer
    ' Event fired by clients to get properties of columns like length
    Public Event GetColumnProperties(ByRef lobjColHeaderColl As ColumnHeaderCollection)

    ' Gets fired after column widths are resized and ready to construct XML
    Public Event ColumnResizePositionComplete()

    ' Server will fire it so that the control refreshes, with new columns, etc
    Public Event RefreshListView()
    Private mblnAllowTextFileSaveOption As Boolean
    Private mblnDisableRightClick As Boolean
    Private mstrDescription As String = ""
    Private mintIndex As Short = 1
    ''' <summary>
    ''' Both connections are passed unchanged to frmScreenFields when the Save Settings option runs.
    ''' </summary>
    Private mobjSQLLiteScreensCon As System.Data.SqlClient.SqlConnection
    Private mobjSQLLiteUserScreenFieldsCon As System.Data.SqlClient.SqlConnection
    Private mblnSaveSettings As Boolean = True
    Private mblnSelectColumns As Boolean = True
    Private mblnGetColumnsWidth As Boolean
    Private mblnSaveToTextFile As Boolean = True
    'set visibility of save checkbos column
    Private mblnSaveCheckBoxColumn As Boolean
    Private mblnTotalIncluded As Boolean
    ''' <summary>
    ''' -1 means there is no totals row. Any other value is the item index of the totals row, which
    ''' sorting, checking and bolding treat specially.
    ''' </summary>
    Private mintRowIndexOfTotals As Integer = -1
    ''' <summary>
    ''' Column-fit mode read from the AutoAdjust app setting: 1 sizes columns to their headers, 2 to
    ''' their data, and 3 to their data but never narrower than the server length. 0 or any other
    ''' value leaves widths alone.
    ''' </summary>
    Private mintAutoAdjust As Integer = 0
    ''' <summary>
    ''' Shared by every instance, so all lists show the same font.
    ''' </summary>
    Private Shared mobjFont As Drawing.Font
    'check merge of context menu
    Private mblnismerge As Boolean = False

    ' [mobjLockObject] is used as a parameter for the SyncLock statements during creation of new child instances and
    ' disposal of child instances. Semaphore like behaviour is thus achieved.
    Private mobjLockObject As Object

    ''' <summary>
    ''' These flags are set true by the two fit menu handlers and passed to the UtilityEMS
    ''' singleton. Nothing in this class sets them back to false.
    ''' </summary>
    Public ilblnfittocolumn As Boolean = False
    Public ilblnfittoheaderdata As Boolean = False
    Private mobjUtilityEMS As Utilities.UtilitiesHelper.UtilityEMS = Utilities.UtilitiesHelper.UtilityEMS.GetInstance

    ''' <summary>
    ''' Shared switch. When it is false, ApplyColorToListView returns at once for every instance.
    ''' </summary>
    Public Shared USE_COLORS As Boolean = True

#End Region

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.
        Initialize()

        ' Set double buffering as list view flickers otherwise.
        Me.SetStyle(ControlStyles.DoubleBuffer, True)
        ' Opaque tells WinForms not to paint the background before painting the control. Together
        ' with double buffering, this cuts flicker while rows are redrawn.
        Me.SetStyle(ControlStyles.Opaque, True)

        ' These items are made visible here, but the cmPersistInfo Opening handler resets their
        ' visibility from the Show properties each time the menu opens.
        mntSaveToTextFile.Visible = True
        mntCopy.Visible = True
        mntSizeToFit.Visible = True
        mntFitToHeader.Visible = True

        Dim lobjAppSettingsReader As AppSettingsReader = New AppSettingsReader

        Try
            ' A missing or non-integer AutoAdjust setting throws. The error is logged and
            ' mintAutoAdjust stays 0, so AutoAdjustColumns then does nothing.
            mintAutoAdjust = CInt(lobjAppSettingsReader.GetValue("AutoAdjust", GetType(Integer)))
        Catch ex As Exception
            Logger.WriteLog("Error while fetching AutoAdjust from config file. ")
        End Try


    End Sub

    ''' <summary>
    ''' Reads the user id from the GetDataForStocks singleton and subscribes to the shared font
    ''' event. The handler is removed before it is added, so the instance is never subscribed twice,
    ''' even if Initialize runs again.
    ''' </summary>
    Private Sub Initialize()
        ' Get UserId from the DataForStocks class by calling static(Shared) method GetInstance  
        mobjGetDataForStocks = GetDataForStocks.GetInstance
        mlngUserId = mobjGetDataForStocks.UserId

        ' Per-instance lock used by both public SetMessage overloads, so two threads loading data
        ' into the same list run one after the other.
        mobjLockObject = New Object

        RemoveHandler InheritedList.FontSettingsChanged, AddressOf HandleFontSettingsChanged
        AddHandler InheritedList.FontSettingsChanged, AddressOf HandleFontSettingsChanged

    End Sub

    ''' <summary>
    ''' The list itself, for callers that reach its items through ListView.
    ''' </summary>
    Public ReadOnly Property ListView() As System.Windows.Forms.ListView
        Get
            Return Me
        End Get
    End Property

    Private mblnStopFlicker As Boolean = False
    ''' <summary>
    ''' While this is true, WndProc paints the background itself and skips the default erase,
    ''' leaving the frozen rows untouched.
    ''' </summary>
    Public Property stopFlicker() As Boolean
        Get
            Return mblnStopFlicker
        End Get
        Set(ByVal value As Boolean)
            mblnStopFlicker = value
        End Set
    End Property


    Private mobjItemToFreeze As ListViewItem = Nothing
    ''' <summary>
    ''' WndProc leaves the area of this row and of LastItemToFreeze unpainted during a background
    ''' erase while stopFlicker is set, so those rows do not flash on redraw.
    ''' </summary>
    Public WriteOnly Property ItemToFreeze() As ListViewItem
        Set(ByVal pobjItem As ListViewItem)
            mobjItemToFreeze = pobjItem
        End Set
    End Property
    Private mobjLastItem As ListViewItem = Nothing
    Public WriteOnly Property LastItemToFreeze() As ListViewItem
        Set(ByVal pobjItem As ListViewItem)
            mobjLastItem = pobjItem
        End Set
    End Property

    Private WM_ERASEBKGND As Integer = &H14

    ''' <summary>
    ''' When stopFlicker is set, WM_ERASEBKGND is handled here and not passed on. The device context
    ''' in WParam is filled with the back color, or with the Control color when the list is
    ''' disabled, except over the bounds of the two frozen items, each inset by 2 pixels on the
    ''' left. Every other message, and every message when stopFlicker is false, goes to the base
    ''' ListView.
    ''' </summary>
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        If mblnStopFlicker Then
            If m.Msg = WM_ERASEBKGND Then
                '// Make it look better
                Try
                    Dim lobjBackColor As Color = CType(IIf(Me.Enabled, Me.BackColor, Drawing.Color.FromKnownColor(KnownColor.Control)), Color)
                    '// Get the dc
                    Dim g As Graphics = Graphics.FromHdc(m.WParam)
                    If Not (mobjItemToFreeze Is Nothing) Then
                        ' ExcludeClip removes the frozen row from the region filled below, so its
                        ' pixels keep what was drawn before.
                        g.ExcludeClip(New Drawing.Rectangle(mobjItemToFreeze.Bounds.Left + 2, mobjItemToFreeze.Bounds.Top, mobjItemToFreeze.Bounds.Width - 2, mobjItemToFreeze.Bounds.Height))
                    End If
                    If Not (mobjLastItem Is Nothing) Then
                        g.ExcludeClip(New Drawing.Rectangle(mobjLastItem.Bounds.Left + 2, mobjLastItem.Bounds.Top, mobjLastItem.Bounds.Width - 2, mobjLastItem.Bounds.Height))
                    End If
                    Dim brushBack As New SolidBrush(lobjBackColor)
                    '// Fill the dc
                    Dim lobjClip As Drawing.Region = g.Clip
                    g.FillRegion(brushBack, lobjClip)
                    lobjClip.Dispose()
                    '// Release the dc
                    g.Dispose()
                    brushBack.Dispose()

                Catch ex As Exception

                End Try
            Else
                MyBase.WndProc(m)

            End If
        Else
            MyBase.WndProc(m)
        End If
    End Sub

    ' Detect any changes to the Font property.
    ' If the child form alters the Font property for itself or any of its children, then
    ' route that change to all the child controls via the static mobjFont.
    Private Sub HandleFontSettingsChanged()
        ' Runs on every subscribed instance when ListViewFont changes. It writes the shared font
        ' straight to the base property, bypassing the Font override.
        MyBase.Font = mobjFont
    End Sub

    ''' <summary>
    ''' Setting a non-null font stores it for all instances and raises FontSettingsChanged so each
    ''' list adopts it. Assigning Nothing is ignored and raises no event.
    ''' </summary>
    Public Shared Property ListViewFont() As Drawing.Font
        Get
            Return mobjFont
        End Get

        Set(ByVal value As Drawing.Font)
            If value IsNot Nothing Then
                mobjFont = value
                RaiseEvent FontSettingsChanged()
            End If
        End Set
    End Property

    ''' <summary>
    ''' The setter does not use the assigned value. It applies the shared font, first creating an
    ''' 11-pixel regular default when none has been set, so no single list can be given a font of
    ''' its own.
    ''' </summary>
    Public Overrides Property Font() As Drawing.Font
        Get
            Return MyBase.Font
        End Get

        Set(ByVal value As Drawing.Font)
            If mobjFont Is Nothing Then mobjFont = New System.Drawing.Font("Tahoma", 11, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
            MyBase.Font = mobjFont
        End Set
    End Property

    ''' <summary>
    ''' The setter ignores its argument and always stores false, so selected rows stay highlighted
    ''' after the list loses focus.
    ''' </summary>
    Public Overloads Property HideSelection() As Boolean
        Get
            Return MyBase.HideSelection
        End Get
        Set(ByVal Value As Boolean)
            MyBase.HideSelection = False
        End Set
    End Property

    'set visibility of save checkbos column
    Public Property SaveCheckBoxColumn() As Boolean
        Get
            Return mblnSaveCheckBoxColumn
        End Get
        Set(ByVal value As Boolean)
            mblnSaveCheckBoxColumn = value
        End Set
    End Property

    ''' <summary>
    ''' Always stores false whatever is assigned, so hovering over a row never selects it.
    ''' </summary>
    Public Overloads Property HoverSelection() As Boolean
        Get
            Return MyBase.HoverSelection
        End Get
        Set(ByVal Value As Boolean)
            MyBase.HoverSelection = False
        End Set
    End Property

    ''' <summary>
    ''' Always stores true whatever is assigned, so a click always selects the whole row.
    ''' </summary>
    Public Overloads Property FullRowSelect() As Boolean
        Get
            Return MyBase.FullRowSelect
        End Get
        Set(ByVal Value As Boolean)
            MyBase.FullRowSelect = True
        End Set
    End Property


    ' A very cheap option for checking if the children have any complete fields
    Public Sub DecrementRecordCount()
        ' Only lowers the stored count. No row is removed; the change affects only the loop bound
        ' used by ApplyColorToListView.
        mintNumberOfRecords -= 1
    End Sub

    ''' <summary>
    ''' Handed to frmScreenFields by the Save Settings and Select Columns handlers.
    ''' </summary>
    Public Property ScreenId() As String
        Get
            Return mstrScreenId
        End Get
        Set(ByVal value As String)
            'changed so that the parent text is sent back in save screen flds
            mstrScreenId = value
        End Set
    End Property

    ''' <summary>
    ''' Passed unchanged to frmScreenFields by both screen-field handlers.
    ''' </summary>
    Public Property FetchNSaveToZALRORO() As Boolean
        Get
            Return mblnFetchNSaveToZALRORO
        End Get
        Set(ByVal value As Boolean)
            mblnFetchNSaveToZALRORO = value
        End Set
    End Property

    ''' <summary>
    ''' When true, SetMessage resizes the whole control to fit its rows and columns through
    ''' SizeToFitGrid.
    ''' </summary>
    Public Property AutoAdjustSize() As Boolean
        'Gets- Sets whether the control resizes itself to fit the data |c | column length -1
        Get
            Return mblnAutoAdjustSize
        End Get
        Set(ByVal value As Boolean)
            mblnAutoAdjustSize = value
        End Set
    End Property

    ''' <summary>
    ''' Also shows or hides the menu item directly, but the menu's Opening handler later sets that
    ''' item's visibility from ShowSaveToTextFile.
    ''' </summary>
    Public Property AllowTextFileSaveOption() As Boolean
        'Gets-Sets whether textfile option needs to be added in the control
        Get
            Return mblnAllowTextFileSaveOption
        End Get
        Set(ByVal value As Boolean)
            mblnAllowTextFileSaveOption = value
            mntSaveToTextFile.Visible = value
        End Set
    End Property

    ''' <summary>
    ''' When true, the Opening handler hides the settings, export and check-selection items and then
    ''' stops, without rebuilding the menu.
    ''' </summary>
    Public Property DisableRightClick() As Boolean
        ' Gets- Sets whether control can handle right click/menu
        Get
            Return mblnDisableRightClick
        End Get
        Set(ByVal value As Boolean)
            mblnDisableRightClick = value
        End Set
    End Property



    Public Property Title() As String
        Get
            Return mstrDescription
        End Get
        Set(ByVal value As String)
            mstrDescription = value
        End Set
    End Property


    Public Property ControlIndex() As Short
        Get
            Return mintIndex
        End Get
        Set(ByVal value As Short)
            mintIndex = value
        End Set
    End Property

    Public Property ShowSaveSettings() As Boolean
        'Gets- Sets whether Save Screen Fields option needs to be enabled on rt click 
        Get
            Return mblnSaveSettings
        End Get
        Set(ByVal value As Boolean)
            mblnSaveSettings = value
        End Set
    End Property

    Public Property ShowSelectColumns() As Boolean
        'Gets- Sets whether Select Screen Fields option needs to be enabled on rt click 
        Get
            Return mblnSelectColumns
        End Get
        Set(ByVal value As Boolean)
            mblnSelectColumns = value
        End Set
    End Property

    ''' <summary>
    ''' The column-width option stays hidden unless this is set. It defaults to false, while the
    ''' other Show options default to true.
    ''' </summary>
    Public Property ShowGetColumnsWidth() As Boolean
        'Gets- Sets whether Get Column Width option needs to be enabled on rt click 
        Get
            Return mblnGetColumnsWidth
        End Get
        Set(ByVal value As Boolean)
            mblnGetColumnsWidth = value
        End Set
    End Property

    Public Property ShowSaveToTextFile() As Boolean
        'Gets- Sets whether Save To TextFile option needs to be enabled on rt click 
        Get
            Return mblnSaveToTextFile
        End Get
        Set(ByVal value As Boolean)
            mblnSaveToTextFile = value
        End Set
    End Property

    ''' <summary>
    ''' SetMessage sets this from the header record. When it is true, sorting, checking and coloring
    ''' treat the row at RowIndexOfTotals specially.
    ''' </summary>
    Public Property TotalIncluded() As Boolean
        Get
            Return mblnTotalIncluded
        End Get
        Set(ByVal value As Boolean)
            mblnTotalIncluded = value
        End Set
    End Property

    Public Property RowIndexOfTotals() As Integer
        Get
            Return mintRowIndexOfTotals
        End Get
        Set(ByVal value As Integer)
            mintRowIndexOfTotals = value
        End Set
    End Property

#Region "XML String processing Functions"


    ''' <summary>
    ''' Parses the raw message into a new RecordHelper and rebuilds the list while holding the
    ''' instance lock.
    ''' </summary>
    Public Sub SetMessage(ByVal pData As String)
        SyncLock mobjLockObject
            mobjRecordHelper = New RecordSplitter.RecordHelper(pData)
            SetMessage()
        End SyncLock
    End Sub

    ''' <summary>
    ''' Rebuilds the list from a RecordHelper the caller has already parsed. That helper is kept for
    ''' later header queries such as GetHeaderString.
    ''' </summary>
    Public Sub SetMessage(ByVal pData As RecordSplitter.RecordHelper)
        SyncLock mobjLockObject
            mobjRecordHelper = pData
            SetMessage()
        End SyncLock
    End Sub

    ''' <summary>
    ''' Record 0 is a header. Field 0 must be zero or negative for anything to happen; field 2 is
    ''' the data row count, field 3 the column count, and the optional field 4 the index of the
    ''' totals row. A positive field 0 leaves the list unchanged. Any conversion error is logged and
    ''' can leave the list partly rebuilt.
    ''' </summary>
    Private Sub SetMessage()
        'Top Level Function for setting Screen fields Message, Number of columns and records for other
        'functions in grid
        Try
            If Convert.ToInt16(mobjRecordHelper.getField(0, 0)) <= 0 Then

                'Now get the number of records and colums
                mintNumberOfRecords = Convert.ToInt32(mobjRecordHelper.getField(0, 2))
                'Value 3 gives the number of columns
                mintNumberOfColumns = Convert.ToInt16(mobjRecordHelper.getField(0, 3))

                ' Only a header with a fifth field can name a totals row. A blank field is
                ' rewritten as -1 so the conversion below succeeds and means there are no totals.
                If mobjRecordHelper.getRecord(0).Length > 4 Then
                    ' No row means no totals
                    If mobjRecordHelper.getField(0, 4).Trim() = "" Then mobjRecordHelper.setField(0, 4, "-1")

                    mintRowIndexOfTotals = Convert.ToInt32(mobjRecordHelper.getField(0, 4))

                    Dim lintTempVar As Integer
                    ' For these two named lists, TotalIncluded is not switched on here and keeps
                    ' its earlier value. Every other list turns it on whenever a totals field
                    ' exists.
                    If Me.Name = "ctlInheritedList_NetPosition" OrElse Me.Name = "ctlInheritedList_TradeWise" Then
                        'NetPosition will save total in datbase based on the fields from Client ..
                        lintTempVar = 0
                    Else
                        lintTempVar = 1
                    End If

                    If lintTempVar = 1 Then
                        mblnTotalIncluded = True
                    End If

                    ' A negative index, including the -1 written for a blank field, turns totals
                    ' off for every list.
                    If mintRowIndexOfTotals < 0 Then
                        mintRowIndexOfTotals = -1
                        mblnTotalIncluded = False
                    End If
                Else
                    mblnTotalIncluded = False
                    mintRowIndexOfTotals = -1
                End If
                ' Updates are batched. Columns must be rebuilt before rows are added, and
                ' SizeToFitGrid must come after the rows because it measures the first item.
                Me.SuspendLayout()
                BeginUpdate()
                Items.Clear()
                FillListViewColumns()
                ShowListViewColumns()

                If mblnAutoAdjustSize Then SizeToFitGrid()
                AutoAdjustColumns()
                EndUpdate()
                Me.ResumeLayout(True)
            End If

        Catch ex As Exception
            Logger.WriteLog("Error in SetMessage Function " & ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' ReDim sizes the array to the header's column count, and Me.Clear removes all existing
    ''' columns and items. Record 1 gives each column's name, record 2 its type, record 3 its width
    ''' and record 4 its position; the position becomes the MyColumnHeader ColumnId that color rules
    ''' can match.
    ''' </summary>
    Private Sub FillListViewColumns()

        'To Initialise and Populate ObjListView Columns
        ReDim mobjColumnDetails(mintNumberOfColumns - 1)
        Me.Clear()

        For i As Int32 = 0 To mintNumberOfColumns - 1
            mobjColumnDetails(i) = New ColumnDetail()
            mobjColumnDetails(i).Name = mobjRecordHelper.getField(1, i)
            mobjColumnDetails(i).SetType(mobjRecordHelper.getField(2, i))
            mobjColumnDetails(i).Length = Convert.ToInt16(mobjRecordHelper.getField(3, i))
            mobjColumnDetails(i).Position = Convert.ToInt16(mobjRecordHelper.getField(4, i))
            'Case when the column is set as hidden from the server
            If mobjColumnDetails(i).Visible = "H" Then mobjColumnDetails(i).Length = 0
            'Add column in the ListView

            If mobjColumnDetails(i).Visible <> "H" Then
                ' Visible columns are left-aligned when Alignment is L and right-aligned
                ' otherwise. Their width comes from the length field, so a length of 0 also hides
                ' a column.
                If mobjColumnDetails(i).Alignment = "L" Then
                    Dim objMyColumnHeader As New MyColumnHeader(mobjColumnDetails(i).Name, mobjColumnDetails(i).Position)
                    objMyColumnHeader.Width = CInt(Convert.ToInt16(mobjColumnDetails(i).Length))
                    objMyColumnHeader.TextAlign = HorizontalAlignment.Left
                    Me.Columns.Add(objMyColumnHeader)
                Else
                    Dim objMyColumnHeader As New MyColumnHeader(mobjColumnDetails(i).Name, mobjColumnDetails(i).Position)
                    objMyColumnHeader.Width = CInt(Convert.ToInt16(mobjColumnDetails(i).Length))
                    objMyColumnHeader.TextAlign = HorizontalAlignment.Right
                    Me.Columns.Add(objMyColumnHeader)
                End If
            Else
                ' Hidden columns are still added, with zero width, so column indexes keep matching
                ' mobjColumnDetails and the record fields. Other methods treat a width of 0 as not
                ' shown.
                Dim objMyColumnHeader As New MyColumnHeader(mobjColumnDetails(i).Name, mobjColumnDetails(i).Position)
                objMyColumnHeader.Width = 0
                objMyColumnHeader.TextAlign = HorizontalAlignment.Right
                Me.Columns.Add(objMyColumnHeader)
            End If
        Next

    End Sub

    ''' <summary>
    ''' Splits the row on the pipe character and adds it only when it has no more cells than there
    ''' are columns. For example, a|b|c is added to a three-column list, while a|b|c|d is skipped
    ''' without any message.
    ''' </summary>
    Public Sub AddRow(ByVal pstrRowString As String)
        Try
            Dim lstrColumnInfo() As String = pstrRowString.Split("|"c)
            If lstrColumnInfo.Length <= Me.Columns.Count Then
                Me.Items.Add(New ListViewItem(lstrColumnInfo))
            End If
        Catch ex As Exception
            Logger.WriteLog("Error in AddRow : " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Appends the data rows of another RecordHelper without clearing the list or its columns. It
    ''' uses the column count from the last SetMessage.
    ''' </summary>
    Public Sub AddListViewRows(ByVal pobjRecordHelper As RecordSplitter.RecordHelper)
        Me.SuspendLayout()
        BeginUpdate()
        ShowListViewColumns(pobjRecordHelper)
        EndUpdate()
        Me.ResumeLayout()
    End Sub

    ''' <summary>
    ''' Uses the given helper, or the current one when none is passed. Field 2 of record 0 gives the
    ''' number of data rows, taken as the last records of the helper: with 10 records and a count of
    ''' 4, records 6 to 9 are added. Nothing is added when the count is blank, not positive or
    ''' larger than the record count.
    ''' </summary>
    Private Sub ShowListViewColumns(Optional ByVal pobjRecordHelper As RecordSplitter.RecordHelper = Nothing)
        Dim lintRowCtr, lintColCtr As Int32
        Dim lobjRecordHelper As RecordSplitter.RecordHelper
        If pobjRecordHelper Is Nothing Then lobjRecordHelper = mobjRecordHelper Else lobjRecordHelper = pobjRecordHelper
        ' Clearing the sorter keeps new rows in arrival order, because a ListView with a sorter
        ' places each added item by that sorter.
        Me.ListViewItemSorter = Nothing
        Try
            If (Not lobjRecordHelper Is Nothing) AndAlso lobjRecordHelper.numberOfRecords > 0 Then
                If lobjRecordHelper.getRecord(0).Length > 2 AndAlso lobjRecordHelper.getField(0, 2).Trim.Length > 0 AndAlso CDbl(lobjRecordHelper.getField(0, 2).Trim) > 0 Then
                    If lobjRecordHelper.numberOfRecords >= CDbl(lobjRecordHelper.getField(0, 2)) Then
                        For lintRowCtr = Convert.ToInt32(lobjRecordHelper.numberOfRecords - CDbl(lobjRecordHelper.getField(0, 2))) To lobjRecordHelper.numberOfRecords - 1
                            If lobjRecordHelper.getRecord(lintRowCtr).Length > 0 Then
                                Me.Items.Add(lobjRecordHelper.getField(lintRowCtr, 0).TrimEnd())
                            End If
                            ' Cells after the first are filled only when the list has at least as
                            ' many columns as the header declared. Otherwise each row keeps just
                            ' its first cell.
                            If mintNumberOfColumns <= Me.Columns.Count Then
                                For lintColCtr = 1 To mintNumberOfColumns - 1
                                    If Not lobjRecordHelper.getField(lintRowCtr, lintColCtr) Is Nothing AndAlso lobjRecordHelper.getField(lintRowCtr, lintColCtr).Trim.Length > 0 Then
                                        Me.Items(Me.Items.Count - 1).SubItems.Add(lobjRecordHelper.getField(lintRowCtr, lintColCtr).TrimEnd())
                                    Else
                                        Me.Items(Me.Items.Count - 1).SubItems.Add("")
                                    End If
                                    ' In the totals row, each non-blank cell is made bold.
                                    ' UseItemStyleForSubItems has to be turned off first, or
                                    ' per-cell fonts are ignored.
                                    If mblnTotalIncluded AndAlso (Me.Items.Count - 1) = mintRowIndexOfTotals AndAlso Me.Items(Me.Items.Count - 1).SubItems(lintColCtr).Text <> "" Then
                                        Me.Items(Me.Items.Count - 1).UseItemStyleForSubItems = False
                                        Me.Items(Me.Items.Count - 1).SubItems(lintColCtr).Font = New Drawing.Font(Me.Items(Me.Items.Count - 1).SubItems(lintColCtr).Font, Drawing.FontStyle.Bold)

                                    End If
                                Next
                            End If
                        Next
                    End If
                End If

            End If
        Catch ex As Exception
            Logger.WriteLog("Error in ShowListViewColumns : " & ex.Message)
            Logger.WriteLog("Error in ShowListViewColumns : " & ex.StackTrace)
        End Try

        ' Coloring runs after every load, even a load whose error was caught and logged above.
        ApplyColorToListView()
    End Sub

    ''' <summary>
    ''' Splits the raw message on ~ and returns segment 1 split on the pipe character, which gives
    ''' the column names. It logs and returns Nothing when there is no current helper or fewer than
    ''' two segments.
    ''' </summary>
    Public Function GetColumnHeaders() As String()
        Dim lstrData As String
        Dim lstrtempData() As String
        Dim lstrColHeaders() As String
        If Not mobjRecordHelper Is Nothing Then
            lstrData = mobjRecordHelper.GetActualData

            lstrtempData = lstrData.Split("~"c)
            If Not lstrtempData Is Nothing AndAlso lstrtempData.Length > 1 Then

                lstrColHeaders = lstrtempData(1).Split("|"c)
                Return lstrColHeaders
            Else
                Logger.WriteLog("Error in GetColumnHeaders; most probably the data returned is improper")
                Return Nothing

            End If
        Else
            Logger.WriteLog("Error in GetColumnHeaders; LastRecordHelper is nothing ")
            Return Nothing
        End If

    End Function

    ''' <summary>
    ''' Rejoins segments 1 to 4 of the raw text, split on ~, with ~ between them. A message with
    ''' fewer than five segments throws an index error here, because this method catches nothing.
    ''' </summary>
    Public Function GetHeaderString() As String

        'Function to return the Header of listView in a String
        Dim lstrData As String
        Dim lstrtempData() As String
        Dim lobjSBHeader As New System.Text.StringBuilder
        If Not mobjRecordHelper Is Nothing Then
            lstrData = mobjRecordHelper.GetActualData
            lstrtempData = lstrData.Split("~"c)
            lobjSBHeader.Append(lstrtempData(1))
            lobjSBHeader.Append("~")
            lobjSBHeader.Append(lstrtempData(2))
            lobjSBHeader.Append("~")
            lobjSBHeader.Append(lstrtempData(3))
            lobjSBHeader.Append("~")
            lobjSBHeader.Append(lstrtempData(4))

            Return lobjSBHeader.ToString()
        Else
            Return Nothing
        End If
    End Function

#End Region

    ''' <summary>
    ''' Total width in pixels; zero-width hidden columns add nothing.
    ''' </summary>
    Private Function SumColumnWidths() As Int32
        Dim lintSumOfColums As Int32 = 0
        For lintCtr As Int32 = 0 To Me.Columns.Count - 1
            lintSumOfColums = lintSumOfColums + Me.Columns(lintCtr).Width
        Next
        Return lintSumOfColums
    End Function

    ''' <summary>
    ''' Resizes the control while keeping its position. Width is the column total plus 20 pixels;
    ''' height is one row per item, plus one row for the header, plus 10. With three rows 17 pixels
    ''' high, that gives 3*17+17+10 = 78. An empty list is left as it is.
    ''' </summary>
    Public Sub SizeToFitGrid()
        Try
            'This function changes SizeMode,Location and Size of Listview
            'such that grid can be displayed completely.
            If Me.Items.Count > 0 Then
                Dim lgrdRectangle As Rectangle = Me.Items(0).GetBounds(ItemBoundsPortion.Entire)
                lgrdRectangle.Width = SumColumnWidths() + 20 ' Increased margin to fit columns updated with total.
                lgrdRectangle.Height = Me.Items.Count * lgrdRectangle.Height + lgrdRectangle.Height + 10
                Me.SetBounds(Bounds.X, Bounds.Y, lgrdRectangle.Width, lgrdRectangle.Height)
            Else
            End If
        Catch ex As Exception
            Logger.WriteLog("Error in SizeToFitGrid : " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' A width of -1 makes WinForms size a column to its longest item, and -2 to its header text.
    ''' Column 0 is never changed here. In mode 3, a column whose content is narrower than its
    ''' server length is widened back to that length, and zero-length columns are forced to 0 so
    ''' autosizing cannot reveal them.
    ''' </summary>
    Private Sub AutoAdjustColumns()
        'AutoAdjustSel -
        ' 1 - Auto Adjust to columns headers only
        ' 2 - Auto Adjust to column data only
        ' 3 - Auto Adjust to column data , with a minimum of column length

        Dim lintCtr As Integer
        If mintAutoAdjust <> 0 Then
            If (mintAutoAdjust = 3) Then ' auto adjust to column data with a minimum width of column length 
                For lintCtrForColLen As Integer = 1 To Me.Columns.Count - 1
                    Me.Columns(lintCtrForColLen).Width = -1
                Next
                For lintCtr = 1 To Me.Columns.Count - 1
                    If Not (mobjColumnDetails(lintCtr).Length = 0) Then
                        If (Me.Columns(lintCtr).Width < mobjColumnDetails(lintCtr).Length) Then
                            Me.Columns(lintCtr).Width = mobjColumnDetails(lintCtr).Length
                        End If
                    Else
                        Me.Columns(lintCtr).Width = 0
                    End If
                Next
            ElseIf (mintAutoAdjust = 1) Then 'auto adjust to column header only

                For lintCtr = 1 To Me.Columns.Count - 1
                    Me.Columns(lintCtr).Width = -2
                Next

            ElseIf (mintAutoAdjust = 2) Then 'auto adjust to column data only

                For lintCtr = 1 To Me.Columns.Count - 1
                    Me.Columns(lintCtr).Width = -1
                Next

            End If
        End If

    End Sub

    Private Sub InheritedList_BindingContextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.BindingContextChanged

    End Sub

#Region "Right Click Context Menu Options variables and Functions"

    'Private events to Implement Right Click Functionalities
    Private Sub InheritedList_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles Me.ColumnClick
        ' A new comparer is built on each click, and assigning it to ListViewItemSorter sorts the
        ' list at once. The list named ctlInheritedList_NetPosition never protects a totals row.
        ' The column's data type picks the comparison: N is numeric, D is dates, and A or anything
        ' else is text.
        Try
            mobjMySortClass = New SortClass()
            mobjMySortClass.column = e.Column
            If Me.Name = "ctlInheritedList_NetPosition" Then
                mobjMySortClass.TotalIncluded = False
            Else
                mobjMySortClass.TotalIncluded = mblnTotalIncluded
            End If
            mobjMySortClass.RowIndexOfTotals = mintRowIndexOfTotals

            If mintPrevSelectedCol = e.Column Then
                mobjMySortClass.AltSort = True
                mintPrevSelectedCol = -1
            Else
                mintPrevSelectedCol = e.Column
            End If

            ' Decide which data type to select based on data column
            If Not mobjColumnDetails Is Nothing Then
                Dim lstrDataType As String
                lstrDataType = mobjColumnDetails(e.Column).DataType
                If lstrDataType = "N" Then
                    mobjMySortClass.Numeric = True
                ElseIf lstrDataType = "A" Then
                ElseIf lstrDataType = "D" Then
                    mobjMySortClass.Dates = True
                End If
            End If
            Me.ListViewItemSorter = mobjMySortClass
        Catch ex As Exception
            Logger.WriteLog("Error in ColumnClick : " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' The totals row can never be checked. When checkboxes are on and MultiSelect is off, checking
    ''' one row unchecks every other row, so at most one stays checked.
    ''' </summary>
    Private Sub InheritedList_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles Me.ItemCheck
        Dim lobjListViewItem As ListViewItem
        If mblnTotalIncluded Then
            If e.Index = mintRowIndexOfTotals Then
                e.NewValue = CheckState.Unchecked
            End If
        End If

        ' The condition holds when CheckBoxes is on and MultiSelect is off.
        If Not (Me.MultiSelect OrElse Not Me.CheckBoxes) Then
            If Me.Items.Count > 0 Then
                For Each lobjListViewItem In Me.Items
                    If Not e.Index = lobjListViewItem.Index Then
                        lobjListViewItem.Checked = False
                    End If
                Next
            End If
        End If

    End Sub


    ''' <summary>
    ''' A host may handle GetColumnProperties and hand back a column collection through the ByRef
    ''' argument. If it does, that collection is persisted and field 1 of the reply's first record
    ''' is shown. Otherwise this list's own columns are persisted and the reply is shown as it
    ''' stands. The frmScreenFields form itself is never displayed.
    ''' </summary>
    Private Sub mntSaveSettings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mntSaveSettings.Click
        Dim lfrmScreenFields As New frmScreenFields
        Dim lstrMessage As String
        Dim lobjColHeaderColl As ColumnHeaderCollection = Nothing

        lfrmScreenFields.Visible = False
        lfrmScreenFields.ScreenId = mstrScreenId

        lfrmScreenFields.DataForStocks = mobjGetDataForStocks
        lfrmScreenFields.SetLocalDatabaseConnections(mobjSQLLiteScreensCon, mobjSQLLiteUserScreenFieldsCon)
        lfrmScreenFields.FetchNSaveToZALRORO = mblnFetchNSaveToZALRORO

        ' Dont show
        lfrmScreenFields.Visible = False

        ' The user id is passed only when no data object exists or the id is positive. Otherwise
        ' the form keeps its own value.
        If mobjGetDataForStocks Is Nothing Or mlngUserId > 0 Then lfrmScreenFields.UserId = mlngUserId
        RaiseEvent GetColumnProperties(lobjColHeaderColl)

        If Not lobjColHeaderColl Is Nothing Then
            lstrMessage = lfrmScreenFields.PersistInformation(lobjColHeaderColl)
            Dim lobjRecordHelper As RecordSplitter.RecordHelper
            lobjRecordHelper = New RecordSplitter.RecordHelper(lstrMessage)
            MyMessage.Show(lobjRecordHelper.getField(0, 1), "", MY_TITLE, CustomDialogIcons.Information)

        Else
            lstrMessage = lfrmScreenFields.PersistInformation(Me.Columns)
            MyMessage.Show(lstrMessage, "", MY_TITLE, CustomDialogIcons.Information)
        End If

        lfrmScreenFields = Nothing

        If Not lstrMessage = "" Or lstrMessage = "NULL" Then RaiseEvent ColumnResizePositionComplete()
    End Sub

    Private Sub mntSelectColumns_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mntSelectColumns.Click
        Dim lfrmScreenFields As New frmScreenFields
        lfrmScreenFields.ScreenId = mstrScreenId
        lfrmScreenFields.DataForStocks = mobjGetDataForStocks
        If mobjGetDataForStocks Is Nothing Or mlngUserId > 0 Then lfrmScreenFields.UserId = mlngUserId
        lfrmScreenFields.FetchNSaveToZALRORO = mblnFetchNSaveToZALRORO

        ' The parent is hidden while the modal dialog runs and shown again afterwards.
        ' ColumnResizePositionComplete is raised whether or not anything changed.
        Me.Parent.Visible = False ' replace controls with objects in respective screens
        ' Only these two screen ids hand the live Columns collection to the dialog.
        If Me.mstrScreenId = 86 OrElse Me.mstrScreenId = 9000 Then
            lfrmScreenFields.ColumnsForNetPosition = Me.Columns
        End If
        lfrmScreenFields.ShowDialog(Me)
        Me.Parent.Visible = True
        RaiseEvent ColumnResizePositionComplete()
    End Sub

    ''' <summary>
    ''' Checks every row. When TotalIncluded is on, ItemCheck still keeps the totals row unchecked.
    ''' </summary>
    Private Sub mntSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mntSelectAll.Click
        Dim lobjListViewItem As ListViewItem
        If Me.Items.Count > 0 Then
            For Each lobjListViewItem In Me.Items
                lobjListViewItem.Checked = True
            Next
        End If
    End Sub

    Private Sub mntDeSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mntDeSelectAll.Click
        Dim lobjListViewItem As ListViewItem
        If Me.Items.Count > 0 Then
            For Each lobjListViewItem In Me.Items
                lobjListViewItem.Checked = False
            Next
        End If
    End Sub

    'Code to show/hide options based on Contxt Menu style

    Private Sub cmPersistInfo_Popup(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmPersistInfo.Opening
        ' Once the form's menu has been merged, the layout built below is kept and this handler
        ' does nothing more.
        If mblnismerge = True Then Exit Sub

        Dim blnDisableOptions As Boolean

        ' Everything is first shown or hidden by DisableRightClick. When right-click is disabled,
        ' the toggle item and its separator are hidden as well, and the handler stops.
        blnDisableOptions = mblnDisableRightClick

        mntSaveSettings.Visible = Not blnDisableOptions
        mntSelectColumns.Visible = Not blnDisableOptions
        mntGetColumnsWidth.Visible = Not blnDisableOptions
        mntSaveSettings.Visible = Not blnDisableOptions
        mntSaveToTextFile.Visible = Not blnDisableOptions
        mntMenuItemSeperator1.Visible = Not blnDisableOptions
        mntSelectAll.Visible = Not blnDisableOptions
        mntDeSelectAll.Visible = Not blnDisableOptions

        mntMenuItemSeperator2.Visible = False

        mntToggleCheckBox.Visible = False
        If blnDisableOptions Then Exit Sub

        'CheckList view to enable options for SaveScreenField & ShowColumns 
        If Me.Columns.Count > 0 Then
            ' Saving or choosing screen fields needs at least one column, so both options are
            ' disabled on an empty list.
            mntSaveSettings.Enabled = True
            mntSelectColumns.Enabled = True
        Else
            mntSaveSettings.Enabled = False
            mntSelectColumns.Enabled = False
        End If

        ' Visibility now follows the Show properties, while Copy and the two fit options are
        ' always shown.
        mntSaveSettings.Visible = mblnSaveSettings
        mntSelectColumns.Visible = mblnSelectColumns
        mntGetColumnsWidth.Visible = mblnGetColumnsWidth
        mntSaveSettings.Visible = mblnSaveSettings
        mntSaveToTextFile.Visible = mblnSaveToTextFile
        mntCopy.Visible = True
        mntSizeToFit.Visible = True
        mntFitToHeader.Visible = True

        ' The check-all options appear only when checkboxes are on, MultiSelect is on and there is
        ' at least one row.
        Dim lblnShowCheckSelectOps As Boolean = False
        If Not Me.CheckBoxes Then
            lblnShowCheckSelectOps = False
        ElseIf Me.CheckBoxes AndAlso Me.MultiSelect AndAlso Me.Items.Count > 0 Then
            lblnShowCheckSelectOps = True
        End If
        mntMenuItemSeperator1.Visible = lblnShowCheckSelectOps
        mntSelectAll.Visible = lblnShowCheckSelectOps
        mntDeSelectAll.Visible = lblnShowCheckSelectOps

        ' Items are cleared and added again on every opening, so the menu always has the same
        ' fixed order.
        Me.cmPersistInfo.Items.Clear()
        Me.cmPersistInfo.Items.AddRange(New System.Windows.Forms.ToolStripMenuItem() {Me.mntCopy, Me.mntSaveSettings, Me.mntSelectColumns, Me.mntGetColumnsWidth, Me.mntSaveToTextFile, Me.mntSizeToFit, Me.mntFitToHeader})
        Me.cmPersistInfo.Items.Add(mntMenuItemSeperator1)
        Me.cmPersistInfo.Items.AddRange(New System.Windows.Forms.ToolStripMenuItem() {Me.mntSelectAll, Me.mntDeSelectAll})
        Me.cmPersistInfo.Items.Add(mntMenuItemSeperator2)
        Me.cmPersistInfo.Items.AddRange(New System.Windows.Forms.ToolStripMenuItem() {Me.mntToggleCheckBox})


        If Me.CheckBoxes Then
            Me.mntToggleCheckBox.Text = "Hide CheckBoxes"
        Else
            Me.mntToggleCheckBox.Text = "Show CheckBoxes"
        End If

        'CheckContext menu strip to add 
        If Me.FindForm() IsNot Nothing Then
            ' The form's menu is merged in only when this list already has a ContextMenuStrip and
            ' the form's strip has items. ToolStripManager.Merge needs AllowMerge set on the
            ' target strip.
            If Me.ContextMenuStrip IsNot Nothing Then

                If Me.FindForm().ContextMenuStrip IsNot Nothing AndAlso Me.FindForm().ContextMenuStrip.Items.Count > 0 Then
                    Dim menuItemSeperator3 As ToolStripSeparator = New ToolStripSeparator()
                    Me.cmPersistInfo.Items.Add(menuItemSeperator3)
                    cmPersistInfo.AllowMerge = True


                    ToolStripManager.Merge(Me.FindForm().ContextMenuStrip, cmPersistInfo)
                    mblnismerge = True
                    Me.cmPersistInfo.Items.Add(menuItemSeperator3)
                End If
            End If
        End If

        ' Assigns the rebuilt strip so later right-clicks use it.
        Me.ContextMenuStrip = cmPersistInfo
    End Sub

    ''' <summary>
    ''' Copies the selected rows as text. Each cell in a column wider than 0 is followed by a comma,
    ''' and each row ends with CR LF, so a row a, hidden, b is copied as "a,b,". Passing true to
    ''' SetDataObject keeps the text on the clipboard after the application exits. Errors are
    ''' swallowed.
    ''' </summary>
    Private Sub copySelitemsToClipboard()
        Dim lstrContent As System.Text.StringBuilder
        Dim lobjRow As ListViewItem
        Dim lintColumn As Short

        Try

            If Me.Items.Count > 0 Then
                lstrContent = New System.Text.StringBuilder
                For Each lobjRow In Me.SelectedItems
                    For lintColumn = 0 To CType(lobjRow.SubItems.Count - 1, Short)
                        If Me.Columns(lintColumn).Width > 0 Then
                            lstrContent.Append(lobjRow.SubItems(lintColumn).Text & ",")
                        End If
                    Next
                    lstrContent.Append(ControlChars.CrLf)
                Next
                Clipboard.SetDataObject(lstrContent.ToString, True)
            End If

        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Raises RefreshListView first so a host can repopulate the list. It then asks for a file
    ''' name, defaulting to the top-level form's caption, and returns if the dialog is cancelled.
    ''' Only columns wider than 0 are written, and the checkbox column is skipped unless
    ''' SaveCheckBoxColumn is set. pblnSkipHeader leaves out the header line.
    ''' </summary>
    Public Sub SaveToTextFile(Optional ByVal pblnSkipHeader As Boolean = False)
        RaiseEvent RefreshListView()
        ' pblnSkipHeader used to hide the header when given from InitListView

        Dim lobjFileWriter As System.IO.StreamWriter = Nothing
        Dim lstrFileName As String
        Dim lobjSaveFileDialog As System.Windows.Forms.SaveFileDialog
        Dim lsbLineToInsertInFile As New System.Text.StringBuilder()

        lobjSaveFileDialog = New SaveFileDialog

        Try
            ' Reading the caption fails when there is no top-level control, and the dialog then
            ' simply has no default name.
            Try
                lobjSaveFileDialog.FileName = Me.TopLevelControl.Text
            Catch
            End Try
            lobjSaveFileDialog.AddExtension = True
            lobjSaveFileDialog.DefaultExt = "*.csv"
            lobjSaveFileDialog.Filter = "Comma Seperated File (*.csv)|*.csv|Text files (*.txt)|*.txt|All files (*.*)|*.*"
            lobjSaveFileDialog.InitialDirectory = Application.StartupPath
            If Not lobjSaveFileDialog.ShowDialog = Windows.Forms.DialogResult.OK Then
                Exit Sub
            End If
        Catch ex As Exception
            Logger.WriteLog("Error in SaveToTextFile() : " & ex.Message)
        End Try

        Try
            If lobjSaveFileDialog.CheckPathExists Then

                If lobjSaveFileDialog.CheckFileExists Then
                End If


                Me.Cursor = Cursors.WaitCursor

                lstrFileName = lobjSaveFileDialog.FileName

                ' Passing False overwrites any existing file instead of appending to it.
                lobjFileWriter = New IO.StreamWriter(lstrFileName, False)


                Dim lobjColumnHeader As System.Windows.Forms.ColumnHeader
                Dim i As Int32

                If Not pblnSkipHeader Then
                    For Each lobjColumnHeader In Columns
                        If lobjColumnHeader.Width > 0 Then
                            If lsbLineToInsertInFile.Length > 0 Then
                                lsbLineToInsertInFile.Append(",")
                            End If

                            If CheckBoxes AndAlso Not mblnSaveCheckBoxColumn AndAlso lobjColumnHeader.Index = 0 Then
                                'skip check box column if property SaveCheckBoxColumn for UC is kept to false
                            Else
                                lsbLineToInsertInFile.Append(lobjColumnHeader.Text)
                            End If
                        End If
                    Next
                    lobjFileWriter.WriteLine(lsbLineToInsertInFile.ToString)
                End If
                ' The same builder is reused for every data row and is emptied after each line is
                ' written.
                lsbLineToInsertInFile.Remove(0, lsbLineToInsertInFile.Length)
                Dim lobjListViewItem As ListViewItem
                For Each lobjListViewItem In Items
                    For i = 0 To lobjListViewItem.SubItems.Count - 1
                        If Columns(i).Width > 0 Then
                            'skip check box column if property SaveCheckBoxColumn for UC is kept to false
                            If i = 0 AndAlso CheckBoxes AndAlso Not mblnSaveCheckBoxColumn Then
                            Else
                                If lsbLineToInsertInFile.Length > 0 Then
                                    lsbLineToInsertInFile.Append(",")
                                End If
                                ' Commas are removed from cell text so a value never splits into
                                ' two fields; 1,200 is written as 1200.
                                lsbLineToInsertInFile.Append(Replace(lobjListViewItem.SubItems.Item(i).Text, ",", ""))
                            End If
                        End If
                    Next i
                    lobjFileWriter.WriteLine(lsbLineToInsertInFile.ToString)
                    lsbLineToInsertInFile.Remove(0, lsbLineToInsertInFile.Length)
                Next lobjListViewItem
                lsbLineToInsertInFile = Nothing
                lobjFileWriter.Flush()
                lobjFileWriter.Close()
                lobjFileWriter = Nothing
                Me.Cursor = Cursors.Default
                MyMessage.Show("Data Successfully stored to " & lstrFileName, "", MY_TITLE, CustomDialogIcons.Information)
                Me.Cursor = Cursors.WaitCursor

                ' The last three characters of the name pick the viewer, ignoring case. A .csv
                ' file goes to the first Shell command, with Notepad used if starting that command
                ' throws; a .txt file opens in Notepad; any other extension is not opened.
                If Mid(lstrFileName, lstrFileName.Length - 2, 3).ToUpper = "csv".ToUpper Then
                    Try
                        Shell("Excel """ & lstrFileName & """", AppWinStyle.MinimizedFocus, False)
                    Catch exError As Exception
                        Shell("Notepad """ & lstrFileName & """", AppWinStyle.NormalFocus, False)
                    End Try
                ElseIf Mid(lstrFileName, lstrFileName.Length - 2, 3).ToUpper = "txt".ToUpper Then
                    Shell("Notepad """ & lstrFileName & """", AppWinStyle.NormalFocus, False)
                End If
                Me.Cursor = Cursors.Default

            End If
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            MyMessage.Show("Some Error Occured While Saving the File " & vbNewLine & ex.Message, "", MY_TITLE, CustomDialogIcons.Error)
        Finally
            ' Closes the file when an error happened before the normal close.
            If Not lobjFileWriter Is Nothing Then lobjFileWriter.Close()
        End Try
        Me.Cursor = Cursors.Default
    End Sub


    Private Sub mntSaveToTextFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mntSaveToTextFile.Click
        SaveToTextFile()
    End Sub

    Private Sub mntCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mntCopy.Click
        copySelitemsToClipboard()
    End Sub


    'fit columns to size and align heading accordingly

    Public Sub mntSizeToFit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mntSizeToFit.Click
        ' Also reports the fit to the UtilityEMS singleton, passing the flag, which stays true
        ' after the first use.
        FitToColumn()
        ilblnfittocolumn = True
        Call mobjUtilityEMS.clientMarginFitColumn(ilblnfittocolumn)

    End Sub

    Public Sub mntFitToHeader_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mntFitToHeader.Click
        FitToHeaderData()
        ilblnfittoheaderdata = True
        Call mobjUtilityEMS.clientMarginFitHeader(ilblnfittoheaderdata)
    End Sub

    ''' <summary>
    ''' Resizes the control first. Then, unless the menu item is checked, it sizes each visible
    ''' column to its content; zero-width columns stay hidden.
    ''' </summary>
    Public Sub FitToColumn()
        SizeToFitGrid()
        If Not mntSizeToFit.Checked Then
            For lintCtrForColLen As Int32 = 0 To Me.Columns.Count - 1
                If Me.Columns(lintCtrForColLen).Width > 0 Then
                    Me.Columns(lintCtrForColLen).AutoResize(ColumnHeaderAutoResizeStyle.ColumnContent)
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Works like FitToColumn but sizes visible columns to their header text, whatever the menu
    ''' item's checked state.
    ''' </summary>
    Public Sub FitToHeaderData()
        SizeToFitGrid()
        For lintCtrForColLen As Int32 = 0 To Me.Columns.Count - 1
            If Me.Columns(lintCtrForColLen).Width > 0 Then Me.Columns(lintCtrForColLen).AutoResize(ColumnHeaderAutoResizeStyle.HeaderSize)
        Next
    End Sub

    ''' <summary>
    ''' Logs and shows each column as "name = width", hidden columns included.
    ''' </summary>
    Private Sub mntGetColumnsWidth_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mntGetColumnsWidth.Click
        Dim lsbColWidths As New System.Text.StringBuilder
        Dim lobjColumnHeader As System.Windows.Forms.ColumnHeader

        Logger.WriteLog("COLUMN WIDTH")
        Logger.WriteLog("----------------------")

        For Each lobjColumnHeader In Me.Columns
            lsbColWidths.AppendLine(lobjColumnHeader.Text & " = " & lobjColumnHeader.Width)
            Logger.WriteLog(lobjColumnHeader.Text & " = " & lobjColumnHeader.Width)
        Next

        Logger.WriteLog("----------------------")
        MyMessage.Show(lsbColWidths.ToString, "", MY_TITLE, CustomDialogIcons.Information)

    End Sub

    Private Sub InheritedList_BeforeLabelEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.LabelEditEventArgs) Handles MyBase.BeforeLabelEdit
        ' Label editing is always cancelled, so cell text cannot be edited in place.
        e.CancelEdit = True
    End Sub
#End Region

    ''' <summary>
    ''' Colors every cell of one row. A BackColor or ForeColor equal to the default Color value, or
    ''' a font of Nothing, leaves that attribute unchanged. Errors, such as an index equal to the
    ''' item count, are logged.
    ''' </summary>
    Public Sub CustomizeInheritedListRow(ByVal rowNum As Int32, ByVal pobjBackColor As System.Drawing.Color, ByVal pobjForeColor As System.Drawing.Color, ByVal pobjFont As Font)
        Dim Ctr As Int32 = 0
        Try
            If rowNum <= Me.Items.Count Then
                While (Ctr < Me.Items.Item(rowNum).SubItems.Count)
                    If Not pobjBackColor.Equals(Nothing) Then Me.Items.Item(rowNum).SubItems(Ctr).BackColor = pobjBackColor
                    If Not pobjForeColor.Equals(Nothing) Then Me.Items.Item(rowNum).SubItems(Ctr).ForeColor = pobjForeColor
                    If Not pobjFont Is Nothing Then Me.Items.Item(rowNum).SubItems(Ctr).Font = pobjFont
                    Ctr = Ctr + 1

                End While
            End If
        Catch ex As Exception
            Logger.WriteLog("Error in CustomizeInheritedListRow : " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Only odd-numbered rows take the color; even rows keep theirs, which gives alternating bands.
    ''' </summary>
    Public Sub setRowColor(ByVal rowNum As Int32, ByVal colr As System.Drawing.Color)
        Dim Ctr As Int32 = 0

        While (Ctr < Me.Items.Item(rowNum).SubItems.Count)
            If rowNum Mod 2 <> 0 Then
                Me.Items.Item(rowNum).SubItems(Ctr).BackColor = colr
            End If

            Ctr = Ctr + 1
        End While
    End Sub

    ''' <summary>
    ''' Odd rows get the given back color and even rows a fixed one. Column 0 then overrides both
    ''' with its own fixed fore and back colors, and every other column gets a fixed fore color.
    ''' </summary>
    Public Sub setColColor(ByVal rowNum As Int32, ByVal colNum As Int32, ByVal colr As System.Drawing.Color)
        If rowNum Mod 2 <> 0 Then
            Me.Items.Item(rowNum).SubItems(colNum).BackColor = colr
        Else
            Me.Items.Item(rowNum).SubItems(colNum).BackColor = Drawing.Color.FromArgb(248, 248, 248)

        End If


        If colNum = 0 Then
            Me.Items.Item(rowNum).SubItems(colNum).ForeColor = Drawing.Color.FromArgb(128, 0, 64)
            Me.Items.Item(rowNum).SubItems(colNum).BackColor = Drawing.Color.FromArgb(197, 197, 182)
        Else
            Me.Items.Item(rowNum).SubItems(colNum).ForeColor = Drawing.Color.FromArgb(20, 20, 20)

        End If

    End Sub

    ''' <summary>
    ''' Highlights one cell with the given back color and white text, on any row.
    ''' </summary>
    Public Sub setColColorHL(ByVal rowNum As Int32, ByVal colNum As Int32, ByVal colr As System.Drawing.Color)
        Me.Items.Item(rowNum).SubItems(colNum).BackColor = colr
        Me.Items.Item(rowNum).SubItems(colNum).ForeColor = Drawing.Color.FromArgb(255, 255, 255)
    End Sub

    Public Function GetSelectedValue(ByVal pstrColumnHeader As String) As String
        Try
            ' Searches for single selected item, & retrieves value of column instance.
            ' Returns null if no item is selected, or if more than one item is selected.
            ' Depends on the search string SearchString being case insensitive.

            Dim lobjColHead As ColumnHeader

            If Not pstrColumnHeader Is Nothing Then
                ' With checkboxes on, a single checked row is used first. Otherwise, or when no
                ' column matches, a single selected row is tried.
                If Me.CheckBoxes Then
                    If Me.CheckedItems.Count = 1 Then
                        For Each lobjColHead In Me.Columns
                            If lobjColHead.Text.Trim.ToUpper = pstrColumnHeader.Trim.ToUpper Then
                                Return CheckedItems(0).SubItems(lobjColHead.Index).Text
                            End If
                        Next
                    End If
                End If

                If Me.SelectedItems.Count = 1 Then
                    For Each lobjColHead In Me.Columns
                        If lobjColHead.Text.Trim.ToUpper = pstrColumnHeader.Trim.ToUpper Then
                            Return SelectedItems(0).SubItems(lobjColHead.Index).Text
                        End If
                    Next
                End If
            End If

            Return Nothing
        Catch Exp As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Returns the index of the first column whose trimmed text matches either name, ignoring case.
    ''' It returns -999 when nothing matches, and 0 if an exception occurs, for example when either
    ''' name is Nothing.
    ''' </summary>
    Public Function GetColumnIndexForMultinames(ByVal pstrColumnHeader As String, ByVal pstrAlternateNM As String) As Int32
        Try
            Dim lobjColHead As ColumnHeader

            Dim lintColIndex As Int32 = -999
            For Each lobjColHead In Me.Columns
                If lobjColHead.Text.Trim.ToUpper = pstrColumnHeader.Trim.ToUpper OrElse lobjColHead.Text.Trim.ToUpper = pstrAlternateNM.Trim.ToUpper Then
                    lintColIndex = lobjColHead.Index
                    Exit For
                End If
            Next

            Return lintColIndex
        Catch
        End Try

        Return 0
    End Function

    ''' <summary>
    ''' Same search for a single name, returning -999 when it is absent. On an exception, Return
    ''' Nothing gives 0 for an Int32, which is the index of the first column.
    ''' </summary>
    Public Function GetColumnIndex(ByVal pstrColumnHeader As String) As Int32
        Try
            Dim lobjColHead As ColumnHeader

            Dim lintColIndex As Int32 = -999
            For Each lobjColHead In Me.Columns
                If lobjColHead.Text.Trim.ToUpper = pstrColumnHeader.Trim.ToUpper Then
                    lintColIndex = lobjColHead.Index
                    Exit For
                End If
            Next

            Return lintColIndex
        Catch
        End Try

        Return Nothing
    End Function

    ''' <summary>
    ''' Returns the column's text for every row, selected or not, with one slot per row. The array
    ''' stays all Nothing when the header is Nothing or matches no column.
    ''' </summary>
    Public Function GetAllTheSelectedValues(ByVal pstrColumnHeader As String) As String()
        Dim larrString(Me.Items.Count - 1) As String
        Dim lintColIndex As Int32 = -999
        Try
            If Not pstrColumnHeader Is Nothing Then
                Dim lobjColHead As ColumnHeader
                For Each lobjColHead In Me.Columns
                    If lobjColHead.Text.Trim.ToUpper = pstrColumnHeader.Trim.ToUpper Then
                        lintColIndex = lobjColHead.Index
                        Exit For
                    End If
                Next
                If lintColIndex <> -999 Then
                    For lintCtr As Int32 = 0 To Me.Items.Count - 1
                        larrString(lintCtr) = Items.Item(lintCtr).SubItems.Item(lintColIndex).Text
                    Next
                End If
            End If

            Return larrString
        Catch Exp As Exception
            Return Nothing
        End Try
    End Function

#Region "Display String in Other Color"

    ''' <summary>
    ''' Shared source of color rules. If it is not set before a list is loaded, ApplyColorToListView
    ''' fails and only logs the error.
    ''' </summary>
    Public Shared Property ListColorController() As MyColorConfiguration.ColorController

#End Region ' Display String in Other Color

#Region "Display String in Other Color"



    ''' <summary>
    ''' Colors the rows whose cell in a rule's column meets that rule's condition. Rules come from
    ''' the color controller under the form's name, and frmOrdTrdSummary uses the rules of
    ''' frmListOrders. A pintRowNum of -1 tests every row; any other value tests only that row.
    ''' </summary>
    Public Sub ApplyColorToListView(Optional ByVal pintRowNum As Short = -1)
        ' Consider the displayed columns only 
        'Here Inactivate Color Coding if
        'Switch is not on ie. if USE_COLORS is False
        If Not USE_COLORS Then Exit Sub
        Dim lobjColorInfoQ As Queue = Nothing
        Try
            Dim intColumnIndex As Integer
            Dim strFormName As String = Me.FindForm().Name
            If strFormName = "frmOrdTrdSummary" Then
                strFormName = "frmListOrders"
            End If
            Dim lobjColorInfoCollection As MyColorConfiguration.ColorInfoCollection = ListColorController.GetInfo(strFormName)

            If Not lobjColorInfoCollection Is Nothing AndAlso lobjColorInfoCollection.Count > 0 Then
                ' The array has lintQCount+2 slots, 0 to lintQCount+1, so a priority indexes it
                ' directly. A rule takes the slot of its priority when that slot is free; rules
                ' with a taken or out-of-range priority are queued and later fill empty slots from
                ' 1 upward. For three rules with priorities 1, 1 and 5, slot 1 gets the first, and
                ' the other two are queued and then fill slots 2 and 3.
                Dim lintQCount As Integer = lobjColorInfoCollection.Count
                'Length of array is kept as one longer than
                'Actual collection starts from 1
                Dim larrColorInfo(lintQCount + 1) As MyColorConfiguration.ColorInfo
                For Each lobjColorInfo As MyColorConfiguration.ColorInfo In lobjColorInfoCollection

                    If lobjColorInfo.Priority < larrColorInfo.Length AndAlso larrColorInfo(lobjColorInfo.Priority) Is Nothing Then
                        larrColorInfo(lobjColorInfo.Priority) = lobjColorInfo
                    Else
                        If lobjColorInfoQ Is Nothing Then
                            lobjColorInfoQ = New Queue()
                        End If

                        'Coloring coding is updated to
                        'consider priority paramter. 
                        lobjColorInfoQ.Enqueue(lobjColorInfo)
                    End If
                Next

                If Not lobjColorInfoQ Is Nothing Then
                    For intColorInfoCounter As Integer = 1 To lintQCount + 1
                        If larrColorInfo(intColorInfoCounter) Is Nothing Then
                            If lobjColorInfoQ.Count > 0 Then
                                larrColorInfo(intColorInfoCounter) = lobjColorInfoQ.Dequeue
                            End If
                        End If
                    Next
                End If

                ' Reversing makes the highest slot run first and slot 1 last. Where two rules
                ' match the same row, the lower priority number is applied later, so its colors
                ' win.
                Array.Reverse(larrColorInfo)

                For Each lobjColorInfo As MyColorConfiguration.ColorInfo In larrColorInfo
                    If Not lobjColorInfo Is Nothing Then
                        ' The rule's ColumnId flag decides whether its identifier is matched
                        ' against MyColumnHeader ids or against header text.
                        intColumnIndex = GetColumnIndex(lobjColorInfo.ColumnIdentifier, lobjColorInfo.ColumnId)

                        If (intColumnIndex >= 0) Then
                            If pintRowNum = -1 Then
                                ' With a totals row, the loop stops one short of the record count
                                ' and sets whole-item colors. Without one, every row up to the
                                ' count is tested and CustomizeInheritedListRow colors each cell.
                                If mblnTotalIncluded Then
                                    For Ctr As Integer = 0 To mintNumberOfRecords - 2
                                        If CompareValues(lobjColorInfo.ComparisonCondition, Me.Items(Ctr).SubItems(intColumnIndex).Text.ToString, lobjColorInfo.CompareValue) Then
                                            Try

                                                If Not lobjColorInfo.BackColor.Equals(Nothing) Then Me.Items(Ctr).BackColor = lobjColorInfo.BackColor
                                                If Not lobjColorInfo.ForeColor.IsEmpty Then Me.Items(Ctr).ForeColor = lobjColorInfo.ForeColor

                                            Catch ex As Exception
                                                Logger.WriteLog("Error in ApplyColorToListView while setting color: " & ex.Message)
                                            End Try
                                        End If
                                    Next
                                Else
                                    For Ctr As Integer = 0 To mintNumberOfRecords - 1
                                        If CompareValues(lobjColorInfo.ComparisonCondition, Me.Items(Ctr).SubItems(intColumnIndex).Text.ToString, lobjColorInfo.CompareValue) Then
                                            CustomizeInheritedListRow(Ctr, lobjColorInfo.BackColor, lobjColorInfo.ForeColor, lobjColorInfo.Font)
                                        End If
                                    Next
                                End If
                            Else
                                ' With a row number, only that row is tested, and whole-item
                                ' colors are set directly.
                                If CompareValues(lobjColorInfo.ComparisonCondition, Me.Items(pintRowNum).SubItems(intColumnIndex).Text.ToString, lobjColorInfo.CompareValue) Then
                                    Try

                                        If Not lobjColorInfo.BackColor.Equals(Nothing) Then Me.Items(pintRowNum).BackColor = lobjColorInfo.BackColor
                                        If Not lobjColorInfo.ForeColor.IsEmpty Then Me.Items(pintRowNum).ForeColor = lobjColorInfo.ForeColor

                                    Catch ex As Exception
                                        Logger.WriteLog("Error in ApplyColorToListView while setting color: " & ex.Message)
                                    End Try
                                End If
                            End If
                        End If
                    End If
                Next
            End If
        Catch Exp As Exception
            Logger.WriteLog("Error in ApplyColorToListView : " & Exp.Message)
        End Try
    End Sub

    ''' <summary>
    ''' With pblnIsColumnId, the numeric identifier is compared with each header's ColumnId, which
    ''' is -1 when the position field was not numeric. Otherwise trimmed header text is compared,
    ''' ignoring case. Returns -1 when nothing matches. The cast needs every column to be a
    ''' MyColumnHeader, as FillListViewColumns creates them.
    ''' </summary>
    Private Function GetColumnIndex(ByVal pstrColumnIdentifier As String, ByVal pblnIsColumnId As Boolean) As Integer
        Dim intCounter As Integer
        If pblnIsColumnId Then
            For intCounter = 0 To Me.Columns.Count - 1

                If CType(CType(Me.Columns(intCounter), MyColumnHeader).ColumnId = Convert.ToInt16(pstrColumnIdentifier), Boolean) Then
                    Return Me.Columns(intCounter).Index
                End If
            Next
        Else
            For intCounter = 0 To Me.Columns.Count - 1

                If CType(Me.Columns(intCounter).Text.Trim.ToUpper = pstrColumnIdentifier.Trim.ToUpper, Boolean) Then
                    Return Me.Columns(intCounter).Index
                End If
            Next
        End If

        Return -1
    End Function

    ''' <summary>
    ''' Returns False for any condition other than the five listed. For "=", two non-numeric values
    ''' compare trimmed and ignoring case, with String.Compare returning 0 on a match. If either
    ''' value is numeric, the raw strings must be identical, so 5 and 5.0 do not match.
    ''' </summary>
    Private Function CompareValues(ByVal pstrCompareCondition As String, ByVal pstrLHSValue As String, ByVal pstrRHSValue As String) As Boolean
        Select Case pstrCompareCondition
            Case "="
                If Not IsNumeric(pstrLHSValue) AndAlso Not IsNumeric(pstrRHSValue) Then
                    'Alternative function for equality as case sensitivity in 'is equal to' 
                    'creates problem in matching with back end.
                    Return Not Convert.ToBoolean(String.Compare(pstrLHSValue.Trim, pstrRHSValue.Trim, True))
                Else
                    Return (pstrLHSValue = pstrRHSValue)
                End If
            Case ">"
                ' A blank cell counts as 0. Both sides are parsed as Double, so a cell such as
                ' "12.5" or "1,200" compares by its numeric value.
                If pstrLHSValue.Trim.Length = 0 Then
                    pstrLHSValue = "0"
                End If
                Return (Convert.ToDouble(pstrLHSValue) > Convert.ToDouble(pstrRHSValue))
            Case "<"
                If pstrLHSValue.Trim.Length = 0 Then
                    pstrLHSValue = "0"
                End If
                Return (Convert.ToDouble(pstrLHSValue) < Convert.ToDouble(pstrRHSValue))
            Case "<="
                If pstrLHSValue.Trim.Length = 0 Then
                    pstrLHSValue = "0"
                End If
                Return (Convert.ToDouble(pstrLHSValue) <= Convert.ToDouble(pstrRHSValue))
            Case ">="
                If pstrLHSValue.Trim.Length = 0 Then
                    pstrLHSValue = "0"
                End If
                Return (Convert.ToDouble(pstrLHSValue) >= Convert.ToDouble(pstrRHSValue))
            Case Else
                Return False
        End Select

    End Function

#End Region ' Display String in Other Color

    'Created Solely to Merge the Copy Rows Context Menu with the parent form.
    Protected Overrides Sub OnParentChanged(ByVal e As System.EventArgs)
        ' Uses the older ContextMenu type, which is separate from cmPersistInfo. When the list has
        ' one and its form's menu has items, the form's items are merged in between two separators
        ' each time the parent changes.
        MyBase.OnParentChanged(e)
        If Not Me.FindForm() Is Nothing Then
            If Not Me.ContextMenu Is Nothing Then
                If Me.FindForm().ContextMenu IsNot Nothing AndAlso Me.FindForm().ContextMenu.MenuItems.Count > 0 Then
                    Me.ContextMenu.MenuItems.Add("-")
                    Me.ContextMenu.MergeMenu(Me.FindForm().ContextMenu)
                    Me.ContextMenu.MenuItems.Add("-")
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Flips CheckBoxes; the item's caption is updated the next time a menu opens.
    ''' </summary>
    Private Sub mntToggleCheckBox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mntToggleCheckBox.Click
        Me.CheckBoxes = Not Me.CheckBoxes
    End Sub

    Private Sub mntToggleCheckBox_Popup(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mntToggleCheckBox.DropDownOpening
        If Me.CheckBoxes Then
            Me.mntToggleCheckBox.Text = "Hide CheckBoxes"
        Else
            Me.mntToggleCheckBox.Text = "Show CheckBoxes"
        End If
    End Sub

    ''' <summary>
    ''' Column header that carries a numeric id, so color rules can address a column by id instead
    ''' of by text. A blank or non-numeric id leaves the value at -1.
    ''' </summary>
    Private Class MyColumnHeader
        Inherits ColumnHeader

        Private mintColumnId As Int32 = -1
        Public ReadOnly Property ColumnId() As Int32
            Get
                Return mintColumnId
            End Get
        End Property

        Public Sub New(ByVal pstrName As String, ByVal pstrColumnId As String)
            Me.Text = pstrName
            If Not pstrColumnId Is Nothing AndAlso pstrColumnId.Trim.Length > 0 AndAlso IsNumeric(pstrColumnId) Then
                mintColumnId = pstrColumnId
            End If
        End Sub

    End Class

#Region "IComparer Implementation for ListView Sorting"
    ''' <summary>
    ''' Comparer installed by the column-click handler. Numeric and text columns sort in opposite
    ''' default directions, and AltSort reverses each of them.
    ''' </summary>
    Public Class SortClass
        Implements IComparer

        Private mColumn As Int32

        Private mNumeric As Boolean

        Private mDates As Boolean

        Private m_bAltSort As Boolean

        Public Property column() As Int32
            Get
                Return mColumn
            End Get
            Set(ByVal value As Int32)
                mColumn = value
            End Set
        End Property

        Public Property Numeric() As Boolean
            Get
                Return mNumeric
            End Get
            Set(ByVal value As Boolean)
                mNumeric = value
            End Set
        End Property

        Public Property Dates() As Boolean
            Get
                Return mDates
            End Get
            Set(ByVal value As Boolean)
                mDates = value
            End Set
        End Property

        Public Property AltSort() As Boolean
            Get
                Return m_bAltSort
            End Get
            Set(ByVal value As Boolean)
                m_bAltSort = value
            End Set
        End Property

        'Data for totals
        Private mblnTotalIncluded As Boolean
        Public Property TotalIncluded() As Boolean
            Get
                Return mblnTotalIncluded
            End Get
            Set(ByVal value As Boolean)
                mblnTotalIncluded = value
            End Set
        End Property
        Private mintRowIndexOfTotals As Integer
        Public Property RowIndexOfTotals() As Int32
            Get
                Return mintRowIndexOfTotals
            End Get
            Set(ByVal value As Int32)
                mintRowIndexOfTotals = value
            End Set
        End Property

        ''' <summary>
        ''' The totals row compares equal to every row, and so do blank cells in numeric and date
        ''' columns. The default numeric order is descending: for 5 and 10, 10 &gt; 5 returns 1, so
        ''' 5 sorts after 10; AltSort gives ascending order. Dates compare as strings, descending by
        ''' default, and text compares ascending by default. Non-numeric text in a numeric column
        ''' throws, is logged, and counts as equal.
        ''' </summary>
        Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements System.Collections.IComparer.Compare
            Dim item1 As ListViewItem = CType(x, ListViewItem)
            Dim item2 As ListViewItem = CType(y, ListViewItem)

            If mblnTotalIncluded Then
                If (item2.Index = mintRowIndexOfTotals) Or (item1.Index = mintRowIndexOfTotals) Then
                    Return (0)
                End If
            End If

            Try
                If mNumeric Then
                    If item2.SubItems(mColumn).Text = "" Or item2.SubItems(mColumn).Text Is Nothing Or item1.SubItems(mColumn).Text = "" Or item1.SubItems(mColumn).Text Is Nothing Then
                        Return (0)
                    ElseIf m_bAltSort Then
                        If Convert.ToDouble(item2.SubItems(mColumn).Text) = Convert.ToDouble(item1.SubItems(mColumn).Text) Then
                            Return (0)
                        ElseIf Convert.ToDouble(item2.SubItems(mColumn).Text) > Convert.ToDouble(item1.SubItems(mColumn).Text) Then
                            Return (-1)
                        ElseIf Convert.ToDouble(item2.SubItems(mColumn).Text) < Convert.ToDouble(item1.SubItems(mColumn).Text) Then
                            Return (1)
                        End If
                    Else
                        If Convert.ToDouble(item2.SubItems(mColumn).Text) = Convert.ToDouble(item1.SubItems(mColumn).Text) Then
                            Return (0)
                        ElseIf Convert.ToDouble(item2.SubItems(mColumn).Text) > Convert.ToDouble(item1.SubItems(mColumn).Text) Then
                            Return (1)
                        ElseIf Convert.ToDouble(item2.SubItems(mColumn).Text) < Convert.ToDouble(item1.SubItems(mColumn).Text) Then
                            Return (-1)
                        End If
                    End If
                ElseIf mDates Then
                    If item2.SubItems(mColumn).Text = "" Or item2.SubItems(mColumn).Text Is Nothing Or item1.SubItems(mColumn).Text = "" Or item1.SubItems(mColumn).Text Is Nothing Then
                        Return (0)
                    ElseIf m_bAltSort Then
                        Return (String.Compare(CType(x, ListViewItem).SubItems(mColumn).Text, CType(y, ListViewItem).SubItems(mColumn).Text))
                    Else
                        Return (String.Compare(CType(y, ListViewItem).SubItems(mColumn).Text, CType(x, ListViewItem).SubItems(mColumn).Text))
                    End If
                Else
                    If m_bAltSort Then
                        Return (String.Compare(item2.SubItems(mColumn).Text, item1.SubItems(mColumn).Text))
                    Else
                        Return (String.Compare(item1.SubItems(mColumn).Text, item2.SubItems(mColumn).Text))
                    End If
                End If
            Catch ex As Exception
                Logger.WriteLog("Error in Compare " & ex.Message)
                Logger.WriteLog("Error MBP ")
            End Try
            Return (0)
        End Function
    End Class
#End Region

End Class
