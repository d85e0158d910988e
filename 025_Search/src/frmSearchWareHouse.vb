' Fills a list of instruments from fields of a record helper and hands the chosen items to whoever
' listens for SelectionFinished. Refresh clears the inherited list. When the combo reads
' "Database" and the status field is 0, it passes the list a message it has built; a nonzero
' status shows an error instead. Done raises SelectionFinished with the shared warehouse
' collection, and MultiSelect keeps the form flag and the list control in step.
Imports GUI
Imports CommonDialog
Imports Utilities
Imports RecordSplitter

Public Class frmSearchWareHouse
    ''' <summary>
    ''' Each array has six slots, indexes 0 to 5, because a VB array declaration gives the upper
    ''' bound.
    ''' </summary>
    Private mstrSearchParameterNames(5), mstrSearchParameterValues(5) As String
    ''' <summary>
    ''' Passed inside WarehouseSearchEventargs when Done is pressed; its count decides whether the
    ''' event fires or the user is prompted.
    ''' </summary>
    Private mobjWarehouse As New Collection
    Private mobjRecordHelper As RecordSplitter.RecordHelper
    Private mblnMultiSelect As Boolean
    Public Event SelectionFinished As SelectionDone
    Dim mobjSQLLiteCon As Finisar.SQLite.SQLiteConnection

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
        'Add any initialization after the InitializeComponent() call

    End Sub

#Region "Windows Form Properties"

#Region "Event Subs"
    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        Dim mobjDataForStocks As DataForStocks.GetDataForStocks

        Dim objReader As Finisar.SQLite.SQLiteDataReader
        Dim strMessage As String = ""
        Cursor.Current = Cursors.WaitCursor
        ctlInheritedList.Clear()
        If cboList.Text = "Database" Then
            mobjDataForStocks = DataForStocks.GetDataForStocks.GetInstance
            ' Field (0,0) is a status: 0 means the fetch worked, and any other value sends field
            ' (0,1) to the user as the message.
            If Convert.ToInt16(mobjRecordHelper.getField(0, 0)) = 0 Then
                If mobjRecordHelper.getField(0, 2).Trim.Length > 0 Then
                    ' Field (0,2) is the row count; the list is filled only when it is positive,
                    ' so a count of 0 leaves the cleared list empty.
                    If Convert.ToInt16(mobjRecordHelper.getField(0, 2).Trim) > 0 Then
                        strMessage = strMessage.Substring(strMessage.IndexOf("~"))
                        ' Sections split on "~" and fields on "|": status 0, an empty field, the
                        ' row count, 7 columns, then seven names, seven codes, seven widths of 80
                        ' and seven -1 values. A count of 12 gives "0||12|7~NCNID|...".
                        strMessage = "0" + "||" + mobjRecordHelper.getField(0, 2) + "|" + "7" + "~NCNID|Token|Instrument Name|Symbol|Expiry Date|Strike Price|Option Type" + "~HRNO|SRNO|SLAO|SLAO|SRAO|SRNO|SRAO" + "~80|80|80|80|80|80|80" + "~-1|-1|-1|-1|-1|-1|-1" + strMessage
                        ctlInheritedList.SetMessage(strMessage)
                    End If
                End If
            Else
                ' The wait cursor is reset before the modal dialog opens.
                Me.Cursor = Cursors.Default
                MyMessage.Show(mobjRecordHelper.getField(0, 1), "", GUI.Constants.MY_TITLE, CustomDialogIcons.Exclamation)
            End If
        End If
        If cboList.Text = "Local" Then
            objReader = Nothing
            Try
            Catch ex As Exception
                Cursor = Cursors.Default
                If Not objReader Is Nothing Then objReader.Close()
                MyMessage.Show("Error " & ex.Message & vbCrLf & "Description :  occured when trying to Fetch List of Users.", "", GUI.Constants.MY_TITLE, CustomDialogIcons.Exclamation)
            End Try
        End If
    End Sub
    Private Sub btnDone_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDone.Click
        ' In single-select mode the current item is added first; with MultiSelect on, only items
        ' already in the collection are sent.
        If Not mblnMultiSelect Then AddToSelectedWarehouse()
        If mobjWarehouse.Count > 0 Then
            Dim objEventArgs As New WarehouseSearchEventargs(mobjWarehouse)
            RaiseEvent SelectionFinished(Me, objEventArgs)
        Else
            MyMessage.Show("Select a User", "", Text, CustomDialogIcons.Exclamation)
        End If
    End Sub
#End Region

#Region "PROPERTIES"
    Private Sub AddToSelectedWarehouse()
    End Sub
    '===============================================================
    'Procedure	: MultiSelect
    'Purpose	: To get Select item out of more than one
    '===============================================================
    Public Property MultiSelect() As Boolean
        Get
            MultiSelect = mblnMultiSelect
        End Get
        Set(ByVal Value As Boolean)
            mblnMultiSelect = Value
            ' Setting the list control as well keeps the form flag and the list's selection mode
            ' matching.
            ctlInheritedList.MultiSelect = Value
        End Set
    End Property


#End Region

#End Region
    Private Sub frmSearchWareHouse_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    End Sub
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Signature of the SelectionFinished event, which carries the selected collection.
    ''' </summary>
    Public Delegate Sub SelectionDone(ByVal sender As Object, ByVal e As WarehouseSearchEventargs)
End Class
