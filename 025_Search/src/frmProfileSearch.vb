Imports Constants
Imports CommonDialog.MyMessage
Imports System.ComponentModel
Imports CommonDialog
Public Class frmProfileSearch
    Inherits GUI.cmpForm

#Region "Variable Declarations"
    'Array containing names of Parameters to be sent to the Servlet for Fetching the List
    Private mstrSearchParameterNames(6) As String
    'Array containing Values of Parameters to be sent to the Servlet for Fetching the List
    Private mstrSearchParameterValues(6) As String

    Private mobjProfiles As New Collection
    Private mobjRecordHelper As RecordSplitter.RecordHelper
    Private mblnMultiSelect As Boolean
    Public Delegate Sub SelectionDone(ByVal sender As Object, ByVal e As ProfileSearchEventArgs)
    Public Event SelectionFinished As SelectionDone
    Private mobjGetDataFromServer As DataForStocks.GetDataForStocks = DataForStocks.GetDataForStocks.GetInstance
#End Region

#Region " Event Procedures "

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' This procedure loads all the relevant details
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Private Sub cmdFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFind.Click
        Me.Cursor = Cursors.WaitCursor
        ' The list is cleared before the server call, so a failed search leaves it empty.
        ctlFoundList.Clear()
        Try
            mstrSearchParameterValues(0) = txtProfileName.Text.Trim
            Dim strFoundList As String = mobjGetDataFromServer.GetDataFromServer(ProfileBean.SERVLET_SEARCH_PROFILE, mstrSearchParameterNames, mstrSearchParameterValues)
            mobjRecordHelper = New RecordSplitter.RecordHelper(strFoundList)
            ' Field 0 of the first record is the status, and 0 means success. Otherwise field 1
            ' holds the message to show. A non-numeric status throws and lands in the Catch below.
            If Convert.ToInt16(mobjRecordHelper.getField(0, 0)) = 0 Then
                ' With a count of zero the list stays empty and no message is shown.
                If Convert.ToInt16(mobjRecordHelper.getField(0, 2).Trim) > 0 Then
                    ' Drops the server's own header, which ends at the first "~". What is left
                    ' starts with the "~" before the first data row.
                    strFoundList = strFoundList.Trim.Substring(strFoundList.IndexOf("~"))
                    ' Rebuilds the header for the list. It keeps status 0 and the server's row
                    ' count from field 2, and declares three columns (Profile Id, Profile Name,
                    ' Description) with widths 80, 150 and 200.
                    strFoundList = "0||" & mobjRecordHelper.getField(0, 2) & "|3~ Profile Id|Profile Name|Description~SLNO|SLAO|SLAO~80|150|200~-1|-1|-1" & strFoundList
                    ctlFoundList.SetMessage(strFoundList)
                End If
            Else
                ' The cursor is reset before the modal message so the wait cursor does not stay
                ' during it.
                Me.Cursor = Cursors.Default
                MyMessage.Show(mobjRecordHelper.getField(0, 1), "", Me.Text, CommonDialog.CustomDialogIcons.Exclamation)
            End If
            Me.Cursor = Cursors.Default
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            MyMessage.Show("Error " & ex.Message & " occured when trying to Fetch List of Profiles.", "", Me.Text, CommonDialog.CustomDialogIcons.Exclamation)
        End Try
    End Sub

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' This procedure loads all the relevant details when the form loads
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Private Sub frmProfileSearch_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Only slot 0 is ever filled, here and in cmdFind_Click. The other six slots are sent as
        ' Nothing.
        mstrSearchParameterNames(0) = AccesscontrolConstants.PARAMPROFILENAME
        ' Enter in the name box runs the search.
        Me.AcceptButton = cmdFind
    End Sub

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' This procedure issues a custom event after all profiles are selected
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Private Sub cmdDone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDone.Click
        Dim objEventArgs As ProfileSearchEventArgs
        ' Only single-select mode reads the list's current selection here.
        If mblnMultiSelect = False Then
            mobjProfiles = New Collection
            AddToSelectedProfiles()
        End If
        ' With nothing selected no event is raised, and the dialog stays open with a prompt.
        If mobjProfiles.Count > 0 Then
            objEventArgs = New ProfileSearchEventArgs(mobjProfiles)
            RaiseEvent SelectionFinished(Me, objEventArgs)
        Else
            MyMessage.Show("Select a Profile", "", Me.Text, CustomDialogIcons.Information)
        End If
    End Sub

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' This property sets whether the list view allows multiple selection and
    ''' clears the form
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Public Property MultiSelect() As Boolean
        Set(ByVal Value As Boolean)
            mblnMultiSelect = Value
            ctlFoundList.MultiSelect = Value
            ' Changing the mode discards the listed results and any profiles already collected.
            Clear()
        End Set
        Get
            Return mblnMultiSelect
        End Get
    End Property

#End Region

#Region " Class Procedures "

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' This procedure adds the selected profiles to a collection object
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Private Sub AddToSelectedProfiles()
        Dim intCount As Integer
        Dim objSearchedProfile As SearchedProfile
        For intCount = 0 To ctlFoundList.SelectedItems.Count - 1
            objSearchedProfile = New SearchedProfile
            objSearchedProfile.ProfileId = ctlFoundList.SelectedItems.Item(intCount).SubItems(0).Text
            objSearchedProfile.ProfileName = ctlFoundList.SelectedItems.Item(intCount).SubItems(1).Text
            objSearchedProfile.ProfileDescription = ctlFoundList.SelectedItems.Item(intCount).SubItems(2).Text
            ' Keyed by ProfileId. Collection.Add raises an error if that key is already present.
            mobjProfiles.Add(objSearchedProfile, objSearchedProfile.ProfileId)
        Next
    End Sub

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' This procedure clears all the items in the list
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Public Sub Clear()
        ctlFoundList.Clear()
        mobjProfiles = New Collection
        txtProfileName.Focus()
    End Sub

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' This procedure radiates the cancelled search event
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        ' An empty collection is how the caller tells a cancel from a selection.
        Dim objEventArgs As New ProfileSearchEventArgs(New Collection)
        RaiseEvent SelectionFinished(Me, objEventArgs)
    End Sub

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' This procedure radiates the cancelled search event and keeps the form from closing
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Private Sub frmProfileSearch_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Closing is always cancelled, so the close box acts as Cancel. It raises
        ' SelectionFinished with an empty collection, and the form is never closed from here.
        cmdCancel_Click(Me, New System.EventArgs)
        e.Cancel = True
    End Sub

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' This procedure finishes the selection on doubleclick of a list item
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Private Sub ctlFoundList_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctlFoundList.DoubleClick
        ' Goes through cmdDone, so a double-click follows the same selection rules.
        cmdDone.PerformClick()
    End Sub

#End Region

End Class
