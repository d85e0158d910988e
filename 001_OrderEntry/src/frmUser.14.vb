' Keeps ValDepositPreference, a running total shared by every handler here, in step with a grid of
' check boxes. Each box owns one power of two, chosen by the number stored in its Tag. Every
' handler works the same way: checking its box adds 2 raised to the Tag, unchecking subtracts that
' amount, and the new total is then copied into txtDepositPrefValue for display. The total reads
' as a bitmask only while every Tag is distinct and the field starts out equal to the sum for the
' boxes that are already checked.
Imports GUI

Imports System.Windows.Forms
Imports Utilities

Partial Public Class frmUser
    Inherits GUI.cmpForm

    ''' <summary>
    ''' With Tag 3, checking this box on a total of 1 gives 1 + 8 = 9 and shows 9, and unchecking it
    ''' later takes 8 back off to return to 1.
    ''' </summary>
    Private Sub chkEQ_DER_FUT_Adhoc_CheckedChanged(sender As Object, e As EventArgs) Handles chkEQ_DER_FUT_Adhoc.CheckedChanged
        ' CheckedChanged fires only when Checked actually changes, including changes made from
        ' code, so each add for a box is followed by at most one subtract before it can add again.
        If chkEQ_DER_FUT_Adhoc.Checked Then
            ' The ^ operator yields a Double, so the power is worked out in floating point before
            ' being stored back. A Tag of Nothing converts to 0 and contributes 1, and a Tag that
            ' cannot be read as a number makes CLng throw before the total changes.
            Me.ValDepositPreference = Me.ValDepositPreference + (2 ^ CLng(chkEQ_DER_FUT_Adhoc.Tag))
            ' The text box is refreshed in both branches, so it always shows the total after the
            ' latest toggle.
            txtDepositPrefValue.Text = ValDepositPreference
        Else
            ' This branch assumes the bit was added earlier. If the field was reset or loaded
            ' without this box's bit while the box stayed checked, unchecking lowers the total by
            ' 2 ^ Tag anyway and can push it below zero.
            Me.ValDepositPreference = Me.ValDepositPreference - (2 ^ CLng(chkEQ_DER_FUT_Adhoc.Tag))
            txtDepositPrefValue.Text = ValDepositPreference
        End If
    End Sub

    ''' <summary>
    ''' Uses the same add-or-subtract rule as the handler above. With Tag 1 it moves the total by 2,
    ''' so 9 becomes 11 on check and goes back to 9 on uncheck.
    ''' </summary>
    Private Sub chkEQ_DER_FUT_ManualColl_CheckedChanged(sender As Object, e As EventArgs) Handles chkEQ_DER_FUT_ManualColl.CheckedChanged
        If chkEQ_DER_FUT_ManualColl.Checked Then
            Me.ValDepositPreference = Me.ValDepositPreference + (2 ^ CLng(chkEQ_DER_FUT_ManualColl.Tag))
            txtDepositPrefValue.Text = ValDepositPreference
        Else
            Me.ValDepositPreference = Me.ValDepositPreference - (2 ^ CLng(chkEQ_DER_FUT_ManualColl.Tag))
            txtDepositPrefValue.Text = ValDepositPreference
        End If
    End Sub
    ''' <summary>
    ''' Because addition is order-free, clicking this box before or after the others gives the same
    ''' final total for the same set of checked boxes.
    ''' </summary>
    Private Sub chkEQ_DER_FUT_OtherDep_CheckedChanged(sender As Object, e As EventArgs) Handles chkEQ_DER_FUT_OtherDep.CheckedChanged
        If chkEQ_DER_FUT_OtherDep.Checked Then
            Me.ValDepositPreference = Me.ValDepositPreference + (2 ^ CLng(chkEQ_DER_FUT_OtherDep.Tag))
            txtDepositPrefValue.Text = ValDepositPreference
        Else
            Me.ValDepositPreference = Me.ValDepositPreference - (2 ^ CLng(chkEQ_DER_FUT_OtherDep.Tag))
            txtDepositPrefValue.Text = ValDepositPreference
        End If
    End Sub
    ''' <summary>
    ''' If this box shared a Tag with another checked box, the two equal powers would carry into the
    ''' next bit (4 + 4 = 8), so distinct Tags are needed for the total to decode cleanly.
    ''' </summary>
    Private Sub chkEQ_DER_FUT_CFS_CheckedChanged(sender As Object, e As EventArgs) Handles chkEQ_DER_FUT_CFS.CheckedChanged

        If chkEQ_DER_FUT_CFS.Checked Then
            Me.ValDepositPreference = Me.ValDepositPreference + (2 ^ CLng(chkEQ_DER_FUT_CFS.Tag))
            txtDepositPrefValue.Text = ValDepositPreference
        Else
            Me.ValDepositPreference = Me.ValDepositPreference - (2 ^ CLng(chkEQ_DER_FUT_CFS.Tag))
            txtDepositPrefValue.Text = ValDepositPreference
        End If
    End Sub

    ''' <summary>
    ''' Uses the same toggle rule for the option rows. With Tag 5, checking adds 32 and unchecking
    ''' removes 32.
    ''' </summary>
    Private Sub chkEQ_DER_OPT_Deposit_CheckedChanged(sender As Object, e As EventArgs) Handles chkEQ_DER_OPT_Deposit.CheckedChanged
        If chkEQ_DER_OPT_Deposit.Checked Then
            Me.ValDepositPreference = Me.ValDepositPreference + (2 ^ CLng(chkEQ_DER_OPT_Deposit.Tag))
            txtDepositPrefValue.Text = ValDepositPreference
        Else
            Me.ValDepositPreference = Me.ValDepositPreference - (2 ^ CLng(chkEQ_DER_OPT_Deposit.Tag))
            txtDepositPrefValue.Text = ValDepositPreference
        End If

    End Sub

    ''' <summary>
    ''' Tag is read again on each event, so it must stay the same while the box is checked.
    ''' Otherwise the amount subtracted would differ from the amount added.
    ''' </summary>
    Private Sub chkEQ_DER_OPT_Adhoc_CheckedChanged(sender As Object, e As EventArgs) Handles chkEQ_DER_OPT_Adhoc.CheckedChanged
        If chkEQ_DER_OPT_Adhoc.Checked Then
            Me.ValDepositPreference = Me.ValDepositPreference + (2 ^ CLng(chkEQ_DER_OPT_Adhoc.Tag))
            txtDepositPrefValue.Text = ValDepositPreference
        Else
            Me.ValDepositPreference = Me.ValDepositPreference - (2 ^ CLng(chkEQ_DER_OPT_Adhoc.Tag))
            txtDepositPrefValue.Text = ValDepositPreference
        End If

    End Sub

    ''' <summary>
    ''' With Tag 0 this handler moves the total by exactly 1, the lowest bit, since 2 ^ 0 = 1.
    ''' </summary>
    Private Sub chkEQ_DER_OPT_ManualColl_CheckedChanged(sender As Object, e As EventArgs) Handles chkEQ_DER_OPT_ManualColl.CheckedChanged
        If chkEQ_DER_OPT_ManualColl.Checked Then
            Me.ValDepositPreference = Me.ValDepositPreference + (2 ^ CLng(chkEQ_DER_OPT_ManualColl.Tag))
            txtDepositPrefValue.Text = ValDepositPreference
        Else
            Me.ValDepositPreference = Me.ValDepositPreference - (2 ^ CLng(chkEQ_DER_OPT_ManualColl.Tag))
            txtDepositPrefValue.Text = ValDepositPreference
        End If

    End Sub
    ''' <summary>
    ''' Setting this box's Checked property from code, for example while filling the form, runs this
    ''' handler too and changes the total just as a click would.
    ''' </summary>
    Private Sub chkEQ_DER_OPT_OtherDep_CheckedChanged(sender As Object, e As EventArgs) Handles chkEQ_DER_OPT_OtherDep.CheckedChanged
        If chkEQ_DER_OPT_OtherDep.Checked Then
            Me.ValDepositPreference = Me.ValDepositPreference + (2 ^ CLng(chkEQ_DER_OPT_OtherDep.Tag))
            txtDepositPrefValue.Text = ValDepositPreference
        Else
            Me.ValDepositPreference = Me.ValDepositPreference - (2 ^ CLng(chkEQ_DER_OPT_OtherDep.Tag))
            txtDepositPrefValue.Text = ValDepositPreference
        End If

    End Sub
    ''' <summary>
    ''' Repeats the pattern for the last option column. Checking and then unchecking leaves the
    ''' total exactly where it started.
    ''' </summary>
    Private Sub chkEQ_DER_OPT_CFS_CheckedChanged(sender As Object, e As EventArgs) Handles chkEQ_DER_OPT_CFS.CheckedChanged
        If chkEQ_DER_OPT_CFS.Checked Then
            Me.ValDepositPreference = Me.ValDepositPreference + (2 ^ CLng(chkEQ_DER_OPT_CFS.Tag))
            txtDepositPrefValue.Text = ValDepositPreference
        Else
            Me.ValDepositPreference = Me.ValDepositPreference - (2 ^ CLng(chkEQ_DER_OPT_CFS.Tag))
            txtDepositPrefValue.Text = ValDepositPreference
        End If

    End Sub


    ''' <summary>
    ''' The currency rows follow the same scheme. With Tag 10, checking adds 1024, so a total of 9
    ''' becomes 1033.
    ''' </summary>
    Private Sub chk_CUR_DER_FUT_Deposit_CheckedChanged(sender As Object, e As EventArgs) Handles chk_CUR_DER_FUT_Deposit.CheckedChanged
        If chk_CUR_DER_FUT_Deposit.Checked Then
            Me.ValDepositPreference = Me.ValDepositPreference + (2 ^ CLng(chk_CUR_DER_FUT_Deposit.Tag))
            txtDepositPrefValue.Text = ValDepositPreference
        Else
            Me.ValDepositPreference = Me.ValDepositPreference - (2 ^ CLng(chk_CUR_DER_FUT_Deposit.Tag))
            txtDepositPrefValue.Text = ValDepositPreference
        End If

    End Sub

    ''' <summary>
    ''' Like every handler here, it updates only the shared field and the text box, and it does not
    ''' look at any other check box.
    ''' </summary>
    Private Sub chkCUR_DER_FUT_Adhoc_CheckedChanged(sender As Object, e As EventArgs) Handles chkCUR_DER_FUT_Adhoc.CheckedChanged
        If chkCUR_DER_FUT_Adhoc.Checked Then
            Me.ValDepositPreference = Me.ValDepositPreference + (2 ^ CLng(chkCUR_DER_FUT_Adhoc.Tag))
            txtDepositPrefValue.Text = ValDepositPreference
        Else
            Me.ValDepositPreference = Me.ValDepositPreference - (2 ^ CLng(chkCUR_DER_FUT_Adhoc.Tag))
            txtDepositPrefValue.Text = ValDepositPreference
        End If

    End Sub

    ''' <summary>
    ''' Powers up to 2 ^ 53 are exact in a Double. Beyond that, adding and subtracting may no longer
    ''' cancel exactly.
    ''' </summary>
    Private Sub chkCUR_DER_FUT_ManualColl_CheckedChanged(sender As Object, e As EventArgs) Handles chkCUR_DER_FUT_ManualColl.CheckedChanged
        If chkCUR_DER_FUT_ManualColl.Checked Then
            Me.ValDepositPreference = Me.ValDepositPreference + (2 ^ CLng(chkCUR_DER_FUT_ManualColl.Tag))
            txtDepositPrefValue.Text = ValDepositPreference
        Else
            Me.ValDepositPreference = Me.ValDepositPreference - (2 ^ CLng(chkCUR_DER_FUT_ManualColl.Tag))
            txtDepositPrefValue.Text = ValDepositPreference
        End If

    End Sub
    ''' <summary>
    ''' When the box becomes unchecked the same power is taken away. With Tag 7 and a total of 128 +
    ''' 1 = 129, unchecking leaves 1.
    ''' </summary>
    Private Sub chkCUR_DER_FUT_OtherDep_CheckedChanged(sender As Object, e As EventArgs) Handles chkCUR_DER_FUT_OtherDep.CheckedChanged
        If chkCUR_DER_FUT_OtherDep.Checked Then
            Me.ValDepositPreference = Me.ValDepositPreference + (2 ^ CLng(chkCUR_DER_FUT_OtherDep.Tag))
            txtDepositPrefValue.Text = ValDepositPreference
        Else
            Me.ValDepositPreference = Me.ValDepositPreference - (2 ^ CLng(chkCUR_DER_FUT_OtherDep.Tag))
            txtDepositPrefValue.Text = ValDepositPreference
        End If

    End Sub
    ''' <summary>
    ''' The result of the Double sum is assigned back to ValDepositPreference and then converted to
    ''' text for display, so the shown text follows that field's own formatting.
    ''' </summary>
    Private Sub chkCUR_DER_FUT_CFS_CheckedChanged(sender As Object, e As EventArgs) Handles chkCUR_DER_FUT_CFS.CheckedChanged
        If chkCUR_DER_FUT_CFS.Checked Then
            Me.ValDepositPreference = Me.ValDepositPreference + (2 ^ CLng(chkCUR_DER_FUT_CFS.Tag))
            txtDepositPrefValue.Text = ValDepositPreference
        Else
            Me.ValDepositPreference = Me.ValDepositPreference - (2 ^ CLng(chkCUR_DER_FUT_CFS.Tag))
            txtDepositPrefValue.Text = ValDepositPreference
        End If

    End Sub

    ''' <summary>
    ''' Uses the same toggle for the currency option row. A box checked at design time does not
    ''' raise this event when the form opens, so its bit must already be in the starting total.
    ''' </summary>
    Private Sub chkCUR_DER_OPT_Deposit_CheckedChanged(sender As Object, e As EventArgs) Handles chkCUR_DER_OPT_Deposit.CheckedChanged
        If chkCUR_DER_OPT_Deposit.Checked Then
            Me.ValDepositPreference = Me.ValDepositPreference + (2 ^ CLng(chkCUR_DER_OPT_Deposit.Tag))
            txtDepositPrefValue.Text = ValDepositPreference
        Else
            Me.ValDepositPreference = Me.ValDepositPreference - (2 ^ CLng(chkCUR_DER_OPT_Deposit.Tag))
            txtDepositPrefValue.Text = ValDepositPreference
        End If

    End Sub

    ''' <summary>
    ''' With Tag 2, checking adds 4. If Tags 0 and 2 are both checked, the total is 1 + 4 = 5.
    ''' </summary>
    Private Sub chkCUR_DER_OPT_Adhoc_CheckedChanged(sender As Object, e As EventArgs) Handles chkCUR_DER_OPT_Adhoc.CheckedChanged
        If chkCUR_DER_OPT_Adhoc.Checked Then
            Me.ValDepositPreference = Me.ValDepositPreference + (2 ^ CLng(chkCUR_DER_OPT_Adhoc.Tag))
            txtDepositPrefValue.Text = ValDepositPreference
        Else
            Me.ValDepositPreference = Me.ValDepositPreference - (2 ^ CLng(chkCUR_DER_OPT_Adhoc.Tag))
            txtDepositPrefValue.Text = ValDepositPreference
        End If

    End Sub

    ''' <summary>
    ''' The order of the two statements in each branch matters. The field is changed first, so the
    ''' text box never shows the value from before the toggle.
    ''' </summary>
    Private Sub chkCUR_DER_OPT_ManualColl_CheckedChanged(sender As Object, e As EventArgs) Handles chkCUR_DER_OPT_ManualColl.CheckedChanged
        If chkCUR_DER_OPT_ManualColl.Checked Then
            Me.ValDepositPreference = Me.ValDepositPreference + (2 ^ CLng(chkCUR_DER_OPT_ManualColl.Tag))
            txtDepositPrefValue.Text = ValDepositPreference
        Else
            Me.ValDepositPreference = Me.ValDepositPreference - (2 ^ CLng(chkCUR_DER_OPT_ManualColl.Tag))
            txtDepositPrefValue.Text = ValDepositPreference
        End If
    End Sub
    ''' <summary>
    ''' If this box is toggled twice quickly, the two events run in turn on the UI thread, so the
    ''' total ends where it began.
    ''' </summary>
    Private Sub chkCUR_DER_OPT_OtherDep_CheckedChanged(sender As Object, e As EventArgs) Handles chkCUR_DER_OPT_OtherDep.CheckedChanged
        If chkCUR_DER_OPT_OtherDep.Checked Then
            Me.ValDepositPreference = Me.ValDepositPreference + (2 ^ CLng(chkCUR_DER_OPT_OtherDep.Tag))
            txtDepositPrefValue.Text = ValDepositPreference
        Else
            Me.ValDepositPreference = Me.ValDepositPreference - (2 ^ CLng(chkCUR_DER_OPT_OtherDep.Tag))
            txtDepositPrefValue.Text = ValDepositPreference
        End If
    End Sub
    ''' <summary>
    ''' Closes the currency option row with the same rule. An unreadable Tag here throws before
    ''' either branch changes the total or the text.
    ''' </summary>
    Private Sub chkCUR_DER_OPT_CFS_CheckedChanged(sender As Object, e As EventArgs) Handles chkCUR_DER_OPT_CFS.CheckedChanged
        If chkCUR_DER_OPT_CFS.Checked Then
            Me.ValDepositPreference = Me.ValDepositPreference + (2 ^ CLng(chkCUR_DER_OPT_CFS.Tag))
            txtDepositPrefValue.Text = ValDepositPreference
        Else
            Me.ValDepositPreference = Me.ValDepositPreference - (2 ^ CLng(chkCUR_DER_OPT_CFS.Tag))
            txtDepositPrefValue.Text = ValDepositPreference
        End If
    End Sub


    ''' <summary>
    ''' The commodity rows reuse the scheme. With Tag 4, checking adds 16, and a total of 5 becomes
    ''' 21.
    ''' </summary>
    Private Sub chkCOM_DER_FUT_Deposit_CheckedChanged(sender As Object, e As EventArgs) Handles chkCOM_DER_FUT_Deposit.CheckedChanged
        If chkCOM_DER_FUT_Deposit.Checked Then
            Me.ValDepositPreference = Me.ValDepositPreference + (2 ^ CLng(chkCOM_DER_FUT_Deposit.Tag))
            txtDepositPrefValue.Text = ValDepositPreference
        Else
            Me.ValDepositPreference = Me.ValDepositPreference - (2 ^ CLng(chkCOM_DER_FUT_Deposit.Tag))
            txtDepositPrefValue.Text = ValDepositPreference
        End If

    End Sub

    ''' <summary>
    ''' Subtracting only matches the earlier add if nothing else has changed the field between the
    ''' two toggles.
    ''' </summary>
    Private Sub chkCOM_DER_FUT_Adhoc_CheckedChanged(sender As Object, e As EventArgs) Handles chkCOM_DER_FUT_Adhoc.CheckedChanged
        If chkCOM_DER_FUT_Adhoc.Checked Then
            Me.ValDepositPreference = Me.ValDepositPreference + (2 ^ CLng(chkCOM_DER_FUT_Adhoc.Tag))
            txtDepositPrefValue.Text = ValDepositPreference
        Else
            Me.ValDepositPreference = Me.ValDepositPreference - (2 ^ CLng(chkCOM_DER_FUT_Adhoc.Tag))
            txtDepositPrefValue.Text = ValDepositPreference
        End If

    End Sub

    ''' <summary>
    ''' With Tag 6 this box accounts for 64. A total of 64 + 16 + 1 = 81 therefore means it is
    ''' checked alongside the Tag 4 and Tag 0 boxes.
    ''' </summary>
    Private Sub chkCOM_DER_FUT_ManualColl_CheckedChanged(sender As Object, e As EventArgs) Handles chkCOM_DER_FUT_ManualColl.CheckedChanged
        If chkCOM_DER_FUT_ManualColl.Checked Then
            Me.ValDepositPreference = Me.ValDepositPreference + (2 ^ CLng(chkCOM_DER_FUT_ManualColl.Tag))
            txtDepositPrefValue.Text = ValDepositPreference
        Else
            Me.ValDepositPreference = Me.ValDepositPreference - (2 ^ CLng(chkCOM_DER_FUT_ManualColl.Tag))
            txtDepositPrefValue.Text = ValDepositPreference
        End If

    End Sub
    ''' <summary>
    ''' Because every box edits the same field, the text box shows one combined number for all asset
    ''' rows, not one number per row.
    ''' </summary>
    Private Sub chkCOM_DER_FUT_OtherDep_CheckedChanged(sender As Object, e As EventArgs) Handles chkCOM_DER_FUT_OtherDep.CheckedChanged
        If chkCOM_DER_FUT_OtherDep.Checked Then
            Me.ValDepositPreference = Me.ValDepositPreference + (2 ^ CLng(chkCOM_DER_FUT_OtherDep.Tag))
            txtDepositPrefValue.Text = ValDepositPreference
        Else
            Me.ValDepositPreference = Me.ValDepositPreference - (2 ^ CLng(chkCOM_DER_FUT_OtherDep.Tag))
            txtDepositPrefValue.Text = ValDepositPreference
        End If

    End Sub
    ''' <summary>
    ''' Checking this box adds 2 ^ Tag to the shared total, and unchecking removes the same amount.
    ''' </summary>
    Private Sub chkCOM_DER_FUT_CFS_CheckedChanged(sender As Object, e As EventArgs) Handles chkCOM_DER_FUT_CFS.CheckedChanged
        If chkCOM_DER_FUT_CFS.Checked Then
            Me.ValDepositPreference = Me.ValDepositPreference + (2 ^ CLng(chkCOM_DER_FUT_CFS.Tag))
            txtDepositPrefValue.Text = ValDepositPreference
        Else
            Me.ValDepositPreference = Me.ValDepositPreference - (2 ^ CLng(chkCOM_DER_FUT_CFS.Tag))
            txtDepositPrefValue.Text = ValDepositPreference
        End If

    End Sub

    ''' <summary>
    ''' Uses the same toggle for the commodity option row. With Tag 8, checking adds 256.
    ''' </summary>
    Private Sub chkCOM_DER_OPT_Deposit_CheckedChanged(sender As Object, e As EventArgs) Handles chkCOM_DER_OPT_Deposit.CheckedChanged
        If chkCOM_DER_OPT_Deposit.Checked Then
            Me.ValDepositPreference = Me.ValDepositPreference + (2 ^ CLng(chkCOM_DER_OPT_Deposit.Tag))
            txtDepositPrefValue.Text = ValDepositPreference
        Else
            Me.ValDepositPreference = Me.ValDepositPreference - (2 ^ CLng(chkCOM_DER_OPT_Deposit.Tag))
            txtDepositPrefValue.Text = ValDepositPreference
        End If

    End Sub

    ''' <summary>
    ''' A Tag given as text such as "3" is accepted, because CLng parses numeric strings before the
    ''' power is taken.
    ''' </summary>
    Private Sub chkCOM_DER_OPT_Adhoc_CheckedChanged(sender As Object, e As EventArgs) Handles chkCOM_DER_OPT_Adhoc.CheckedChanged
        If chkCOM_DER_OPT_Adhoc.Checked Then
            Me.ValDepositPreference = Me.ValDepositPreference + (2 ^ CLng(chkCOM_DER_OPT_Adhoc.Tag))
            txtDepositPrefValue.Text = ValDepositPreference
        Else
            Me.ValDepositPreference = Me.ValDepositPreference - (2 ^ CLng(chkCOM_DER_OPT_Adhoc.Tag))
            txtDepositPrefValue.Text = ValDepositPreference
        End If

    End Sub

    ''' <summary>
    ''' Checking adds 2 ^ Tag to the shared total and refreshes the display, and unchecking reverses
    ''' the add.
    ''' </summary>
    Private Sub chkCOM_DER_OPT_ManualColl_CheckedChanged(sender As Object, e As EventArgs) Handles chkCOM_DER_OPT_ManualColl.CheckedChanged
        If chkCOM_DER_OPT_ManualColl.Checked Then
            Me.ValDepositPreference = Me.ValDepositPreference + (2 ^ CLng(chkCOM_DER_OPT_ManualColl.Tag))
            txtDepositPrefValue.Text = ValDepositPreference
        Else
            Me.ValDepositPreference = Me.ValDepositPreference - (2 ^ CLng(chkCOM_DER_OPT_ManualColl.Tag))
            txtDepositPrefValue.Text = ValDepositPreference
        End If

    End Sub
    ''' <summary>
    ''' This is the last handler in the grid, and it keeps the same pairing: one add on check and
    ''' one equal subtract on uncheck.
    ''' </summary>
    Private Sub chkCOM_DER_OPT_OtherDep_CheckedChanged(sender As Object, e As EventArgs) Handles chkCOM_DER_OPT_OtherDep.CheckedChanged
        If chkCOM_DER_OPT_OtherDep.Checked Then
            Me.ValDepositPreference = Me.ValDepositPreference + (2 ^ CLng(chkCOM_DER_OPT_OtherDep.Tag))
            txtDepositPrefValue.Text = ValDepositPreference
        Else
            Me.ValDepositPreference = Me.ValDepositPreference - (2 ^ CLng(chkCOM_DER_OPT_OtherDep.Tag))
            txtDepositPrefValue.Text = ValDepositPreference
        End If

    End Sub

End Class
