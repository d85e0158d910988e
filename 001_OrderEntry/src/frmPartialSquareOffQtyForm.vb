' Asks for a partial square-off quantity capped at the absolute value of the integer given to the
' constructor. OK closes the form only after the typed value passes validation. Any close,
' including Cancel or the window box, runs the Closing handler, which turns the text into a final
' integer and raises QtySelected with it. Callers should read the result from that event, where -1
' means no valid quantity.
Imports GUI
Imports CommonDialog
Imports Utilities
Imports System.ComponentModel

Public Class frmPartialSquareOffQtyForm
    Inherits cmpForm
    Public Event QtySelected(ByVal pintSelectedQty As Integer)
    ''' <summary>
    ''' Upper bound for the entry; it stays 0 with the parameterless constructor, so every nonzero
    ''' entry is then rejected.
    ''' </summary>
    Private mintMaxQty As Integer

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        Me.InitializeComponent()
    End Sub

    Public Sub New(ByVal pintCFQty As Integer)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        Me.InitializeComponent()

        'Add any initialization after the InitializeComponent() call

        mintMaxQty = Math.Abs(pintCFQty)
        lblDecleration.Text = lblDecleration.Text & mintMaxQty
    End Sub

    Private Sub frmPartialSquareOffQtyForm_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        AddHandler txtQty.KeyPress, AddressOf UtilityKeyEvents.TextBox_Numeric_KeyPress
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK.Click
        If txtQty.Text.Trim.Length = 0 Then
            MyMessage.Show("Please Select a Quantity Greater then 0", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
        ElseIf CDbl(txtQty.Text) > mintMaxQty Then
            MyMessage.Show("Please Select a Quantity Smaller then " & mintMaxQty, gstrMyTitle, Me.Text, CustomDialogIcons.Information)
        ElseIf CDbl(txtQty.Text) = 0 Then
            MyMessage.Show("Please Select a Quantity Greater then 0", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
        Else
            Me.DialogResult = DialogResult.OK
            Me.Close()
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancel.Click
        txtQty.Text = -1
        Me.Close()
    End Sub

    Private Sub frmPartialSquareOffQtyForm_Closing(ByVal sender As Object, ByVal e As CancelEventArgs) Handles MyBase.Closing
        ' A close other than by OK is a cancel, -1; blank becomes 0 so CInt below does not fail.
        If Me.DialogResult <> DialogResult.OK Then
            txtQty.Text = -1
        ElseIf txtQty.Text.Trim.Length = 0 Then
            txtQty.Text = 0
        ElseIf CDbl(txtQty.Text) > mintMaxQty Then
            txtQty.Text = -1
        End If
        RaiseEvent QtySelected(CInt(txtQty.Text))
    End Sub
End Class
