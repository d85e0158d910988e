' Runs a form for registering a mutual-fund SIP order: the user picks an AMC, then a scheme name,
' scheme code and frequency, and each choice fills the next list from server data. Scheme-name
' lookups are parsed with RecordHelper over a local column header from CreateSIPSchemedetail
' joined to the server text, so that header must exist before any selection handler runs.
' Scheme-code lookups store per-frequency limits in SchemeDetailList, and the frequency handler
' reads them back to bound the amount and instalment inputs. Submit checks the fields in a fixed
' order and sends the positional arrays from GetParameter and GetValues to the "AddSip" call.
Imports Constants.General
Imports System.Text
Imports RecordSplitter
Imports Constants
Imports MagicLibrary

Public Class frmMFSIP


    ''' <summary>
    ''' Holds one entry per row of the last "GetSIPSchemeDetails" reply and is rebuilt on every
    ''' scheme-code change; the frequency handler filters it, so it reflects only the currently
    ''' selected scheme code.
    ''' </summary>
    Private SchemeDetailList As List(Of SchemeDetail)

    ''' <summary>
    ''' Its member names become the SIP type combo items; the handlers compare the combo text with
    ''' "SIP" and with X_SIP.ToString, so renaming a member changes which branch runs.
    ''' </summary>
    Enum SIPType
        SIP
        X_SIP
    End Enum
    ''' <summary>
    ''' Bound as the transaction-mode list, so the combo text is the member name; GetValues and the
    ''' folio handler match on Physical.ToString and CDSL_Demat.ToString, and any other text is
    ''' treated as the NSDL demat case.
    ''' </summary>
    Enum TransactionModeIndex
        CDSL_Demat
        NSDL_Demat
        Physical
    End Enum

    ''' <summary>
    ''' Text "SIP" disables and any other type enables brokerage and mandate ID, matching btnSubmit,
    ''' which requires those two fields only for X_SIP.
    ''' </summary>
    Private Sub cmbSIPtype_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbSIPtype.SelectedIndexChanged
        If cmbSIPtype.Text = "SIP" Then
            Me.txtbrokerage.Enabled = False
            txtManDateID.Enabled = False
        Else
            Me.txtbrokerage.Enabled = True
            txtManDateID.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Built once by CreateSIPSchemedetail and read on every scheme-name change; it stays Nothing
    ''' until the form has loaded.
    ''' </summary>
    Private mstrStringBuilder As StringBuilder

    Private Sub frmMFSIP_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Runs before any DataSource is bound, because binding a list can raise a selection
        ' handler that reads mstrStringBuilder.
        CreateSIPSchemedetail()
        cmbSIPtype.DataSource = [Enum].GetValues(GetType(SIPType))
        cmbTransactionMode.DataSource = [Enum].GetValues(GetType(TransactionModeIndex))
        Dim objAutoComplete As New AutoCompleteStringCollection
        objAutoComplete.AddRange(gobjUtilityScript.GetDistinctStarMFAMCCode)
        cmbamc.DataSource = objAutoComplete
        cmbamc.AutoCompleteCustomSource = objAutoComplete
    End Sub

    ''' <summary>
    ''' Builds a five-record header, with records ending in "~" and fields split by "|": a leading
    ''' record, 29 column names, then three rows of 29 entries each. Because these take records 0 to
    ''' 4, server rows joined after it start at record 5, and getFieldByName can find their columns
    ''' by the names given here.
    ''' </summary>
    Public Sub CreateSIPSchemedetail()
        mstrStringBuilder = New StringBuilder
        mstrStringBuilder.Append("0||1|29~")
        mstrStringBuilder.Append("UniqueNo")
        mstrStringBuilder.Append("|")
        mstrStringBuilder.Append("SchemeCode")
        mstrStringBuilder.Append("|")
        mstrStringBuilder.Append("RTA Scheme Code")
        mstrStringBuilder.Append("|")
        mstrStringBuilder.Append("AMC Scheme Code")
        mstrStringBuilder.Append("|")
        mstrStringBuilder.Append("ISIN")
        mstrStringBuilder.Append("|")
        mstrStringBuilder.Append("AMC Code")
        mstrStringBuilder.Append("|")
        mstrStringBuilder.Append("Scheme Name")
        mstrStringBuilder.Append("|")
        mstrStringBuilder.Append("Purchase Transaction mode")
        mstrStringBuilder.Append("|")
        mstrStringBuilder.Append("Minimum Purchase Amount")
        mstrStringBuilder.Append("|")
        mstrStringBuilder.Append("Additional Purchase Amount Multiple")
        mstrStringBuilder.Append("|")
        mstrStringBuilder.Append("Maximum Purchase Amount")
        mstrStringBuilder.Append("|")
        mstrStringBuilder.Append("Purchase Allowed")
        mstrStringBuilder.Append("|")
        mstrStringBuilder.Append("Purchase CutoffTime")
        mstrStringBuilder.Append("|")
        mstrStringBuilder.Append("Redemption Transaction Mode")
        mstrStringBuilder.Append("|")
        mstrStringBuilder.Append("Minimum Redemption Qty")
        mstrStringBuilder.Append("|")
        mstrStringBuilder.Append("Redemption Qty Multiplier")
        mstrStringBuilder.Append("|")
        mstrStringBuilder.Append("Maximum Redemption Qty")
        mstrStringBuilder.Append("|")
        mstrStringBuilder.Append("Redemption Allowed")
        mstrStringBuilder.Append("|")
        mstrStringBuilder.Append("Redemption CutoffTime")
        mstrStringBuilder.Append("|")
        mstrStringBuilder.Append("RTA Agent Code")
        mstrStringBuilder.Append("|")
        mstrStringBuilder.Append("AMC Active Flag")
        mstrStringBuilder.Append("|")
        mstrStringBuilder.Append("Dividend Reinvestment Flag")
        mstrStringBuilder.Append("|")
        mstrStringBuilder.Append("Scheme Type")
        mstrStringBuilder.Append("|")
        mstrStringBuilder.Append("SIP FLAG")
        mstrStringBuilder.Append("|")
        mstrStringBuilder.Append("STP FLAG")
        mstrStringBuilder.Append("|")
        mstrStringBuilder.Append("SWP FLAG")
        mstrStringBuilder.Append("|")
        mstrStringBuilder.Append("SETTLEMENT TYPE")
        mstrStringBuilder.Append("|")
        mstrStringBuilder.Append("Purchase Amount Multiplier")
        mstrStringBuilder.Append("|")
        mstrStringBuilder.Append("NAV")
        ' Ends the name record; each row that follows must keep exactly 29 entries so it lines up
        ' with the 29 names.
        mstrStringBuilder.Append("~")
        mstrStringBuilder.Append("SLAO|SLAO|SLAO|SLAO|SLAO|SLAO|SLAO|SLAO|SRAO|SRAO|SRAO|SRAO|SRAO|SRAO|SRAO|SRAO|SRAO|SRAO|SRAO|SRAO|SRAO|SRAO|SRAO|SRAO|SRAO|SRAO|SRAO|SRAO|SRAO")
        mstrStringBuilder.Append("~")
        mstrStringBuilder.Append("100|100|100|100|100|100|100|100|100|100|100|100|100|100|100|100|100|100|100|100|100|100|100|100|100|100|100|100|100")
        mstrStringBuilder.Append("~")
        mstrStringBuilder.Append("1|2|3|4|5|6|7|8|9|10|11|12|13|14|15|16|17|18|19|20|21|22|23|24|25|26|27|28|29")
        ' The closing "~" makes the appended server text begin a new record instead of extending
        ' the last header row.
        mstrStringBuilder.Append("~")
    End Sub

    Private Sub cmbamc_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbamc.SelectedIndexChanged
        Dim objAutoComplete As New AutoCompleteStringCollection
        ' Refills the scheme-name list with the names the utility returns for the typed or chosen
        ' AMC; the lists further down are not cleared here.
        objAutoComplete.AddRange(gobjUtilityScript.GetStarMFSchemeName(cmbamc.Text, True))
        cmbSchemeName.DataSource = objAutoComplete
        cmbSchemeName.AutoCompleteCustomSource = objAutoComplete
    End Sub

    Private Sub cmbSchemeName_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbSchemeName.SelectedIndexChanged
        ' Clears the limits from an earlier scheme before new data arrives, so stale ranges cannot
        ' bound the inputs.
        ResetVlues()
        cmbSchemeCode.Items.Clear()
        ' Joins the local header to the server contract text so the rows that follow can be read
        ' by column name.
        Dim objRecordHelper As New RecordHelper(mstrStringBuilder.ToString & gobjUtilityScript.GetStraMFContracts(Nothing, Me.cmbamc.Text, cmbSchemeName.Text, True).ToString)
        ' ISIN and RTA scheme code come from record 5, the first data row only, even when several
        ' scheme codes follow.
        txtIsinNo.Text = objRecordHelper.getFieldByName(5, "ISIN", 1)
        txtRTACode.Text = objRecordHelper.getFieldByName(5, "RTA Scheme Code", 1)
        ' Starts at 5 to skip the header records and stops one short of the last record, so that
        ' last element never becomes an item.
        For i As Integer = 5 To objRecordHelper.records.Length - 2
            Me.cmbSchemeCode.Items.Add(objRecordHelper.getFieldByName(i, "SchemeCode", 1))
        Next
    End Sub

    Private Sub cmbSchemeCode_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbSchemeCode.SelectedIndexChanged
        ResetVlues()
        ' Six-slot arrays of which only slot 0 is filled, pairing the parameter name "SchemeCode"
        ' with the chosen code; the other slots stay Nothing.
        Dim objString(5) As String
        objString(0) = "SchemeCode"
        Dim objStringValues(5) As String
        objStringValues(0) = cmbSchemeCode.Text
        Cursor = Cursors.WaitCursor
        ' Locks the selectors and submit while the server call runs; the Finally block unlocks
        ' them even if parsing throws.
        cmbamc.Enabled = False
        cmbSchemeName.Enabled = False
        btnSubmit.Enabled = False
        Try
            Me.cmbfreqtype.Items.Clear()
            SchemeDetailList = New List(Of SchemeDetail)
            Dim objStrResult As String = GetDataFromServer("GetSIPSchemeDetails", objString, objStringValues, False, Nothing, False, "")
            Dim objRecordHelper As New RecordHelper(objStrResult)
            ' Field 0 of record 0 is a status; 0 means rows 1 onward hold the detail columns, and
            ' any other value means field 1 holds a message for the user.
            If CDbl(objRecordHelper.getField(0, 0)) = 0 Then
                For i As Integer = 1 To objRecordHelper.records.Length - 1
                    Dim objSchemeDetail As New SchemeDetail
                    objSchemeDetail.SIP_SCHEMECODE = Me.cmbSchemeCode.Text
                    ' Columns by position: frequency, allowed dates, minimum and maximum amount,
                    ' minimum and maximum instalment count, and amount multiplier.
                    objSchemeDetail.SIP_FREQUENCY = objRecordHelper.getField(i, 0)
                    objSchemeDetail.SIP_DATES = objRecordHelper.getField(i, 1)
                    objSchemeDetail.SIP_MINIMUM_INSTALLMENT_AMOUNT = CLng(objRecordHelper.getField(i, 2))
                    objSchemeDetail.SIP_MAXIMUM_INSTALLMENT_AMOUNT = CLng(objRecordHelper.getField(i, 3))
                    objSchemeDetail.SIP_MINIMUM_INSTALLMENT_NUMBERS = CLng(objRecordHelper.getField(i, 4))
                    objSchemeDetail.SIP_MAXIMUM_INSTALLMENT_NUMBERS = CLng(objRecordHelper.getField(i, 5))
                    objSchemeDetail.SIP_MULTIPLIER_AMOUNT = CLng(objRecordHelper.getField(i, 6))
                    ' A frequency can arrive on several rows, each with its own dates, so it is
                    ' added to the list only once.
                    If Not Me.cmbfreqtype.Items.Contains(objSchemeDetail.SIP_FREQUENCY) Then
                        Me.cmbfreqtype.Items.Add(objSchemeDetail.SIP_FREQUENCY)
                    End If
                    SchemeDetailList.Add(objSchemeDetail)
                Next
            Else
                MessageBox_Show(Me, objRecordHelper.getField(0, 1), gstrMyTitle, Me.Text, MessageBoxIcon.Information)
            End If
        Finally
            Cursor = Cursors.Default
            cmbamc.Enabled = True
            cmbSchemeName.Enabled = True
            btnSubmit.Enabled = True
        End Try
    End Sub

    Private Sub cmbfreqtype_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbfreqtype.SelectedIndexChanged
        ResetVlues()
        ' Takes every stored row whose frequency matches the chosen text; with no match the loop
        ' does nothing and the limits stay at zero from ResetVlues.
        Dim objList As List(Of SchemeDetail) = (From objSchemeDetail As SchemeDetail In SchemeDetailList Where objSchemeDetail.SIP_FREQUENCY = cmbfreqtype.Text).ToList
        For i As Integer = 0 To objList.Count - 1
            ' Only the first matching row sets the limits and labels; for example a minimum of
            ' 500, maximum of 10000 and multiplier of 100 give "Range: 500-10000" and let the
            ' amount step by 100.
            If i = 0 Then
                Me.lblDaysAllowed.Text = objList(i).SIP_DATES
                Me.lblmultiplier.Text = "Multiplier " & objList(i).SIP_MULTIPLIER_AMOUNT
                Me.lblAmountRange.Text = "Range: " & objList(i).SIP_MINIMUM_INSTALLMENT_AMOUNT & "-" & objList(i).SIP_MAXIMUM_INSTALLMENT_AMOUNT
                Me.lblMaxNoOfInstallments.Text = "Max " & objList(i).SIP_MAXIMUM_INSTALLMENT_NUMBERS
                Me.lblminNoOfInstallments.Text = "Min " & objList(i).SIP_MINIMUM_INSTALLMENT_NUMBERS

                Me.txtNumberOfInstallments.Minimum = objList(i).SIP_MINIMUM_INSTALLMENT_NUMBERS
                Me.txtNumberOfInstallments.Maximum = objList(i).SIP_MAXIMUM_INSTALLMENT_NUMBERS

                txtinstallmentAmount.Minimum = objList(i).SIP_MINIMUM_INSTALLMENT_AMOUNT
                txtinstallmentAmount.Maximum = objList(i).SIP_MAXIMUM_INSTALLMENT_AMOUNT
                txtinstallmentAmount.Increment = objList(i).SIP_MULTIPLIER_AMOUNT
            Else
                ' Later matching rows only add their dates, so rows with dates "1" and "15" show
                ' "1,15".
                lblDaysAllowed.Text = lblDaysAllowed.Text & "," & objList(i).SIP_DATES
            End If
        Next
    End Sub

    Private Sub cmbTransactionMode_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbTransactionMode.SelectedIndexChanged
        ' A folio number is asked for only in physical mode; the text is cleared on every change
        ' so a hidden value from an earlier mode is not sent.
        If cmbTransactionMode.Text = TransactionModeIndex.Physical.ToString Then
            Me.txtFolioNo.Enabled = True
        Else
            Me.txtFolioNo.Enabled = False
        End If
        txtFolioNo.Text = ""
    End Sub

    Private Sub btnSubmit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSubmit.Click
        ' Checks run in order, and the first failure shows one message and moves focus there, so
        ' the user fixes one field per click.
        If Me.cmbSIPtype.Text.Trim.Length = 0 Then
            MessageBox_Show(Me, "Please Select SIP Type.", gstrMyTitle, Me.Text, MessageBoxIcon.Information)
            Me.cmbSIPtype.Focus()
        Else
            If cmbSIPtype.Text.Trim = SIPType.X_SIP.ToString Then
                If Me.txtbrokerage.Text.Trim.Length = 0 Then
                    MessageBox_Show(Me, "Please Provide Brokerage.", gstrMyTitle, Me.Text, MessageBoxIcon.Information)
                    Me.txtbrokerage.Focus()
                    Exit Sub
                End If
                If Me.txtManDateID.Text.Trim.Length = 0 Then
                    MessageBox_Show(Me, "Please Provide ManDateID.", gstrMyTitle, Me.Text, MessageBoxIcon.Information)
                    Me.txtManDateID.Focus()
                    Exit Sub
                End If
            End If
            If cmbamc.Text.Trim.Length = 0 Then
                MessageBox_Show(Me, "Please Select AMC.", gstrMyTitle, Me.Text, MessageBoxIcon.Information)
                Me.cmbamc.Focus()
            ElseIf cmbSchemeName.Text.Trim.Length = 0 Then
                MessageBox_Show(Me, "Please Select Scheme.", gstrMyTitle, Me.Text, MessageBoxIcon.Information)
                Me.cmbSchemeName.Focus()
            ElseIf txtFolioNo.Enabled AndAlso String.IsNullOrWhiteSpace(Me.txtFolioNo.Text) Then
                MessageBox_Show(Me, "Please Provide Folio No.", gstrMyTitle, Me.Text, MessageBoxIcon.Information)
                Me.txtFolioNo.Focus()
            ElseIf String.IsNullOrWhiteSpace(Me.cmbfreqtype.Text) Then
                MessageBox_Show(Me, "Please Select Frequency Type.", gstrMyTitle, Me.Text, MessageBoxIcon.Information)
                Me.cmbfreqtype.Focus()
            ElseIf String.IsNullOrWhiteSpace(Me.txtinstallmentAmount.Text) Then
                MessageBox_Show(Me, "Please Provide Installment Amount.", gstrMyTitle, Me.Text, MessageBoxIcon.Information)
                Me.txtinstallmentAmount.Focus()
            ElseIf String.IsNullOrWhiteSpace(Me.txtNumberOfInstallments.Text) Then
                MessageBox_Show(Me, "Please Provide Number of Installment.", gstrMyTitle, Me.Text, MessageBoxIcon.Information)
                Me.txtNumberOfInstallments.Focus()
            ElseIf String.IsNullOrWhiteSpace(Me.txtSubBrokerCode.Text) Then
                MessageBox_Show(Me, "Please Provide subbroker code.", gstrMyTitle, Me.Text, MessageBoxIcon.Information)
                Me.txtSubBrokerCode.Focus()
            ElseIf String.IsNullOrWhiteSpace(Me.txtEUIN.Text) Then
                MessageBox_Show(Me, "Please Provide EUIN", gstrMyTitle, Me.Text, MessageBoxIcon.Information)
                Me.txtEUIN.Focus()
            Else
                ' Sends only after every check passes and shows the server's reply text as it is,
                ' whether it reports success or failure.
                Dim strstr As String = GetDataFromServer("AddSip", GetParameter(), GetValues(), False, Nothing, False, "")
                MessageBox_Show(Me, strstr, gstrMyTitle, Me.Text, MessageBoxIcon.Information)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Brings labels and numeric limits back to zero; the scheme-name, scheme-code and frequency
    ''' handlers all call it first, so limits always come from the current frequency.
    ''' </summary>
    Private Sub ResetVlues()
        Me.lblDaysAllowed.Text = ""
        Me.lblmultiplier.Text = "Multiplier 0"
        Me.lblAmountRange.Text = "Range: 0-0"
        Me.lblMaxNoOfInstallments.Text = "Max 0"
        Me.lblminNoOfInstallments.Text = "Min 0"
        Me.txtNumberOfInstallments.Minimum = 0
        Me.txtNumberOfInstallments.Maximum = 0

        txtinstallmentAmount.Minimum = 0
        txtinstallmentAmount.Maximum = 0
        txtinstallmentAmount.Increment = 0
    End Sub

    ''' <summary>
    ''' Uses the names of SipRegistrationPosition as parameter names; ReDim to upper bound Length +
    ''' 2 adds three slots left as Nothing, so an enum of 21 names gives 24 entries.
    ''' </summary>
    Private Function GetParameter() As String()
        Dim ResultArray As String() = [Enum].GetNames(GetType(SipRegistrationPosition))
        ReDim Preserve ResultArray(ResultArray.Length + 2)
        Return ResultArray
    End Function

    Private Function GetValues() As String()
        ' Declared with the same upper bound as GetParameter so names and values pair by index;
        ' filling index 23 requires SipRegistrationPosition to have at least 21 names.
        Dim ResultArray([Enum].GetNames(GetType(SipRegistrationPosition)).Length + 2) As String
        ResultArray(0) = cmbSIPtype.Text
        ResultArray(1) = txtClientCode.Text
        ResultArray(2) = cmbamc.Text
        ResultArray(3) = cmbSchemeCode.Text
        ResultArray(4) = ""
        ' Physical gives "P" at 5 and 6 with the folio at 7; CDSL gives "D" and "C", and any other
        ' mode gives "D" and "N", leaving index 7 as Nothing in both demat cases.
        If cmbTransactionMode.Text = TransactionModeIndex.Physical.ToString Then
            ResultArray(5) = "P"
            ResultArray(7) = txtFolioNo.Text
            ResultArray(6) = "P"
        Else
            ResultArray(5) = "D"
            If cmbTransactionMode.Text = TransactionModeIndex.CDSL_Demat.ToString Then
                ResultArray(6) = "C"
            Else
                ResultArray(6) = "N"
            End If
        End If
        ResultArray(8) = cmbfreqtype.Text
        ResultArray(9) = "1"
        ResultArray(10) = txtinstallmentAmount.Text
        If chkFirstOrderToday.Checked Then
            ResultArray(11) = "Y"
        Else
            ResultArray(11) = "N"
        End If

        ' Only the date part is sent, as a two-digit day, two-digit month and four-digit year
        ' joined by colons instead of slashes.
        ResultArray(12) = dtpicStartDate.Value.Date.ToString("dd:MM:yyyy")
        ResultArray(13) = txtNumberOfInstallments.Text
        ResultArray(14) = txtEUIN.Text
        ResultArray(15) = cmbEuinDecl.Text
        ResultArray(16) = txtRemarks.Text
        ResultArray(17) = cmbDPC.Text
        ' Indices 18 to 23 are filled with fixed values, empty except "0" at 21, and take nothing
        ' from the form.
        ResultArray(18) = ""
        ResultArray(19) = ""
        ResultArray(20) = ""
        ResultArray(21) = "0"
        ResultArray(22) = ""
        ResultArray(23) = ""

        Return ResultArray
    End Function

End Class
