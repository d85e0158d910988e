' Copies market watches checked in the server list into the local database list, keeping a running
' count against a maximum, and deletes checked local market watches. On load it fills both checked
' list boxes from the controller's two shared collections and subscribes to the controller's
' MWDeleted event, which the form re-raises as MarketWatchDeleted. Both add and delete refresh the
' local list from the controller and then uncheck the list they worked on.
Imports CommonDialog

Public Class FrmServerMWtoLDBMW
#Region "Variables"
    Private mobjServerMWToLDBMWController As New ServerMWToLDBMWController
    ''' <summary>
    ''' Stores the number of the market watches which can be created locally
    ''' </summary>
    ''' <remarks></remarks>
    Private mintNoOfCreatableLocalMW As Integer
    ''' <summary>
    ''' Takes the max number of the market watches that are allowed by zalroro
    '''</summary>
    ''' <remarks></remarks>
    Private mintMaxNoOfMWAllowed As Integer
    Private mobjGetDataForStocks As DataForStocks.GetDataForStocks
#End Region
#Region "Coustructor"
    ''' <summary>
    ''' pintNumberOfMarketWatch is only read, so later changes to the counter do not reach the
    ''' caller's variable.
    ''' </summary>
    Public Sub New(ByRef pintNumberOfMarketWatch As Integer, ByVal pintMaxNoOfMarketWatchCreated As Integer, ByVal pobjGetDataForStocks As DataForStocks.GetDataForStocks)
        ' This call is required by the Windows Form Designer.
        Me.InitializeComponent()
        mintNoOfCreatableLocalMW = pintNumberOfMarketWatch
        mintMaxNoOfMWAllowed = pintMaxNoOfMarketWatchCreated
        ' Passed to AddServerMWToLDBMW on every add.
        mobjGetDataForStocks = pobjGetDataForStocks
    End Sub
#End Region

#Region "Load Event"
    Private Sub FrmServerMWtoLDBMW_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        LoadServerMWList()
        LoadLDBMWList()
        ' Attached only after both lists are filled; every MWDeleted from the controller is passed
        ' on through HandleDeleteEvent.
        AddHandler mobjServerMWToLDBMWController.MWDeleted, AddressOf HandleDeleteEvent
    End Sub
#End Region

#Region "Other Subs"
    Public Sub LoadServerMWList()
        Dim ldtServerMW As DataTable = mobjServerMWToLDBMWController.GetMarketWatches(ServerMWToLDBMWController.mobjServerMWCollection)
        mobjServerMWToLDBMWController.ConstructServerMWHash()
        ' If the controller returns Nothing, the list box keeps whatever it was bound to before.
        If ldtServerMW IsNot Nothing Then

            Me.lstServerMW.DataSource = ldtServerMW
            Me.lstServerMW.DisplayMember = ldtServerMW.Columns("Name").ColumnName
            Me.lstServerMW.ValueMember = ldtServerMW.Columns("ID").ColumnName

        End If
    End Sub
    Public Sub LoadLDBMWList()
        Dim ldtLDBMW As DataTable = mobjServerMWToLDBMWController.GetMarketWatches(ServerMWToLDBMWController.mobjLDBMWCollection)
        mobjServerMWToLDBMWController.ConstructLDBMWHash()
        If ldtLDBMW IsNot Nothing Then
            ' Clears the old binding before the refreshed table is attached, since this runs again
            ' after each add and delete.
            Me.lstLDBMW.DataSource = Nothing
            Me.lstLDBMW.DataSource = ldtLDBMW
            Me.lstLDBMW.DisplayMember = ldtLDBMW.Columns("Name").ColumnName
            Me.lstLDBMW.ValueMember = ldtLDBMW.Columns("ID").ColumnName
        End If

    End Sub
    Private Sub btn_add_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_add.Click
        Dim LintId As Integer
        Dim LstrName As String
        For Each lRowView As DataRowView In lstServerMW.CheckedItems
            LintId = lRowView("ID")
            LstrName = lRowView("Name")
            ' The limit is checked per item: with a maximum of 10 and a count of 9, the first
            ' checked item is added and the second shows the limit message and exits.
            If mintNoOfCreatableLocalMW < mintMaxNoOfMWAllowed Then
                For Each lObjMW As LocalMarketWatch.MarketWatch In ServerMWToLDBMWController.mobjLDBMWCollection
                    ' A local market watch with a different ID but the same name (compared
                    ' case-insensitively against the trimmed server name) stops the whole add and
                    ' selects the clashing local entry; remaining items stay checked.
                    If lObjMW.Id <> LintId AndAlso lObjMW.Name.ToUpper = LstrName.Trim.ToUpper Then
                        Call MyMessage.Show(LstrName & " Name already exists : Please change the Marketwatch Name", "", Me.Text, CustomDialogIcons.Information)
                        'Select the Item in ZALRORO ListBox
                        Me.lstLDBMW.SelectedValue = lObjMW.Id
                        Return
                    End If
                Next
                If Not mobjServerMWToLDBMWController.CompareMarketWatchID(LintId) Then
                    If mobjServerMWToLDBMWController.AddServerMWToLDBMW(LintId, mobjGetDataForStocks) Then
                        mintNoOfCreatableLocalMW += 1
                        mintNoOfCreatableLocalMW = mintNoOfCreatableLocalMW
                    Else
                        Exit Sub
                    End If
                Else
                    ' Overwriting deletes and then re-adds, so the count drops by one and rises
                    ' again, leaving it unchanged on success.
                    If MyMessage.Show("Market Watch With Same Id Is Present in Local DataBase Do you want to overwrite it", "", Me.Text, CustomDialogButtons.YesNo, CustomDialogIcons.Question) = CustomDialogResults.Yes Then
                        mobjServerMWToLDBMWController.DeleteEntryFromLDBMW(LintId)
                        mintNoOfCreatableLocalMW -= 1
                        If mobjServerMWToLDBMWController.AddServerMWToLDBMW(LintId, mobjGetDataForStocks) Then
                            mintNoOfCreatableLocalMW += 1
                            mintNoOfCreatableLocalMW = mintNoOfCreatableLocalMW
                        Else
                            Exit Sub
                        End If
                    End If
                End If
                ' Runs for each processed item, including one where the overwrite was declined.
                LoadLDBMWList()
            Else
                MyMessage.Show("Number of Market Watches exceed the Max Limit of " & mintMaxNoOfMWAllowed & " Delete Market Watch From Local Data Base", "", Me.Text, CustomDialogIcons.Information)
                Exit Sub
            End If
        Next
        ' Reached only when no item ended the loop early.
        ClearListBoxes(Me.lstServerMW)
    End Sub
    Public Sub ClearListBoxes(ByRef plstBox As CheckedListBox)
        ' Unchecks by index; on an empty list the loop body never runs.
        For lIntCount As Integer = 0 To plstBox.Items.Count - 1
            plstBox.SetItemCheckState(lIntCount, CheckState.Unchecked)
        Next

    End Sub
    Sub DeleteLDBMW()
        Dim LintId As Integer
        If Me.lstLDBMW.CheckedItems.Count > 0 Then
            If MyMessage.Show("Are you sure you want to delete Checked marketwatch(es) ", "", Me.Text, CustomDialogButtons.YesNo, CustomDialogIcons.Question) = CustomDialogResults.Yes Then
                ' Each checked ID is deleted and lowers the count by one.
                For Each lRowView As DataRowView In Me.lstLDBMW.CheckedItems
                    LintId = lRowView("ID")
                    mobjServerMWToLDBMWController.DeleteEntryFromLDBMW(LintId)
                    mintNoOfCreatableLocalMW -= 1
                Next
            End If
            LoadLDBMWList()
        End If
        ' Runs even when nothing was checked or the user answered No.
        ClearListBoxes(Me.lstLDBMW)
    End Sub
#End Region

#Region "Event handler For Deleting MarketWatch "
    Private Sub Btn_delete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_delete.Click
        DeleteLDBMW()
    End Sub

    Public Event MarketWatchDeleted(ByVal pintMarketWatchId As Integer)
    Private Sub HandleDeleteEvent(ByVal pintMarketWatchId As Integer)
        ' Passes the ID through unchanged to whoever handles this form's event.
        RaiseEvent MarketWatchDeleted(pintMarketWatchId)
    End Sub

#End Region
End Class
