' Keeps two bit-flag totals of deposit preferences in step with a grid of check boxes. Each
' handler reads its box's Tag as a bit position. It adds 2 raised to that position to a total when
' the box is checked, subtracts it when the box is unchecked, and writes the total to
' txtDepositPrefValue. Boxes whose names end in _Del feed ValDepositPreference_Del, and the chkEQ
' boxes feed ValDepositPreference; both totals share one text box, which shows whichever total
' changed last. A total equals the sum of its checked boxes' bits only if it started in agreement
' with the boxes' initial states and each box in its group has its own Tag.
Imports System
Imports GUI.GUI
Imports Utilities.DateTimeFunctions
Imports Utilities.Utility
Imports Utilities.ConvertingData
Imports RecordSplitter.RecordSplitter
Imports System.Web
Imports System.Web.HttpUtility
Imports Downloads.Downloads
Imports Portfolio.Portfolio
Imports ElreLio.Report

Partial Public Class frmUser
    Inherits GUI.cmpForm

    ''' <summary>
    ''' Toggles this box's bit in ValDepositPreference_Del. With a Tag of 3, checking adds 2^3 = 8
    ''' and unchecking subtracts 8, so a check followed by an uncheck leaves the total where it was.
    ''' </summary>
    Private Sub chkCurrD_Fut_CFS_Del_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkCurrD_Fut_CFS_Del.CheckedChanged
        If chkCurrD_Fut_CFS_Del.Checked Then
            ' CLng turns the Tag into a whole number before the power is taken. A Tag that cannot
            ' be read as a number throws here, before the total is touched. A Tag of Nothing
            ' converts to 0 and so counts as a bit value of 1.
            ValDepositPreference_Del += (2 ^ CLng(chkCurrD_Fut_CFS_Del.Tag))
            txtDepositPrefValue.Text = ValDepositPreference_Del
        Else
            ' Subtracting assumes the bit was added earlier. If the total was set without matching
            ' the box's starting state, unchecking can remove a bit that was never counted,
            ' leaving the total too low or negative.
            ValDepositPreference_Del -= (2 ^ CLng(chkCurrD_Fut_CFS_Del.Tag))
            txtDepositPrefValue.Text = ValDepositPreference_Del
        End If
    End Sub

    ''' <summary>
    ''' Because each box adds a distinct power of two, the total records which boxes are ticked. For
    ''' example, boxes with Tags 0 and 2 checked give 1 + 4 = 5, and no other set of distinct tags
    ''' sums to 5.
    ''' </summary>
    Private Sub chkCurrD_Opt_Deposit_Del_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkCurrD_Opt_Deposit_Del.CheckedChanged
        If chkCurrD_Opt_Deposit_Del.Checked Then
            ValDepositPreference_Del += (2 ^ CLng(chkCurrD_Opt_Deposit_Del.Tag))
            ' The numeric total is converted to text implicitly for display. The
            ' ValDepositPreference handlers further down also write to this same text box.
            txtDepositPrefValue.Text = ValDepositPreference_Del
        Else
            ValDepositPreference_Del -= (2 ^ CLng(chkCurrD_Opt_Deposit_Del.Tag))
            txtDepositPrefValue.Text = ValDepositPreference_Del
        End If
    End Sub

    ''' <summary>
    ''' Addition and subtraction commute, so after several toggles the total depends only on which
    ''' boxes end up checked, not on the order they were clicked.
    ''' </summary>
    Private Sub chkCurrD_Opt_Adhoc_Del_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkCurrD_Opt_Adhoc_Del.CheckedChanged
        If chkCurrD_Opt_Adhoc_Del.Checked Then
            ValDepositPreference_Del += (2 ^ CLng(chkCurrD_Opt_Adhoc_Del.Tag))
            txtDepositPrefValue.Text = ValDepositPreference_Del
        Else
            ValDepositPreference_Del -= (2 ^ CLng(chkCurrD_Opt_Adhoc_Del.Tag))
            txtDepositPrefValue.Text = ValDepositPreference_Del
        End If
    End Sub

    ''' <summary>
    ''' If two boxes in this group shared a Tag, say 2, checking both would add 4 + 4 = 8. That is
    ''' the same as one box with Tag 3, so the total could no longer tell them apart.
    ''' </summary>
    Private Sub chkCurrD_Opt_Manual_Del_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkCurrD_Opt_Manual_Del.CheckedChanged
        If chkCurrD_Opt_Manual_Del.Checked Then
            ValDepositPreference_Del += (2 ^ CLng(chkCurrD_Opt_Manual_Del.Tag))
            txtDepositPrefValue.Text = ValDepositPreference_Del
        Else
            ValDepositPreference_Del -= (2 ^ CLng(chkCurrD_Opt_Manual_Del.Tag))
            txtDepositPrefValue.Text = ValDepositPreference_Del
        End If
    End Sub

    ''' <summary>
    ''' Each handler is bound to a single box through its Handles clause. A new preference box
    ''' therefore needs its own handler like this one and a Tag not yet used in its group.
    ''' </summary>
    Private Sub chkCurrD_Opt_OtherDep_Del_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkCurrD_Opt_OtherDep_Del.CheckedChanged
        If chkCurrD_Opt_OtherDep_Del.Checked Then
            ' The ^ operator returns a Double, and the sum is stored back into
            ' ValDepositPreference_Del with whatever conversion its declared type requires.
            ValDepositPreference_Del += (2 ^ CLng(chkCurrD_Opt_OtherDep_Del.Tag))
            txtDepositPrefValue.Text = ValDepositPreference_Del
        Else
            ValDepositPreference_Del -= (2 ^ CLng(chkCurrD_Opt_OtherDep_Del.Tag))
            txtDepositPrefValue.Text = ValDepositPreference_Del
        End If
    End Sub

    Private Sub chkCurrD_Opt_CFS_Del_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkCurrD_Opt_CFS_Del.CheckedChanged
        If chkCurrD_Opt_CFS_Del.Checked Then
            ValDepositPreference_Del += (2 ^ CLng(chkCurrD_Opt_CFS_Del.Tag))
            txtDepositPrefValue.Text = ValDepositPreference_Del
        Else
            ValDepositPreference_Del -= (2 ^ CLng(chkCurrD_Opt_CFS_Del.Tag))
            txtDepositPrefValue.Text = ValDepositPreference_Del
        End If
    End Sub

    ''' <summary>
    ''' The chkCommD boxes feed the same ValDepositPreference_Del total as the chkCurrD boxes, so
    ''' their Tags must not collide with those earlier boxes either.
    ''' </summary>
    Private Sub chkCommD_Fut_Deposit_Del_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkCommD_Fut_Deposit_Del.CheckedChanged
        If chkCommD_Fut_Deposit_Del.Checked Then
            ValDepositPreference_Del += (2 ^ CLng(chkCommD_Fut_Deposit_Del.Tag))
            txtDepositPrefValue.Text = ValDepositPreference_Del
        Else
            ValDepositPreference_Del -= (2 ^ CLng(chkCommD_Fut_Deposit_Del.Tag))
            txtDepositPrefValue.Text = ValDepositPreference_Del
        End If
    End Sub

    ''' <summary>
    ''' Example sequence: starting from 0, checking a box with Tag 1 gives 2. Checking one with Tag
    ''' 4 then gives 2 + 16 = 18, and unchecking the first leaves 16.
    ''' </summary>
    Private Sub chkCommD_Fut_Adhoc_Del_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkCommD_Fut_Adhoc_Del.CheckedChanged
        If chkCommD_Fut_Adhoc_Del.Checked Then
            ValDepositPreference_Del += (2 ^ CLng(chkCommD_Fut_Adhoc_Del.Tag))
            txtDepositPrefValue.Text = ValDepositPreference_Del
        Else
            ValDepositPreference_Del -= (2 ^ CLng(chkCommD_Fut_Adhoc_Del.Tag))
            txtDepositPrefValue.Text = ValDepositPreference_Del
        End If
    End Sub

    ''' <summary>
    ''' A Tag of 63 or more produces 2^63 or above, which lies outside the range of a Long.
    ''' </summary>
    Private Sub chkCommD_Fut_Manual_Del_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkCommD_Fut_Manual_Del.CheckedChanged
        If chkCommD_Fut_Manual_Del.Checked Then
            ValDepositPreference_Del += (2 ^ CLng(chkCommD_Fut_Manual_Del.Tag))
            txtDepositPrefValue.Text = ValDepositPreference_Del
        Else
            ValDepositPreference_Del -= (2 ^ CLng(chkCommD_Fut_Manual_Del.Tag))
            txtDepositPrefValue.Text = ValDepositPreference_Del
        End If
    End Sub

    ''' <summary>
    ''' Both branches rewrite txtDepositPrefValue, so the displayed value follows the total after
    ''' every toggle, not only when a box is checked.
    ''' </summary>
    Private Sub chkCommD_Fut_OtherDep_Del_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkCommD_Fut_OtherDep_Del.CheckedChanged
        If chkCommD_Fut_OtherDep_Del.Checked Then
            ValDepositPreference_Del += (2 ^ CLng(chkCommD_Fut_OtherDep_Del.Tag))
            txtDepositPrefValue.Text = ValDepositPreference_Del
        Else
            ValDepositPreference_Del -= (2 ^ CLng(chkCommD_Fut_OtherDep_Del.Tag))
            txtDepositPrefValue.Text = ValDepositPreference_Del
        End If
    End Sub

    Private Sub chkCommD_Fut_CFS_Del_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkCommD_Fut_CFS_Del.CheckedChanged
        If chkCommD_Fut_CFS_Del.Checked Then
            ValDepositPreference_Del += (2 ^ CLng(chkCommD_Fut_CFS_Del.Tag))
            txtDepositPrefValue.Text = ValDepositPreference_Del
        Else
            ValDepositPreference_Del -= (2 ^ CLng(chkCommD_Fut_CFS_Del.Tag))
            txtDepositPrefValue.Text = ValDepositPreference_Del
        End If
    End Sub

    Private Sub chkCommD_Opt_Deposit_Del_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkCommD_Opt_Deposit_Del.CheckedChanged
        If chkCommD_Opt_Deposit_Del.Checked Then
            ValDepositPreference_Del += (2 ^ CLng(chkCommD_Opt_Deposit_Del.Tag))
            txtDepositPrefValue.Text = ValDepositPreference_Del
        Else
            ValDepositPreference_Del -= (2 ^ CLng(chkCommD_Opt_Deposit_Del.Tag))
            txtDepositPrefValue.Text = ValDepositPreference_Del
        End If
    End Sub

    ''' <summary>
    ''' With a Tag of 6, checking this box raises the total by 64 and unchecking lowers it by 64.
    ''' </summary>
    Private Sub chkCommD_Opt_Adhoc_Del_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkCommD_Opt_Adhoc_Del.CheckedChanged
        If chkCommD_Opt_Adhoc_Del.Checked Then
            ValDepositPreference_Del += (2 ^ CLng(chkCommD_Opt_Adhoc_Del.Tag))
            txtDepositPrefValue.Text = ValDepositPreference_Del
        Else
            ValDepositPreference_Del -= (2 ^ CLng(chkCommD_Opt_Adhoc_Del.Tag))
            txtDepositPrefValue.Text = ValDepositPreference_Del
        End If
    End Sub

    ''' <summary>
    ''' Boxes with Tags 1 and 6 checked give 2 + 64 = 66; unchecking the Tag 6 box brings the total
    ''' back to 2.
    ''' </summary>
    Private Sub chkCommD_Opt_Manual_Del_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkCommD_Opt_Manual_Del.CheckedChanged
        If chkCommD_Opt_Manual_Del.Checked Then
            ValDepositPreference_Del += (2 ^ CLng(chkCommD_Opt_Manual_Del.Tag))
            txtDepositPrefValue.Text = ValDepositPreference_Del
        Else
            ValDepositPreference_Del -= (2 ^ CLng(chkCommD_Opt_Manual_Del.Tag))
            txtDepositPrefValue.Text = ValDepositPreference_Del
        End If
    End Sub

    Private Sub chkCommD_Opt_OtherDep_Del_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkCommD_Opt_OtherDep_Del.CheckedChanged
        If chkCommD_Opt_OtherDep_Del.Checked Then
            ValDepositPreference_Del += (2 ^ CLng(chkCommD_Opt_OtherDep_Del.Tag))
            txtDepositPrefValue.Text = ValDepositPreference_Del
        Else
            ValDepositPreference_Del -= (2 ^ CLng(chkCommD_Opt_OtherDep_Del.Tag))
            txtDepositPrefValue.Text = ValDepositPreference_Del
        End If
    End Sub

    ''' <summary>
    ''' Unchecking reverses only this box's own contribution and leaves the bits of the other boxes
    ''' as they were.
    ''' </summary>
    Private Sub chkCommD_Opt_CFS_Del_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkCommD_Opt_CFS_Del.CheckedChanged
        If chkCommD_Opt_CFS_Del.Checked Then
            ValDepositPreference_Del += (2 ^ CLng(chkCommD_Opt_CFS_Del.Tag))
            txtDepositPrefValue.Text = ValDepositPreference_Del
        Else
            ValDepositPreference_Del -= (2 ^ CLng(chkCommD_Opt_CFS_Del.Tag))
            txtDepositPrefValue.Text = ValDepositPreference_Del
        End If
    End Sub

    ''' <summary>
    ''' The chkOthers boxes complete the set feeding ValDepositPreference_Del; together with the
    ''' chkCurrD and chkCommD boxes they form one bit field.
    ''' </summary>
    Private Sub chkOthers_Deposit_Del_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkOthers_Deposit_Del.CheckedChanged
        If chkOthers_Deposit_Del.Checked Then
            ValDepositPreference_Del += (2 ^ CLng(chkOthers_Deposit_Del.Tag))
            txtDepositPrefValue.Text = ValDepositPreference_Del
        Else
            ValDepositPreference_Del -= (2 ^ CLng(chkOthers_Deposit_Del.Tag))
            txtDepositPrefValue.Text = ValDepositPreference_Del
        End If
    End Sub

    Private Sub chkOthers_Adhoc_Del_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkOthers_Adhoc_Del.CheckedChanged
        If chkOthers_Adhoc_Del.Checked Then
            ValDepositPreference_Del += (2 ^ CLng(chkOthers_Adhoc_Del.Tag))
            txtDepositPrefValue.Text = ValDepositPreference_Del
        Else
            ValDepositPreference_Del -= (2 ^ CLng(chkOthers_Adhoc_Del.Tag))
            txtDepositPrefValue.Text = ValDepositPreference_Del
        End If
    End Sub

    ''' <summary>
    ''' If a group's tags run from 0 through n-1 with no gaps, checking every box gives 2^n - 1. For
    ''' n = 4 that is 1 + 2 + 4 + 8 = 15.
    ''' </summary>
    Private Sub chkOthers_Manual_Del_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkOthers_Manual_Del.CheckedChanged
        If chkOthers_Manual_Del.Checked Then
            ValDepositPreference_Del += (2 ^ CLng(chkOthers_Manual_Del.Tag))
            txtDepositPrefValue.Text = ValDepositPreference_Del
        Else
            ValDepositPreference_Del -= (2 ^ CLng(chkOthers_Manual_Del.Tag))
            txtDepositPrefValue.Text = ValDepositPreference_Del
        End If
    End Sub

    Private Sub chkOthers_OtherDep_Del_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkOthers_OtherDep_Del.CheckedChanged
        If chkOthers_OtherDep_Del.Checked Then
            ValDepositPreference_Del += (2 ^ CLng(chkOthers_OtherDep_Del.Tag))
            txtDepositPrefValue.Text = ValDepositPreference_Del
        Else
            ValDepositPreference_Del -= (2 ^ CLng(chkOthers_OtherDep_Del.Tag))
            txtDepositPrefValue.Text = ValDepositPreference_Del
        End If
    End Sub

    Private Sub chkOthers_CFS_Del_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkOthers_CFS_Del.CheckedChanged
        If chkOthers_CFS_Del.Checked Then
            ValDepositPreference_Del += (2 ^ CLng(chkOthers_CFS_Del.Tag))
            txtDepositPrefValue.Text = ValDepositPreference_Del
        Else
            ValDepositPreference_Del -= (2 ^ CLng(chkOthers_CFS_Del.Tag))
            txtDepositPrefValue.Text = ValDepositPreference_Del
        End If
    End Sub

    ''' <summary>
    ''' From here on the handlers update ValDepositPreference instead of ValDepositPreference_Del.
    ''' Because the two totals are kept apart, the same Tag can appear once in each group without
    ''' clashing.
    ''' </summary>
    Private Sub chkEQDeposit_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkEQDeposit.CheckedChanged
        If chkEQDeposit.Checked Then
            ValDepositPreference += (2 ^ CLng(chkEQDeposit.Tag))
            ' Writing this total to txtDepositPrefValue replaces whatever a _Del handler last
            ' showed there.
            txtDepositPrefValue.Text = ValDepositPreference
        Else
            ValDepositPreference -= (2 ^ CLng(chkEQDeposit.Tag))
            txtDepositPrefValue.Text = ValDepositPreference
        End If
    End Sub

    Private Sub chkEQAdhoc_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkEQAdhoc.CheckedChanged
        If chkEQAdhoc.Checked Then
            ValDepositPreference += (2 ^ CLng(chkEQAdhoc.Tag))
            txtDepositPrefValue.Text = ValDepositPreference
        Else
            ValDepositPreference -= (2 ^ CLng(chkEQAdhoc.Tag))
            txtDepositPrefValue.Text = ValDepositPreference
        End If
    End Sub

    Private Sub chkEQManualColl_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkEQManualColl.CheckedChanged
        If chkEQManualColl.Checked Then
            ValDepositPreference += (2 ^ CLng(chkEQManualColl.Tag))
            txtDepositPrefValue.Text = ValDepositPreference
        Else
            ValDepositPreference -= (2 ^ CLng(chkEQManualColl.Tag))
            txtDepositPrefValue.Text = ValDepositPreference
        End If
    End Sub

    Private Sub chkEQOtherDep_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkEQOtherDep.CheckedChanged
        If chkEQOtherDep.Checked Then
            ValDepositPreference += (2 ^ CLng(chkEQOtherDep.Tag))
            txtDepositPrefValue.Text = ValDepositPreference
        Else
            ValDepositPreference -= (2 ^ CLng(chkEQOtherDep.Tag))
            txtDepositPrefValue.Text = ValDepositPreference
        End If
    End Sub

    ''' <summary>
    ''' Example: chkEQDeposit with Tag 0 and this box with Tag 4, both checked, give 1 + 16 = 17 in
    ''' ValDepositPreference.
    ''' </summary>
    Private Sub chkEQCFS_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkEQCFS.CheckedChanged
        If chkEQCFS.Checked Then
            ValDepositPreference += (2 ^ CLng(chkEQCFS.Tag))
            txtDepositPrefValue.Text = ValDepositPreference
        Else
            ValDepositPreference -= (2 ^ CLng(chkEQCFS.Tag))
            txtDepositPrefValue.Text = ValDepositPreference
        End If
    End Sub

    ''' <summary>
    ''' Although its name contains FUT like some _Del boxes, this box feeds ValDepositPreference, so
    ''' its Tag must differ from those of the other chkEQ boxes.
    ''' </summary>
    Private Sub chkEQ_DER_FUT_Deposit_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkEQ_DER_FUT_Deposit.CheckedChanged
        If chkEQ_DER_FUT_Deposit.Checked Then
            ValDepositPreference += (2 ^ CLng(chkEQ_DER_FUT_Deposit.Tag))
            txtDepositPrefValue.Text = ValDepositPreference
        Else
            ValDepositPreference -= (2 ^ CLng(chkEQ_DER_FUT_Deposit.Tag))
            txtDepositPrefValue.Text = ValDepositPreference
        End If
    End Sub

End Class
