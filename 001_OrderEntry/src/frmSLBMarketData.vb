Imports System.Configuration

Public Class frmSLBMarketData

    'Following field Added of IVRS Configuration
    Private mstrReportUrl As String

    'following new variable is added for Open report in Browser Option
    Private mblnOpenReportsInBrowser As Boolean

    Private mstrScripCode As String

    Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        'Add any initialization after the InitializeComponent() call'
    End Sub

    Public WriteOnly Property ScripCode() As String
        Set(ByVal Value As String)
            mstrScripCode = Value
        End Set
    End Property

    Public WriteOnly Property Symbol() As String
        Set(ByVal Value As String)
            Me.Text = "Chart (" & Value & ")"
        End Set
    End Property

    Private Sub frmReportDaily_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        GenerateUrl()
    End Sub

    Public Sub OpenReport()
        Me.Cursor = Cursors.WaitCursor
        ctlWebBrowser.Navigate(mstrReportUrl)
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub GenerateUrl()

        Dim lstrWebLink As String = ""

        Dim lobjAppSettingReader As New AppSettingsReader()

        mstrReportUrl = "https://www.bseindia.com/zalvitro_slb/Active_Scrips.aspx?expandable=0"

    End Sub

    Private Sub frmReportDaily_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub
End Class
