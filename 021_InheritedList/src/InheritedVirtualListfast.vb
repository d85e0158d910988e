' Defines the designer half of a list view control built on FastObjectListView, together with the
' fields that hold its contract, screen, connection, column and message state. The constructor
' builds a right-click menu for copying, saving, column selection, row selection and column
' fitting. It then applies colours loaded into global settings, a fixed font, and an AutoAdjust
' value read from the application config file. InitializeComponent must run first, because the
' menu items that the constructor makes visible are created there.
Imports System.data.SqlClient
Imports GUI.GUISettings
Imports GUI.modCommonFunctions
Imports Infrastructure
Imports RecordSplitter
Imports GUI.Common_Constants
Imports System.Text
Imports System.CodeDom.Compiler
Imports Microsoft.CSharp
Imports System.Reflection
Imports GUI.modLocalDb
Imports InheritedList.LocalDb
Imports Finisar.SQLite
Imports System.IO

Partial Public Class InheritedVirtualListfast
    Inherits FasTradeListview.FastObjectListView

    ''' <summary>
    ''' Shared, so changing it affects every instance of this control at once, not only the one
    ''' being configured.
    ''' </summary>
    Public Shared USE_COLORS As Boolean = True

    ' Properties
    Private mobjContract As Utilities.ContractBase
    ''' <summary>
    ''' Obtained from GetInstance while the field initialisers run, which is before the constructor
    ''' body and InitializeComponent.
    ''' </summary>
    Private mobjUtilityEMS As Utilities.UtilitiesHelper.UtilityEMS = utilities.UtilitiesHelper.UtilityEMS.GetInstance

    ''' <summary>
    ''' Plain pass-through to mobjContract with no checks, so Nothing can be stored and returned.
    ''' </summary>
    Public Property ContractInfo() As Utilities.ContractBase
        '    - Get Id of the contract for which call is being made from here.
        Get
            Return mobjContract
        End Get
        Set(ByVal Value As Utilities.ContractBase)
            mobjContract = Value
        End Set
    End Property

    Private mobjSecurities As Utilities.SecurityBase
    Public Property SecurityInfo() As Utilities.SecurityBase
        Get
            Return mobjSecurities
        End Get
        Set(ByVal Value As Utilities.SecurityBase)
            mobjSecurities = Value
        End Set
    End Property

    Private components As System.ComponentModel.IContainer

#Region "Member variables"

    Private mobjOwnerForm As Form
    Private mstrScreenId As String
    Private mlngUserId As Long
    Private mblnFetchNSaveToZALRORO As Boolean
    Private mobjGetDataForStocks As DataForStocks.GetDataForStocks
    Private mintNumberOfColumns As Integer
    Private mintNumberOfRecords As Integer

    Private mobjColumnDetails() As ColumnDetail

    Private mblnAutoAdjustSize As Boolean
    Private mintPrevSelectedCol As Integer

    Public Event GetColumnProperties As GetColumnPropertiesEventHandler
    Public Event ColumnResizePositionComplete As ColumnResizePositionCompleteEventHandler

    Private mblnAllowTextFileSaveOption As Boolean
    Private mblnDisableRightClick As Boolean
    Private mstrDescription As String = ""
    Private mintIndex As Short = 1

    Private mobjScreensCon As SqlConnection
    Private mobjUserScreenFieldsCon As SqlConnection

    '---- Made these to account for different 
    Private mblnSaveSettings As Boolean = True
    Private mblnSelectColumns As Boolean = True
    Private mblnGetColumnsWidth As Boolean
    Private mblnSaveToTextFile As Boolean = True
    Private mblnSaveCheckBoxColumn As Boolean

    Private mblnTotalIncluded As Boolean
    ''' <summary>
    ''' Starts at -1, a value no real row index can take.
    ''' </summary>
    Private mintRowIndexOfTotals As Integer = (-1)
    ''' <summary>
    ''' Stays 0 if the AutoAdjust entry cannot be read in the constructor.
    ''' </summary>
    Private mintAutoAdjust As Integer = 0

    ''' <summary>
    ''' Shared, so one font object is held for all instances rather than one per control.
    ''' </summary>
    Private Shared mobjFont As Drawing.Font
    Private mblnismerge As Boolean = False

    ''' <summary>
    ''' A VB upper bound of 5 gives six slots, indexed 0 through 5.
    ''' </summary>
    Private mstrColumnHeader(5) As String

    Private mobjLockObject As Object

    Public ilblnfittocolumnAll As Boolean = False
    Public ilblnfittoheaderdataAll As Boolean = False

    Private mblnStopFlicker As Boolean = False
    Private mobjItemToFreeze As ListViewItem = Nothing
    Private mobjLastItem As ListViewItem = Nothing

#Region "Onsale detail Data Member"


#End Region

#Region "Member varables for memory dump"

    ''' <summary>
    ''' Each control gets its own builder, created with the object before the constructor runs.
    ''' </summary>
    Private lobjStringBuilder As New StringBuilder
    Private assembly As System.Reflection.Assembly
    Private assemblyLast As System.Reflection.Assembly
    Private compilerResults As CompilerResults
    Private MyType As Type
    Private MyTypeLast As Type
    Private mobjConstructor() As System.Reflection.ConstructorInfo
    Private mobjConstructorLast() As System.Reflection.ConstructorInfo
    Private mobjInstance As Object
    Private mobjInstanceLast As Object
    Private field() As System.Reflection.FieldInfo
    Private fieldLast() As System.Reflection.FieldInfo


#End Region

#Region "Member varables for list view selection"

    Private mobjScreens As LocalDb.Screen
    Private mobjScreensSQL As LocalDb.ScreenSQL

    Private mobjSQLLiteScreensCon As SQLiteConnection
    Private mobjSQLLiteUserScreenFieldsCon As SQLiteConnection
    Private mobjScreenFields As ArrayList
    Private mobjDisplayName_DataTypeMAP As Hashtable

#End Region

#Region "Member varables for Base List"
    Private mblnMessageSet As Boolean '0=message value not assigned/1== assigned

#End Region

    Private lobjFrmScreenFields As frmScreenFields

    ' The list view color setting.
    Private mblnShowListviewClolorSettings As Boolean = False

#Region "Option class related Data members"

    ' - This MsgCode exists in all LoadItems's. However, it is not used also.
    Private mstrMsgCode As String = "          "

    ''' <summary>
    ''' These defaults are padded with trailing spaces or leading zeros to fixed widths, so a
    ''' replacement value should keep the same length.
    ''' </summary>
    Private mstrTblName As String = "Orders                        "  ' - List View UI LoadItem calls.
    Private mstrAddOrdercd As String = "2000      "
    Private mstrEditOrdercd As String = "2040      "  ' - List View UI LoadItem calls.
    Private mstrDirection As String = "1"
    Private mstrIntToken As String = "0         "
    Private mstrISINNo As String = "                              "
    Private mstrInstName As String = "          "
    Private mstrExpDate As String = "0000000000"
    Private mstrStkPrc As String = "00000000000000000000"
    Private mstrOptType As String = "0         "
    Private mstrMsgType As String = " "
    Private mstrFiller As String = "  "
    Private mstrToken2 As String = "0         "
    Private mstrMsgOrgTime As String = "0         "
    Private mstrPurpose As String = "P"
    Private mstrSeries As String = "  "

#End Region
#Region "Delegate and Events"

    '''''''''''''''''''''''''''''''''''FONT SETTING CHANGED EVENT'''''''''''''''''''''''''''''''''''''''

    Public Shared Event FontSettingsChanged As FontSettingsChangedEventHandler

#End Region

#Region "Member Variable"

    Private mblnColumnResizedHandled As Boolean
    ''' <summary>
    ''' &amp;H14 is the Win32 WM_ERASEBKGND message number, 20 in decimal.
    ''' </summary>
    Private WM_ERASEBKGND As Integer = &H14

#End Region

#Region "Subroutine"
    ''' <summary>
    ''' InitializeComponent comes first because Initialize and the two Visible assignments below
    ''' need the menu items to exist.
    ''' </summary>
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Initialize()
        ' Both items are forced visible here, so they appear in the menu whatever the designer
        ' code set.
        mntSaveToTextFile.Visible = True
        mntCopy.Visible = True

        ' Initialize autoadjust feature from config file.
        Dim appSetting As New System.Configuration.AppSettingsReader

        ' AppSettingsReader.GetValue throws when the key is missing or cannot be converted to
        ' Int32. The catch only logs, so mintAutoAdjust keeps its default of 0 and construction
        ' goes on.
        Try
            mintAutoAdjust = appSetting.GetValue("AutoAdjust", GetType(System.Int32))
        Catch ex As Exception
            Logger.WriteLog("Error while fetching AutoAdjust from config file. ")
        End Try

    End Sub

#End Region

#End Region

    ''' <summary>
    ''' The designer container is disposed only on an explicit Dispose call (disposing = True), not
    ''' from a finaliser. The base class still gets both cases.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' Finalisation is suppressed before the base Dispose runs, whatever the value of
        ' disposing.
        GC.SuppressFinalize(Me)
        MyBase.Dispose(disposing)
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim Vs2010MenuStripRenderer1 As Vs2010Renderers.Renderers.Vs2010MenuStripRenderer = New Vs2010Renderers.Renderers.Vs2010MenuStripRenderer()
        Dim Vs2010DefaultMenuStripColorTable1 As Vs2010Renderers.ColorTables.Vs2010DefaultMenuStripColorTable = New Vs2010Renderers.ColorTables.Vs2010DefaultMenuStripColorTable()
        Me.cmPersistInfo = New Vs2010Renderers.Controls.Vs2010ContextMenu()
        Me.mntListviewColorSettings = New System.Windows.Forms.ToolStripMenuItem()
        Me.mntCopy = New System.Windows.Forms.ToolStripMenuItem()
        Me.mntSaveSettings = New System.Windows.Forms.ToolStripMenuItem()
        Me.mntSelectColumns = New System.Windows.Forms.ToolStripMenuItem()
        Me.mntGetColumnsWidth = New System.Windows.Forms.ToolStripMenuItem()
        Me.mntSaveToTextFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.mntMenuItemSeperator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mntSelectAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.mntDeSelectAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.mntCollapsedAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.mntMenuItemSeperator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.mntToggleCheckBox = New System.Windows.Forms.ToolStripMenuItem()
        Me.mntSizeToFit = New System.Windows.Forms.ToolStripMenuItem()
        Me.mntFitToHeader = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmPersistInfo.SuspendLayout()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmPersistInfo
        '
        Me.cmPersistInfo.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mntListviewColorSettings, Me.mntCopy, Me.mntSaveSettings, Me.mntSelectColumns, Me.mntGetColumnsWidth, Me.mntSaveToTextFile, Me.mntMenuItemSeperator1, Me.mntSelectAll, Me.mntDeSelectAll, Me.mntCollapsedAll, Me.mntMenuItemSeperator2, Me.mntToggleCheckBox, Me.mntSizeToFit, Me.mntFitToHeader})
        Me.cmPersistInfo.Name = "cmPersistInfo"
        Vs2010MenuStripRenderer1.ColorTable = Vs2010DefaultMenuStripColorTable1
        Vs2010MenuStripRenderer1.RoundedEdges = True
        Me.cmPersistInfo.Renderer = Vs2010MenuStripRenderer1
        Me.cmPersistInfo.Size = New System.Drawing.Size(181, 258)
        '
        'mntListviewColorSettings
        '
        Me.mntListviewColorSettings.Name = "mntListviewColorSettings"
        Me.mntListviewColorSettings.Size = New System.Drawing.Size(180, 22)
        Me.mntListviewColorSettings.Text = "Color Settings"
        '
        'mntCopy
        '
        Me.mntCopy.Name = "mntCopy"
        Me.mntCopy.Size = New System.Drawing.Size(180, 22)
        Me.mntCopy.Text = "&Copy Selected Rows"
        '
        'mntSaveSettings
        '
        Me.mntSaveSettings.Name = "mntSaveSettings"
        Me.mntSaveSettings.Size = New System.Drawing.Size(180, 22)
        Me.mntSaveSettings.Text = "Save Settings"
        '
        'mntSelectColumns
        '
        Me.mntSelectColumns.Name = "mntSelectColumns"
        Me.mntSelectColumns.Size = New System.Drawing.Size(180, 22)
        Me.mntSelectColumns.Text = "Select Columns"
        '
        'mntGetColumnsWidth
        '
        Me.mntGetColumnsWidth.Name = "mntGetColumnsWidth"
        Me.mntGetColumnsWidth.Size = New System.Drawing.Size(180, 22)
        Me.mntGetColumnsWidth.Text = "Get Columns Width"
        '
        'mntSaveToTextFile
        '
        Me.mntSaveToTextFile.Name = "mntSaveToTextFile"
        Me.mntSaveToTextFile.Size = New System.Drawing.Size(180, 22)
        Me.mntSaveToTextFile.Text = "Save To File"
        '
        'mntMenuItemSeperator1
        '
        Me.mntMenuItemSeperator1.Name = "mntMenuItemSeperator1"
        Me.mntMenuItemSeperator1.Size = New System.Drawing.Size(177, 6)
        '
        'mntSelectAll
        '
        Me.mntSelectAll.Name = "mntSelectAll"
        Me.mntSelectAll.Size = New System.Drawing.Size(180, 22)
        Me.mntSelectAll.Text = "Select All"
        '
        'mntDeSelectAll
        '
        Me.mntDeSelectAll.Name = "mntDeSelectAll"
        Me.mntDeSelectAll.Size = New System.Drawing.Size(180, 22)
        Me.mntDeSelectAll.Text = "DeSelect All"
        '
        'mntCollapsedAll
        '
        Me.mntCollapsedAll.CheckOnClick = True
        Me.mntCollapsedAll.Name = "mntCollapsedAll"
        Me.mntCollapsedAll.Size = New System.Drawing.Size(180, 22)
        Me.mntCollapsedAll.Text = "Collapsed Group"
        '
        'mntMenuItemSeperator2
        '
        Me.mntMenuItemSeperator2.Name = "mntMenuItemSeperator2"
        Me.mntMenuItemSeperator2.Size = New System.Drawing.Size(177, 6)
        '
        'mntToggleCheckBox
        '
        Me.mntToggleCheckBox.Name = "mntToggleCheckBox"
        Me.mntToggleCheckBox.Size = New System.Drawing.Size(180, 22)
        Me.mntToggleCheckBox.Text = " "
        '
        'mntSizeToFit
        '
        Me.mntSizeToFit.Name = "mntSizeToFit"
        Me.mntSizeToFit.Size = New System.Drawing.Size(180, 22)
        Me.mntSizeToFit.Text = "Fit To Column"
        '
        'mntFitToHeader
        '
        Me.mntFitToHeader.Name = "mntFitToHeader"
        Me.mntFitToHeader.Size = New System.Drawing.Size(180, 22)
        Me.mntFitToHeader.Text = "Fit To Header and Data"
        '
        'InheritedVirtualListfast
        '
        Me.AllowColumnReorder = True
        Me.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        ReadColorSettingsInGlobalVars()
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(gintMinorR, Byte), Integer), CType(CType(gintMinorG, Byte), Integer), CType(CType(gintMinorB, Byte), Integer))
        Me.ContextMenuStrip = Me.cmPersistInfo
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.ForeColor = System.Drawing.Color.FromArgb(CType(CType(gintFontR, Byte), Integer), CType(CType(gintFontG, Byte), Integer), CType(CType(gintFontB, Byte), Integer))
        Me.FullRowSelect = True
        Me.HideSelection = False
        Me.OverlayText.TextColor = System.Drawing.Color.Red
        Me.ShowCommandMenuOnRightClick = True
        Me.cmPersistInfo.ResumeLayout(False)
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    ''' <summary>
    ''' Declared WithEvents so that handlers using Handles clauses can bind to the menu. The order
    ''' of the items in the menu is set by the AddRange call in InitializeComponent.
    ''' </summary>
    Public WithEvents cmPersistInfo As Vs2010Renderers.Controls.Vs2010ContextMenu
    ''' <summary>
    ''' Public, unlike most of the other items, so code outside the assembly can reach it, for
    ''' example to hide it.
    ''' </summary>
    Public WithEvents mntSaveSettings As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntSelectColumns As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntGetColumnsWidth As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntSaveToTextFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntCopy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntSelectAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntDeSelectAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntCollapsedAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntMenuItemSeperator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mntMenuItemSeperator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mntListviewColorSettings As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntSizeToFit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntFitToHeader As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Its designer text is a single space, so the label this item shows has to be set elsewhere at
    ''' run time.
    ''' </summary>
    Friend WithEvents mntToggleCheckBox As System.Windows.Forms.ToolStripMenuItem

End Class
