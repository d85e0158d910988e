' Collects a back office ID, a bank name, an account number and a branch ID, then sends them to a
' server servlet to add a user's bank details. The Save handler checks that all four inputs are
' filled in. It then fills two parallel arrays, one of parameter names and one of values, using
' the ParametersNames enum as the index, and passes them to GetDataFromServer. The reply is parsed
' with RecordHelper: field 0 is read as a status and field 1 as the message to show. A positive
' status clears the text boxes.
Imports System
Imports CommonDialog
Imports CommonDialog.MyMessage
Imports System.ComponentModel
Imports Microsoft.VisualBasic
#Region "INITIALISESYSTEM.IMPORTS"
Imports System.Data.OleDb
Imports System.Math
Imports System.Data.Common
Imports Utilities.clsAmountFormatter
Imports RecordSplitter
#End Region
#Region "Constants.Imports"
Imports Constants.ApiConstants
Imports KeyMaps.KeyMaps
Imports KeyMaps.KeyMaps.KeyList
Imports Constants
Imports Constants.UserConstants
Imports Constants.AddUserBankTransaction
#End Region
Public Class frmAddUserBankDetails
#Region "DECLARATIONS"

    ''' <summary>
    ''' Parallel arrays where slot i of the names matches slot i of the values. The form keeps them
    ''' between clicks, and each Save overwrites the four slots it uses.
    ''' </summary>
    Dim mstrBankTransParameters(6) As String
    Dim mstrBankTransValues(6) As String
#End Region

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub

    ''' <summary>
    ''' Empties the three text boxes but leaves the bank combobox selection as it is. Save calls
    ''' this after the server reports success.
    ''' </summary>
    Public Sub Clear_TextFields()
        Try
            txtBackOfficeID.Text = ""
            txtAccountNo.Text = ""
            txtBranchId.Text = ""
        Catch exp As Exception
            CommonDialog.MyMessage.Show(exp.Message, gstrMyTitle, Me.Text, CustomDialogIcons.Information)
        End Try

    End Sub
    ''' <summary>
    ''' Gives the array index for each parameter. SIZE comes after the last used slot, so its value
    ''' is 4.
    ''' </summary>
    Enum ParametersNames
        UserBackOfficeID
        BankName
        Field1
        Field2
        SIZE
    End Enum

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click

        Dim objRecordHelper As RecordSplitter.RecordHelper
        Dim pBOID As String = Nothing
        Dim pBankName As String = Nothing
        Dim pAccNo As String = Nothing
        Dim strResponse As String = Nothing

        Try
            'check the input parameter
            If txtBackOfficeID.Text = "" OrElse cboBankName.Text = "" OrElse txtAccountNo.Text = "" OrElse txtBranchId.Text = "" Then
                CommonDialog.MyMessage.Show("Please Enter all the Fields", gstrMyTitle, Me.Text, CustomDialogIcons.Warning)
                Exit Sub
            End If

            If txtBackOfficeID.Text <> "" Then
                pBOID = txtBackOfficeID.Text
            End If

            If cboBankName.Text <> "" Then
                pBankName = cboBankName.Text.Trim
            End If
            If txtAccountNo.Text <> "" Then
                pAccNo = txtAccountNo.Text.Trim
            End If

            ' The back office ID is sent untrimmed, while the other three values are trimmed.
            mstrBankTransParameters(ParametersNames.UserBackOfficeID) = PARAMUSERBACKOFFICEID
            mstrBankTransValues(ParametersNames.UserBackOfficeID) = pBOID
            mstrBankTransParameters(ParametersNames.BankName) = Constants.AddUserBankTransaction.f_BankName
            mstrBankTransValues(ParametersNames.BankName) = pBankName

            mstrBankTransParameters(ParametersNames.Field1) = Constants.AddUserBankTransaction.f_Field1
            mstrBankTransValues(ParametersNames.Field1) = pAccNo

            mstrBankTransParameters(ParametersNames.Field2) = Constants.AddUserBankTransaction.f_Field2
            mstrBankTransValues(ParametersNames.Field2) = txtBranchId.Text.Trim

            ' The wait cursor is put back to the default on every path, including the exception
            ' handler.
            Me.Cursor = Cursors.WaitCursor
            strResponse = GetDataFromServer(Constants.AddUserBankTransaction.SERVLET_NAME_ADDUSERBANKDETAIL, mstrBankTransParameters, mstrBankTransValues, False, Nothing, False, "")
            objRecordHelper = New RecordSplitter.RecordHelper(strResponse)
            ' For example, a status of "1" gives 1 > 0, so the message is shown and the fields are
            ' cleared. A status of "0" only shows the message. A non-numeric status throws, and
            ' the Catch block shows the exception text.
            If Convert.ToInt16(objRecordHelper.getField(0, 0)) > 0 Then
                Me.Cursor = Cursors.Default
                CommonDialog.MyMessage.Show(objRecordHelper.getField(0, 1), gstrMyTitle, Me.Text, CustomDialogIcons.Information)
                Clear_TextFields()
            Else
                Me.Cursor = Cursors.Default
                CommonDialog.MyMessage.Show(objRecordHelper.getField(0, 1), gstrMyTitle, Me.Text, CustomDialogIcons.Information)
            End If
        Catch exp As Exception
            Me.Cursor = Cursors.Default
            CommonDialog.MyMessage.Show(exp.Message, gstrMyTitle, Me.Text, CustomDialogIcons.Information)
        End Try

    End Sub

    ''' <summary>
    ''' Adds one entry to the combobox each time the form loads.
    ''' </summary>
    Private Sub frmAddUserBankDetails_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Add bank name in combobox
        cboBankName.Items.Add("UTI BANK")
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
        Clear_TextFields()

    End Sub
End Class
