' Lets the user pick one series of a StockChartX chart from a combo box, optionally only the
' series on one panel. The constructor stores the chart and the panel filter. Load subscribes to
' the chart's EnumSeriesEvent and calls EnumSeries, and each event adds one name. FormClosed
' unsubscribes, and the caller reads SelectedSeries, the combo box's current text.
Imports Utilities.WindowLoader
Imports System.Windows.Forms
Namespace Chart
Public Class frmSeriesSelector

    Private mobjStockChartX As AxSTOCKCHARTXLib.AxStockChartX
    ''' <summary>
    ''' -1 means no panel filter, so series from every panel are listed.
    ''' </summary>
    Private mintSelectedPanel As Integer = -1
    ReadOnly Property SelectedSeries() As String
        Get
            Return cboSeries.Text
        End Get
    End Property

    ''' <summary>
    ''' The label keeps its designer text unless a non-blank replacement is given.
    ''' </summary>
    Public Sub New(ByRef pobjStockChartX As AxSTOCKCHARTXLib.AxStockChartX, Optional ByVal pintPanelIndex As Integer = -1, Optional ByVal pstrLabelText As String = "")
        InitializeComponent()
        mobjStockChartX = pobjStockChartX
        mintSelectedPanel = pintPanelIndex
        If Not String.IsNullOrWhiteSpace(pstrLabelText) Then
            lblSeriesText.Text = pstrLabelText
        End If
    End Sub

    Private Sub frmSeriesSelector_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ' Removing before adding keeps one subscription, so each series name is added only once.
        RemoveHandler mobjStockChartX.EnumSeriesEvent, AddressOf StockChartX1_EnumSeriesEvent
        AddHandler mobjStockChartX.EnumSeriesEvent, AddressOf StockChartX1_EnumSeriesEvent
        mobjStockChartX.EnumSeries()
    End Sub

    Private Sub StockChartX1_EnumSeriesEvent(sender As Object, e As AxSTOCKCHARTXLib._DStockChartXEvents_EnumSeriesEvent)
        ' With the filter at -1 every series is added; otherwise only those whose panel matches.
        If mintSelectedPanel = -1 Then
            cboSeries.Items.Add(e.name)
        Else
            If mintSelectedPanel = e.panel Then
                cboSeries.Items.Add(e.name)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Only closes the form; the choice stays readable through SelectedSeries.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Close()
    End Sub

    Private Sub frmSeriesSelector_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles MyBase.FormClosed
        ' Detaches from the chart so its later enumerations no longer reach this closed form.
        RemoveHandler mobjStockChartX.EnumSeriesEvent, AddressOf StockChartX1_EnumSeriesEvent
    End Sub

End Class
End Namespace
