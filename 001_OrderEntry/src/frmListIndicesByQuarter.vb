' Lists index movement by quarter for a chosen exchange and index. On load the form fills the
' exchange combo, picks a default exchange and runs one query straight away. Changing the exchange
' rebuilds the index combo from the shared indices dictionary, keeping only entries whose Source
' matches the exchange id. The query sends that exchange id and the selected index's Name to the
' server. A non-zero status in the reply is shown as a message; otherwise the records go to the
' inherited list.
Imports GUI.AppDockingManager
Imports GUI.PKDockContent
Imports Constants.MarketConstants
Imports Constants.ScreenConstants
Imports Utilities.UtilitiesHelper

Public Class frmListIndicesByQuarter
    Inherits GUI.cmpForm

    ''' <summary>
    ''' Parallel name/value arrays for the request: each slot in the first holds a parameter name
    ''' and the same slot in the second holds its value. Only slots 0 and 1 are filled here.
    ''' </summary>
    Private mstrListIndicesByQuarterParameters(3) As String
    Private mstrListIndicesByQuarterValues(3) As String

    Private Sub btnQuery_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnQuery.Click
        Dim objRecordsHelper As RecordSplitter.RecordHelper
        Dim strData As String

        Try
            If (cmbExchange.SelectedIndex < 0) Then
                CommonDialog.MyMessage.Show("Please select an Exchange.", gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Error)
                Exit Sub
            End If

            If (cmbIndexName.SelectedIndex < 0) Then
                CommonDialog.MyMessage.Show("Please select an Index.", gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Error)
                Exit Sub
            End If

            Me.Cursor = Cursors.WaitCursor
            ' The list is cleared before the request, so a failed query leaves it empty rather
            ' than showing old rows.
            ctlInheritedList.Items.Clear()
            mstrListIndicesByQuarterParameters(0) = PARAMINDICESBYQUARTEREXCHANGE
            mstrListIndicesByQuarterValues(0) = gobjUtilityEMS.GetExchangeId(cmbExchange)
            mstrListIndicesByQuarterParameters(1) = PARAMINDICESBYQUARTERNAME
            ' The server gets the index's Name, while the combo shows its Label.
            mstrListIndicesByQuarterValues(1) = CType(cmbIndexName.SelectedItem, frmListIndicesByQuarter.IndexListItem).Indice.Name

            strData = GetDataFromServer(URL_LIST_INDICES_BY_QUARTER, mstrListIndicesByQuarterParameters, mstrListIndicesByQuarterValues, False, Nothing, False, "")
            objRecordsHelper = New RecordSplitter.RecordHelper(strData)

            ' Field 0 of record 0 is a status code, and field 1 holds the text shown when it is
            ' above zero. A non-numeric status makes Convert.ToInt16 throw, which the Catch below
            ' reports.
            If Convert.ToInt16(objRecordsHelper.getField(0, 0)) > 0 Then
                Me.Cursor = Cursors.Default
                CommonDialog.MyMessage.Show(objRecordsHelper.getField(0, 1), gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Information)
            Else
                ctlInheritedList.SetMessage(objRecordsHelper)
            End If
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            CommonDialog.MyMessage.Show("Error : " + ex.Message + " occured trying to get list of IP Addresses", gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Information)
        End Try
        ' This runs after both the success and error paths. The early Exit Sub returns happen
        ' before the wait cursor is set.
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub cmbExchange_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbExchange.SelectedIndexChanged
        Dim dictEntry As DictionaryEntry
        Dim enumIterator As IDictionaryEnumerator
        Dim eachIndex As Indices
        Dim strExchangeId As String = ""

        ' Clearing first means an exchange with no matching indices leaves the combo empty, and
        ' the next query then stops at the index check.
        cmbIndexName.Items.Clear()
        strExchangeId = gobjUtilityEMS.GetExchangeId(cmbExchange.Text)
        If Not gobjUtilityScript.gobjIndicesByName Is Nothing Then
            enumIterator = gobjUtilityScript.gobjIndicesByName.GetEnumerator
            If Not enumIterator Is Nothing Then
                While enumIterator.MoveNext
                    dictEntry = CType(enumIterator.Current, DictionaryEntry)
                    eachIndex = CType(dictEntry.Value, Indices)
                    ' Null dictionary values are skipped, so they never reach the combo.
                    If Not eachIndex Is Nothing Then
                        If strExchangeId = eachIndex.Source Then
                            cmbIndexName.Items.Add(New IndexListItem(eachIndex))
                        End If
                    End If
                End While
            End If
        End If
    End Sub

    Private Sub frmListIndicesByQuarter_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ctlInheritedList.ScreenId = SCREEN_LIST_INDEXMOVEMENT
        gobjUtilityEMS.FillExchangeCombo(cmbExchange, False)
        gobjUtilityEMS.SetExchangeId(cmbExchange, Constants.General.EX_ZALVITRO_VALUE)
        cmbIndexName.DisplayMember = "Text"
        ' Selecting the first index lets the query on the next line run without the user choosing
        ' one. If the combo is empty, the load-time query shows the missing-index message.
        If cmbIndexName.Items.Count > 0 Then
            cmbIndexName.SelectedIndex = 0
        End If
        btnQuery_Click(Me, New System.EventArgs)
        ShowDockableMsgPnl(Me, pnlSearch, "Index Movement", 3, ctlInheritedList, dockmanger)
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Combo item that keeps its Indices object, so the query can read Name from the selected item.
    ''' DisplayMember "Text" shows the Label.
    ''' </summary>
    Public Class IndexListItem
        Inherits ListViewItem

        Private mobjIndice As Indices

        Public Sub New(ByVal pobjIndice As Indices)
            mobjIndice = pobjIndice
            ' With a null Indices, Text stays at its default and Indice returns Nothing.
            If Not mobjIndice Is Nothing Then
                Me.Text = mobjIndice.Label
            End If
        End Sub

        Public Property Indice() As Indices
            Get
                Return Me.mobjIndice
            End Get
            Set(ByVal Value As Indices)
                Me.mobjIndice = Value
            End Set
        End Property
    End Class
End Class
