' Edits one broker record in a form: for an existing id the record is fetched from the server when
' the form loads, otherwise an empty record is built from the form's own controls. Both paths
' leave a RecordHelper in mobjRecordHelper whose fields are named after control names with their
' three-character prefix removed, so text boxes and combo boxes map to columns by name. On save
' the fields are validated, copied back from the controls and sent with the add or edit servlet,
' chosen by the same ADD_MODE test as on load. Id is read when the form loads, so it must be set
' before the form is shown.
Imports Constants.BrokerBean
Imports Constants.Brokers
Imports Constants.General
Imports Utilities
Imports Utilities.UtilitiesHelper
Imports CommonDialog
Imports CommonDialog.MyMessage

Imports RecordSplitter
Imports RecordSplitter.RecordHelper

Imports Utilities.UtilitiesHelper.FileTakeInAndInBOModule
Imports GUI


Partial Public Class frmBroker

    ''' <summary>
    ''' Broker id given by the caller; equal to ADD_MODE when a new broker is being added, and
    ''' tested both in Load and in save to pick the servlet.
    ''' </summary>
    Dim mlngId As Integer
    ''' <summary>
    ''' Holds the column-name row and the data row for the one broker; it is created in Load, so
    ''' saving relies on Load having run.
    ''' </summary>
    Dim mobjRecordHelper As RecordHelper
    ''' <summary>
    ''' List form that is shown and refreshed again when this form closes; it stays Nothing if the
    ''' caller never sets it.
    ''' </summary>
    Dim mobjFrmListBroker As frmListBrokers

    ''' <summary>
    ''' Designer setup must run first so the combo boxes exist before InitializeComponent_Custom
    ''' fills them and fixes them to NCDEX and Commodities.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        InitializeComponent_Custom()

    End Sub

    Private Sub InitializeComponent_Custom()
        Dim strMarket As String() = {"ZALVITRO", "NSE", "NCDEX"}
        Dim strExchange As String() = {"Equity", "Derivative", "Commodities"}
        Me.cmbBREXID.Items.AddRange(strMarket)
        Me.cmbBRMarket.Items.AddRange(strExchange)
        Utilities.UtilityKeyEvents.MapSpecialKeyPressEvent(Me.Controls)
        Me.cmbBREXID.Text = "NCDEX"
        Me.cmbBRMarket.Text = "Commodities"
        'Added to insure as of now NCDEX and ComoditiesWill be displayed
        Me.cmbBREXID.Enabled = False
        Me.cmbBRMarket.Enabled = False

    End Sub

    Public WriteOnly Property Id() As Integer
        Set(ByVal value As Integer)
            mlngId = value
        End Set
    End Property

    Public WriteOnly Property GetFrmListBroker() As frmListBrokers
        Set(ByVal value As frmListBrokers)
            mobjFrmListBroker = value
        End Set
    End Property
    ''' <summary>
    ''' Builds the text for an empty record from the form's direct child controls only, so controls
    ''' inside a group box are not visited, though the group box itself gives a column. For example,
    ''' txtBRNAME and cmbBREXID give the column row BRNAME|BREXID| and the data row ||.
    ''' </summary>
    Private Function MakeDataString() As String
        Dim objNextControl As Control
        Dim strColumnNames As String = ""
        Dim strDataString As String = ""

        For Each objNextControl In Controls
            If objNextControl.GetType().ToString() = TYPE_TEXT_BOX Or _
               objNextControl.GetType().ToString() = TYPE_DATE_TIME_PICKER Or _
               objNextControl.GetType().ToString() = TYPE_GROUP_BOX Or _
               objNextControl.GetType().ToString() = TYPE_COMBO_BOX Then
                strColumnNames = strColumnNames & objNextControl.Name.ToString.Substring(3) & "|"
                strDataString = strDataString & "|"
            End If
        Next
        ' Rows are separated by ~. The leading 0||~1|~ segment comes before the column-name row,
        ' and the data row holds one empty field per column.
        Return "0||~1|~" & strColumnNames & "~" & strDataString
    End Function
    ''' <summary>
    ''' Only text boxes are read straight from the record. The exchange combo is set through its
    ''' stored id, and the market combo is not loaded from the record.
    ''' </summary>
    Private Sub FillControlsWithValues()
        Dim objNextControl As Control

        For Each objNextControl In Controls
            If objNextControl.GetType().ToString() = TYPE_TEXT_BOX Then
                objNextControl.Text = _
                  mobjRecordHelper.getFieldByName(ROW_DATA_START, objNextControl.Name.Substring(3))
            End If
            ' This sits inside the loop, so the market is reset to Commodities on every control
            ' visited, whatever the record holds.
            Me.cmbBRMarket.Text = "Commodities"
            If objNextControl.GetType().ToString() = TYPE_COMBO_BOX Then
                If objNextControl.Name.ToString() = "cmbBREXID" Then ' for setting exchange i.e for NSE,ZALVITRO
                    gobjUtilityEMS.SetExchangeId(cmbBREXID, _
                                    mobjRecordHelper.getFieldByName(ROW_DATA_START, objNextControl.Name.Substring(3)))
                End If
            End If

        Next

    End Sub
    ''' <summary>
    ''' Inverse of FillControlsWithValues: text boxes store their trimmed text, and the two combo
    ''' boxes store ids from gobjUtilityEMS rather than their displayed text.
    ''' </summary>
    Private Sub FillValuesFromControls()
        Dim objNextControl As Control

        For Each objNextControl In Controls
            If objNextControl.GetType().ToString() = TYPE_TEXT_BOX Then
                mobjRecordHelper.setFieldByName(ROW_DATA_START, _
                    objNextControl.Name.ToString.Substring(3), objNextControl.Text.Trim)
            End If
            If objNextControl.GetType().ToString() = TYPE_COMBO_BOX Then
                If objNextControl.Name.ToString() = "cmbBRMarket" Then 'for setting Market i.e For equity , Derivative
                    mobjRecordHelper.setFieldByName(ROW_DATA_START, _
                        objNextControl.Name.ToString.Substring(3), gobjUtilityEMS.GetMarketId(cmbBRMarket))
                End If
                If objNextControl.Name.ToString() = "cmbBREXID" Then ' for setting exchange i.e for NSE,ZALVITRO
                    mobjRecordHelper.setFieldByName(ROW_DATA_START, _
                        objNextControl.Name.ToString.Substring(3), gobjUtilityEMS.GetExchangeId(cmbBREXID))
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Checks fields in a fixed order and returns the first message that applies, so only one
    ''' problem is reported per save; an empty string means every check passed.
    ''' </summary>
    Private Function ValidateValues() As String
        If txtBRNAME.Text.Trim = "" Then Return "Please enter  Broker name"
        If txtBRBrokerId.Text.Trim = "" Then Return "Please enter Broker Id"
        If txtBRBranchId.Text.Trim = "" Then Return "Please enter Branch Id"
        If txtBRTraderId.Text.Trim = "" Then Return "Please enter Trader id"
        If Me.cmbBREXID.SelectedIndex = -1 Then Return "Please select Exchange"
        If Me.cmbBRMarket.SelectedIndex = -1 Then Return "Please select Market"
        Return ""
    End Function

    Private Sub frmBroker_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim colParamNames(2) As String
        Dim colParamValues(2) As String
        Dim strData As String = ""
        Dim strMarket As String = ""

        ' Edit mode: the server returns the stored record for this id, and the form is filled from
        ' it.
        If mlngId <> ADD_MODE Then
            colParamNames(0) = f_Id
            colParamValues(0) = CStr(mlngId)
            Try
                strData = GetDataFromServer(SERVLET_NAME_PREEDIT_BROKERS, colParamNames, colParamValues, False, Nothing, False, "")
            Catch exp As Exception
                MyMessage.Show(exp.Message, gstrMyTitle, Me.Text, CustomDialogIcons.Error)
            End Try
            mobjRecordHelper = New RecordHelper(strData)
            FillControlsWithValues()
            strMarket = mobjRecordHelper.getFieldByName(ROW_DATA_START, Constants.BrokerBean.f_Market)

        Else
            ' Add mode: a record with empty values gives FillValuesFromControls named fields to
            ' write into.
            mobjRecordHelper = New RecordHelper(MakeDataString())
        End If

    End Sub


    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click

        Dim colColNames() As String = Nothing
        Dim colColValues() As String = Nothing
        Dim strReturnValue As String
        Dim strOutput() As String
        Dim lstrErrorMessage As String
        Try
            lstrErrorMessage = ValidateValues()
            If lstrErrorMessage <> "" Then
                MyMessage.Show(lstrErrorMessage, gstrMyTitle, Me.Text, CustomDialogIcons.Information)
                Exit Sub
            End If
            ' Controls are copied into the record before the rows are read, so the arrays sent
            ' carry the user's edits.
            FillValuesFromControls()
            colColNames = mobjRecordHelper.getRecord(ROW_COLUMN_NAME)
            colColValues = mobjRecordHelper.getRecord(ROW_DATA_START)

        Catch exp As Exception
            ExceptionHandler(Me.Text, "btnSave_Click", exp)
            Exit Sub
        End Try
        Cursor = Cursors.Default
        ' ReDim sets the upper bound, so an array of 10 entries grows to 13; the three new entries
        ' stay Nothing and are sent with the rest.
        ReDim Preserve colColNames(colColNames.Length + 2)
        ReDim Preserve colColValues(colColValues.Length + 2)

        Try
            If mlngId = ADD_MODE Then
                strReturnValue = GetDataFromServer(SERVLET_NAME_ADD_BROKERS, colColNames, colColValues, False, Nothing, False, "")
            Else
                strReturnValue = GetDataFromServer(SERVLET_NAME_EDIT_BROKERS, colColNames, colColValues, False, Nothing, False, "")
            End If
            ' The reply is pipe-separated: the first field is the status and, on failure, the
            ' second is the message shown.
            strOutput = strReturnValue.Split(CType("|", Char))
            If strOutput(0) <> SUCCESS_FLAG Then
                MyMessage.Show(strOutput(1).ToString(), gstrMyTitle, Me.Text, CustomDialogIcons.Error)
                Exit Sub
            End If
            If mlngId = ADD_MODE Then
                MyMessage.Show("Successfully Added", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
            Else
                MyMessage.Show("Successfully Updated", gstrMyTitle, Me.Text, CustomDialogIcons.Information)

            End If
            ' Closing raises frmBroker_Closing, which shows and refreshes the list form.
            Me.Close()
        Catch exp As Exception
            ExceptionHandler(Me.Text, "btnSave_Click", exp)
        End Try
        Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' This runs on any close, including one without a save. The list is shown again before it is
    ''' refreshed: under Mono the column names of a list rebuilt while hidden are not drawn.
    ''' </summary>
    Private Sub frmBroker_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        If mobjFrmListBroker IsNot Nothing Then
            mobjFrmListBroker.Show()
            mobjFrmListBroker.RefreshMe()
        End If
    End Sub

End Class
