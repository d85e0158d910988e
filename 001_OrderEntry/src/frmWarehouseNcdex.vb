' Lets the user search warehouse records by location name and symbol, optionally asking for
' deleted ones, and view one chosen record's fields. Find sends the search fields to a server
' call, parses the reply with a record helper, hands the reply to the list control and caches each
' row in a hashtable keyed by "location,symbol". Selecting a list row rebuilds that same key from
' the row's subitems 1 and 3 and copies the cached record into the detail text boxes. Clear All
' resets the search inputs, the list and the detail boxes, and the Clear All button is enabled
' only while the list has rows.
Imports CommonDialog

Public Class frmWareHouseNCDEX
#Region "Local Variables"
    ''' <summary>
    ''' Parsed reply of the latest search; set to Nothing before each search and on exit.
    ''' </summary>
    Private mobjRecordHelper As RecordSplitter.RecordHelper
    ''' <summary>
    ''' Cache of WarehouseDetails keyed by "location,symbol"; it stays Nothing until the first
    ''' successful search, is replaced on each later one and is read by ShowWareHouseDetails.
    ''' </summary>
    Private mobjWarehouseDetails As Hashtable
#End Region
#Region "class for storing warehouse details"
    ''' <summary>
    ''' Holds one warehouse row's fields; the constructor takes symbol before series, while the
    ''' server row carries series in field 2 and symbol in field 3, so arguments must be passed by
    ''' position with care.
    ''' </summary>
    Public Class WarehouseDetails
        Inherits ListViewItem
        Private mstrWarehouseId As String
        Private mstrWarehouseLocationName As String
        Private mstrSymbol As String
        Private mstrSeries As String
        Private mstrDeleteFlag As String

        Sub New(ByVal pstrWarehouseID As String, ByVal pstrWarehouseLocationName As String, ByVal pstrsymbol As String, ByVal pstrSeries As String, ByVal pstrDeleteFlag As String)
            mstrWarehouseId = pstrWarehouseID
            mstrWarehouseLocationName = pstrWarehouseLocationName
            mstrSymbol = pstrsymbol
            mstrSeries = pstrSeries
            mstrDeleteFlag = pstrDeleteFlag
        End Sub

        Public Property WarehouseID() As String
            Get
                Return mstrWarehouseId
            End Get
            Set(ByVal Value As String)
                mstrWarehouseId = Value
            End Set
        End Property

        Public Property WarehouseLocationName() As String
            Get
                Return mstrWarehouseLocationName
            End Get
            Set(ByVal Value As String)
                mstrWarehouseLocationName = Value
            End Set
        End Property

        Public Property Symbol() As String
            Get
                Return mstrSymbol
            End Get
            Set(ByVal Value As String)
                mstrSymbol = Value
            End Set
        End Property
        Public Property Series() As String
            Get
                Return mstrSeries
            End Get
            Set(ByVal Value As String)
                mstrSeries = Value
            End Set
        End Property
        Public Property Deleteflag() As String
            Get
                Return mstrDeleteFlag
            End Get
            Set(ByVal Value As String)
                mstrDeleteFlag = Value
            End Set
        End Property

    End Class
#End Region

    Private Sub btnFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFind.Click
        ' Five slots are sized, but only 0 to 2 are filled, so slots 3 and 4 go to the server as
        ' Nothing.
        Dim arrstrFieldsName(4) As String
        Dim arrstrFieldsValue(4) As String
        Dim intIndex As Integer
        Dim strWarehouseID, strWarehouseLocationName As String
        Dim strKey, strWarehouseSymbol, strWarehouseSeries, strDeleteflag As String
        Dim mobjWarehouseDetailsBean As WarehouseDetails
        Dim strWarehouseDeleteFlag As String = Nothing
        Cursor.Current = Cursors.WaitCursor
        ctlInheritedList.Items.Clear()
        Dim strResult As String
        Try
            mobjRecordHelper = Nothing
            ctlInheritedList.Items.Clear()
            strWarehouseLocationName = Trim(txtSearchByLocation.Text)

            strWarehouseSymbol = Trim(txtSearchBySymbol.Text)

            Dim blnDelete As Boolean = chkDeletedFlag.Checked
            ' When unchecked, the flag stays Nothing instead of taking another value.
            If blnDelete = True Then
                strWarehouseDeleteFlag = "y"
            End If

            arrstrFieldsName(0) = Constants.WarehouseBean.f_LocationName
            arrstrFieldsValue(0) = strWarehouseLocationName


            arrstrFieldsName(1) = Constants.WarehouseBean.f_Symbol
            arrstrFieldsValue(1) = strWarehouseSymbol

            arrstrFieldsName(2) = Constants.WarehouseBean.f_DeleteFlag
            arrstrFieldsValue(2) = strWarehouseDeleteFlag

            strResult = modMDI.GetDataFromServer(Constants.WarehouseBean.SERVLET_LIST_WAREHOUSE_DETAILS, arrstrFieldsName, arrstrFieldsValue, False, Nothing, False, "")

            mobjRecordHelper = New RecordSplitter.RecordHelper(strResult)
            ' Record 0 is a header: field 0 is a status, field 1 a message and field 2 the row
            ' count. Convert.ToInt16 throws for counts outside the Int16 range, and the Catch then
            ' shows that exception.
            Dim intRecordCount As Integer = Convert.ToInt16(mobjRecordHelper.getField(0, 2))
            ' A nonzero status shows the server's message and leaves the previous hashtable in
            ' place.
            If mobjRecordHelper.getField(0, 0) <> 0 Then
                MyMessage.Show(mobjRecordHelper.getField(0, 1), gstrMyTitle, Me.Text, CustomDialogIcons.Error)

            Else

                mobjWarehouseDetails = New Hashtable
                If intRecordCount > 0 Then

                    ctlInheritedList.SetMessage(strResult)
                    ' Only columns 1 and 3 stay visible, each half the list width minus 2;
                    ' ShowWareHouseDetails reads subitems 1 and 3, so those columns must remain
                    ' location name and symbol.
                    ctlInheritedList.Columns(0).Width = 0
                    ctlInheritedList.Columns(1).Width = (ctlInheritedList.Width / 2) - 2
                    ctlInheritedList.Columns(2).Width = 0
                    ctlInheritedList.Columns(3).Width = (ctlInheritedList.Width / 2) - 2
                    ctlInheritedList.Columns(4).Width = 0
                    ctlInheritedList.Columns(5).Width = 0

                    If ctlInheritedList.Items.Count > 0 Then EnableDisableButtons()

                    ' Data rows start at record 5, after the header records; for a count of 3 the
                    ' loop reads records 5, 6 and 7.
                    For intIndex = 5 To (intRecordCount + 4)
                        strWarehouseID = mobjRecordHelper.getField(intIndex, 0)
                        strWarehouseLocationName = mobjRecordHelper.getField(intIndex, 1)
                        strWarehouseSeries = mobjRecordHelper.getField(intIndex, 2)
                        strWarehouseSymbol = mobjRecordHelper.getField(intIndex, 3)
                        ' Field 4 is skipped; the delete flag is read from field 5.
                        strDeleteflag = mobjRecordHelper.getField(intIndex, 5)

                        ' This key format must match the one ShowWareHouseDetails builds, or
                        ' lookups fail silently.
                        strKey = strWarehouseLocationName & "," & strWarehouseSymbol

                        mobjWarehouseDetailsBean = New WarehouseDetails(strWarehouseID, strWarehouseLocationName, strWarehouseSymbol, strWarehouseSeries, strDeleteflag)
                        ' Hashtable.Add throws ArgumentException on a duplicate key; the Catch
                        ' shows it, and the rows added before it remain cached.
                        mobjWarehouseDetails.Add(strKey, mobjWarehouseDetailsBean)
                    Next

                Else
                    EnableDisableButtons()
                    ' The loop did not run on this path, so these variables still hold the trimmed
                    ' search text.
                    MyMessage.Show("No Data Is Found For the Search String " & strWarehouseLocationName & " " & strWarehouseSymbol, gstrMyTitle, Me.Text, CustomDialogIcons.Information)

                End If

            End If

        Catch ex As Exception
            MyMessage.Show(ex.ToString, gstrMyTitle, Me.Text, CustomDialogIcons.Error)
        End Try
        ' Runs after both the normal and the exception path, so the button is disabled whenever
        ' the list ended up empty.
        If ctlInheritedList.Items.Count <= 0 Then EnableDisableButtons()
        Cursor.Current = Cursors.Default

    End Sub

    Private Sub btnClearAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClearAll.Click
        Cursor.Current = Cursors.WaitCursor
        Try

            txtSearchByLocation.Clear()
            txtSearchBySymbol.Clear()

            ctlInheritedList.Items.Clear()
            Dim pobjControl As Control
            Dim pobjTextbox As GUI.cmpTextbox
            ' Only direct children of the group box are visited; text boxes inside nested
            ' containers are not cleared.
            For Each pobjControl In grpWarehouseDetails.Controls
                If TypeOf pobjControl Is GUI.cmpTextbox Then
                    pobjTextbox = CType(pobjControl, GUI.cmpTextbox)
                    pobjTextbox.Clear()
                End If

            Next
            EnableDisableButtons()
        Catch ex As Exception
            MyMessage.Show(ex.ToString, gstrMyTitle, Me.Text, CustomDialogIcons.Error)
        End Try
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        mobjRecordHelper = Nothing

        Me.Close()
    End Sub
    ''' <summary>
    ''' This enables the button only while the list holds rows, whatever the number of earlier calls.
    ''' </summary>
    Sub EnableDisableButtons()
        btnClearAll.Enabled = ctlInheritedList.Items.Count > 0

    End Sub

    Private Sub frmWareHouseNCDEX_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Disabled until a search fills the list.
        btnClearAll.Enabled = False

        ctlInheritedList.Columns.Add("Symbol", CInt(ctlInheritedList.Width / 2) - 2, HorizontalAlignment.Left)
        ctlInheritedList.Columns.Add("Location Name", CInt(ctlInheritedList.Width / 2) - 2, HorizontalAlignment.Center)
        ' The whole detail group is disabled, so its text boxes only display the selected record.
        grpWarehouseDetails.Enabled = False


    End Sub

    Private Sub ctlInheritedList_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctlInheritedList.SelectedIndexChanged
        Try
            ' This event also fires when the selection is cleared, and ShowWareHouseDetails then
            ' finds no key and does nothing.
            ShowWareHouseDetails()

        Catch ex As Exception
            MyMessage.Show(ex.ToString, gstrMyTitle, Me.Text, CustomDialogIcons.Error)
        End Try
    End Sub

    Sub ShowWareHouseDetails()
        Dim lstrKey As String = Nothing
        Dim mobjWarehouseDetailsBean As WarehouseDetails
        Dim strWarehouseSymbol, strLocationName As String
        ' If several rows are selected, the key of the last one wins.
        For Each ltemslstctrlitem As ListViewItem In ctlInheritedList.SelectedItems
            strLocationName = ltemslstctrlitem.SubItems.Item(1).Text
            strWarehouseSymbol = ltemslstctrlitem.SubItems.Item(3).Text
            lstrKey = strLocationName & "," & strWarehouseSymbol
        Next


        ' Nothing compares equal to "" in Visual Basic, so with no selection the lookup is skipped
        ' and the boxes keep their previous values.
        If lstrKey <> "" Then
            If mobjWarehouseDetails.ContainsKey(lstrKey) Then
                mobjWarehouseDetailsBean = CType(mobjWarehouseDetails.Item(lstrKey), WarehouseDetails)

                txtWarehouseID.Text = mobjWarehouseDetailsBean.WarehouseID
                txtLocationName.Text = mobjWarehouseDetailsBean.WarehouseLocationName
                txtSymbol.Text = mobjWarehouseDetailsBean.Symbol
                txtSeries.Text = mobjWarehouseDetailsBean.Series
                txtDeleteFlag.Text = mobjWarehouseDetailsBean.Deleteflag


            End If
        End If
    End Sub
End Class
