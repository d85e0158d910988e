' Loads and saves a user's preferred exchange for the equity, derivative and currency markets. On
' load, the form fills three combos with the two exchange choices and requests the listing with
' the login key and user id. It then reads the reply through RecordHelper: row 0 holds a status,
' and rows 1 to 3 each carry a market code and an exchange code that select a combo's text or
' disable it. On save, the enabled combos are turned into one market|exchange string and posted
' with the login key, and any message in the reply is shown. Each name array and its value array
' are matched by index through the two enums, so the getters of a pair must fill the same slots.
Imports Constants.General
Imports RecordSplitter

Partial Public Class frmUserPrefExch
    Inherits GUI.cmpForm

    ''' <summary>
    ''' Both paths are passed to GetDataFromServer: the listing on Load and the edit on Save.
    ''' </summary>
    Public Const URL_LISTPREFEXCH As String = "/ListInterOpPrefExchange"
    Public Const URL_EDITPREFEXCH As String = "/EditInterOpPrefExchange"

#Region "Variables"

    ''' <summary>
    ''' Each array has five elements (0 to 4), but only the two slots named by the enums are
    ''' written; the other slots stay Nothing.
    ''' </summary>
    Private mstrPrefExchListParams(4) As String
    Private mstrPrefExchListValues(4) As String

    Private mstrPrefExchEditParams(4) As String
    Private mstrPrefExchEditValues(4) As String

#End Region

    ''' <summary>
    ''' Slot indices shared by GetExchListParams and GetExchListValues, so each parameter name sits
    ''' at the same index as its value.
    ''' </summary>
    Public Enum PREFEXCHLIST_PARAMS
        USLOGINID = 0
        LOGINKEY = 1
    End Enum

    Public Enum PREFEXCHEDIT_PARAMS
        LOGINKEY = 0
        MKTEXCH = 1
    End Enum

    Private Sub frmUserPrefExch_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim iCount As Integer = 0
        Dim iExch As Integer = 0
        ' The combos are filled first so that they hold the two display names that the code below
        ' selects by setting Text.
        FillExchangeCombo()

        Dim strGetPrefExhListing As String
        Dim iUserPrefId As Integer
        Dim strEqMarketEx As String
        Dim strEqExchange As String
        Dim strEqComments As String
        Dim strDerMarketEx As String
        Dim strDerExchange As String
        Dim strDerComments As String
        Dim strCurMarketEx As String
        Dim strCurExchange As String
        Dim strCurComments As String

        ' RecordHelper splits the reply into rows and fields; the code below expects a status in
        ' row 0 and market rows at rows 1, 2 and 3.
        strGetPrefExhListing = GetDataFromServer(URL_LISTPREFEXCH, GetExchListParams, GetExchListValues, False, Nothing, False, "")

        Dim objRecHelper As New RecordHelper(strGetPrefExhListing)

        ' When field 1 of row 0 reads "NO RECORD FOUND", Save is hidden and no edit can be sent;
        ' any other text shows the button.
        If objRecHelper.getField(0, 1).Trim Is Nothing = False Then
            If objRecHelper.getField(0, 1).Trim = "NO RECORD FOUND" Then
                btnSave.Visible = False
            Else
                btnSave.Visible = True
            End If
        End If

        ' CInt throws an InvalidCastException if this field is not numeric, which ends Load before
        ' any combo is set.
        iUserPrefId = CInt(objRecHelper.getField(0, 0))
        ' The row's market code, not its row number, decides which combo is set; for example, a
        ' row 1 carrying MKT_DERIVATIVE_VALUE and EX_NSE_VALUE sets cboDervExch to EX_NSE. An
        ' unknown exchange code disables that combo, which also keeps it out of GetEditValues.
        strEqMarketEx = objRecHelper.getField(1, 0)
        strEqExchange = objRecHelper.getField(1, 1)
        strEqComments = objRecHelper.getField(1, 2)

        ' In VB, comparing a string with Nothing treats Nothing as the empty string, so an empty
        ' field takes the Else branch just as a missing row does.
        If (strEqMarketEx <> Nothing AndAlso strEqExchange <> Nothing) Then
            If strEqMarketEx = MKT_EQUITY_VALUE Then
                If strEqExchange = EX_ZALVITRO_VALUE Then
                    Me.cboEquityExch.Text = EX_ZALVITRO
                ElseIf strEqExchange = EX_NSE_VALUE Then
                    Me.cboEquityExch.Text = EX_NSE
                Else
                    Me.cboEquityExch.Enabled = False
                End If
            ElseIf strEqMarketEx = MKT_DERIVATIVE_VALUE Then
                If strEqExchange = EX_ZALVITRO_VALUE Then
                    Me.cboDervExch.Text = EX_ZALVITRO
                ElseIf strEqExchange = EX_NSE_VALUE Then
                    Me.cboDervExch.Text = EX_NSE
                Else
                    Me.cboDervExch.Enabled = False
                End If
            ElseIf strEqMarketEx = MKT_CURRENCY_VALUE Then
                If strEqExchange = EX_ZALVITRO_VALUE Then
                    Me.cboCurrencyExch.Text = EX_ZALVITRO
                ElseIf strEqExchange = EX_NSE_VALUE Then
                    Me.cboCurrencyExch.Text = EX_NSE
                Else
                    Me.cboCurrencyExch.Enabled = False
                End If
            End If
        Else
            Me.cboEquityExch.Enabled = False
        End If

        ' The second row follows the same rules; if either code is missing or empty, cboDervExch
        ' is disabled.
        strDerMarketEx = objRecHelper.getField(2, 0)
        strDerExchange = objRecHelper.getField(2, 1)
        strDerComments = objRecHelper.getField(2, 2)

        If (strDerMarketEx <> Nothing AndAlso strDerExchange <> Nothing) Then
            If strDerMarketEx = MKT_EQUITY_VALUE Then
                If strDerExchange = EX_ZALVITRO_VALUE Then
                    Me.cboEquityExch.Text = EX_ZALVITRO
                ElseIf strDerExchange = EX_NSE_VALUE Then
                    Me.cboEquityExch.Text = EX_NSE
                Else
                    Me.cboEquityExch.Enabled = False
                End If
            ElseIf strDerMarketEx = MKT_DERIVATIVE_VALUE Then
                If strDerExchange = EX_ZALVITRO_VALUE Then
                    Me.cboDervExch.Text = EX_ZALVITRO
                ElseIf strDerExchange = EX_NSE_VALUE Then
                    Me.cboDervExch.Text = EX_NSE
                Else
                    Me.cboDervExch.Enabled = False
                End If
            ElseIf strDerMarketEx = MKT_CURRENCY_VALUE Then
                If strDerExchange = EX_ZALVITRO_VALUE Then
                    Me.cboCurrencyExch.Text = EX_ZALVITRO
                ElseIf strDerExchange = EX_NSE_VALUE Then
                    Me.cboCurrencyExch.Text = EX_NSE
                Else
                    Me.cboCurrencyExch.Enabled = False
                End If
            End If
        Else
            Me.cboDervExch.Enabled = False
        End If

        ' The third row follows the same rules; if either code is missing or empty,
        ' cboCurrencyExch is disabled.
        strCurMarketEx = objRecHelper.getField(3, 0)
        strCurExchange = objRecHelper.getField(3, 1)
        strCurComments = objRecHelper.getField(3, 2)

        If (strCurMarketEx <> Nothing AndAlso strCurExchange <> Nothing) Then
            If strCurMarketEx = MKT_EQUITY_VALUE Then
                If strCurExchange = EX_ZALVITRO_VALUE Then
                    Me.cboEquityExch.Text = EX_ZALVITRO
                ElseIf strCurExchange = EX_NSE_VALUE Then
                    Me.cboEquityExch.Text = EX_NSE
                Else
                    Me.cboEquityExch.Enabled = False
                End If
            ElseIf strCurMarketEx = MKT_DERIVATIVE_VALUE Then
                If strCurExchange = EX_ZALVITRO_VALUE Then
                    Me.cboDervExch.Text = EX_ZALVITRO
                ElseIf strCurExchange = EX_NSE_VALUE Then
                    Me.cboDervExch.Text = EX_NSE
                Else
                    Me.cboDervExch.Enabled = False
                End If
            ElseIf strCurMarketEx = MKT_CURRENCY_VALUE Then
                If strCurExchange = EX_ZALVITRO_VALUE Then
                    Me.cboCurrencyExch.Text = EX_ZALVITRO
                ElseIf strCurExchange = EX_NSE_VALUE Then
                    Me.cboCurrencyExch.Text = EX_NSE
                Else
                    Me.cboCurrencyExch.Enabled = False
                End If
            End If
        Else
            Me.cboCurrencyExch.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' These are the parameter names for the listing request; their slots match the values set by
    ''' GetExchListValues.
    ''' </summary>
    Public Function GetExchListParams() As String()
        mstrPrefExchListParams(PREFEXCHLIST_PARAMS.LOGINKEY) = "USLoginKey"
        mstrPrefExchListParams(PREFEXCHLIST_PARAMS.USLOGINID) = "IPEUsLoginId"
        Return mstrPrefExchListParams
    End Function

    ''' <summary>
    ''' The values come from the global login details and fill the same enum slots as the names.
    ''' </summary>
    Public Function GetExchListValues() As String()
        mstrPrefExchListValues(PREFEXCHLIST_PARAMS.LOGINKEY) = gobjUtilityLoginDetails.LoginKeyValue
        mstrPrefExchListValues(PREFEXCHLIST_PARAMS.USLOGINID) = gobjUtilityLoginDetails.UserLoginId
        Return mstrPrefExchListValues
    End Function

    ''' <summary>
    ''' Called once from Load; calling it again would add the same two items to each combo a second
    ''' time.
    ''' </summary>
    Public Sub FillExchangeCombo()

        Me.cboEquityExch.Items.Add(EX_ZALVITRO)
        Me.cboEquityExch.Items.Add(EX_NSE)

        Me.cboDervExch.Items.Add(EX_ZALVITRO)
        Me.cboDervExch.Items.Add(EX_NSE)

        Me.cboCurrencyExch.Items.Add(EX_ZALVITRO)
        Me.cboCurrencyExch.Items.Add(EX_NSE)

    End Sub

    ''' <summary>
    ''' Sends the current combo choices to the edit URL and shows the reply text, if there is any.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click

        Dim strEditPrefExchResponse As String = ""
        Dim iErrCode As Integer
        Dim strErrMessage As String

        strEditPrefExchResponse = GetDataFromServer(URL_EDITPREFEXCH, GetEditParams, GetEditValues, False, Nothing, False, "")
        Dim objRecHelper1 As New RecordHelper(strEditPrefExchResponse)
        ' In the reply, field 0 of row 0 is converted to an integer code and field 1 holds the
        ' message text.
        iErrCode = CInt(objRecHelper1.getField(0, 0))
        strErrMessage = objRecHelper1.getField(0, 1)
        strErrMessage = strErrMessage.Trim()
        ' The message is trimmed first, so a reply made only of spaces counts as empty and returns
        ' without a dialog.
        If strErrMessage = Nothing OrElse strErrMessage = "" Then
            Exit Sub
        Else
            MessageBox_Show(Me, strErrMessage, "Preferred Exchange Settings", Me.Text, MessageBoxIcon.Asterisk)
        End If

    End Sub

    ''' <summary>
    ''' These are the parameter names for the edit request; the MKTEXCH slot carries the string
    ''' built by GetEditValues.
    ''' </summary>
    Public Function GetEditParams() As String()
        mstrPrefExchEditParams(PREFEXCHEDIT_PARAMS.LOGINKEY) = "USLoginKey"
        mstrPrefExchEditParams(PREFEXCHEDIT_PARAMS.MKTEXCH) = "MKTEXCH"
        Return mstrPrefExchEditParams
    End Function

    ''' <summary>
    ''' One market|exchange pair is added for each enabled combo whose Text equals one of the two
    ''' display names; equity and derivative pairs end with "~", the currency pair does not. For
    ''' example, equity set to EX_NSE and currency set to EX_ZALVITRO with derivative disabled gives
    ''' MKT_EQUITY_VALUE|EX_NSE_VALUE~MKT_CURRENCY_VALUE|EX_ZALVITRO_VALUE. If every combo is
    ''' disabled or blank, the string stays empty.
    ''' </summary>
    Public Function GetEditValues() As String()
        mstrPrefExchEditValues(PREFEXCHEDIT_PARAMS.LOGINKEY) = gobjUtilityLoginDetails.LoginKeyValue
        Dim strMarketExchange As String = ""
        If Me.cboEquityExch.Enabled = True Then
            If Me.cboEquityExch.Text = EX_ZALVITRO Then
                strMarketExchange = strMarketExchange & MKT_EQUITY_VALUE & "|" & EX_ZALVITRO_VALUE & "~"
            ElseIf Me.cboEquityExch.Text = EX_NSE Then
                strMarketExchange = strMarketExchange & MKT_EQUITY_VALUE & "|" & EX_NSE_VALUE & "~"
            End If
        End If
        If Me.cboDervExch.Enabled = True Then
            If Me.cboDervExch.Text = EX_ZALVITRO Then
                strMarketExchange = strMarketExchange & MKT_DERIVATIVE_VALUE & "|" & EX_ZALVITRO_VALUE & "~"
            ElseIf Me.cboDervExch.Text = EX_NSE Then
                strMarketExchange = strMarketExchange & MKT_DERIVATIVE_VALUE & "|" & EX_NSE_VALUE & "~"
            End If
        End If
        If Me.cboCurrencyExch.Enabled = True Then
            If Me.cboCurrencyExch.Text = EX_ZALVITRO Then
                strMarketExchange = strMarketExchange & MKT_CURRENCY_VALUE & "|" & EX_ZALVITRO_VALUE
            ElseIf Me.cboCurrencyExch.Text = EX_NSE Then
                strMarketExchange = strMarketExchange & MKT_CURRENCY_VALUE & "|" & EX_NSE_VALUE
            End If
        End If
        ' The built string is stored in the MKTEXCH slot, matching the "MKTEXCH" name that
        ' GetEditParams sets at the same index.
        mstrPrefExchEditValues(PREFEXCHEDIT_PARAMS.MKTEXCH) = strMarketExchange
        Return mstrPrefExchEditValues
    End Function


End Class
