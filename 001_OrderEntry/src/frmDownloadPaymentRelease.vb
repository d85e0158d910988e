' A Windows form that asks the server for a list of banks when it opens, lets the user pick a bank
' and an optional date, and saves each payment-release file the server returns into a Downloads
' folder under the startup path. On load, GetBankDetails fills a hashtable that maps bank ids to
' names, and FillBankDetails turns it into BankInfo items in the combo. The selected item's ID
' later becomes the BANK parameter. The download click sends the request, parses the reply with
' RecordHelper, and checks each returned file name with IsInsideFolder before writing it. A
' failure on one file is logged and skipped, and the user then sees the written paths or a no-file
' message.
Imports System.IO
Imports Infrastructure
Imports RecordSplitter

Public Class frmDownloadPaymentRelease
    Inherits GUI.cmpForm

    ''' <summary>
    ''' Parameter names and values are paired by index for GetDataFromServer. Each array has six
    ''' slots, but the download sets only slots 0 and 1 and leaves the rest Nothing.
    ''' </summary>
    Private mstrParameters(5) As String
    Private mstrValues(5) As String
    Const DATE_FORMAT As String = "yyyyMMdd"
    ''' <summary>
    ''' Maps bank id to bank name. It stays Nothing if the server reply is not a success or the call
    ''' throws before it is created.
    ''' </summary>
    Private mobjBankDetails As Hashtable

    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
    End Sub
#Region "Vaiables and properties"

    ''' <summary>
    ''' Combo item type. ToString returns the name, so the combo shows names while the id travels
    ''' with each item.
    ''' </summary>
    Private Class BankInfo
        Private mstrBankId, mstrBankName As String

        Public Sub New(ByVal pstrBankId As String, ByVal pstrBankName As String)
            Me.mstrBankId = pstrBankId
            Me.mstrBankName = pstrBankName
        End Sub

        Public Overrides Function ToString() As String
            Return mstrBankName
        End Function

        Public Property ID() As String
            Get
                Return mstrBankId
            End Get
            Set(ByVal Value As String)
                mstrBankId = Value
            End Set
        End Property

        Public Property Name() As String
            Get
                Return mstrBankName
            End Get
            Set(ByVal Value As String)
                mstrBankName = Value
            End Set
        End Property
    End Class

#End Region

    Private Sub btnDownload_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDownload.Click
        Dim strData As String
        Dim strFilePath As String = Application.StartupPath & "\" & "Downloads"
        Dim strFileName As String
        Dim strDownloadedFiles As String = ""
        Dim strUniqueId As String
        Dim objDnldPayment As RecordHelper
        Dim writer As StreamWriter
        Dim intIndex As Integer

        ' Validation happens before the folder or cursor is touched, so an early exit needs no
        ' cleanup.
        If cboBank.Text.Trim.Length = 0 Then
            CommonDialog.MyMessage.Show("Please Select a Bank", gstrMyTitle, Text, CommonDialog.CustomDialogIcons.Information)
            Exit Sub
        End If

        ' With the date unchecked, OK continues and sends an empty DATE value, while Cancel
        ' abandons the download.
        If Not dtpDateTime.Checked Then
            If CommonDialog.MyMessage.Show("Do you want to specify date?", gstrMyTitle, Text, _
                    CommonDialog.CustomDialogButtons.OKCancel, CommonDialog.CustomDialogIcons.Question) _
                    = CommonDialog.CustomDialogResults.Cancel Then Exit Sub
        End If

        Try
            If Not Directory.Exists(strFilePath) Then Directory.CreateDirectory(strFilePath)
            mstrParameters(0) = "BANK"
            ' If the combo has text but no selected item, the cast gives Nothing and reading ID
            ' throws, which the outer Catch reports.
            mstrValues(0) = CType(cboBank.SelectedItem, BankInfo).ID

            mstrParameters(1) = "DATE"
            If dtpDateTime.Checked Then
                mstrValues(1) = dtpDateTime.Value.ToString(DATE_FORMAT)
            Else
                mstrValues(1) = ""
            End If

            Me.Cursor = Cursors.WaitCursor
            strData = GetDataFromServer("PaymentReleaseFile", mstrParameters, mstrValues, False, Nothing, False, "")
            objDnldPayment = New RecordHelper(strData)
            If Not objDnldPayment Is Nothing Then
                ' Record 0 is a header: field 0 is the status flag and field 1 is the message on
                ' failure. Records 1 to numberOfRecords each hold a file name in field 0 and its
                ' content in field 1.
                If objDnldPayment.getField(0, 0) = Constants.General.SUCCESS_FLAG Then
                    For intIndex = 1 To objDnldPayment.numberOfRecords
                        strFileName = objDnldPayment.getField(intIndex, 0)
                        If strFileName <> "" Then
                            Try
                                ' A name such as "..\x.txt" resolves to the parent of Downloads.
                                ' The check then fails, the IOException goes to the inner Catch,
                                ' and the loop moves on.
                                Dim strTargetPath As String = Path.GetFullPath(Path.Combine(strFilePath, strFileName))
                                If Not IsInsideFolder(strFilePath, strTargetPath) Then
                                    Throw New IOException("Invalid file name : " & strFileName)
                                End If
                                ' StreamWriter replaces any existing file with the same name.
                                writer = New StreamWriter(strTargetPath)
                                writer.Write(objDnldPayment.getField(intIndex, 1))
                                writer.Flush()
                                writer.Close()
                                writer = Nothing
                                ' The path shown is built from the folder and the raw name, not
                                ' from the resolved target path.
                                strDownloadedFiles = strDownloadedFiles & strFilePath & "\" & strFileName & vbCrLf
                                strFileName = ""
                            Catch exp As Exception
                                Logger.WriteLog("Error in DownloadPaymentRelease : " & exp.Message)
                                If Not writer Is Nothing Then
                                    Try
                                        writer.Close()
                                    Catch
                                    End Try
                                End If
                                writer = Nothing
                            End Try
                        End If
                    Next
                Else
                    Me.Cursor = Cursors.Default
                    CommonDialog.MyMessage.Show(objDnldPayment.getField(0, 1), gstrMyTitle, Text, CommonDialog.CustomDialogIcons.Error)
                    Exit Sub
                End If
            End If
            ' An empty list covers both a reply with no records and a reply where every file
            ' failed.
            If strDownloadedFiles <> "" Then
                Me.Cursor = Cursors.Default
                CommonDialog.MyMessage.Show("Download Complete : " & vbCrLf & strDownloadedFiles, gstrMyTitle, Text, CommonDialog.CustomDialogIcons.Information)
            Else
                Me.Cursor = Cursors.Default
                CommonDialog.MyMessage.Show("No file Downloaded", gstrMyTitle, Text, CommonDialog.CustomDialogIcons.Information)
            End If
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            CommonDialog.MyMessage.Show("Error in Download Payment Release Transaction : " & ex.Message, gstrMyTitle, Text, CommonDialog.CustomDialogIcons.Error)
        End Try
        Me.Cursor = Cursors.Default
    End Sub

    Private Function IsInsideFolder(ByVal pstrFolder As String, ByVal pstrPath As String) As Boolean
        ' The trailing separator stops a sibling such as C:\App\Downloads2\f from matching the
        ' base C:\App\Downloads\. The folder path itself, which has no trailing separator, also
        ' fails the match.
        Dim strBase As String = Path.GetFullPath(pstrFolder).TrimEnd(Path.DirectorySeparatorChar) & Path.DirectorySeparatorChar
        Return Path.GetFullPath(pstrPath).StartsWith(strBase, StringComparison.OrdinalIgnoreCase)
    End Function

    Private Sub frmDownloadPaymentRelease_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The picker cannot go past the current moment when the form loads.
        dtpDateTime.MaxDate = Now()
        GetBankDetails()
        FillBankDetails()
    End Sub

    Private Sub GetBankDetails()
        ' Get the details of the available banks to be loaded in the combo.
        Dim objBankDetails As RecordHelper
        Dim strResponse As String
        ' Three empty slots are sent, so the bank-list request carries no real parameters.
        Dim strParameters(2), strValues(2) As String
        Dim intLenDp, intCnt As Integer

        Try
            strResponse = GetDataFromServer(Constants.UserDPBean.URL_LIST_DP, strParameters, strValues, False, Nothing, False, "")
            objBankDetails = New RecordHelper(strResponse)
            If objBankDetails.getField(0, 0).Equals(Constants.General.SUCCESS_FLAG) Then
                ' The record count comes from field 2 of the header. A non-numeric value throws,
                ' and the exception is only logged.
                intLenDp = CType(objBankDetails.getField(0, 2), Integer)

                ' The table is created before the loop, so if Add throws on a duplicate id, the
                ' banks already added remain and are shown.
                mobjBankDetails = New Hashtable
                For intCnt = 1 To intLenDp
                    mobjBankDetails.Add(objBankDetails.getField(intCnt, 0), objBankDetails.getField(intCnt, 1))
                Next
            Else
                CommonDialog.MyMessage.Show(objBankDetails.getField(0, 1), gstrMyTitle, Text, CommonDialog.CustomDialogIcons.Information)
            End If
        Catch exp As Exception
            Logger.WriteLog("Exception in DownloadPaymentRelease : GetBankDetails() > " & exp.Message)
        End Try
    End Sub

    Private Sub FillBankDetails()
        cboBank.Items.Clear()
        If Not mobjBankDetails Is Nothing AndAlso mobjBankDetails.Count > 0 Then
            Dim enmBank As IDictionaryEnumerator
            ' Hashtable enumeration follows hash order, not server order, so the combo order and
            ' the default bank at index 0 depend on it.
            enmBank = mobjBankDetails.GetEnumerator
            While enmBank.MoveNext
                cboBank.Items.Add(New BankInfo(CStr(enmBank.Key), CStr(enmBank.Value)))
            End While
            If cboBank.Items.Count > 0 Then
                cboBank.SelectedIndex = 0
            End If
        End If
    End Sub
End Class
