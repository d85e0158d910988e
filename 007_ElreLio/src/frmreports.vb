' Fills a pin-mailer style report with user details fetched from the server. The constructor
' stores the data-access and login objects, and the Load handler defines the columns of the shared
' table `dt`. Clicking the view button sends the filter values to the "UserPinDetails" request and
' parses the reply with RecordHelper. It then refills `dt` from that reply and calls
' Refreshreport, which binds `dt` to the local report. Option Compare Text makes `=` and Select
' Case string comparisons in this file case-insensitive.
Option Compare Text

Imports Constants
Imports DataForStocks
Imports Utilities.UtilitiesHelper
Imports RecordSplitter
Imports Infrastructure
Imports Microsoft.Reporting.WinForms

Public Class frmreports
    Private mobjGetDataForStocks As GetDataForStocks
    Private mobjLoginDetails As UtilityLoginDetails
    ''' <summary>
    ''' Shared table that is both filled by the view handler and bound to the report. Its columns
    ''' exist only after the Load handler has run.
    ''' </summary>
    Private dt As New DataTable
    Public Sub New(ByRef pobjGetDataForStocks As GetDataForStocks, ByVal pobjLoginDetails As UtilityLoginDetails)

        ' This call is required by the designer.
        Try
            InitializeComponent()
            ' The references are stored only if InitializeComponent succeeds. If it throws, the
            ' fields stay Nothing and the view handler's server call fails into its own Catch.
            mobjGetDataForStocks = pobjGetDataForStocks
            mobjLoginDetails = pobjLoginDetails
        Catch ex As Exception
            Logger.WriteLog("Error in initialization of pin mailer" & ex.Message)
        End Try
        ' Add any initialization after the InitializeComponent() call.


    End Sub

    Private Sub frmreports_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' These column names must match the fields that Report1.rdlc reads from "DataSet1".
            ' The view handler fills only Firstname, Password, MailID and Usloginid, so the other
            ' columns stay empty.
            dt.Columns.Add("Firstname")
            dt.Columns.Add("Lastname")
            dt.Columns.Add("Addressline1")
            dt.Columns.Add("Addressline2")
            dt.Columns.Add("Addressline3")
            dt.Columns.Add("City")
            dt.Columns.Add("State")
            dt.Columns.Add("Country")
            dt.Columns.Add("Password")
            dt.Columns.Add("MailID")
            dt.Columns.Add("Usloginid")
            dt.Columns.Add("Pincode")
        Catch ex As Exception
            Logger.WriteLog("Error in Load of pin mailer" & ex.Message)
        End Try
     
    End Sub

    Private Sub Refreshreport()
        Try
            ' Resets the viewer, then points it at the local Report1.rdlc and binds the current
            ' contents of `dt` under the name "DataSet1".
            ReportViewer1.Reset()
            ReportViewer1.PageCountMode = PageCountMode.Estimate
            ReportViewer1.ProcessingMode = ProcessingMode.Local

            ReportViewer1.LocalReport.ReportPath = "Report1.rdlc"
            ReportViewer1.LocalReport.DataSources.Add(New Microsoft.Reporting.WinForms.ReportDataSource("DataSet1", dt))
            ReportViewer1.RefreshReport()
        Catch ex As Exception
            Logger.WriteLog("Error in Refreshreport of pin mailer" & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Maps the status combo text to the code the server expects: Active gives "1", Inactive "2"
    ''' and Suspended "3". Any other text, or an exception, gives an empty string.
    ''' </summary>
    Private Shared Function GetStatusId(ByRef pobjtype As GUI.cmpCombobox) As String
        Dim StrStatus As String = String.Empty
        Try
            Select Case pobjtype.Text.ToUpper()
                Case "Active".ToUpper()
                    StrStatus = "1"
                Case "Inactive".ToUpper()
                    StrStatus = "2"
                Case "Suspended".ToUpper()
                    StrStatus = "3"
                Case Else
                    StrStatus = ""
            End Select
        Catch ex As Exception
            Logger.WriteLog("Error in GetStatusId of pin mailer" & ex.Message)
        End Try

        Return StrStatus
    End Function
    Private Sub Cmpbtnview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmpbtnview.Click
        Dim arrParamNames(6) As String
        Dim arrParamValues(6) As String
        Dim blnIsMOC As Boolean = False
        Dim blnOnline As Boolean = False
        Try
            arrParamNames(0) = UserConstants.PARAMUSERLOGINID
            arrParamValues(0) = txtLoginId.Text
            arrParamNames(1) = "UserStatus"
            arrParamValues(1) = GetStatusId(cboUserStatus)
            arrParamNames(2) = UserConstants.PARAMUSEROWNERID
            arrParamValues(2) = txtOwnerLoginId.Text
            arrParamNames(3) = "FROMCREATEDAT"
            ' Both bounds are sent as date-only text in "MMM dd yyyy" form, so any time of day on
            ' the pickers is dropped.
            arrParamValues(3) = dtpfrom.Value.Date.ToString("MMM dd yyyy")

            arrParamNames(4) = "TOCREATEDAT"
            arrParamValues(4) = dtpto.Value.Date.ToString("MMM dd yyyy")
            Dim strLoginDetails As String = mobjGetDataForStocks.GetDataFromServer("UserPinDetails", arrParamNames, arrParamValues, False, Nothing)
            Dim objRecordHelper As New RecordHelper(strLoginDetails)
            ' Rows are cleared before the status check, so a failed or non-"0" reply leaves the
            ' report empty rather than showing the previous results.
            dt.Rows.Clear()
            ' Record 0 carries the reply status, and field 0 equal to "0" is the only case that
            ' loads data. The loop therefore starts at record 1, so a reply with only a status
            ' record adds no rows.
            If objRecordHelper.getField(0, 0).Equals("0") Then
                Dim introwno As Integer

                For introwno = 1 To objRecordHelper.numberOfRecords() - 1
                    Dim dr As DataRow = dt.NewRow()
                    dr("Usloginid") = objRecordHelper.getField(introwno, 1)
                    dr("Password") = objRecordHelper.getField(introwno, 2)
                    dr("MailID") = objRecordHelper.getField(introwno, 4)
                    ' Builds a multi-line address block in Firstname. Fields 5 to 8 each go on a
                    ' new line, field 11 follows field 8 after a space, field 9 starts a new line
                    ' and field 10 follows it after a space. For example, fields 0, 5, 9 and 10
                    ' set to "N", "L1", "C" and "P" give "N", then "L1", then "C P" on three
                    ' lines. Blank fields are skipped.
                    Dim strFirstName As String = objRecordHelper.getField(introwno, 0)
                    If Not String.IsNullOrEmpty(objRecordHelper.getField(introwno, 5).Trim()) Then strFirstName = strFirstName + vbNewLine + objRecordHelper.getField(introwno, 5)
                    If Not String.IsNullOrEmpty(objRecordHelper.getField(introwno, 6).Trim()) Then strFirstName = strFirstName + vbNewLine + objRecordHelper.getField(introwno, 6)
                    If Not String.IsNullOrEmpty(objRecordHelper.getField(introwno, 7).Trim()) Then strFirstName = strFirstName + vbNewLine + objRecordHelper.getField(introwno, 7)
                    If Not String.IsNullOrEmpty(objRecordHelper.getField(introwno, 8).Trim()) Then strFirstName = strFirstName + vbNewLine + objRecordHelper.getField(introwno, 8)
                    If Not String.IsNullOrEmpty(objRecordHelper.getField(introwno, 11).Trim()) Then strFirstName = strFirstName + " " + objRecordHelper.getField(introwno, 11)
                    If Not String.IsNullOrEmpty(objRecordHelper.getField(introwno, 9).Trim()) Then strFirstName = strFirstName + vbNewLine + objRecordHelper.getField(introwno, 9)
                    If Not String.IsNullOrEmpty(objRecordHelper.getField(introwno, 10).Trim()) Then strFirstName = strFirstName + " " + objRecordHelper.getField(introwno, 10)
                    dr("Firstname") = strFirstName
                    dt.Rows.Add(dr)
                Next
            End If
        Catch ex As Exception
            Logger.WriteLog("Error in Cmpbtnview_Click of Pin mailer : " & ex.Message)
        End Try
        ' Runs outside the Try, so the report is redrawn even after an error, showing whatever
        ' `dt` holds at that point.
        Refreshreport()

    End Sub

    
End Class
