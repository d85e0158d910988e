' Builds its one grid in code with fourteen fixed columns, and each assignment to Data clears the
' grid and refills it from the whole string, so the latest value replaces what was shown rather
' than adding to it.
Imports System.Windows.Forms

''' <summary>
''' Today's quote strategies of a user, one row each, as AutoQuoteOrder.GetDaysStrategy returns
''' them: fields separated by "|", rows by "~".
''' </summary>
Public Class frmDaySummary
    Inherits System.Windows.Forms.Form

    Friend WithEvents lvwDaySummary As ListView

    Public Sub New()
        lvwDaySummary = New ListView With {.Dock = DockStyle.Fill, .View = View.Details, .FullRowSelect = True, .GridLines = True, .Name = "lvwDaySummary"}
        ' Fields fill these columns by position: a row with fewer fields leaves the last columns
        ' blank, and fields past the fourteenth have no column.
        For Each lstrColumn As String In New String() {"Strategy Id", "Strategy Name", "Status", "Start Time", "End Time", "Exchange", "Market", "Symbol", "Series", "Instrument", "Expiry Date", "Strike Price", "Option Type", "User"}
            lvwDaySummary.Columns.Add(lstrColumn, 90)
        Next
        Me.Controls.Add(lvwDaySummary)
        Me.ClientSize = New System.Drawing.Size(900, 300)
        Me.Name = "frmDaySummary"
        Me.StartPosition = FormStartPosition.CenterParent
        Me.Text = "Day Summary"
    End Sub

    Public WriteOnly Property Data() As String
        Set(ByVal Value As String)
            lvwDaySummary.Items.Clear()
            ' Empty or Nothing leaves the list cleared; Split on an empty string would add one
            ' blank row, and on Nothing it would throw.
            If String.IsNullOrEmpty(Value) Then Exit Property
            For Each lstrRow As String In Value.Split("~"c)
                lvwDaySummary.Items.Add(New ListViewItem(lstrRow.Split("|"c)))
            Next
        End Set
    End Property

End Class
