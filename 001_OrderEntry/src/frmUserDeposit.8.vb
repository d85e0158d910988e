' Recalculates the derived deposit figures of one grid row whenever one of that row's textboxes or
' checkboxes raises ComputeDepositAmount, provided mblnComputeDeposits is set. The row number
' comes from the sender's control name and indexes the parallel per-row control arrays (mtxt… and
' mchk…), so each array must hold a control at that index. The handler first enables or clears
' adhoc entry and returns early on partial or unparseable input. It then writes the deposit amount
' and the MTM effective amount from the actual amount and the two factors, and adds the adhoc,
' manual collateral and other deposit values that are ticked in. The enumerations and delegate
' declared alongside are not used by this handler.
Imports GUI
Imports Utilities
Imports iExportData.iExportData
Imports Constants
Imports System.Drawing

Partial Public Class frmUserDeposit
    Inherits GUI.cmpForm

#Region " Enumerations "

    Public Delegate Sub ConsurnedUserEventHandler(ByVal pstrLoginId As String)

    Public Enum DEPOSIT_KEY
        CATEGORY
        EXCHANGE
        MARKET
        PRODUCT
    End Enum
    ''' <summary>
    ''' Explicit values run from NONE (-1) to ALL (7), so any code that stores or compares these as
    ''' integers depends on this numbering.
    ''' </summary>
    Public Enum DEPOSIT_LEVEL
        NONE = -1 ' This is just a default value
        USER = 0
        CATEGORY = 1
        EXCHANGE = 2
        EXCHANGE_MARKET = 3
        EXCHANGE_PRODUCT = 4
        MARKET = 5
        PRODUCT = 6
        ALL = 7
    End Enum

#End Region

    ' " For Deposit Amount Necessities

#Region " Compute Deposit Amount "

    ''' <summary>
    ''' Accepts textbox key events and checkbox events alike, and rewrites only the sender's row:
    ''' adhoc enablement, the delete checkbox, the deposit amount and the MTM effective amount.
    ''' </summary>
    Private Sub ComputeDepositAmount(ByVal sender As Object, ByVal e As EventArgs)
        Dim dblDepositAmount As Double
        Dim dblActualDepositAmount As Double
        Dim dblMTMEffectiveDepositAmount As Double
        Dim intRowCounter As Integer
        Dim strObjectName As String = ""

        ' Only receives TryParse output; the values actually used are read again with CDbl.
        Dim decDummy As Decimal

        ' While the flag is off, no control on any row is changed.
        If Not mblnComputeDeposits Then
            Exit Sub
        End If

        '/// Get which textbox is being changed based on the sender
        If sender.GetType.FullName = Constants.General.TYPE_CHECK_BOX Then
            strObjectName = CType(sender, GUI.cmpCheckbox).Name
        ElseIf sender.GetType.FullName = Constants.General.TYPE_TEXT_BOX Then
            strObjectName = CType(sender, GUI.cmpTextbox).Name
        End If

        If strObjectName.StartsWith("txt") Then
            ' Textbox senders supply KeyEventArgs, or Nothing when a blocked row is recalculated.
            ' Checkbox senders may pass any EventArgs. A Backspace press leaves the row's totals
            ' as they were.
            If e IsNot Nothing AndAlso (CType(e, System.Windows.Forms.KeyEventArgs)).KeyValue = System.Windows.Forms.Keys.Back Then
                Exit Sub
            End If
        End If

        ' The row index is whatever follows the first underscore in the control name, e.g.
        ' "txtSomething_3" gives 3.
        intRowCounter = System.Convert.ToInt16(strObjectName.Substring(strObjectName.IndexOf("_") + 1))


        dblDepositAmount = 0
        dblMTMEffectiveDepositAmount = 0
        dblActualDepositAmount = 0

        ' When both adhoc checkboxes are off, the adhoc text is cleared, so the later steps see an
        ' empty adhoc and use the plain formulas.
        If mchkAddAdhoc(intRowCounter).Checked Or mchkAddAdhocToMTM(intRowCounter).Checked Then
            mtxtAdhocDeposit(intRowCounter).Enabled = True
        Else
            mtxtAdhocDeposit(intRowCounter).Text = ""
            mtxtAdhocDeposit(intRowCounter).Enabled = False
        End If

        ' A lone "-" is a half-typed negative number that TryParse and CDbl both reject, so the
        ' row keeps its old totals until the entry is complete.
        If mtxtActualDepositAmount(intRowCounter).Text.Trim() = "-" Or _
        mtxtMTMFactor(intRowCounter).Text.Trim() = "-" Or _
        mtxtAdhocDeposit(intRowCounter).Text.Trim() = "-" Or _
        mtxtMultiplicationFactor(intRowCounter).Text.Trim() = "-" Or _
        mtxtMTMEffAmt(intRowCounter).Text.Trim() = "-" Then

            Exit Sub

        End If

        ' A lone decimal point is likewise incomplete input, so it is left untouched for the same
        ' reason.
        If mtxtActualDepositAmount(intRowCounter).Text.Trim() = "." Or _
            mtxtMTMFactor(intRowCounter).Text.Trim() = "." Or _
            mtxtAdhocDeposit(intRowCounter).Text.Trim() = "." Or _
            mtxtMultiplicationFactor(intRowCounter).Text.Trim() = "." Or _
            mtxtMTMEffAmt(intRowCounter).Text.Trim() = "." Then

            Exit Sub

        End If

        ' The adhoc value is later read with CDbl without its own TryParse, so non-numeric adhoc
        ' text has to stop the recalculation here.
        If mtxtAdhocDeposit(intRowCounter).Text.Trim() <> "" AndAlso _
            Not Decimal.TryParse(mtxtAdhocDeposit(intRowCounter).Text.Trim(), decDummy) Then

            Exit Sub

        End If

        ' TryParse fails on empty text, so this block runs only for a numeric actual amount; it
        ' sets dblActualDepositAmount and ticks the row's delete checkbox. Every later step
        ' repeats this test, so a non-numeric actual amount leaves the whole row unchanged.
        If Decimal.TryParse(mtxtActualDepositAmount(intRowCounter).Text.Trim(), decDummy) Then
            If mtxtActualDepositAmount(intRowCounter).Text.Trim() = "" Then
                dblActualDepositAmount = 0
            Else
                dblActualDepositAmount = CDbl(mtxtActualDepositAmount(intRowCounter).Text.Trim())
            End If

            If Not mtxtActualDepositAmount(intRowCounter).Text.Trim() = "" Then
                mchkDelete(intRowCounter).Checked = True
            Else
                mchkDelete(intRowCounter).Checked = False
            End If
        End If

        ' MTM effective amount: the factor is compared as text against "", "0" and "-1", and in
        ' those cases the existing MTM value is kept. Example: actual 1000, adhoc 200, factor 0.5
        ' gives (1000 + 200) * 0.5 = 600.
        If Decimal.TryParse(mtxtActualDepositAmount(intRowCounter).Text.Trim(), decDummy) And _
            Decimal.TryParse(mtxtMTMFactor(intRowCounter).Text.Trim(), decDummy) Then

            If mchkAddAdhocToMTM(intRowCounter).Checked And Not mtxtAdhocDeposit(intRowCounter).Text.Trim() = "" Then

                If mtxtMTMFactor(intRowCounter).Text <> "" And mtxtMTMFactor(intRowCounter).Text <> "0" And mtxtMTMFactor(intRowCounter).Text <> "-1" Then

                    mtxtMTMEffAmt(intRowCounter).Text = ""
                    dblMTMEffectiveDepositAmount = (dblActualDepositAmount + CDbl(mtxtAdhocDeposit(intRowCounter).Text)) * CDbl(mtxtMTMFactor(intRowCounter).Text)
                    mtxtMTMEffAmt(intRowCounter).Text = CStr(Math.Round(dblMTMEffectiveDepositAmount, 2))

                End If

            Else

                ' Reached when add-adhoc-to-MTM is off or the adhoc is empty. Example: actual
                ' 1000, factor 0.5 gives 500.
                If mtxtMTMFactor(intRowCounter).Text <> "" And mtxtMTMFactor(intRowCounter).Text <> "0" And mtxtMTMFactor(intRowCounter).Text <> "-1" Then

                    mtxtMTMEffAmt(intRowCounter).Text = ""
                    dblMTMEffectiveDepositAmount = CDbl(mtxtMTMFactor(intRowCounter).Text) * dblActualDepositAmount
                    mtxtMTMEffAmt(intRowCounter).Text = CStr(Math.Round(dblMTMEffectiveDepositAmount, 2))

                End If

            End If

        End If

        ' Deposit amount: unlike the MTM step, a factor of "0" is not excluded. Example: actual
        ' 1000, factor 1.2 gives 1200, or (1000 + 200) * 1.2 = 1440 when adhoc 200 is ticked in.
        If Decimal.TryParse(mtxtActualDepositAmount(intRowCounter).Text.Trim(), decDummy) And _
            Decimal.TryParse(mtxtMultiplicationFactor(intRowCounter).Text.Trim(), decDummy) Then

            If mchkAddAdhoc(intRowCounter).Checked And Not mtxtAdhocDeposit(intRowCounter).Text.Trim() = "" Then

                If Not mtxtMultiplicationFactor(intRowCounter).Text = "" And Not mtxtAdhocDeposit(intRowCounter).Text.Trim() = "" Then

                    ' Rewriting the box here gives the later manual collateral and other deposit
                    ' additions a fresh base on each recalculation.
                    mtxtDepositAmount(intRowCounter).Text = ""
                    dblDepositAmount = (dblActualDepositAmount + CDbl(mtxtAdhocDeposit(intRowCounter).Text.Trim())) * CDbl(mtxtMultiplicationFactor(intRowCounter).Text)
                    mtxtDepositAmount(intRowCounter).Text = CStr(Math.Round(dblDepositAmount, 2))

                End If

            Else

                If Not mtxtMultiplicationFactor(intRowCounter).Text.Trim() = "" Then

                    mtxtDepositAmount(intRowCounter).Text = ""
                    dblDepositAmount = CDbl(mtxtMultiplicationFactor(intRowCounter).Text) * dblActualDepositAmount
                    mtxtDepositAmount(intRowCounter).Text = CStr(Math.Round(dblDepositAmount, 2))

                End If

            End If

        End If

        ' Adds to the deposit text just written, so this step must come after the base step.
        ' Example: 1200 + 50 * 1.2 = 1260, where the collateral is rounded to 2 places before it
        ' is multiplied and the sum is rounded again.
        If Decimal.TryParse(mtxtActualDepositAmount(intRowCounter).Text.Trim(), decDummy) And _
            Decimal.TryParse(mtxtManualCollateral(intRowCounter).Text.Trim(), decDummy) Then
            If mchkManualCollateral(intRowCounter).Checked And Not mtxtManualCollateral(intRowCounter).Text.Trim() = "" Then
                If Not (mtxtManualCollateral(intRowCounter).Text = String.Empty OrElse mtxtDepositAmount(intRowCounter).Text = String.Empty OrElse mtxtMultiplicationFactor(intRowCounter).Text.Trim() = String.Empty) Then
                    dblDepositAmount = CDbl(mtxtManualCollateral(intRowCounter).Text.Trim())
                    mtxtDepositAmount(intRowCounter).Text = CStr(Math.Round(CDbl(mtxtDepositAmount(intRowCounter).Text.Trim()) + Math.Round(dblDepositAmount, 2) * CDbl(mtxtMultiplicationFactor(intRowCounter).Text), 2))
                End If
            End If
        End If

        ' Runs after the manual collateral step, so both additions stack. Example: 1260 + 100 *
        ' 1.2 = 1380.
        If Decimal.TryParse(mtxtActualDepositAmount(intRowCounter).Text.Trim(), decDummy) And _
            Decimal.TryParse(mtxtOtherDeposits(intRowCounter).Text.Trim(), decDummy) Then
            If mchkOtherDeposits(intRowCounter).Checked And Not mtxtOtherDeposits(intRowCounter).Text.Trim() = "" Then
                If Not (mtxtOtherDeposits(intRowCounter).Text = String.Empty OrElse mtxtDepositAmount(intRowCounter).Text = String.Empty OrElse mtxtMultiplicationFactor(intRowCounter).Text.Trim() = String.Empty) Then
                    dblDepositAmount = CDbl(mtxtOtherDeposits(intRowCounter).Text.Trim())
                    mtxtDepositAmount(intRowCounter).Text = CStr(Math.Round(CDbl(mtxtDepositAmount(intRowCounter).Text.Trim()) + CDbl(Math.Round(CDbl(dblDepositAmount), 2)) * CDbl(mtxtMultiplicationFactor(intRowCounter).Text), 2))
                End If
            End If
        End If

        ' Adds manual collateral to the MTM effective amount in the same way, using the MTM
        ' factor. Example: 600 + 50 * 0.5 = 625.
        If Decimal.TryParse(mtxtActualDepositAmount(intRowCounter).Text.Trim(), decDummy) And _
            Decimal.TryParse(mtxtManualCollateral(intRowCounter).Text.Trim(), decDummy) Then
            If mchkAddManualCollToMTM(intRowCounter).Checked And Not mtxtManualCollateral(intRowCounter).Text.Trim() = "" Then
                If Not (mtxtManualCollateral(intRowCounter).Text = String.Empty OrElse mtxtMTMEffAmt(intRowCounter).Text = String.Empty OrElse mtxtMTMFactor(intRowCounter).Text.Trim() = String.Empty) Then
                    dblDepositAmount = CDbl(mtxtManualCollateral(intRowCounter).Text)
                    mtxtMTMEffAmt(intRowCounter).Text = CStr(Math.Round(CDbl(mtxtMTMEffAmt(intRowCounter).Text.Trim()) + CDbl(Math.Round(CDbl(dblDepositAmount), 2)) * CDbl(mtxtMTMFactor(intRowCounter).Text), 2))
                End If
            End If
        End If

        ' Other deposits are added to the MTM amount last. Example: 625 + 100 * 0.5 = 675.
        If Decimal.TryParse(mtxtActualDepositAmount(intRowCounter).Text.Trim(), decDummy) And _
            Decimal.TryParse(mtxtOtherDeposits(intRowCounter).Text.Trim(), decDummy) Then
            If mchkAddOtherDepToMTM(intRowCounter).Checked And Not mtxtOtherDeposits(intRowCounter).Text.Trim() = "" Then
                If Not (mtxtOtherDeposits(intRowCounter).Text = String.Empty OrElse mtxtMTMEffAmt(intRowCounter).Text = String.Empty OrElse mtxtMTMFactor(intRowCounter).Text.Trim() = String.Empty) Then
                    dblDepositAmount = CDbl(mtxtOtherDeposits(intRowCounter).Text)
                    mtxtMTMEffAmt(intRowCounter).Text = CStr(Math.Round(CDbl(mtxtMTMEffAmt(intRowCounter).Text.Trim()) + CDbl(Math.Round(CDbl(dblDepositAmount), 2)) * CDbl(mtxtMTMFactor(intRowCounter).Text), 2))
                End If
            End If
        End If

    End Sub

#End Region

End Class
