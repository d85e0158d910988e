' Shows a brokerage charge breakdown, parsed from the public lstrMessage field, as a two-column
' list with an optional disclaimer below it. Every activation parses the message again and
' rebuilds the list through SetMessage, so lstrMessage must be set before the form is shown.
' Closing only hides the form, which keeps the instance and its recorded base layout for the next
' display.
Imports Infrastructure

Public Class frmBrokerageDetails

    Public lstrMessage As String
    ''' <summary>
    ''' The value -1 marks that the base layout has not been captured yet. The first SetMessage call
    ''' stores the form height, list height and group position here.
    ''' </summary>
    Private mintBaseFormHeight As Integer = -1
    Private mintBaseListHeight As Integer
    Private mpntBaseGroupLocation As System.Drawing.Point

    Private Sub frmBrokerageDetails_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    Public Sub SetMessage(ByVal lstrMsg As String)
        Dim lSBuilderDesc As New System.Text.StringBuilder
        Try
            lvBrokerageDetails.Columns.Clear()
            lvBrokerageDetails.Items.Clear()
            ' Later calls restore these base sizes first, so the growth applied below does not add
            ' up across activations.
            If mintBaseFormHeight < 0 Then
                mintBaseFormHeight = Me.Height
                mintBaseListHeight = lvBrokerageDetails.Height
                mpntBaseGroupLocation = GroupBox1.Location
            Else
                Me.Size = New System.Drawing.Size(Me.Width, mintBaseFormHeight)
                lvBrokerageDetails.Size = New System.Drawing.Size(lvBrokerageDetails.Width, mintBaseListHeight)
                GroupBox1.Location = mpntBaseGroupLocation
            End If

            ' After splitting lstrMessage on "~", part 1 holds the pipe-separated descriptions and
            ' part 2 the matching values. A message with fewer than three parts throws, and the
            ' Catch below logs it. If the two counts differ, the list stays empty.
            Dim larrcontent() As String = (lstrMessage.Split("~"))(1).Split("|")
            Dim larrvalues() As String = (lstrMessage.Split("~"))(2).Split("|")
            If larrcontent.Length = larrvalues.Length Then
                Dim lintExtraHeight As Integer
                lvBrokerageDetails.Font = New System.Drawing.Font(lvBrokerageDetails.Font, FontStyle.Bold)
                ' The zero-width first column hides each item's own text, so the description and
                ' charge go in subitems 1 and 2.
                lvBrokerageDetails.Columns.Add("", 0)
                lvBrokerageDetails.Columns.Add("Description", 204)
                lvBrokerageDetails.Columns.Add("Charges", 146)
                For i As Integer = 0 To larrcontent.Length - 1
                    ' The growth runs once for each of the final four entries. With 16 entries the
                    ' form and list grow by 3 pixels four times, 12 pixels in all.
                    If larrcontent.Length > 13 AndAlso i >= larrcontent.Length - 4 Then
                        lintExtraHeight = larrcontent.Length - 13
                        Me.Size = New System.Drawing.Size(Me.Width, Me.Height + lintExtraHeight)
                        lvBrokerageDetails.Size = New System.Drawing.Size(356, lvBrokerageDetails.Height + lintExtraHeight)
                        GroupBox1.Location = New System.Drawing.Point(0, lvBrokerageDetails.Height + 1)
                    End If
                    ' Only entries before the last four become rows. The row at Length-5 is made
                    ' bold as the last line of the table.
                    If i < larrcontent.Length - 4 Then

                        Dim lLVItem As New ListViewItem
                        ' This must be False, or the subitem fonts set below are ignored.
                        lLVItem.UseItemStyleForSubItems = False
                        lLVItem.Font = New System.Drawing.Font(lvBrokerageDetails.Font, FontStyle.Bold)
                        lLVItem.SubItems.Add(larrcontent.ElementAt(i))
                        lLVItem.SubItems.Add(larrvalues.ElementAt(i))
                        lLVItem.SubItems(1).Font = New System.Drawing.Font(lvBrokerageDetails.Font, FontStyle.Regular)
                        lLVItem.SubItems(2).Font = New System.Drawing.Font(lvBrokerageDetails.Font, FontStyle.Regular)
                        If i = larrcontent.Length - 5 Then
                            lLVItem.SubItems(1).Font = New System.Drawing.Font(lvBrokerageDetails.Font, FontStyle.Bold)
                            lLVItem.SubItems(2).Font = New System.Drawing.Font(lvBrokerageDetails.Font, FontStyle.Bold)
                        End If
                        lvBrokerageDetails.Items.Add(lLVItem)
                    ElseIf i <> larrcontent.Length - 1 Then
                        If Not (larrvalues.ElementAt(i) = "" OrElse larrvalues.ElementAt(i) = "null") Then
                            If lSBuilderDesc.Length > 0 Then
                                lSBuilderDesc.Append(vbCrLf & larrvalues.ElementAt(i))
                            Else
                                lSBuilderDesc.Append(larrvalues.ElementAt(i))
                            End If
                        End If

                    End If
                Next
                If lSBuilderDesc.Length > 0 Then
                    GroupBox1.Text = "Disclaimer :"
                Else
                    GroupBox1.Text = ""
                End If
                lblMsg.Text = lSBuilderDesc.ToString
            End If
        Catch ex As Exception
            Logger.WriteLog("Error in SetMessage of frmBrokerageDetails " & ex.Message.ToString)
        End Try
    End Sub

    Private Sub frmBrokerageDetails_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        ' Cancelling the close and hiding the form keeps the instance alive, so both Escape and
        ' the close box only hide it.
        e.Cancel = True
        Me.Hide()
    End Sub

    Private Sub frmMDI_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        Try
            Cursor.Current = Cursors.WaitCursor
            ' This runs on every activation and rebuilds the list from lstrMessage each time.
            SetMessage(lstrMessage)
            Cursor.Current = Cursors.Default
        Catch ex As Exception
            Logger.WriteLog("Error in frmMDI_Activated of frmBrokerageDetails " & ex.Message.ToString)
        End Try
    End Sub

    Private Sub frmBrokerageDetails_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

End Class
