' Shows client master records in the form's inherited list control, either every cached record or
' only those matching the search text boxes. Both paths build the same delimited message: a header
' of eight column captions read from UserBean, three fixed eight-entry rows, then one row per
' ClientMastersInfo. That message goes to RecordSplitter.RecordHelper and then to
' ctlInheritedList.SetMessage. Any exception is written to the log and swallowed, so the list
' keeps whatever it showed before.
Imports System.Text

Imports Infrastructure.Logger
Imports Utilities.StringOperations
Imports Utilities.DateTimeOperations
Imports GUI.ColDef
Imports Constants

Public Class frmClientMasters

#Region "Local Variables"

#End Region

    Private Sub frmClientMasters_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try

        Catch ex As Exception
            WriteLog("Error in frmClientMasters_Load,frmClientMasters:" + ex.Message)
        End Try
    End Sub

#Region "Sharable Methods"

    ''' <summary>
    ''' Lists every record in ClientMastersController.mobjClientMastersCollection without querying
    ''' again. The filter text boxes are cleared first, so typed search text is discarded.
    ''' </summary>
    Public Sub ListClientMasterDetailsAll()
        Dim strListAllRecordString As New StringBuilder
        ' Fields are separated by "|" and rows by "~". The caption row that follows has eight
        ' entries, in the same order as the eight record fields appended in the loop below.
        strListAllRecordString.Append("0||1|8~")
        strListAllRecordString.Append(UserBean.f_Id)
        strListAllRecordString.Append("|")
        strListAllRecordString.Append(UserBean.f_LoginId)
        strListAllRecordString.Append("|")
        strListAllRecordString.Append(UserBean.f_BackOfficeId)
        strListAllRecordString.Append("|")
        strListAllRecordString.Append(UserBean.f_FirstName)
        strListAllRecordString.Append("|")
        strListAllRecordString.Append(UserBean.f_LastName)
        strListAllRecordString.Append("|")
        strListAllRecordString.Append(UserBean.f_Status)
        strListAllRecordString.Append("|")
        strListAllRecordString.Append(UserBean.f_Type)
        strListAllRecordString.Append("|")
        strListAllRecordString.Append(UserBean.f_CreatedAt)
        strListAllRecordString.Append("~")
        ' These three fixed rows each hold one entry per column. If a column is added or removed,
        ' all three rows, the caption row and the record loop must change together, or the rows
        ' will no longer line up.
        strListAllRecordString.Append("SLN|SLAO|SLNO|SLAO|SLAO|SLO|SLNO|SLNO")
        strListAllRecordString.Append("~")
        strListAllRecordString.Append("0|120|120|120|100|70|100|170")
        strListAllRecordString.Append("~")
        strListAllRecordString.Append("1|2|3|4|5|6|7|8")
        strListAllRecordString.Append("~")
        Dim HashUserBean As ClientMastersHash
        HashUserBean = ClientMastersController.mobjClientMastersCollection
        Try
            ' When the collection is Nothing, nothing is cleared and the list control is not
            ' updated.
            If Not HashUserBean Is Nothing Then
                Clearboxes()
                Dim IDictionaryEnumeratorObj As IDictionaryEnumerator
                IDictionaryEnumeratorObj = HashUserBean.GetEnumerator()
                Dim ClientMastersInfomationBean As ClientMastersInfo
                ' Rows are appended in whatever order the enumerator returns them; no sorting
                ' happens here.
                While IDictionaryEnumeratorObj.MoveNext
                    ClientMastersInfomationBean = IDictionaryEnumeratorObj.Value
                    ' The values are appended as they are, so a value that contains "|" or "~"
                    ' would split into extra fields or rows.
                    strListAllRecordString.Append(ClientMastersInfomationBean.USID)
                    strListAllRecordString.Append("|")
                    strListAllRecordString.Append(ClientMastersInfomationBean.USLoginID)
                    strListAllRecordString.Append("|")
                    strListAllRecordString.Append(ClientMastersInfomationBean.USBackOfficeID)
                    strListAllRecordString.Append("|")
                    strListAllRecordString.Append(ClientMastersInfomationBean.FirstName)
                    strListAllRecordString.Append("|")
                    strListAllRecordString.Append(ClientMastersInfomationBean.LastName)
                    strListAllRecordString.Append("|")
                    strListAllRecordString.Append(ClientMastersInfomationBean.USstatus)
                    strListAllRecordString.Append("|")
                    strListAllRecordString.Append(ClientMastersInfomationBean.USType)
                    strListAllRecordString.Append("|")
                    strListAllRecordString.Append(ClientMastersInfomationBean.USCreatedAt)
                    strListAllRecordString.Append("~")
                End While
                ' Drops the final "~". With two records the text ends "...~rowA~rowB". With no
                ' records, the character removed is the "~" that follows the fixed "1|2|...|8"
                ' row.
                strListAllRecordString.Remove(strListAllRecordString.Length - 1, 1)
                IDictionaryEnumeratorObj = Nothing
                ' The finished text is parsed by RecordHelper before being passed to the list
                ' control, which redraws from it.
                Dim UserRecordHelper As New RecordSplitter.RecordHelper(strListAllRecordString.ToString())
                Me.ctlInheritedList.SetMessage(UserRecordHelper)
            End If
        Catch ex As Exception
            WriteLog("Error in ListAll Function,frmClientMasters:" + ex.Message)
        End Try
    End Sub

#End Region

#Region "Search"


    ''' <summary>
    ''' Shows all cached records and clears the search fields.
    ''' </summary>
    Private Sub btnListAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnListAll.Click
        ListClientMasterDetailsAll()
    End Sub


    Private Sub CmpButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCloseForm.Click
        Me.Close()
    End Sub


    ''' <summary>
    ''' Empties the filter text boxes without touching the list contents.
    ''' </summary>
    Private Sub btnClearBoxes_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClearBoxes.Click
        Clearboxes()
    End Sub


    ''' <summary>
    ''' Builds the same header as ListClientMasterDetailsAll, then fills it with the controller's
    ''' search results. Unlike listing all, it leaves the filter boxes as typed.
    ''' </summary>
    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        Dim strListString As New StringBuilder
        strListString.Append("0||1|8~")
        strListString.Append(UserBean.f_Id)
        strListString.Append("|")
        strListString.Append(UserBean.f_LoginId)
        strListString.Append("|")
        strListString.Append(UserBean.f_BackOfficeId)
        strListString.Append("|")
        strListString.Append(UserBean.f_FirstName)
        strListString.Append("|")
        strListString.Append(UserBean.f_LastName)
        strListString.Append("|")
        strListString.Append(UserBean.f_Status)
        strListString.Append("|")
        strListString.Append(UserBean.f_Type)
        strListString.Append("|")
        strListString.Append(UserBean.f_CreatedAt)
        strListString.Append("~")
        strListString.Append("SLN|SLAO|SLNO|SLAO|SLAO|SLO|SLNO|SLNO")
        strListString.Append("~")
        strListString.Append("0|120|120|120|100|70|100|170")
        strListString.Append("~")
        strListString.Append("1|2|3|4|5|6|7|8")
        strListString.Append("~")


        Try
            ' The seven box values are passed in this order: login ID, back office ID, first name,
            ' last name, status, type, created-at. Empty boxes go in as empty strings; how they
            ' affect matching is decided by SearchClientMaster.
            Dim ClientMastersCollectionObj As ClientMastersHash = ClientMastersController.SearchClientMaster(Me.txtLoginID.Text, Me.txtBackOfficeID.Text, Me.txtFirstName.Text, Me.txtLastName.Text, Me.txtUSstatus.Text, Me.txtUSType.Text, Me.txtUSCreatedAt.Text)
            ' A Nothing result leaves the list showing its previous contents.
            If Not ClientMastersCollectionObj Is Nothing Then
                Dim IDictionaryEnumeratorObj As IDictionaryEnumerator
                IDictionaryEnumeratorObj = ClientMastersCollectionObj.GetEnumerator()
                Dim ClientMastersInfomationBean As ClientMastersInfo
                While IDictionaryEnumeratorObj.MoveNext
                    ClientMastersInfomationBean = IDictionaryEnumeratorObj.Value
                    strListString.Append(ClientMastersInfomationBean.USID)
                    strListString.Append("|")
                    strListString.Append(ClientMastersInfomationBean.USLoginID)
                    strListString.Append("|")
                    strListString.Append(ClientMastersInfomationBean.USBackOfficeID)
                    strListString.Append("|")
                    strListString.Append(ClientMastersInfomationBean.FirstName)
                    strListString.Append("|")
                    strListString.Append(ClientMastersInfomationBean.LastName)
                    strListString.Append("|")
                    strListString.Append(ClientMastersInfomationBean.USstatus)
                    strListString.Append("|")
                    strListString.Append(ClientMastersInfomationBean.USType)
                    strListString.Append("|")
                    strListString.Append(ClientMastersInfomationBean.USCreatedAt)
                    strListString.Append("~")
                End While
                IDictionaryEnumeratorObj = Nothing
                ' As in the list-all path, this removes the last "~", which ends the final record
                ' row or, when nothing matched, the fixed header block.
                strListString.Remove(strListString.Length - 1, 1)
                Dim UserRecordHelper As New RecordSplitter.RecordHelper(strListString.ToString())
                Me.ctlInheritedList.SetMessage(UserRecordHelper)
            End If
        Catch ex As Exception
            WriteLog("Error in Search Function,frmClientMasters:" + ex.Message)
        End Try

    End Sub

#End Region

#Region "ClearFunction"

    ''' <summary>
    ''' Resets the seven search filter boxes that btnSearch_Click reads. It is called by the Clear
    ''' button and before listing all records.
    ''' </summary>
    Private Sub Clearboxes()
        Try
            Me.txtFirstName.SelectedText = ""
            Me.txtLoginID.Text = ""
            Me.txtBackOfficeID.Text = ""
            Me.txtFirstName.Text = ""
            Me.txtLastName.Text = ""
            Me.txtUSstatus.Text = ""
            Me.txtUSType.Text = ""
            Me.txtUSCreatedAt.Text = ""

        Catch ex As Exception
            WriteLog("Error in Clearboxes Function,frmClientMasters:" + ex.Message)
        End Try

    End Sub

#End Region


End Class
