' Handles per-row deposit entry on the user deposit form: key filters restrict decimal text boxes,
' and a recalculation handler rebuilds a row's deposit amount and MTM effective amount from its
' actual amount, its factors and optional extra amounts. Every handler finds its row by parsing
' the number after the first underscore in the sender's control name, and uses it to index the
' form's parallel checkbox and text box arrays. Recalculation runs only while the form-level flag
' mblnComputeDeposits is True. Its steps must run in order, because the later steps add onto
' amounts the earlier ones wrote.
Imports System.Xml.XPath
Imports Utilities
Imports Constants
Imports GUI
Imports System.Xml.Serialization
Imports KeyMap

Partial Public Class frmUserDeposit
    Inherits GUI.cmpForm


#Region "User defined variables"

#End Region


#Region "Compute User Total Deposit Amount"

    ''' <summary>
    ''' Lets only digits, backspace (code 8) and a single decimal point through; a second '.' stays
    ''' blocked because the first check has already set Handled. Enter is also marked handled, so no
    ''' character is typed, and focus moves to the next control in tab order.
    ''' </summary>
    Private Sub TextBox_Decimal_KeyPress_withoutMinusSign(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        Dim txt As TextBox = sender
        If Not Char.IsDigit(e.KeyChar) And Asc(e.KeyChar) <> 8 Then
            e.Handled = True
        End If
        If e.KeyChar = "." And txt.Text.IndexOf(".") = -1 Then
            e.Handled = False
        End If
        If e.KeyChar = Chr(13) Then
            Me.GetNextControl(txt, True).Focus()
        End If
    End Sub

    ''' <summary>
    ''' Same filter as the version without a minus sign, plus a '-' that is accepted only when the
    ''' caret is at the start of the text, e.g. typing '-' in front of '12.5' gives '-12.5'.
    ''' </summary>
    Private Sub TextBox_Decimal_KeyPress_withMinusSign(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        Dim txt As TextBox = sender
        If Not Char.IsDigit(e.KeyChar) And Asc(e.KeyChar) <> 8 Then
            e.Handled = True
        End If
        If e.KeyChar = "." And txt.Text.IndexOf(".") = -1 Then
            e.Handled = False
        End If
        If e.KeyChar = "-" And txt.SelectionStart = 0 Then
            e.Handled = False
        End If
        If e.KeyChar = Chr(13) Then
            Me.GetNextControl(txt, True).Focus()
        End If
    End Sub

    ''' <summary>
    ''' Recomputes one row's deposit amount and MTM effective amount and writes them back as text; a
    ''' partial or unparsable row leaves earlier results untouched. Each output is first overwritten
    ''' from the actual amount, and every add-on step below needs the same parsable actual amount
    ''' and factor as that base step, so repeated calls never pile additions onto a stale total.
    ''' </summary>
    Private Sub ComputeUserDepositAmount(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim dblCashDeposit As Double = 0
        Dim dblMta As Double = 0
        Dim dblMtdiCash As Double = 0

        ' While the flag is False nothing on the row changes, not even the enabled state of the
        ' extra-amount boxes.
        If mblnComputeDeposits = False Then
            Exit Sub
        End If

        Dim strCtrlName As String = ""
        Dim dblCashDepositX As Double = 0
        Dim dblMtdiCashX As Double = 0

        ' Senders that are neither of these two control types leave the name empty, and no row
        ' number can then be read from it.
        If sender.GetType.FullName = General.TYPE_CHECK_BOX Then
            strCtrlName = CType(sender, cmpCheckbox).Name
        ElseIf sender.GetType.FullName = General.TYPE_TEXT_BOX Then
            strCtrlName = CType(sender, cmpTextbox).Name
        End If

        Dim intRowNo As Int16

        ' Text boxes are wired to a key event, or pass Nothing when a blocked row is recalculated.
        ' Backspace leaves the row as it is.
        If strCtrlName.StartsWith("txt") Then
            If e IsNot Nothing AndAlso CType(e, KeyEventArgs).KeyValue = 8 Then Exit Sub
        End If

        ' The row index is the text after the first underscore, e.g. a name ending in '_3' gives
        ' row 3.
        intRowNo = Convert.ToInt16(strCtrlName.Substring(strCtrlName.IndexOf("_") + 1))

        Dim decVal As Decimal

        ' Each extra-amount box is enabled when either its own checkbox or its add-to-MTM checkbox
        ' is ticked. Otherwise it is emptied and disabled, so the steps below see no value for it.
        If mchkUserAddAdhoc(intRowNo).Checked = True Or mchkUserAddAdhocToMTM(intRowNo).Checked = True Then
            mtxtUserAdhocDeposit(intRowNo).Enabled = True
        Else : mtxtUserAdhocDeposit(intRowNo).Text = "" : mtxtUserAdhocDeposit(intRowNo).Enabled = False
        End If

        If mchkUserManualCollateral(intRowNo).Checked = True Or mchkUserAddManualCollToMTM(intRowNo).Checked = True Then
            mtxtUserManualCollateral(intRowNo).Enabled = True
        Else : mtxtUserManualCollateral(intRowNo).Text = "" : mtxtUserManualCollateral(intRowNo).Enabled = False
        End If

        If mchkUserOtherDeposits(intRowNo).Checked = True Or mchkUserAddOtherDepToMTM(intRowNo).Checked = True Then
            mtxtUserOtherDeposits(intRowNo).Enabled = True
        Else : mtxtUserOtherDeposits(intRowNo).Text = "" : mtxtUserOtherDeposits(intRowNo).Enabled = False
        End If

        ' A lone '-' or '.' is a half-typed number that would not parse, so the row is left as it
        ' is until more is typed.
        If mtxtUserActualDepositAmount(intRowNo).Text.Trim = "-" _
                Or mtxtUserMTMFactor(intRowNo).Text.Trim = "-" _
                Or mtxtUserAdhocDeposit(intRowNo).Text.Trim = "-" _
                Or mtxtUserMultiplicationFactor(intRowNo).Text.Trim = "-" _
                Or mtxtUserMTMEffAmt(intRowNo).Text.Trim = "-" Then

            Exit Sub

        End If

        If mtxtUserActualDepositAmount(intRowNo).Text.Trim = "." _
            Or mtxtUserMTMFactor(intRowNo).Text.Trim = "." _
            Or mtxtUserAdhocDeposit(intRowNo).Text.Trim = "." _
            Or mtxtUserMultiplicationFactor(intRowNo).Text.Trim = "." _
            Or mtxtUserMTMEffAmt(intRowNo).Text.Trim = "." Then

            Exit Sub

        End If

        ' A parsable actual amount becomes the base value dblMta and ticks the row's delete
        ' checkbox.
        If Decimal.TryParse(mtxtUserActualDepositAmount(intRowNo).Text.Trim, decVal) Then

            If mtxtUserActualDepositAmount(intRowNo).Text.Trim = "" Then
                dblMta = 0
            Else
                dblMta = mtxtUserActualDepositAmount(intRowNo).Text.Trim
            End If
            If Not mtxtUserActualDepositAmount(intRowNo).Text.Trim = "" Then
                mchkUserDelete(intRowNo).Checked = True
            Else
                mchkUserDelete(intRowNo).Checked = False
            End If

        End If

        ' MTM effective amount = (actual + adhoc) × MTM factor when adhoc is to be added to MTM,
        ' otherwise actual × MTM factor, rounded to 2 places; e.g. actual 1000, adhoc 200 and
        ' factor 0.5 give 600.
        If Decimal.TryParse(mtxtUserActualDepositAmount(intRowNo).Text.Trim, decVal) And Decimal.TryParse(mtxtUserMTMFactor(intRowNo).Text.Trim, decVal) Then

            If mchkUserAddAdhocToMTM(intRowNo).Checked = True And Not mtxtUserAdhocDeposit(intRowNo).Text.Trim = "" Then

                If Not mtxtUserMTMFactor(intRowNo).Text = "" Then
                    mtxtUserMTMEffAmt(intRowNo).Text = ""
                    dblMtdiCash = (dblMta + mtxtUserAdhocDeposit(intRowNo).Text) * mtxtUserMTMFactor(intRowNo).Text
                    mtxtUserMTMEffAmt(intRowNo).Text = Math.Round(dblMtdiCash, 2)
                End If

            Else

                If Not mtxtUserMTMFactor(intRowNo).Text = "" Then
                    mtxtUserMTMEffAmt(intRowNo).Text = ""
                    dblMtdiCash = (mtxtUserMTMFactor(intRowNo).Text * dblMta)
                    mtxtUserMTMEffAmt(intRowNo).Text = Math.Round(dblMtdiCash, 2)
                End If

            End If

        End If

        ' The deposit amount is built the same way using the multiplication factor and the
        ' add-adhoc checkbox, e.g. actual 1000 × 1.1 gives 1100.
        If Decimal.TryParse(mtxtUserActualDepositAmount(intRowNo).Text.Trim, decVal) And Decimal.TryParse(mtxtUserMultiplicationFactor(intRowNo).Text.Trim, decVal) Then

            If mchkUserAddAdhoc(intRowNo).Checked = True And Not mtxtUserAdhocDeposit(intRowNo).Text.Trim = "" Then

                If Not mtxtUserMultiplicationFactor(intRowNo).Text = "" Then
                    mtxtUserDepositAmount(intRowNo).Text = ""
                    dblCashDeposit = (dblMta + CDbl(mtxtUserAdhocDeposit(intRowNo).Text.Trim)) * mtxtUserMultiplicationFactor(intRowNo).Text
                    mtxtUserDepositAmount(intRowNo).Text = Math.Round(dblCashDeposit, 2)
                End If

            Else

                If Not mtxtUserMultiplicationFactor(intRowNo).Text = "" Then
                    mtxtUserDepositAmount(intRowNo).Text = ""
                    dblCashDeposit = (mtxtUserMultiplicationFactor(intRowNo).Text * dblMta)
                    mtxtUserDepositAmount(intRowNo).Text = Math.Round(dblCashDeposit, 2)
                End If

            End If

        End If

        ' Adds manual collateral × multiplication factor onto the deposit amount just written,
        ' with each operand rounded to 2 places before the sum. From here on dblMta holds the
        ' current deposit and dblCashDeposit holds the factor, so neither still holds the actual
        ' amount or the cash deposit. E.g. 1100 + 50 × 1.1 gives 1155.
        If Decimal.TryParse(mtxtUserActualDepositAmount(intRowNo).Text.Trim, decVal) And Decimal.TryParse(mtxtUserManualCollateral(intRowNo).Text.Trim, decVal) Then

            If mchkUserManualCollateral(intRowNo).Checked = True And Not mtxtUserManualCollateral(intRowNo).Text.Trim = "" Then

                If Not mtxtUserManualCollateral(intRowNo).Text = "" AndAlso mtxtUserDepositAmount(intRowNo).Text <> "" _
                        AndAlso Decimal.TryParse(mtxtUserMultiplicationFactor(intRowNo).Text.Trim, decVal) Then
                    dblCashDepositX = CDbl(mtxtUserManualCollateral(intRowNo).Text.Trim)
                    dblMta = CDbl(mtxtUserDepositAmount(intRowNo).Text.Trim)
                    dblCashDeposit = CDbl(mtxtUserMultiplicationFactor(intRowNo).Text.Trim)
                    mtxtUserDepositAmount(intRowNo).Text = Math.Round(Math.Round(Math.Round(dblMta, 2) + (Math.Round(dblCashDepositX, 2) * dblCashDeposit), 2), 2)
                End If

            End If

        End If

        ' Other deposits are added on top of a total that may already include manual collateral,
        ' e.g. 1155 + 20 × 1.1 gives 1177.
        If Decimal.TryParse(mtxtUserActualDepositAmount(intRowNo).Text.Trim, decVal) And Decimal.TryParse(mtxtUserOtherDeposits(intRowNo).Text.Trim, decVal) Then

            If mchkUserOtherDeposits(intRowNo).Checked = True And Not mtxtUserOtherDeposits(intRowNo).Text.Trim = "" Then

                If Not mtxtUserOtherDeposits(intRowNo).Text = "" AndAlso mtxtUserDepositAmount(intRowNo).Text <> "" _
                        AndAlso Decimal.TryParse(mtxtUserMultiplicationFactor(intRowNo).Text.Trim, decVal) Then
                    dblCashDepositX = CDbl(mtxtUserOtherDeposits(intRowNo).Text.Trim)
                    dblMta = CDbl(mtxtUserDepositAmount(intRowNo).Text.Trim)
                    dblCashDeposit = CDbl(mtxtUserMultiplicationFactor(intRowNo).Text.Trim)
                    mtxtUserDepositAmount(intRowNo).Text = Math.Round(Math.Round(dblMta, 2) + (Math.Round(dblCashDepositX, 2) * dblCashDeposit), 2)
                End If

            End If

        End If


        ' The same add-on on the MTM side: manual collateral × MTM factor is added onto the
        ' effective amount, e.g. 600 + 50 × 0.5 gives 625.
        If Decimal.TryParse(mtxtUserActualDepositAmount(intRowNo).Text.Trim, decVal) And Decimal.TryParse(mtxtUserManualCollateral(intRowNo).Text.Trim, decVal) Then

            If mchkUserAddManualCollToMTM(intRowNo).Checked = True And Not mtxtUserManualCollateral(intRowNo).Text.Trim = "" Then

                If Not mtxtUserManualCollateral(intRowNo).Text = "" AndAlso mtxtUserMTMEffAmt(intRowNo).Text <> "" _
                        AndAlso Decimal.TryParse(mtxtUserMTMFactor(intRowNo).Text.Trim, decVal) Then
                    dblMtdiCashX = CDbl(mtxtUserManualCollateral(intRowNo).Text)
                    dblMtdiCash = CDbl(mtxtUserMTMEffAmt(intRowNo).Text)
                    dblCashDeposit = CDbl(mtxtUserMTMFactor(intRowNo).Text)
                    mtxtUserMTMEffAmt(intRowNo).Text = Math.Round(Math.Round(dblMtdiCash, 2) + (Math.Round(dblMtdiCashX, 2) * dblCashDeposit), 2)
                End If

            End If

        End If


        ' Other deposits × MTM factor go onto the effective amount last, after any manual
        ' collateral share.
        If Decimal.TryParse(mtxtUserActualDepositAmount(intRowNo).Text.Trim, decVal) And Decimal.TryParse(mtxtUserOtherDeposits(intRowNo).Text.Trim, decVal) Then

            If mchkUserAddOtherDepToMTM(intRowNo).Checked = True And Not mtxtUserOtherDeposits(intRowNo).Text.Trim = "" Then

                If Not mtxtUserOtherDeposits(intRowNo).Text = "" AndAlso mtxtUserMTMEffAmt(intRowNo).Text <> "" _
                        AndAlso Decimal.TryParse(mtxtUserMTMFactor(intRowNo).Text.Trim, decVal) Then
                    dblMtdiCashX = CDbl(mtxtUserOtherDeposits(intRowNo).Text)
                    dblMtdiCash = CDbl(mtxtUserMTMEffAmt(intRowNo).Text)
                    dblCashDeposit = CDbl(mtxtUserMTMFactor(intRowNo).Text)
                    mtxtUserMTMEffAmt(intRowNo).Text = Math.Round(Math.Round(dblMtdiCash, 2) + (Math.Round(dblMtdiCashX, 2) * dblCashDeposit), 2)
                End If

            End If

        End If

    End Sub

    ''' <summary>
    ''' Empties the row's MTM factor whenever that row's MTM effective amount box holds text, so the
    ''' row keeps only one of the two values. The sender is cast to cmpTextbox without a type check.
    ''' </summary>
    Private Sub ClearMTMFactor(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim strCtrlName As String = CType(sender, cmpTextbox).Name
        Dim intRowNo As Int16
        intRowNo = Convert.ToInt16(strCtrlName.Substring(strCtrlName.IndexOf("_") + 1))

        If mtxtMTMEffAmt(intRowNo).Text.Trim <> "" Then
            mtxtMTMFactor(intRowNo).Text = ""
        End If

    End Sub

#End Region

    ''' <summary>
    ''' Only a checkbox sender whose name contains 'chkDelete' is looked at. A text box sender
    ''' leaves the name empty, so nothing runs; a matching checkbox has its row read from the name
    ''' suffix in the same way as in the other handlers.
    ''' </summary>
    Private Sub VerifyAddEntryStS(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim strDelValue As String = ""
        If sender.GetType.FullName = General.TYPE_CHECK_BOX Then
            strDelValue = CType(sender, cmpCheckbox).Name
        End If
        If strDelValue.Contains("chkDelete") Then

            Dim intRowNo As Int16 = Convert.ToInt16(strDelValue.Substring(strDelValue.IndexOf("_") + 1))

            If mchkDelete(intRowNo).Checked = False _
                And Not mtxtActualDepositAmount(intRowNo).Text.Trim = "" Then
            End If

        End If

    End Sub

End Class
