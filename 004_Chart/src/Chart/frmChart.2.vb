' Builds the chart form's starting state: the constructor gives every counter, flag, list and the
' lock object a default, then calls InitializeComponent. Dispose releases the designer's component
' container only on an explicit dispose.
Imports Utilities

Namespace Chart
Partial Public Class frmChart
    Inherits GUI.cmpForm

#Region "Constructors"
    Public Sub New()

        MyBase.New()

        mblnIsTechnicalChart = True 'True if not printing... Form should be created for printing anyway
        currentBar = 0
        mintMax = 0
        mintMean = 0
        mintMin = 0
        mintReg = 0
        mintSD = 0
        mintSelectedSeries = 0
        ' Bounds of (0, 0) give a one-by-one array, not an empty one.
        vArray = New String(0, 0) {}
        mintRowCount = 0
        mblnIsDefault = True
        mblnUseDefaultColors = False
        mintIntraDayDiv = -1
        mintChartType = 0
        mobjLockObject = New Object()
        mobjDividedData = New List(Of modStartUp.BarData)()
        mobjRealTimeTempIntervalData = New List(Of modStartUp.BarData)()
        mobjToolTipData = New List(Of modStartUp.BarData)()
        mobjNews = New List(Of modStartUp.NewsItem)()
        ' All fields are set before InitializeComponent, so anything it triggers finds the lists
        ' and defaults in place.
        hint = New System.Windows.Forms.ToolTip()
        InitializeComponent()

    End Sub

#End Region

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' When called from the finalizer, managed components are left alone.
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' The base form is disposed on both paths.
        MyBase.Dispose(disposing)
    End Sub

    Public WithEvents cboPriceStyles As GUI.cmpCombobox
    Friend WithEvents StockChartX1 As AxSTOCKCHARTXLib.AxStockChartX

#Region "Main View"

#End Region

#Region "Chart Type"
#End Region

#Region "Indicators"
#End Region

#Region "Volatility"

#End Region

#Region "General"
#End Region

#Region "DrawLine Palette"

#End Region

    ''' <summary>
    ''' Shared, so all frmChart instances use one value.
    ''' </summary>
    Private Shared SizeVarition As Integer = 200
End Class
End Namespace
