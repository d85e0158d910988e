''' <summary>
''' Lets the user pick a reason from a fixed list and reports its id through the Reason event before
''' closing. OK sends the chosen id, 1 to 4; Cancel sends 0.
''' </summary>
Public Class frmInstitutionalReason
    Inherits GUI.cmpForm

    ''EventHandler to return reasonId to calling form
    Public Event Reason(ByVal pintReasonId As Integer)

    Private Sub frmInstitutionalReason_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        cboReason.Items.Add(New ComboBoxValues("Wrong Series", 1))
        cboReason.Items.Add(New ComboBoxValues("Wrong Client", 2))
        cboReason.Items.Add(New ComboBoxValues("Wrong Price", 3))
        cboReason.Items.Add(New ComboBoxValues("Other", 4))
        ' Preselecting the first entry means OK normally finds an item, so the warning below
        ' appears only if the selection is cleared.
        cboReason.SelectedIndex = 0
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If cboReason.SelectedItem IsNot Nothing Then
            ' Choosing Wrong Price raises Reason(3).
            RaiseEvent Reason(CType(cboReason.SelectedItem, ComboBoxValues).Id)
            Close()
        Else
            CommonDialog.MyMessage.Show("Please Select a Reason.", gstrMyTitle, Text, CommonDialog.CustomDialogIcons.Information)
            Exit Sub

        End If
    End Sub


    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        RaiseEvent Reason(0)
        Close()
    End Sub

End Class
