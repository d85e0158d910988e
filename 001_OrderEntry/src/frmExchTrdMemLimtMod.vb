' Lets a user look up and set a trading member's exchange limit for a client code chosen from a
' shared client table. Viewing builds name/value arrays and posts them asynchronously to
' /RptColateralFetch, and DisplayRecords is the callback that fills the used, total and remaining
' limits. Setting a limit posts synchronously to /AddExchangeLimits, once or twice depending on
' the global member type. A lakhs check box rescales the shown values by 100000 each time it
' changes, so ClearValues empties the boxes before it unchecks the box. Callers fill the shared
' client table before FillClientCodes and pass other values through write-only properties.
Imports GUI
Imports System.Web
Imports HTTPRequestHelper.HTTPHelper
Imports RecordSplitter
Imports Utilities

Public Class frmExchTrdMemLimtMod

    ''' <summary>
    ''' Nine slots, of which View_Param fills indexes 0 to 3; the remaining slots stay Nothing when
    ''' the request is sent.
    ''' </summary>
    Private mstrViewNameParam(8) As String
    Private mstrViewValueParam(8) As String
    Private mobjDelegate As ResponseReturned
    ''' <summary>
    ''' btnNewLimit_Click replaces these with eleven-slot arrays, so the declared size here is not
    ''' what gets sent.
    ''' </summary>
    Private mstrLimitNameParam(9) As String
    Private mstrLimitValueParam(9) As String
    Private mobjFrmCMExchLimt As frmExchangeLimit
    Private mstrClientCode As String
    ''' <summary>
    ''' Maps client code to client name. It is shared by every instance of the form and must be
    ''' filled before FillClientCodes or a selection lookup can use it.
    ''' </summary>
    Public Shared mobjClientDtls As Hashtable
    Enum View_Param
        MEMTYPE
        GROUPCODE
        TMCODE
        VALUES_IN_LAKHS
        TOTAL
    End Enum

    Enum SetLimit_Param
        LIMITVALUE
        TMGRPCODE
        MEMBER_TYPE
        CLEARING_LIMIT_VALUE
        CMELMMARGINFLAG
        TOTAL
    End Enum

    Public WriteOnly Property setParentForm() As frmExchangeLimit
        Set(ByVal Value As frmExchangeLimit)
            mobjFrmCMExchLimt = Value
        End Set
    End Property

    Public WriteOnly Property setClientCode() As String
        Set(ByVal Value As String)
            cboClientCode.Text = Value
        End Set
    End Property

    Public WriteOnly Property setClientName() As String
        Set(ByVal Value As String)
            txtClientName.Text = Value
        End Set
    End Property

    Public WriteOnly Property setTotalLimit() As String
        Set(ByVal Value As String)
            txtTotalLimit.Text = Value
        End Set
    End Property

    Public WriteOnly Property setUsedLimit() As String
        Set(ByVal Value As String)
            txtUsedLimit.Text = Value
        End Set
    End Property

    Public WriteOnly Property IsInLakhs() As Boolean
        Set(ByVal Value As Boolean)
            chkLimitsInLacs.Checked = Value
        End Set
    End Property

    Public Sub setRemLimit(ByVal pstrTotalLimit As String, ByVal pstrUsedLimit As String)
        ' FormatNumber groups digits, and Replace strips the separators again, so "1500000" and
        ' "250000" give "1250000.0000".
        txtRemLimt.Text = FormatNumber(CDbl(pstrTotalLimit) - CDbl(pstrUsedLimit), 4, TriState.True).Replace(",", "")
    End Sub


    Public Sub FillClientCodes()

        Try
            Dim larrKeys As ArrayList
            ' An empty or missing table leaves the combo untouched, and any exception is silently
            ' swallowed.
            If Not mobjClientDtls Is Nothing AndAlso mobjClientDtls.Count > 0 Then
                larrKeys = New ArrayList(mobjClientDtls.Keys)
                ' The sort uses the default comparer, so codes are ordered as strings: "C10" comes
                ' before "C9".
                larrKeys.Sort(0, larrKeys.Count, Nothing)
                Dim lstrClientCode As String
                For Each lstrClientCode In larrKeys
                    cboClientCode.Items.Add(lstrClientCode)
                Next
            End If

        Catch lobjException As Exception

        End Try
    End Sub

    Private Sub frmExchTrdMemLimtMod_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If

    End Sub

    Private Sub btnViewLimits_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnViewLimits.Click
        ' The callback delegate is created once and reused for every later refresh.
        If mobjDelegate Is Nothing Then
            mobjDelegate = New ResponseReturned(AddressOf DisplayRecords)
        End If
        ' Passing True keeps the lakhs setting, so the refreshed values arrive in the unit the
        ' user chose.
        ClearValues(True)

        RefreshTrdMemLimits()
    End Sub

    Public Sub RefreshTrdMemLimits()

        mstrViewNameParam = New String(8) {}
        mstrViewValueParam = New String(8) {}

        mstrViewNameParam(View_Param.MEMTYPE) = "membertype"
        mstrViewValueParam(View_Param.MEMTYPE) = "TM"

        mstrViewNameParam(View_Param.GROUPCODE) = "groupcode"
        mstrViewValueParam(View_Param.GROUPCODE) = "1" ' a dummy value is being passed since groupcode is a mandatory input parameter.
        'Here client code is validated for a valid  Group and group code is retrieved.In case of trading member this is not required.For bypassing 
        'this condition a dummy value is being passed.

        mstrViewNameParam(View_Param.TMCODE) = "tmcode"
        mstrViewValueParam(View_Param.TMCODE) = cboClientCode.Text

        mstrViewNameParam(View_Param.VALUES_IN_LAKHS) = "VALUES_IN_LAKHS"

        If chkLimitsInLacs.Checked Then
            mstrViewValueParam(View_Param.VALUES_IN_LAKHS) = "Y"
        Else
            mstrViewValueParam(View_Param.VALUES_IN_LAKHS) = "N"
        End If

        ' The call returns before the reply arrives, and DisplayRecords handles the response
        ' through the delegate.
        GetDataFromServer("/RptColateralFetch", mstrViewNameParam, mstrViewValueParam, False, mobjDelegate, False, "")
    End Sub

    Private Sub DisplayRecords(ByVal pstrResponse As String)
        Try
            Dim lobjRecHelper As RecordHelper

            lobjRecHelper = New RecordHelper(pstrResponse)
            ' A positive code in the first field of record 0 marks a server error, and the second
            ' field holds its message. A non-numeric code throws and is swallowed below.
            If CInt(lobjRecHelper.getField(0, 0)) > 0 Then
                CommonDialog.MyMessage.Show(lobjRecHelper.getField(0, 1), gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Error)
                Exit Sub
            End If

            ' Only a reply with at least six records is read; fields 3 and 4 of record 5 hold the
            ' used and total limits.
            If lobjRecHelper.numberOfRecords >= 6 Then
                txtUsedLimit.Text = lobjRecHelper.getField(5, 3).Trim
                txtTotalLimit.Text = lobjRecHelper.getField(5, 4).Trim           ' Not calling FormateNumber() because 10 digit numbers gets converted into Exponential format 1.233E+1. So Total limit value was being sent as 1.233E+1 and exchange was not accepting format so error was being displayed.
                txtRemLimt.Text = FormatNumber(CDbl(txtTotalLimit.Text) - CDbl(txtUsedLimit.Text), 4, TriState.True).Replace(",", "")
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub btnNewLimit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNewLimit.Click
        Try

            ' The button stays disabled while the synchronous call blocks. Finally re-enables it
            ' even on the early Exit Sub paths.
            btnNewLimit.Enabled = False

            If cboClientCode.Text.Length = 0 Then
                CommonDialog.MyMessage.Show("Select Client", gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Information)
                cboClientCode.Focus()
                Exit Sub
            End If
            If txtNewLimit.Text.Length = 0 Then
                CommonDialog.MyMessage.Show("Enter Limit value", gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Information)
                txtNewLimit.Select()
                Exit Sub
            End If
            Dim lobjRecHelper As RecordHelper
            Dim lstrResponse As String
            mstrLimitNameParam = New String(10) {}
            mstrLimitValueParam = New String(10) {}

            mstrLimitNameParam(SetLimit_Param.LIMITVALUE) = "LIMITVALUE"
            mstrLimitNameParam(SetLimit_Param.TMGRPCODE) = "TMGRPCODE"
            mstrLimitNameParam(SetLimit_Param.MEMBER_TYPE) = "MEMBER_TYPE"
            mstrLimitNameParam(SetLimit_Param.CLEARING_LIMIT_VALUE) = "CLEARING_LIMIT_VALUE"
            mstrLimitNameParam(SetLimit_Param.CMELMMARGINFLAG) = "CMELMMARGINFLAG"

            If chkLimitsInLacs.Checked Then
                ' A value entered in lakhs is sent in full units, so 2.5 becomes 250000, and it is
                ' stored as a string in the value array.
                mstrLimitValueParam(SetLimit_Param.LIMITVALUE) = CDbl(txtNewLimit.Text.Trim) * 100000
            Else
                mstrLimitValueParam(SetLimit_Param.LIMITVALUE) = CDbl(txtNewLimit.Text.Trim)
            End If

            mstrLimitValueParam(SetLimit_Param.CMELMMARGINFLAG) = "N"
            mstrLimitValueParam(SetLimit_Param.TMGRPCODE) = UCase(cboClientCode.Text.Trim)
            mstrLimitValueParam(SetLimit_Param.CLEARING_LIMIT_VALUE) = ""
            mstrLimitValueParam(SetLimit_Param.MEMBER_TYPE) = gstrExchLimitMemType

            ' Passing no delegate makes this a blocking call whose reply is returned directly.
            lstrResponse = modMDI.GetDataFromServer("/AddExchangeLimits", mstrLimitNameParam, mstrLimitValueParam, False, Nothing, False, "")

            ' A clearing member gets a second request that reuses the same arrays, with group code
            ' 1 and member type T. The second reply is shown unless the first one fails.
            If gstrExchLimitMemType = "C" Then
                lobjRecHelper = New RecordHelper(lstrResponse)
                If CInt(lobjRecHelper.getField(0, 0)) > 0 Then
                    Me.Cursor = Cursors.Default
                    CommonDialog.MyMessage.Show(lobjRecHelper.getField(0, 1), gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Error)
                    Exit Sub
                End If
                mstrLimitValueParam(SetLimit_Param.TMGRPCODE) = 1
                mstrLimitValueParam(SetLimit_Param.MEMBER_TYPE) = "T"

                ' Slot 5 lies past the SetLimit_Param members and is filled only for this second
                ' request.
                mstrLimitNameParam(5) = "TMCODEFORAUTOGROUPLIMIT"
                mstrLimitValueParam(5) = UCase(cboClientCode.Text.Trim)

                lstrResponse = modMDI.GetDataFromServer("/AddExchangeLimits", mstrLimitNameParam, mstrLimitValueParam, False, Nothing, False, "")
            End If

            ' The server's message from the last reply is shown whether or not that reply reports
            ' an error.
            lobjRecHelper = New RecordHelper(lstrResponse)
            Me.Cursor = Cursors.Default
            CommonDialog.MyMessage.Show(lobjRecHelper.getField(0, 1), gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Error)
        Catch ex As Exception
            CommonDialog.MyMessage.Show(ex.Message, gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Error)
        Finally
            btnNewLimit.Enabled = True
        End Try
    End Sub

    Private Sub frmExchTrdMemLimtMod_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' This handler runs alongside the class's own txtNewLimit_KeyPress handler, so each key
        ' press passes through both.
        AddHandler txtNewLimit.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress
    End Sub

    Private Sub cboClientCode_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboClientCode.SelectedIndexChanged
        If Not mobjClientDtls Is Nothing AndAlso mobjClientDtls.Count > 0 Then
            ' Hashtable.Item gives Nothing for an unknown code, which leaves the name box empty.
            txtClientName.Text = mobjClientDtls.Item(cboClientCode.Text)
        End If
        ' Changing the client drops the previous client's figures, and the lakhs box is reset
        ' unless the call chain says otherwise.
        ClearValues(False)
    End Sub
    Private Sub ClearValues(Optional ByVal pblnLeaveLimitInLacs As Boolean = False)
        ' The boxes are emptied before the check box may be unchecked. Unchecking fires
        ' CheckedChanged, which multiplies only non-empty boxes, so clearing first stops stale
        ' values from being scaled.
        txtNewLimit.Text = ""
        txtTotalLimit.Text = ""
        txtUsedLimit.Text = ""
        txtRemLimt.Text = ""
        Dim blnCalledFrmDoubleClickEventOfMemLimit As Boolean

        'code added to avoid resetting the limits in lacs when flow from Double Click event in CtlTrdMemLimits
        Dim st As New StackTrace()
        ' The whole current call stack is searched by method name, so a call from anywhere inside
        ' CtlTrdMemLimits_DoubleClick counts, and renaming that handler disables this check.
        If st.ToString().Trim().IndexOf("CtlTrdMemLimits_DoubleClick") >= 0 Then
            blnCalledFrmDoubleClickEventOfMemLimit = True
        End If

        If Not pblnLeaveLimitInLacs AndAlso Not blnCalledFrmDoubleClickEventOfMemLimit Then
            chkLimitsInLacs.Checked = False
        End If
    End Sub
    Private Sub chkLimitsInLacs_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkLimitsInLacs.CheckedChanged
        ' Each toggle converts the values currently shown, so toggling twice brings them back to
        ' the same numbers.
        displayLimitValuesInLacs(chkLimitsInLacs.Checked)

    End Sub
    Private Sub displayLimitValuesInLacs(ByVal pblnValue As Boolean)

        If pblnValue Then
            lbllacs1.Visible = True
            lblLacs2.Visible = True
            lbllacs3.Visible = True
            lbllacs4.Visible = True
            ' Only non-zero values are divided into lakhs; for example, 1234567 becomes 12.34567.
            ' Converting back multiplies any non-empty value.
            If txtTotalLimit.Text.Trim.Length > 0 AndAlso CDbl(txtTotalLimit.Text.Trim) <> 0 Then
                ' CDec keeps the division exact in decimal, so no exponent format appears in the
                ' text.
                txtTotalLimit.Text = CDec(txtTotalLimit.Text.Trim) / 100000
            End If
            If txtUsedLimit.Text.Trim.Length > 0 AndAlso CDbl(txtUsedLimit.Text.Trim) <> 0 Then
                txtUsedLimit.Text = CDec(txtUsedLimit.Text.Trim) / 100000
            End If
            If txtRemLimt.Text.Trim.Length > 0 AndAlso CDbl(txtRemLimt.Text.Trim) <> 0 Then
                txtRemLimt.Text = CDec(txtRemLimt.Text.Trim) / 100000
            End If
        Else
            lbllacs4.Visible = False
            If txtTotalLimit.Text.Trim.Length > 0 Then
                ' Multiplying back turns 12.34567 into 1234567. An empty box is skipped, but a
                ' non-numeric one throws here because this method has no handler.
                txtTotalLimit.Text = CDec(txtTotalLimit.Text.Trim) * 100000
            End If
            lbllacs1.Visible = False
            If txtUsedLimit.Text.Trim.Length > 0 Then
                txtUsedLimit.Text = CDec(txtUsedLimit.Text.Trim) * 100000
            End If
            lblLacs2.Visible = False
            If txtRemLimt.Text.Trim.Length > 0 Then
                txtRemLimt.Text = CDec(txtRemLimt.Text.Trim) * 100000
            End If
            lbllacs3.Visible = False
        End If

    End Sub

    Private Sub txtNewLimit_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtNewLimit.KeyPress
        ' A decimal point is only accepted in lakhs mode, where fractions are needed; in full
        ' units the limit is typed as a whole number.
        If Not chkLimitsInLacs.Checked AndAlso CStr(e.KeyChar) = "." Then e.Handled = True
    End Sub
End Class
