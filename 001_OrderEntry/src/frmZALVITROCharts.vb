Public Class frmZALVITROCharts
    Private mstrReportUrl As String
    Private mblnOpenReportsInBrowser As Boolean
    Private mstrScripCode As String

    Public WriteOnly Property ScripCode() As String
        Set(ByVal value As String)
            mstrScripCode = value
        End Set
    End Property
    ''' <summary>
    ''' Symbol only sets the window caption, so "ABC" gives "Chart (ABC)"; the chart address uses
    ''' ScripCode instead.
    ''' </summary>
    Public WriteOnly Property Symbol() As String
        Set(ByVal value As String)
            Me.Text = "Chart (" + value + ")"
        End Set
    End Property
    ''' <summary>
    ''' Builds the chart address once, on load, so ScripCode must be set before the form is shown;
    ''' setting it later leaves the address unchanged.
    ''' </summary>
    Private Sub frmReportDaily_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        GenerateUrl()
    End Sub
    ''' <summary>
    ''' The wait cursor covers only the Navigate call, and the browser loads the page
    ''' asynchronously.
    ''' </summary>
    Public Sub OpenReport()
        Me.Cursor = Cursors.WaitCursor

        ctlWebBrowser.Navigate(mstrReportUrl)
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub GenerateUrl()
        ' Appends the scrip code unencoded as the SYMBOL query value.
        mstrReportUrl = "http://www.bseindia.com/charting/ZALVITROTechnicalChartsFOW.aspx?SYMBOL=" + mstrScripCode
    End Sub
    Private Sub frmReportDaily_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub
End Class
