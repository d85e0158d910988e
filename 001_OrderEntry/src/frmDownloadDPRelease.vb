' Downloads DP release files from the server and saves them under a Downloads folder beside the
' application. On load the form fills the DP list with fixed entries and fetches the bank list
' into a hashtable, which then fills the bank combo, so the fetch must come first. The download
' button sends the chosen DP, bank and optional date, then writes each file record of the reply to
' disk and reports the saved paths.
Imports System.IO
Imports RecordSplitter
Imports CommonDialog
Imports Infrastructure

Public Class frmDownloadDPRelease
    Inherits GUI.cmpForm

#Region " Private Constants "

    ''' <summary>
    ''' Parameter names, paired by index with mstrValues; only the first three slots are filled
    ''' before the server call.
    ''' </summary>
    Private mstrParameters(6) As String
    Private mstrValues(6) As String
    Private Const DATE_FORMAT As String = "yyyyMMdd"
    ''' <summary>
    ''' Bank ID to bank name, built by GetBankDetails and read by FillBankDetails; stays Nothing if
    ''' the bank fetch fails before it is created.
    ''' </summary>
    Private mobjBankDetails As Hashtable

#End Region

    Private Sub btnDownload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDownload.Click
        Dim strDirectory As String = Application.StartupPath + "\Downloads"
        Dim objHelper As RecordHelper
        Dim objSW As StreamWriter
        Dim strFileName As String
        Dim strDataFiles As String = ""
        Dim objex As Exception
        Dim i As Integer
        If cboDP.Text.Trim.Length = 0 Then
            MyMessage.Show("Please Select a DP", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
            Exit Sub
        End If
        If cboBank.Text.Trim.Length = 0 Then
            MyMessage.Show("Please Select a Bank", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
            Exit Sub
        End If
        If dtpDateTime.Checked = False Then
            ' Answering No continues with no date, and the server receives an empty DATE value.
            If MyMessage.Show("Do you want to specify date?", gstrMyTitle, Me.Text, CustomDialogButtons.YesNo, CustomDialogIcons.Question) = CustomDialogResults.Yes Then Exit Sub
        End If

        Try

            If Not Directory.Exists(strDirectory) Then
                Directory.CreateDirectory(strDirectory)
            End If
            mstrParameters(0) = "DP"
            ' The DP ID is "1" or "2", the IDs FillDP gives its two entries.
            mstrValues(0) = CType(cboDP.SelectedItem, DPInfo).ID
            mstrParameters(1) = "DPId"
            ' The selected bank's ID is sent under the parameter name "DPId".
            mstrValues(1) = CType(cboBank.SelectedItem, BankInfo).ID
            mstrParameters(2) = "DATE"
            If dtpDateTime.Checked Then
                ' Gives eight digits, year then month then day, with no separators.
                mstrValues(2) = dtpDateTime.Value.ToString(DATE_FORMAT)
            Else
                mstrValues(2) = ""
            End If

            Me.Cursor = Cursors.WaitCursor
            Dim strReturn As String
            strReturn = GetDataFromServer("DownloadDpRelease", mstrParameters, mstrValues, False, Nothing, False, "")
            objHelper = New RecordHelper(strReturn)
            If Not objHelper Is Nothing Then
                ' Record 0 is the status header: field 0 holds the success flag, and on failure
                ' field 1 holds the message shown to the user.
                If objHelper.getField(0, 0) = Constants.General.SUCCESS_FLAG Then
                    ' Records 1 to numberOfRecords each carry one file, with its name in field 0
                    ' and its contents in field 1; records with an empty name are skipped.
                    For i = 1 To objHelper.numberOfRecords
                        strFileName = objHelper.getField(i, 0)
                        If strFileName <> "" Then
                            Try
                                ' The trailing separator makes the prefix test reject a sibling
                                ' folder whose name merely begins with "Downloads".
                                Dim strBasePath As String = Path.GetFullPath(strDirectory).TrimEnd(Path.DirectorySeparatorChar) + Path.DirectorySeparatorChar
                                ' GetFullPath resolves ".." segments, and Combine returns a rooted
                                ' name unchanged, so either kind of name lands outside the base
                                ' and fails the check below.
                                Dim strFilePath As String = Path.GetFullPath(Path.Combine(strDirectory, strFileName))
                                If Not strFilePath.StartsWith(strBasePath, StringComparison.OrdinalIgnoreCase) Then
                                    Throw New IOException("Invalid file name : " + strFileName)
                                End If
                                ' An existing file with the same name is overwritten.
                                objSW = New StreamWriter(strFilePath)
                                objSW.Write(objHelper.getField(i, 1))
                                objSW.Flush()
                                objSW.Close()
                                objSW = Nothing
                                ' Only files written without error are listed, so the summary
                                ' below reflects what actually reached disk.
                                strDataFiles = strDataFiles + strDirectory + "\" + strFileName + vbCrLf
                                strFileName = ""
                            Catch objex
                                Logger.WriteLog("Error in DownloadDepositTransaction : " + objex.Message)
                                ' If writing fails after the file was opened, closing here
                                ' releases the handle; an error while closing is ignored so the
                                ' loop can go on to the next file.
                                If Not objSW Is Nothing Then
                                    Try
                                        objSW.Close()
                                    Catch
                                    End Try
                                End If
                                objSW = Nothing
                            End Try
                        End If
                    Next
                Else
                    Me.Cursor = Cursors.Default
                    MyMessage.Show(objHelper.getField(0, 1), gstrMyTitle, Me.Text, CustomDialogIcons.Error)
                    Exit Sub
                End If
            End If
            ' An empty list covers a reply with no file records as well as one where every write
            ' failed.
            If strDataFiles <> "" Then
                Me.Cursor = Cursors.Default
                MyMessage.Show("Download Complete : " + vbCrLf + strDataFiles, gstrMyTitle, Me.Text, CustomDialogIcons.Information)
            Else
                Me.Cursor = Cursors.Default
                MyMessage.Show("No file Downloaded", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
            End If
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            MyMessage.Show("Error in Download DP Release Transaction : " + ex.Message, gstrMyTitle, Me.Text, CustomDialogIcons.Error)
        End Try
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub frmDownloadDPRelease_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Keeps the date picker from accepting a future date.
        dtpDateTime.MaxDate = Now
        FillDP()
        GetBankDetails()
        FillBankDetails()
    End Sub

    Private Sub GetBankDetails()
        Dim strParameterName(2) As String
        Dim strParameterValue(2) As String
        Dim strReturn As String
        Dim objRecordHelper As RecordHelper
        Dim intMaxCount As Integer
        Dim i As Integer
        Try
            ' The parameter arrays are sent with all slots unset.
            strReturn = GetDataFromServer(Constants.UserDPBean.URL_LIST_DP, strParameterName, strParameterValue, False, Nothing, False, "")
            objRecordHelper = New RecordHelper(strReturn)
            If objRecordHelper.getField(0, 0).Equals(Constants.General.SUCCESS_FLAG) Then
                ' The record count comes from field 2 of the header, not from the number of parsed
                ' records.
                intMaxCount = CInt(objRecordHelper.getField(0, 2))
                mobjBankDetails = New Hashtable
                For i = 1 To intMaxCount
                    ' A duplicate bank ID makes Add throw; the catch below logs it, and the banks
                    ' added before it remain in the hashtable.
                    mobjBankDetails.Add(objRecordHelper.getField(i, 0), objRecordHelper.getField(i, 1))
                Next i
            Else
                ' On a failure reply the hashtable stays Nothing, so FillBankDetails leaves the
                ' bank combo empty.
                MyMessage.Show(objRecordHelper.getField(0, 1), gstrMyTitle, Me.Text, CustomDialogIcons.Information)
                Exit Sub
            End If
        Catch ex As Exception
            Logger.WriteLog("Exception in DownloadDPRelease : GetBankDetails() > " & ex.Message)
        End Try
    End Sub

    Private Sub FillBankDetails()
        Dim objEnumerator As IDictionaryEnumerator
        cboBank.Items.Clear()
        ' An empty or missing bank list leaves the combo empty, and the download button then asks
        ' the user to select a bank.
        If Not mobjBankDetails Is Nothing AndAlso mobjBankDetails.Count > 0 Then
            objEnumerator = mobjBankDetails.GetEnumerator
            ' Hashtable enumeration order is not defined, so the banks are not listed in the order
            ' the server sent them.
            Do While objEnumerator.MoveNext
                cboBank.Items.Add(New BankInfo(CStr(objEnumerator.Key), CStr(objEnumerator.Value)))
            Loop

            If cboBank.Items.Count > 0 Then cboBank.SelectedIndex = 0
        End If
    End Sub

    Private Sub FillDP()

        cboDP.Items.Clear()
        cboDP.Items.Add(New DPInfo(CStr(1), "CDSL"))
        cboDP.Items.Add(New DPInfo(CStr(2), "NSDL"))

        ' Selecting the first entry means the DP check in the download handler passes unless the
        ' user clears it.
        cboDP.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Combo item for a DP: ToString supplies the displayed name and ID is the value sent to the
    ''' server.
    ''' </summary>
    Private Class DPInfo

        Private mstrId As String
        Private mstrName As String

        Public Sub New(ByVal pstrId As String, ByVal pstrName As String)
            mstrId = pstrId
            mstrName = pstrName
        End Sub


        Public Overrides Function ToString() As String
            Return mstrName
        End Function

        Public Property ID() As String
            Get
                Return mstrId
            End Get
            Set(ByVal Value As String)
                mstrId = Value
            End Set
        End Property

        Public Property Name() As String
            Get
                Return mstrName
            End Get
            Set(ByVal Value As String)
                mstrName = Value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' Combo item for a bank: the combo shows the name through ToString, and the download handler
    ''' sends ID.
    ''' </summary>
    Private Class BankInfo
        Private mstrBankId As String
        Private mstrBankName As String

        Public Sub New(ByVal pstrBankId As String, ByVal pstrBankName As String)
            mstrBankId = pstrBankId
            mstrBankName = pstrBankName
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
End Class
