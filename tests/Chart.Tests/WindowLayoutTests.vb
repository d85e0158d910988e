Imports System.Drawing
Imports Chart
Imports Xunit

''' <summary>
''' The main window lays out the charts open in it: a window style, the Border button and a resize of
''' the main window each lay the chart windows out again, and the charts stay open.
''' </summary>
Public Class WindowLayoutTests

    <Fact>
    Public Sub WindowStyleBorderAndResize_LayTheOpenChartOutAgain()
        Dim frmMain As New frmChartsExe
        Try
            frmMain.Show()
            ' A chart as the window opens it from a file when started with no scrip: key empty.
            Dim frmView As New frmChart
            frmView.Key = ""
            frmView.MdiParent = frmMain
            frmView.Show()
            Dim objClient As MdiClient = frmMain.Controls.OfType(Of MdiClient).Single()

            frmMain.cboWinStyle.SelectedIndex = 1
            Assert.Equal(objClient.ClientRectangle, frmView.Bounds)

            ' Border hides the filter panel and grows each chart by its option panel.
            Dim intHeight As Integer = frmView.Height
            frmMain.ShowNHideFormBorderNFilterPanel.PerformClick()
            Assert.False(frmMain.pnlFilter.Visible)
            Assert.Equal(intHeight + 30, frmView.Height)

            frmMain.Size = New Size(frmMain.Width - 100, frmMain.Height - 50)
            Application.DoEvents()
            Assert.Equal(objClient.ClientRectangle, frmView.Bounds)
            Assert.False(frmView.IsDisposed)
            Assert.True(frmView.Visible)
        Finally
            frmMain.Close()
        End Try
    End Sub

End Class
